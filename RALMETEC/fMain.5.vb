' Holds the part of the main form that sends the current scan table to its destinations, takes
' manual bookings, starts and stops polling, loads a profile, and builds the menus and extended
' action panel. Scan rows travel in modDeclarations.ralmetec.act_dtScans: manual entries and scans
' are added there, mySender.Main_DataSend sends it with the profile and _AddOn, and it is cleared
' after a successful send. loadProfile stops any running polling, reads the new profile, rebuilds
' _Scanner and _AddOn, checks the licence, reinitialises the controls and restarts polling if it
' was running. menu_saveInDictionary must run before setMenu, because setMenu walks dicActMenu,
' which only the former fills, and looks up each entry's control in hshControls by the control
' name prefixed with "_".
Option Strict Off
Option Explicit On

Imports System.Data
Imports mySender = RALMETEC.RalmetecV8.Sender
Imports System.ServiceModel
Imports System.ServiceProcess
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
Imports IWR_ALLG_WIN.IWR_WIN
Imports Microsoft.VisualBasic.ApplicationServices
Imports RALMETEC.RalmetecV8
Imports Allg = RALMETEC.RalmetecV8.Allg
Imports System.Reflection

Partial Public Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

#Region "Action"


    ''' <summary>
    ''' Sends only when the scan table exists and has rows; otherwise a handled error is shown. The
    ''' scanner is cleared only after a send succeeded, or when no send is configured, so rows that
    ''' failed to send stay on the device.
    ''' </summary>
    Private Function Action_SendToDestinations() As Boolean
        ' Ziel(e) aufrufen
        If modDeclarations.ralmetec.act_dtScans IsNot Nothing AndAlso modDeclarations.ralmetec.act_dtScans.Rows.Count > 0 Then
            ' Starts True so a profile without viewGoSave skips the send but still reaches the
            ' scanner clear below.
            Dim bOk As Boolean = True

            If profile.viewGoSave Then
                bOk = mySender.Main_DataSend(modDeclarations.ralmetec.act_dtScans, modDeclarations.profile, _AddOn)

                If bOk Then
                    ' The table is cleared only on success, so unsent rows remain for another
                    ' attempt.
                    modDeclarations.ralmetec.act_dtScans.Clear()
                End If
            End If

            If bOk Then
                ' Scanner loeschen
                If scDevice.bWithDelete And profile.viewGoDel Then
                    Dim goOn As Boolean = True

                    ' Event-driven scanners are kept open all the time; other scanners are
                    ' connected just for the clear and closed again below, so the connect and
                    ' close must stay paired.
                    If scDevice.bWithEvents = False Then 'bei events ist der scanner geöffnet
                        goOn = _Scanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
                    End If

                    ' If the connect fails, neither the clear nor the close is attempted.
                    If goOn Then
                        ' The ClearData result only selects the log message; it does not change
                        ' bOk or stop the after-send step.
                        If _Scanner.ClearData Then
                            SetLog(translate.GetString("fMain_ScDel1"))
                        Else
                            SetLog(translate.GetString("Err_ScannerDel1"))
                        End If

                        If scDevice.bWithEvents = False Then
                            _Scanner.close_scanner(scDevice.bWithEvents)
                        End If
                    End If
                End If

                ' ####################################################
                ' DO AFTER Action
                ' ####################################################
                If profile.viewGoSave Then
                    ' The same viewGoSave gate as the send, so after-send actions run only when a
                    ' send was attempted; inside this branch bOk is always True.
                    Allg.doAction_AfterSend(profile, modDeclarations.ralmetec.act_dtScans, bOk)
                End If
            Else
                ' Scanner loeschen
                Dim sMsg As String = translate.GetString("Err_ScannerDel2")
                ' Reached only when the send failed; the failure is logged and also shown as a
                ' tray balloon naming the scanner.
                SetLog(sMsg)
                NotifyIcon1.ShowBalloonTip(2, "Scanner " & scDevice.sScannerName, sMsg, ToolTipIcon.Error)
            End If
        Else
            ' An empty or missing scan table is reported instead of sending nothing.
            Allg.show_HandledError(translate.GetString("fMain_Log5"), "")
        End If
    End Function

#End Region

#Region "Scanner Events ;-("


    ''' <summary>
    ''' Only works when profile.appHID is set. In edit mode the dialog edits last_dtScans and the
    ''' list and act_dtScans are rebuilt from it; in new-entry mode the typed barcode goes through
    ''' main_ReceivingRecords as a manual entry and may be sent straight away.
    ''' </summary>
    Private Sub open_ManBooking(editRow As Boolean, row As Integer)
        ' Reset to False at the top of each pass, so only the new-entry branch with
        ' appWindowsActive can make the dialog open again.
        Dim showFormAgain = True
        If profile.appHID Then
            Do
                showFormAgain = False
                Dim frmMan As New frmManuallyBooking
                frmMan.TopMost = True
                frmMan.pUpdate = editRow
                frmMan.pRow = row
                ' The dialog works on last_dtScans, the table shown in ListViewScans, not on
                ' act_dtScans.
                frmMan.pDatensatz = modDeclarations.ralmetec.last_dtScans
                frmMan.ShowDialog()
                If frmMan.pCancel = False Then
                    If editRow Then
                        modDeclarations.ralmetec.last_dtScans = frmMan.pDatensatz
                        ListViewScans = Design.FillListview(ListViewScans, modDeclarations.ralmetec.last_dtScans, 0, True, True)
                        ' act_dtScans is rebuilt from the edited rows so the next send uses the
                        ' edited values.
                        modDeclarations.ralmetec.act_dtScans = Allg.copy_Datatable(modDeclarations.ralmetec.last_dtScans)
                    Else
                        ' Sending below only happens when the record was accepted.
                        If main_ReceivingRecords(ReadModes.ManualEntry, scDevice.sPort, frmMan.pBarcode) Then
                            ' When extended action 2 is shown, sending is left to that action;
                            ' otherwise each accepted manual entry is sent at once.
                            If Not profile.viewExAction2 Then
                                Dim bSent As Boolean = True
                                If profile.viewGoSave Then
                                    ' Daten senden
                                    bSent = mySender.Main_DataSend(modDeclarations.ralmetec.act_dtScans, profile, _AddOn)
                                End If

                                ' Clearing here depends on viewGoDel and on a successful send.
                                If profile.viewGoDel And bSent Then
                                    modDeclarations.ralmetec.act_dtScans.Clear()
                                End If

                                ' DO AFTER Action
                                If profile.viewGoSave Then Allg.doAction_AfterSend(profile, modDeclarations.ralmetec.act_dtScans, bSent)
                            End If
                        End If

                        ' Set for every non-cancelled new entry, accepted or not; cancelling
                        ' leaves it False and ends the loop, and edit mode always ends after one
                        ' pass.
                        showFormAgain = profile.appWindowsActive
                    End If
                End If
            Loop Until showFormAgain = False Or editRow = True
        End If
    End Sub
#End Region

#Region ""


    ' GO Button  Starts PollTimer
    Private Sub startStoppPoll(bStart As Boolean)
        ' Starting sets bPollingBetrieb and shows the extra poll list when several ports are
        ' polled. Stopping reverses this and restores the Go button and icons.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), bStart.ToString)

        If bStart Then
            modDeclarations.ralmetec.bPollingBetrieb = True

            If modDeclarations.ralmetec.bPollMorePortsStarted Then
                init_PollDevices(modDeclarations.ralmetec.sPollPorts)
                ListViewPoll.Visible = True
                ' The scan list gives up the poll list's width plus a 5 px gap; stopping adds the
                ' same amount back, so start and stop must stay paired. Example: 800 and 200 give
                ' 595 here and 800 again after stop.
                ListViewScans.Width = ListViewScans.Width - ListViewPoll.Width - 5
            Else
                SetLog(translate.GetString("fMain_Polling5"))
            End If

            ' Event scanners deliver their data through ScanEvent, so the timer only drives
            ' polling for non-event scanners.
            If Not scDevice.bWithEvents Then
                pollTimer.Enabled = True
            End If
            picGo.Image = My.Resources.goPoll
            picGo.Visible = True
            NotifyIcon1.Icon = icNotifyPoll
            mnCAuto.Checked = True
            pollStartAction = Nothing
        Else

            modDeclarations.ralmetec.bPollingBetrieb = False
            ' The timer is switched off for both scanner kinds; it is harmless when it was never
            ' enabled.
            pollTimer.Enabled = False

            If modDeclarations.ralmetec.bPollMorePortsStarted Then
                If scDevice.bWithEvents Then
                    ' Poll devices are closed only for event-driven scanners.
                    close_PollDevices(modDeclarations.ralmetec.sPollPorts)
                End If

                ListViewPoll.Visible = False
                ListViewScans.Width = ListViewScans.Width + ListViewPoll.Width + 5
            End If

            ' Reset so a later start shows the poll list only if the flag is set again.
            modDeclarations.ralmetec.bPollMorePortsStarted = False
            picGo.Image = modDeclarations.ralmetec.iGoButton
            ' The Go picture stays visible only if at least one of read, save or delete is
            ' enabled; show_Busy applies the same rule.
            If profile.viewGoRead Or profile.viewGoSave Or profile.viewGoDel Then
                picGo.Visible = True
            Else
                picGo.Visible = False
            End If
            NotifyTimer.Stop()
            Icon = icNotifyMax
            If ShowInTaskbar Then
                NotifyIcon1.Icon = icNotifyMax
            Else
                ' When the form is hidden from the taskbar, the tray gets a stop icon loaded from
                ' the program's Images folder.
                NotifyIcon1.Icon = New System.Drawing.Icon(modDeclarations.ralmetec.sPathProg & "\Images\" & "ralmetec_16_32_48_stop.ico")
            End If

            mnCAuto.Checked = False
            SetLog(translate.GetString("fMain_Polling6"))
        End If
        ' Overrides the assignments made in both branches, so the menu item and the tray item
        ' always end up matching bStart.
        mnCAuto.Checked = bStart
        tsTrayPoll.Checked = bStart
    End Sub

    ' Load a profile
    Private Function loadProfile(ByVal sProfile As String) As Boolean
        ' Returns True only when the profile was read, the licence check passed and the scanner,
        ' add-on and controls were rebuilt. The outcome text is always logged in the Finally
        ' block.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "LOAD_PROFILE: " & sProfile)
        Dim SaveCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        ' The saved cursor is restored in Finally, which also runs on the early Return after a
        ' failed licence check.
        Cursor.Current = Cursors.WaitCursor
        Dim bOK As Boolean = False
        Dim sError As String = ""

        SetLog("Load Profil ...")
        ' Defaults for a missing configuration: no scanner becomes "FILE", and port "-1" marks "no
        ' port set".
        If profile.sScanner Is Nothing Or profile.sScanner = "NULL" Then profile.sScanner = "FILE"
        If scDevice.sPort Is Nothing Then scDevice.sPort = "-1"
        If scDevice.sPortBaud Is Nothing Then scDevice.sPortBaud = "0"
        If scDevice.sPortSuffix Is Nothing Then scDevice.sPortSuffix = String.Empty
        If scDevice.sPortParameter Is Nothing Then scDevice.sPortParameter = String.Empty

        ' Snapshots of the current device settings, taken before readConfigProfile overwrites
        ' them.
        Dim tmpPort As String = scDevice.sPort
        Dim tmpScanner As String = profile.sScanner
        Dim tmpBaud As String = scDevice.sPortBaud
        Dim tmpSuffix As String = scDevice.sPortSuffix
        Dim tmpParameter As String = scDevice.sPortParameter
        ' The polling kind of a running polling (or of /STARTMODE=FILEPOLLING at the start), which
        ' readConfigProfile overwrites with the stored one.
        Dim tmpPollFile As Boolean = ralmetec.bPollFileStarted

        Try
            Dim netBusiness As Boolean = False
            If ralmetec.bPollingBetrieb Then
                netBusiness = True
                ' Polling is stopped before anything is replaced; netBusiness remembers to restart
                ' it at the end.
                startStoppPoll(False)
            End If
            ' Event scanners are held open, so they must be closed before the scanner object is
            ' replaced.
            If scDevice.bWithEvents Then 'false: wird wieder geöffnet - true: check ist immer geöffnet
                _Scanner.close_scanner(scDevice.bWithEvents)
            End If

            If Allg.readConfigProfile(sProfile, True, profile) Then
                ' If the scanner type is unchanged and the port is still "-1" after reading, the
                ' previous port settings are kept. Example: the old profile used COM3 with this
                ' scanner and the new one names no port, so COM3 stays.
                If tmpScanner = profile.sScanner And scDevice.sPort = "-1" Then
                    scDevice.sPort = tmpPort
                    scDevice.sPortBaud = tmpBaud
                    scDevice.sPortParameter = tmpParameter
                    scDevice.sPortSuffix = tmpSuffix
                End If

                If profile.sScanner = String.Empty Then
                    SetScanParams()
                End If

                ' Neuen Scanner laden ( alten loeschen )
                _Scanner = Nothing
                SetLog("Init Scanner ...")
                ' The new scanner gets the scan event handler, and _actScanner is pointed at the
                ' same object.
                _Scanner = New Scanner(Allg.loadScanner(profile.sScanner))
                'set EventHandler für Scanner Events
                AddHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event

                _actScanner = _Scanner
                ' An empty or "0" baud rate falls back to the device default.
                If scDevice.sPortBaud = String.Empty Or scDevice.sPortBaud = "0" Then
                    scDevice.sPortBaud = scDevice.sDefaultBaud
                End If

                If objReg.checkLicencePC(_Scanner) = False Then
                    ralmetec.sLastError = String.Format(translate.GetString("Err_NoLiz"), profile.sScanner) ' Lizenz ist ungueltig
                    sError = ralmetec.sLastError
                    ' Returns before the add-on, the controls and the polling restart, so polling
                    ' stopped above stays off.
                    Return False
                End If

                'On succesfull load, Reload AddOn if AddOnEnabled
                If profile.WebAddOnEnabled Then
                    SetLog("Init AddOn ...")
                    _AddOn = Nothing
                    _AddOn = New AddOn(Allg.loadAddOn(profile.webAddOnDll))

                    _AddOn.WebShopUrl = profile.WebUrl
                    _AddOn.MainParams = profile.webAddOnMain
                    _AddOn.ItemParams = profile.webAddOnItems
                End If

                init_Controls()

                'Profile Copy
                If (Path.GetDirectoryName(sProfile) <> "") And
                    (Path.GetDirectoryName(sProfile).ToLower() & "\" <> ralmetec.sPathProfile.ToLower()) Then

                    ' A profile read from a folder other than the profile folder (compared
                    ' case-insensitively, with a trailing backslash added) is written back through
                    ' ralmetec.sProfile; a bare file name has an empty folder and is not written.
                    Allg.writeConfigProfile(ralmetec.sProfile)
                End If

                If netBusiness Then
                    ' Polling restarts with the import path and file of the new profile.
                    ralmetec.sPollPath = profile.ImportPath
                    ralmetec.sPollFile = profile.ImportFile
                    ralmetec.bPollFileStarted = tmpPollFile

                    startStoppPoll(True)
                End If

                sError = "Profile loaded."
                bOK = True
            Else
                ' A read failure leaves bOK False, and the scanner and controls are left as they
                ' were.
                ralmetec.sLastError = String.Format(translate.GetString("Err_Profil1"), ralmetec.sProfile) ' Profile
                sError = ralmetec.sLastError

            End If
        Catch ex As Exception
            errorLogger.Error(translate.GetString("Err_Profil2"), ex)
            ' Any exception is logged and shown; bOK stays False and the message goes to the log
            ' in Finally.
            exManager.handleException(translate.GetString("Err_Profil2"), translate.GetString("Err_Profil3"), translate.GetString("Err_Profil4"), ex, ErrorHandler2.ErrorMessageDialog.ErrorButtons.OK)
            sError = "Error:" & ex.Message
        Finally
            SetLog(sError)
            Cursor.Current = SaveCursor
        End Try
        Return bOK
    End Function

  
#End Region

#Region "User Interface"

    ''' <summary>
    ''' The standard skin forces a normal window and hides the extended panel. The extended skin
    ''' shows the tabs and the panel and maximizes only when no form size is saved. The poll list
    ''' always takes the scan list's height.
    ''' </summary>
    Private Sub show_Skin(bSkinStandard As Boolean)
        If bSkinStandard Then
            If Me.WindowState <> FormWindowState.Normal Then Me.WindowState = FormWindowState.Normal
            pnExtendedView.Visible = False
            ListViewScans.Height = pnKommBody.Height - 10
        Else
            TabControl1.Visible = True
            pnExtendedView.Visible = True
            With pnKommBody
                .Left = 0
                If appConf.pFormSize.IsEmpty Then Me.WindowState = FormWindowState.Maximized 'this is not needed if saving formsize

                ListViewScans.Height = pnKommBody.Height - 10
                .Visible = True
            End With
        End If
        ListViewPoll.Height = ListViewScans.Height
    End Sub


    ''' <summary>
    ''' Start only swaps the Go image when not polling, because while polling it shows the poll
    ''' image. End stops the notify timer and restores the poll or idle icons. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub show_Busy(blnStart As Boolean)
        ' we have to diff the use of picGo on runtime
        ' on init time we use it to show the current version of runtime
        Try
            If blnStart Then
                If modDeclarations.ralmetec.bPollingBetrieb = False Then
                    picGo.Image = My.Resources.goBusy
                End If
            Else
                NotifyTimer.Stop()
                If modDeclarations.ralmetec.bPollingBetrieb Then
                    NotifyIcon1.Icon = icNotifyPoll
                Else
                    picGo.Image = modDeclarations.ralmetec.iGoButton
                    NotifyIcon1.Icon = icNotifyMax

                    If profile.viewGoRead Or profile.viewGoSave Or profile.viewGoDel Then
                        picGo.Visible = True
                    Else
                        picGo.Visible = False
                    End If
                End If
            End If

        Catch ex As Exception
            Dim objErr As Exception = ex
        End Try

    End Sub


    ' #####################################################################################################
    ' #### MASTER MENU für DICTIONARY  #################
    Private Sub menu_saveInDictionary()
        ' save all items for lang_PROGRAMM + lang_* for translation functions

        Dim objMenu As ToolStripMenuItem
        ' Walks three menu strips over three levels: the strip is the section, top items are
        ' categories and drop-down items are single items. Only entries with a non-empty Tag are
        ' registered. ms is reused, so each level resets only its own fields and carries the outer
        ' ones.
        Dim objSub As Object
        Dim objTSM As ToolStripMenuItem
        Dim objMSHandle As MenuStrip
        Dim ms As menu_structure

        For f = 1 To 3
            ' Choose maps f = 1, 2, 3 to the communication, scanner and profile configuration
            ' strips.
            objMSHandle = Choose(f, KommuMenuStrip, ScannerMenuStrip, ProfilConfigMenuStrip)

            If objMSHandle.Tag IsNot Nothing AndAlso Not objMSHandle.Tag.ToString = "" Then
                ms.checkboxState = 2 ' always checked
                ' A "[rt]" marker anywhere in the Tag flags the entry as part of the runtime
                ' version, as in a tag such as "x[rt]".
                ms.VersionRuntime = IIf(Not objMSHandle.Tag.ToString.IndexOf("[rt]") = -1, True, False)
                ms.ScannerType = "ALL"
                ms.Item_Key = ""
                ms.Item = ""
                ms.Cat_Key = ""
                ms.Cat = ""


                ' Kommunikation, Scanner und Konfiguration
                ms.Section = objMSHandle.Text 'profile_komm
                ms.Section_Key = objMSHandle.Tag.ToString
                ms.control_Name = objMSHandle.Name
                menu_addToDict(ms, objMSHandle)
                ' After the strip entry, Section switches from the display text to the Tag key for
                ' everything below it.
                ms.Section = objMSHandle.Tag.ToString
                ' ##################################################################################################
                ' ##################################################################################################
                ' main categories Kommunikation, Scanner und Konfiguration
                ' ##### TOP MENU ITEMS

                For Each objMenu In objMSHandle.Items
                    ' SUB Menu only def //
                    ' ##################################################################################################
                    If objMenu.Tag IsNot Nothing AndAlso Not objMenu.Tag.ToString = "" Then ' erster Menü Unterpunkt
                        'Dictionary: sectionCAT,
                        ' all SUB items from top
                        ms.Cat = objMenu.Text.ToString
                        ms.Cat_Key = objMenu.Tag.ToString
                        ' Clears the item fields so a category entry does not inherit the previous
                        ' category's last item.
                        ms.Item_Key = ""
                        ms.Item = ""
                        ms.control_Name = objMenu.Name

                        ms.VersionRuntime = IIf(Not objMenu.Tag.ToString.IndexOf("[rt]") = -1, True, False)
                        menu_addToDict(ms, objMenu)


                        For Each objSub In objMenu.DropDownItems
                            ' SUB-SUB MENU only def //
                            ' ################ Def alle Unterpunkte mit Kategorie ########################
                            If TypeOf objSub Is ToolStripMenuItem Then
                                objTSM = DirectCast(objSub, System.Windows.Forms.ToolStripMenuItem)
                                If objTSM.Tag IsNot Nothing AndAlso Not objTSM.Tag.ToString = "" Then
                                    ' ITEM

                                    ms.Item = objTSM.Text.ToString
                                    ms.Item_Key = objTSM.Tag.ToString
                                    ms.control_Name = objTSM.Name
                                    ' Set again at item level so each registered item is stored as
                                    ' always checked.
                                    ms.checkboxState = 2 ' always checked
                                    ms.VersionRuntime = IIf(Not objTSM.Tag.ToString.IndexOf("[rt]") = -1, True, False)
                                    menu_addToDict(ms, objTSM)
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next f
        ' The split button follows the send button's visibility.
        tsSendToScannerSplit.Visible = TsSendToScanner.Visible

        ' Copies the collected entries into dicActMenu, keyed by control name, for setMenu.
        For Each ms In dicMenu.Values
            dicActMenu.Add(ms.control_Name, ms)
        Next
    End Sub ' End Save 

    Private Sub setMenu()

        ' Loads the scanner settings page, applies menu visibility, adds or removes tabs, sizes
        ' the extended action and profile panels, and shows device-dependent menu items. Errors
        ' are logged and shown; ucCfSync.Init_Controls still runs afterwards.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "Set_Menu START")

        Dim pHTML As String
        Dim ms As menu_structure


        Try
            'laodScannerSettings 
            pHTML = ralmetec.sPathProg & "\scanner\" & profile.sScanner & "\" & ralmetec.sLanguage & "\scansettings.html"
            ' The runtime version loads the "_rt" settings page; a missing page falls back to the
            ' generic no-settings page.
            If modDeclarations.ralmetec.bVersionRuntime Then
                pHTML = ralmetec.sPathProg & "\scanner\" & profile.sScanner & "\" & ralmetec.sLanguage & "\scansettings_rt.html"
            End If
            If System.IO.File.Exists(pHTML) Then
                WebBrowser1.Url = New Uri(pHTML, UriKind.Absolute)
            Else
                WebBrowser1.Url = New Uri(ralmetec.sPathProg & "\scanner\no_scansettings.html", UriKind.Absolute)
            End If

            Dim c As Object
            For Each ms In dicActMenu.Values
                ' c is late-bound (Option Strict Off), so Enabled and visible are resolved at run
                ' time on whatever control is stored.
                c = hshControls.Item("_" & ms.control_Name)
                If Not ralmetec.bAdminMode Then
                    ' Outside admin mode an entry shows only with checkboxState 2 or 3. The
                    ' runtime version still hides every entry not flagged "[rt]", even for admins.
                    ms.Visible = (ms.checkboxState = 2 Or ms.checkboxState = 3)
                Else
                    ms.Visible = True
                End If

                If ralmetec.bVersionRuntime Then
                    If ms.VersionRuntime = False Then ms.Visible = False
                End If
                c.Enabled = ms.Visible
                c.visible = ms.Visible
            Next

            If Not ScannerMenuStrip.Enabled Then
                ' The Contains checks make adding and removing the tab safe to repeat on every
                ' call.
                If TabControl1.TabPages.Contains(tpScanner) Then
                    TabControl1.TabPages.Remove(tpScanner)
                End If
            Else
                If Not TabControl1.TabPages.Contains(tpScanner) Then
                    TabControl1.TabPages.Add(tpScanner)
                End If
            End If
            If Not ProfilConfigMenuStrip.Enabled Then
                If TabControl1.TabPages.Contains(tpConfig) Then
                    TabControl1.TabPages.Remove(tpConfig)
                End If
            Else
                If Not TabControl1.TabPages.Contains(tpConfig) Then
                    TabControl1.TabPages.Add(tpConfig)
                End If
            End If

            With profile
                If Not scDevice.bWithSendFile Then
                    ' Action 4 needs send-file support and is switched off in the profile object
                    ' when the device lacks it.
                    .viewExAction4 = False
                End If
                pnExActions.Visible = .viewExAction
                pnExDevice.Visible = .viewExDevice
                pnExProfile.Visible = .viewExProfil
                PnExSpace.Visible = .viewExProfil
                cmdAct1.Visible = .viewExAction1
                cmdAct2.Visible = .viewExAction2
                cmdAct3.Visible = .viewExAction3
                cmdAct4.Visible = .viewExAction4
                cmdAct5.Visible = .viewExAction5
                cmdAct6.Visible = .viewExAction6
                cmdAct7.Visible = .viewExAction7

                Dim actShowAll As Integer = 20
                Dim actHeight As Integer = 36
                ' Sizes grow with viewExActionSize: font 8.25 + 0.3·size, button height 36 +
                ' 3·size, panel width 200 + 10·size. Example size 5: font 9.75, height 51, width
                ' 250.
                Dim actItemSize As Single = 8.25 + (.viewExActionSize * 0.3)

                actHeight = actHeight + .viewExActionSize * 3
                pnExtendedView.Width = 200 + .viewExActionSize * 10
                cmdAct1.Height = actHeight
                cmdAct2.Height = actHeight
                cmdAct3.Height = actHeight
                cmdAct4.Height = actHeight
                cmdAct5.Height = actHeight
                cmdAct6.Height = actHeight
                cmdAct7.Height = actHeight

                ' Every button takes cmdAct1's font family; cmdAct1 is set first so later lines
                ' read its new font.
                cmdAct1.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct2.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct3.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct4.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct5.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct6.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)
                cmdAct7.Font = New System.Drawing.Font(cmdAct1.Font.FontFamily, actItemSize, System.Drawing.FontStyle.Regular)

                cmdAct1.Image = getImage(.viewExAction1Image, DirectCast(cmdAct1.Image, Bitmap))
                cmdAct2.Image = getImage(.viewExAction2Image, DirectCast(cmdAct2.Image, Bitmap))
                cmdAct3.Image = getImage(.viewExAction3Image, DirectCast(cmdAct3.Image, Bitmap))
                cmdAct4.Image = getImage(.viewExAction4Image, DirectCast(cmdAct4.Image, Bitmap))
                cmdAct5.Image = getImage(.viewExAction5Image, DirectCast(cmdAct5.Image, Bitmap))
                cmdAct6.Image = getImage(.viewExAction6Image, DirectCast(cmdAct6.Image, Bitmap))
                cmdAct7.Image = getImage(.viewExAction7Image, DirectCast(cmdAct7.Image, Bitmap))

                If .viewExAction2 And .viewExActionShowAllDestinations Then 'hide cmdAct2 and show actions per destination
                    cmdAct2.Visible = False
                    ' cmdAct2 is hidden here, but its height is added again below, so subtracting
                    ' it first keeps it out of the total.
                    actShowAll = actShowAll - actHeight
                    ' Each enabled destination adds its own height and takes cmdAct2's size, so
                    ' cmdAct2 must already have its new height. Example at size 0 with actions 1
                    ' and 2 and three destinations: 20 - 36 + 108 + 36 + 36 = 164.
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestFile, .FileEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestExcel, .ExcelEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestDB, .dbEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestKeyboard, .KeyboardEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestMail, .MailEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestFtp, .FtpEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestWeb, .WebEnabled)
                    actShowAll = actShowAll + set_Menu_ActionSingleDestinations(cmdDestPrint, .PrintEnabled)

                Else 'hide all cmdDestXYZ
                    cmdDestDB.Visible = False
                    cmdDestExcel.Visible = False
                    cmdDestFile.Visible = False
                    cmdDestFtp.Visible = False
                    cmdDestKeyboard.Visible = False
                    cmdDestMail.Visible = False
                    cmdDestPrint.Visible = False
                    cmdDestWeb.Visible = False
                End If

                ' Panel height is a 20 px header plus one button height per shown action. Example
                ' at size 0 with actions 1, 3 and 5: 20 + 3·36 = 128.
                If .viewExAction1 Then actShowAll = actShowAll + actHeight
                If .viewExAction2 Then actShowAll = actShowAll + actHeight
                If .viewExAction3 Then actShowAll = actShowAll + actHeight
                If .viewExAction4 Then actShowAll = actShowAll + actHeight
                If .viewExAction5 Then actShowAll = actShowAll + actHeight
                If .viewExAction6 Then actShowAll = actShowAll + actHeight
                If .viewExAction7 Then actShowAll = actShowAll + actHeight
                pnExActions.Height = actShowAll

                cmdExProf1.Visible = .viewExProfil1
                cmdExProf2.Visible = .viewExProfil2
                cmdExProf3.Visible = .viewExProfil3

                ' Restarts at the 20 px header for the profile panel, counted the same way.
                actShowAll = 20
                If .viewExProfil1 Then actShowAll = actShowAll + actHeight
                If .viewExProfil2 Then actShowAll = actShowAll + actHeight
                If .viewExProfil3 Then actShowAll = actShowAll + actHeight
                pnExProfile.Height = actShowAll

                lblExActionHead.Text = .viewExActionText
                lblExProfHead.Text = .viewExProfilText
                lblExDevice.Text = .viewExDeviceText

                cmdAct1.Text = .viewExAction1Text
                cmdAct2.Text = .viewExAction2Text
                cmdAct3.Text = .viewExAction3Text
                cmdAct4.Text = .viewExAction4Text
                cmdAct5.Text = .viewExAction5Text
                cmdAct6.Text = .viewExAction6Text
                cmdAct7.Text = .viewExAction7Text

                cmdExProf1.Text = .viewExProfil1Text
                cmdExProf2.Text = .viewExProfil2Text
                cmdExProf3.Text = .viewExProfil3Text
            End With

            mnCDelete.Visible = scDevice.bWithDelete
            mnCSend.Visible = scDevice.bWithSendFile
            mnUShopLogin.Visible = profile.WebEnabled
            mnKLoadFromSc.Visible = scDevice.bCfgFromScanner
            mnKSend.Visible = scDevice.bCfgFromScanner

            ' Port controls and the device manager depend on sNeedPort being the exact text
            ' "true".
            ucScanner.pnPort.Visible = IIf(scDevice.sNeedPort = "true", True, False)
            mnSDeviceManager.Enabled = IIf(scDevice.sNeedPort = "true", True, False)
            ' The test item appears only for the "direct" communication type.
            mnSTest.Visible = IIf(scDevice.sTypeOfCommunication = "direct", True, False)
            ucScanner.DevMgPictureBox.Visible = IIf(scDevice.sNeedPort = "true", True, False)
            ucScanner.cboPorts.Enabled = IIf(scDevice.sNeedPort = "true", True, False)

            ' Row context menu items follow the enabled state of the matching main menu items.
            mnRowInsert.Visible = mnDInsert.Enabled
            mnRowEdit.Visible = mnDEdit.Enabled
            mnRowDelete.Visible = mnDDelete.Enabled

            ' With a clock the tree node gets a normal font and the "NB_TIME" tag; without one it
            ' is struck through and its tag emptied.
            If scDevice.bWithClock Then
                objTreeNode3_2.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0)
                objTreeNode3_2.Tag = "NB_TIME"
            Else
                objTreeNode3_2.NodeFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, 0)
                objTreeNode3_2.Tag = ""
            End If

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), ex.Message)
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box("Set_Menu: " & String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "Set_Menu END")
        ' Runs after the Try block, so it also runs when an error occurred above.
        ucCfSync.Init_Controls()

    End Sub 
    ''' <summary>
    ''' Returns the height a destination button adds to the action panel: its height when shown, 0
    ''' when hidden.
    ''' </summary>
    Private Function set_Menu_ActionSingleDestinations(cn As Button, enable As Boolean) As Integer
        set_Menu_ActionSingleDestinations = 0

        If enable Then
            ' Copies cmdAct2's size, so setMenu must set cmdAct2's new height before calling this;
            ' docking to the top stacks the shown destinations.
            cn.Size = cmdAct2.Size
            cn.Dock = DockStyle.Top
            cn.Visible = True

            set_Menu_ActionSingleDestinations = cn.Height
        Else
            cn.Visible = False
        End If
    End Function

    ''' <summary>
    ''' Both the dictionary and the hashtable are keyed by control_Name.
    ''' </summary>
    Private Sub menu_addToDict(ms As menu_structure, con As Object)
        dicMenu.Add(ms.control_Name, ms)
        Allg.add_ToHashtable(ms.control_Name, con)
    End Sub
#End Region

End Class
