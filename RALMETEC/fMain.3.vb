' Runs the main window's life cycle and its scanner work. Load enforces a single instance through
' a named mutex, starts the application and fills the log header. FormClosing calls main_Finish,
' which saves settings and can cancel the close. pollTimer_Tick drives main_Polling, which either
' imports a file or reads a scanner port, sends the records through mySender and files the import
' under backup or error. Scanner events are passed to the form's thread by Invoke and handled in
' Scan_Event under the _ScannerBusy flag. The other handlers, for menus, tabs, tray and browser,
' share the ralmetec flags, profile and act_dtScans.
#Region " Imports "

Imports RALMETEC.RalmetecV8
Imports System.IO
Imports ErrorHandler2
Imports Logging
#End Region ' Imports

Partial Public Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

    'Code für Formhandling "Main"

#Region " Main "
    ''' <summary>
    ''' Returns False only when the user picks Cancel at the save prompt, and fMain_FormClosing then
    ''' cancels the close. Scanner settings are written before the profile check, and the session
    ''' data is saved after it, so Cancel happens before anything else is changed.
    ''' </summary>
    Public Function main_Finish() As Boolean

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_Finish")

        Try
            Call Allg.write_ConfigScanner()
            ' When profile_last has no name, the comparison and the prompt are skipped. A False
            ' result from Merge leads to the Yes/No/Cancel save prompt. Choosing No closes without
            ' writing the profile.
            If profile_last.sProfileName IsNot Nothing AndAlso profile.Merge(profile_last) = False Then
                Select Case IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Allg_Speichern") & "?", MsgBoxStyle.YesNoCancel, translate.GetString("Allg_ProfilSpeichern"), "", "", False)
                    Case MsgBoxResult.Yes
                        Call Allg.writeConfigProfile(ralmetec.sProfile)
                    Case MsgBoxResult.Cancel
                        Return False
                End Select
            End If
            ' The scanner is closed here only in event mode. In polled mode, main_Polling opens
            ' and closes the port around each clear.
            If scDevice.bWithEvents = True Then
                Call _Scanner.close_scanner(True)
            End If

            ' The window state is read while the form still exists, so the next session can be
            ' told whether the window was minimized.
            Dim bMinimize As Boolean = False
            If Me.WindowState = FormWindowState.Minimized Then
                bMinimize = True
            End If

            Call appConf.saveGlobalData(ralmetec.sProfile, licence.sLicenceDemo)
            Call appConf.saveSessionData(ralmetec.sLanguage, bMinimize, Me.Location, Me.Size, ralmetec.bDeveloperMode, ralmetec.checkForUpdate)

            ' This prunes the backup logs in the scans folder, which are the same files
            ' mnDRestore_Click offers for restore.
            Call Allg.delete_old_Files(ralmetec.sPathMyDoc & "\scans\", "*.log", 10)

        Catch ex As Exception
            ' Any error while saving is logged, and True is still returned, so a failure here
            ' never blocks the application from closing.
            errorLogger.Error(translate.GetString("Err_Beenden1"), ex)
            Return True
        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_Finish END")
        Return True
    End Function

    ''' <summary>
    ''' The busy indicator and wait cursor stay on only for the read. The list and ralmetec.last_dtScans
    ''' are refreshed only when records were read. The return value tells callers whether to send.
    ''' </summary>
    Private Function main_ReceivingRecords(ByVal bMode As ReadModes, ByVal sPort As String, ByVal sScanStream As String) As Boolean

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_ReceivingRecords")

        Call show_Busy(True)
        UseWaitCursor = True
        ' After a successful read the list is refilled from ralmetec.act_dtScans, so that table
        ' holds the records myReceiver just read. _actScanner is the instance stored by
        ' Delegated_Scan_Event.
        Dim bRecordsRead As Boolean = myReceiver.ReceivingRecords(bMode, sPort, sScanStream, _actScanner)
        If bRecordsRead = True Then
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_ReceivingRecords.fill")
            ListViewScans = Design.FillListview(ListViewScans, ralmetec.act_dtScans, 0, True, True)
            ' last_dtScans is taken from act_dtScans right after a good read. main_Polling empties
            ' act_dtScans again after a scanner send.
            ralmetec.last_dtScans = Allg.copy_Datatable(ralmetec.act_dtScans)
        End If

        UseWaitCursor = False
        Call show_Busy(False)

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_ReceivingRecords END")

        Return bRecordsRead
    End Function

    ''' <summary>
    ''' The timer is switched off for the whole run, so a slow import or port read is not started
    ''' again by the next tick. On the exception path, Exit Sub skips the re-enable, so polling
    ''' stays off after startStoppPoll(False).
    ''' </summary>
    Public Sub main_Polling(ByVal sPort As String, ByVal index As Integer)

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_Polling")

        'Automatische Erfassung, Interval ausschalten
        pollTimer.Enabled = False

        ' File import takes priority. Port reading is tried only when file polling is off and the
        ' scanner is not in event mode.
        If ralmetec.bPollFileStarted = True Then
            Try
                ' Both the folder and the file name go through Allg.replace_Variable with
                ' act_dtScans and row index 0 before they are used.
                Dim sSourcePath As String = Allg.replace_Variable(ralmetec.act_dtScans, ralmetec.sPollPath, 0)
                Dim sSourceFileName As String = Allg.replace_Variable(ralmetec.act_dtScans, ralmetec.sPollFile, 0)
                ' The subfolders are built by plain concatenation, so sSourcePath has to end in a
                ' separator. For example, "C:\in\" gives "C:\in\import_backup\".
                Dim sBackupPath As String = Path.GetFullPath(sSourcePath & "import_backup\")
                Dim sErrorPath As String = Path.GetFullPath(sSourcePath & "import_error\")

                If System.IO.Directory.Exists(sBackupPath) = False Then
                    System.IO.Directory.CreateDirectory(sBackupPath)
                End If
                If System.IO.Directory.Exists(sErrorPath) = False Then
                    System.IO.Directory.CreateDirectory(sErrorPath)
                End If
                Call Allg.delete_old_Files(sBackupPath, "*.*", 10)
                Call Allg.delete_old_Files(sErrorPath, "*.*", 10)

                ' An empty result means there is nothing to import on this tick, and the whole
                ' import block is skipped.
                Dim sFile As String = Allg.check_ImportFile(sSourcePath, sSourceFileName)

                If sFile <> "" Then
                    ' The view is reset before the read, so the list and act_dtScans show only
                    ' this file's records. The 0 passed as the port becomes the string "0".
                    Call resetView_Clicked()
                    If main_ReceivingRecords(ReadModes.FromImportFile, 0, sFile) Then
                        If mySender.Main_DataSend(ralmetec.act_dtScans, profile, _AddOn) Then
                            ' File.Move throws when the target exists, so a same-named file left
                            ' from an earlier import is deleted first.
                            If File.Exists(sBackupPath & Path.GetFileName(sFile)) Then
                                File.Delete(sBackupPath & Path.GetFileName(sFile))
                            End If
                            File.Move(sFile, sBackupPath & Path.GetFileName(sFile))
                            ' For imports, doAction_AfterSend is called only after a successful
                            ' send, and always with True.
                            Call Allg.doAction_AfterSend(profile, ralmetec.act_dtScans, True)
                        Else
                            ' A file whose send failed is moved out of the source folder, so the
                            ' next tick does not pick it up again. The user is told through the
                            ' log and a tray balloon.
                            If File.Exists(sErrorPath & Path.GetFileName(sFile)) Then
                                File.Delete(sErrorPath & Path.GetFileName(sFile))
                            End If
                            File.Move(sFile, sErrorPath & Path.GetFileName(sFile))
                            Dim sMsg As String = translate.GetString("fMain_Polling1")
                            Call SetLog(sMsg)
                            Me.NotifyIcon1.ShowBalloonTip(2, translate.GetString("fMain_Polling2") & sFile, sMsg, ToolTipIcon.Error)
                        End If
                    End If

                    ' closeApp is only a flag. pollTimer_Tick reads it after this method returns
                    ' and closes the form then. The flag is set whether or not the send succeeded.
                    If ralmetec.closeAfterImport = True Then
                        ralmetec.closeApp = True
                    End If
                End If
            Catch ex As Exception
                ' Any error during import stops polling entirely. The user sees the handled
                ' exception, and the timer is not switched back on.
                startStoppPoll(False)
                errorLogger.Error(translate.GetString("Err_FileImport1"), ex)
                exManager.handleException(translate.GetString("Err_FileImport1"), translate.GetString("Err_FileImport2"), translate.GetString("Err_FileImport3"), ex, Nothing)
                Exit Sub
            End Try
        Else
            ' In event mode nothing is read here, because Scan_Event does the reading when the
            ' scanner raises its event.
            If scDevice.bWithEvents = False Then
                'Kein Senden, sondern immer einlesen solange Daten da ? Poll Port Time ?
                If main_ReceivingRecords(ReadModes.Scanner, sPort, "") Then
                    If mySender.Main_DataSend(ralmetec.act_dtScans, profile, _AddOn) Then
                        'Rückfallsystem für WithEvents

                        If ralmetec.bPollMorePortsStarted = True Then
                            'Bereich activ ?
                            ralmetec.act_dtPollPortActions.Rows(index)(1) = String.Concat(Format(Now, "HH:mm"), " ", ralmetec.act_dtScans.Rows.Count.ToString(), " row(s) received.")
                            ' index is the port's position in ralmetec.sPollPorts.
                            ' ralmetec.act_dtPollPortActions therefore needs one row per port, in the
                            ' same order.
                            ListViewPoll = Design.FillListview(ListViewPoll, ralmetec.act_dtPollPortActions, 0, True, False)
                        End If

                        ralmetec.act_dtScans.Clear()     'Liste immer löschen, damit nur neue Daten angezeigt werden.

                        ' The device is cleared only after a successful send: it is connected
                        ' again, then ClearData runs. A failed connect or an exception from
                        ' ClearData leaves bReturn False, which goes to doAction_AfterSend and
                        ' picks the log text.
                        Dim bReturn As Boolean = True
                        If scDevice.bWithEvents = False Then
                            bReturn = _Scanner.connect_scanner(sPort, CInt(scDevice.sPortBaud), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
                        End If
                        If bReturn = True Then
                            Try
                                bReturn = _Scanner.ClearData()
                            Catch ex As Exception
                                bReturn = False
                            End Try
                        End If
                        ' act_dtScans was emptied above, so this call receives the table with no
                        ' rows.
                        Call Allg.doAction_AfterSend(profile, ralmetec.act_dtScans, bReturn)

                        If bReturn = False Then
                            Call SetLog(translate.GetString("fMain_Log10"))
                        Else
                            Call SetLog(translate.GetString("fMain_Log11"))
                        End If

                        If scDevice.bWithEvents = False Then
                            Call _Scanner.close_scanner(scDevice.bWithEvents)
                        End If
                    Else
                        ' When the send fails, the scanner is neither connected nor cleared, so
                        ' its data stays on the device for the next poll.
                        Dim sMsg As String = translate.GetString("fMain_Log12")
                        Call SetLog(sMsg)
                        Me.NotifyIcon1.ShowBalloonTip(2, "Scanner " & scDevice.sScannerName, sMsg, ToolTipIcon.Error)
                    End If
                    ' Closing after import needs only a successful read. It does not depend on the
                    ' outcome of the send.
                    If ralmetec.closeAfterImport = True Then
                        ralmetec.closeApp = True
                    End If
                End If
            End If
        End If

        pollTimer.Enabled = True

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "main_Polling END")

    End Sub

    ''' <summary>
    ''' _actScanner is stored before the call, because main_ReceivingRecords later passes it to
    ''' myReceiver. Invoke runs dVerarbeiteScanEvents on the thread that owns the form and blocks
    ''' until it returns.
    ''' </summary>
    Private Sub Delegated_Scan_Event(ByVal sender As Object)
        _actScanner = CType(sender, Scanner)
        Me.Invoke(dVerarbeiteScanEvents)
    End Sub

    ''' <summary>
    ''' While a previous event is still marked busy, this waits in one-second steps. l counts 1 to
    ''' 6, and the loop ends after at most six sleeps, about six seconds. It then goes on even if
    ''' the flag is still set.
    ''' </summary>
    Private Sub Scan_Event()

        Dim l As Integer
        If _ScannerBusy = True Then
            Do
                Call System.Threading.Thread.Sleep(1000)
                l += 1
            Loop Until (_ScannerBusy = False) Or (l > 5)
        End If

        Try
            ' Exceptions are caught inside the Try, so the reset after End Try runs whether or not
            ' reading and sending fail.
            _ScannerBusy = True

            Call Action_ReadScans(ReadModes.ScannerEvent)
            ' Outside polling mode an event only reads the scans into the view. In polling mode
            ' each read is followed at once by sending to the destinations.
            If ralmetec.bPollingBetrieb = True Then
                If scDevice.bWithEvents = True Then
                    If ralmetec.bPollMorePortsStarted = True Then
                        'Bereich activ ?
                        ralmetec.act_dtPollPortActions.Rows(0)(1) = String.Concat(Format(Now, "HH:mm"), " ", ralmetec.act_dtScans.Rows.Count.ToString(), " row(s) received.")
                        ListViewPoll = Design.FillListview(ListViewPoll, ralmetec.act_dtPollPortActions, 0, True, False)
                    End If
                End If
                Call Action_SendToDestinations()
            End If
        Catch ex As Exception

            errorLogger.Error(translate.GetString("Err_ScannerEmpfang1"), ex)
            exManager.handleException(String.Format(translate.GetString("Err_ScannerEmpfang1"), vbNewLine, ex.Message), translate.GetString("Err_ScannerEmpfang2"), translate.GetString("Err_ScannerEmpfang3"), ex, Nothing)
        End Try
        _ScannerBusy = False
    End Sub
#End Region

#Region " Main_EventHandler "

    Private Sub fMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F5 starts the same action as the picGo button.
        If e.KeyCode = Keys.F5 Then
            Call Go()
        End If
    End Sub

    ' Mono raises Load again each time the window's handle is made anew (Minimize_Screen sets
    ' ShowInTaskbar); the start runs once.
    Private bLoaded As Boolean = False

    ''' <summary>
    ''' Steps run in a fixed order. Logging level and the unhandled-exception handler come first,
    ''' then the single-instance check, main_Start, form setup, and finally the log header values
    ''' from the version and licence.
    ''' </summary>
    Private Sub fMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bLoaded Then Exit Sub
        bLoaded = True

        Try

            If ralmetec.bDebugging Then
                Call logmanager.setLoggingLevel(logger, Logging.IWRLogManager.LOGLEVEL_DEBUG)
            End If

            'Unhandled Exception Handler
            ErrorHandler2.HandlerManager.getUnhandledExceptionManager().AddHandler()

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "Load Main")


            ' The mutex is named after the product, so every running copy competes for the same
            ' mutex. WaitOne(0) returns at once, and objMutex keeps the ownership for as long as
            ' the form lives.
            objMutex = New System.Threading.Mutex(False, Application.ProductName)
            ' The End statement stops the process at once, so FormClosing and main_Finish do not
            ' run for the second instance.
            If Not objMutex.WaitOne(0, False) Then
                objMutex.Close()
                objMutex = Nothing

                If ralmetec.bDebugging Then
                    MessageBox.Show("Another instance of " & Application.ProductName & " is already running!")
                End If
                logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "Another instance of " & Application.ProductName & " is already running!")
                End
            End If

            ' bStartError makes fMain_FormClosing skip main_Finish, so nothing is saved after a
            ' failed start. The Catch below closes without setting it, so main_Finish does run on
            ' that path.
            If main_Start() = False Then
                bStartError = True
                Me.Close()
                Exit Sub
            End If

            Call init_TreeView()
            Call init_Form()

            IWRLogManager.pProgrammname = Application.ProductName
            IWRLogManager.pVersion = String.Concat(ralmetec.sVersion, "(", ralmetec.sVersionDate, ")")
            IWRLogManager.pLicense = licence.sFPrint
            IWRLogManager.pKundenort = licence.sCity
            IWRLogManager.pKundenname = licence.sCompany
            IWRLogManager.pHaendlername = licence.sDistributor

            If profile.appWindowsActive = True Then
                Call open_ManBooking(False, -1)
            End If

            SetLog(ralmetec.sAppName & " " & translate.GetString("fMain_Started"))
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "Load Main END")

        Catch ex As Exception
            errorLogger.Error("Form_Load", ex)
            exManager.handleException("Exception " & ex.Message & " occured while starting the application", "Problem in Main Form Load", "Call Support", ex, Nothing)
            Me.Close()
            Exit Sub
        End Try
    End Sub

    Private Sub fMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bStartError = True Then
            Exit Sub
        End If
        ' A False from main_Finish means the user cancelled the save prompt, so the window stays
        ' open.
        If main_Finish() = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub mnProfileAutoStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnProfileAutoStart.Click

        ' The checkmark is read back from CheckAutostart rather than set from the toggle, so it
        ' shows whether the change took effect.
        Call IWR_ALLG_WIN.IWR_WIN.Allg.SetAutostart(Not (mnProfileAutoStart.Checked))
        mnProfileAutoStart.Checked = IWR_ALLG_WIN.IWR_WIN.Allg.CheckAutostart
    End Sub

    'Beim Wechsel von Tabs, ist soll ein speichern von aktuellen Konfigurationen
    'angestoßen werden, oder in das aktuelle Tab umgeschaltet werden.
    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click


        ' The tab is chosen by its Name string, so renaming a tab page in the designer silently
        ' disables its case here.
        Select Case TabControl1.SelectedTab.Name
            Case "tpKommunikation"
                'Direkt nach der Click-Aktion wird die update-Konfig geschrieben 
                Call write_treeViewChanges()

                ' Tree edits are written first, so Merge compares the edited profile against
                ' profile_last. The profile is then loaded again from ralmetec.sProfile whether or
                ' not the user saved.
                If profile.Merge(profile_last) = False Then
                    Select Case IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("fMain_Save1"), MsgBoxStyle.YesNo, translate.GetString("fMain_Save2"), "", "", False)
                        Case MsgBoxResult.Yes
                            Call Allg.writeConfigProfile(ralmetec.sProfile)
                    End Select
                End If

                loadProfile(ralmetec.sProfile)

                Call init_Controls()

                ' Changing Checked raises mnVExtended_CheckedChanged, which calls show_Skin. The
                ' skin therefore follows the loaded profile.
                mnVExtended.Checked = (profile.viewSkin = "ext")
                ' No size is saved before the first close (0, 0), as fMain.2 checks too.
                If Not appConf.pFormSize.IsEmpty Then Me.Size = appConf.pFormSize

            Case "tpConfig"

                ' On the config tab the window is only enlarged, to at least 1100 by 700. On the
                ' scanner tab the size is set to exactly 1100 by 700, which also shrinks a larger
                ' window.
                If pnExtendedView.Visible = False Then
                    If Me.Width < 1100 Then
                        Me.Width = 1100
                    End If
                    If Me.Height < 700 Then
                        Me.Height = 700
                    End If
                End If

            Case "tpScanner"

                If pnExtendedView.Visible = False Then
                    Me.Width = 1100
                    Me.Height = 700
                End If

                If scDevice.bCfgFromScanner = True Then

                    Dim f1 As New Global.RALMETEC.frmContainer
                    f1.pSubForm = New uc_CF_Scanner
                    f1.Width = 600
                    f1.Height = 300
                    Call f1.ShowDialog()
                    ' The dialog result counts only when pPressedButton is 3, the same test the
                    ' admin login uses. The sub-form's Info chooses between reading the
                    ' configuration from the device and reading it from the profile file.
                    If f1.pPressedButton = 3 Then

                        If (f1.pSubForm.Info = "SCANNER") Then
                            Dim sMsg As String = translate.GetString("fMain_Log22")
                            Call SetLog(sMsg)
                            Dim bReturn As Boolean = myReceiver.receivceCfg(ralmetec.sProfile, WebBrowser1, _Scanner)
                            If bReturn = True Then
                                sMsg = translate.GetString("fMain_Log23")
                            Else
                                sMsg = translate.GetString("Err_ScannerCommu")
                            End If
                            Call SetLog(sMsg)
                            Me.NotifyIcon1.ShowBalloonTip(2, "Scanner " & scDevice.sScannerName, sMsg, ToolTipIcon.Info)
                        Else
                            Call Allg.read_ConfigProfile_Scannerparameter_in_Browser(ralmetec.sProfile, WebBrowser1)
                        End If
                    End If
                Else
                    Call Allg.read_ConfigProfile_Scannerparameter_in_Browser(ralmetec.sProfile, WebBrowser1)
                End If


        End Select
    End Sub
#End Region

#Region "Miscellaneous"
    ' kFileMenu:
    Private Sub mnProfilSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnProfileSave.Click, mnKProfileSave.Click
        Me.Focus()
        Call Allg.writeConfigProfile(ralmetec.sProfile)
    End Sub

    Private Sub mnProfilLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnProfileLoad.Click, mnKProfileLoad.Click

        Call Choose_Profile()
    End Sub

    Private Sub mnProfilSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnProfileSaveAs.Click, mnKProfileSaveAs.Click

        Me.Focus()
        Call write_treeViewChanges()
        ' The proposed name is the current profile. An empty answer means cancel.
        Dim sDateiname As String = IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Input_Box(translate.GetString("fMain_Save3"), ralmetec.sAppName, ralmetec.sProfile, "", False, False)
        If sDateiname <> String.Empty Then
            ' Names are cut to 64 characters before the folder and ".ini" are added. For example,
            ' a 70-character entry keeps its first 64 characters.
            If sDateiname.Length > 64 Then
                sDateiname = sDateiname.Substring(0, 64)
            End If
            sDateiname = String.Concat(ralmetec.sPathProfile, sDateiname, ".ini")

            If System.IO.File.Exists(sDateiname) = True Then
                ' Overwriting an existing profile needs explicit consent. No leaves everything
                ' unchanged.
                If IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_FileExist"), MsgBoxStyle.YesNo, translate.GetString("Allg_Warnung"), "", "", False) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' writeConfigProfile and loadProfile receive the bare name. The file is located again
            ' under ralmetec.sPathProfile.
            Dim sFName As String = Path.GetFileNameWithoutExtension(sDateiname)
            If Allg.writeConfigProfile(sFName) = True Then
                Call loadProfile(sFName)
            End If
        End If


    End Sub

    Private Sub mnProfilNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnProfileNew.Click, mnKProfileNew.Click

        ' An empty name from check_NewProfileName ends the action. Otherwise the new profile is
        ' written under that name and becomes the loaded one.
        Dim sFName As String = Allg.check_NewProfileName()

        If sFName <> "" Then
            If sFName.Length > 64 Then
                sFName = sFName.Substring(0, 64)
            End If
            'set newProfile
            If Allg.writeConfigProfile(sFName) = True Then
                Call loadProfile(sFName)
            End If
        End If
    End Sub

    Private Sub mnProfilDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnProfileDel.Click, mnKProfileDelete.Click

        ' Only the currently loaded profile can be deleted. Its path is built from sPathProfile
        ' and sProfile.
        Dim sProfile As String = ralmetec.sPathProfile & ralmetec.sProfile & ".ini"
        If IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_ProfilDel1"), ralmetec.sProfile),
                                     MsgBoxStyle.YesNo, "Warnung", "", "", False) = MsgBoxResult.Yes Then

            If Not System.IO.File.Exists(sProfile) Then
                Call IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_ProfilDel2"), ralmetec.sProfile, System.IO.Path.GetFullPath(sProfile)),
                                               MsgBoxStyle.Critical, "Meldung", "", "", False)
                Exit Sub
            End If

            ' A failed delete is reported, and the user is still asked to choose a profile to
            ' load. Here loadProfile receives the full file name returned by the dialog.
            Try
                System.IO.File.Delete(sProfile)
            Catch ex As Exception
                Call IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_File_Delete"), sProfile),
                                               MsgBoxStyle.Critical, "Meldung", "", "", False)
            End Try
            With OpenFileDialog1
                .Title = translate.GetString("fMain_ProfilLoad1")
                .CheckFileExists = True
                .FileName = ralmetec.sProfile & ".ini"
                .Filter = "Profile|*.ini"
                .InitialDirectory = ralmetec.sPathProfile
                If .ShowDialog() = DialogResult.OK Then
                    Call loadProfile(.FileName)
                End If
            End With
        End If
    End Sub

    Private Sub picGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGo.Click
        Call Go()
    End Sub

    Private Sub mnVExtended_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnVExtended.CheckedChanged
        Call show_Skin(Not mnVExtended.Checked)
    End Sub

    ''' <summary>
    ''' Holds the frame shown now, so that the next tick can dispose of it after the replacement is
    ''' in place.
    ''' </summary>
    Private _notifyAnimIcon As System.Drawing.Icon = Nothing

    Private Sub NotifyTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyTimer.Tick
        ' The Static counter runs 1 to 11 and back. The first tick shows NI_1, and the tick after
        ' NI_11 pushes m to 12, which resets it to 1.
        Static m As Integer
        m = m + 1

        If m > 11 Then
            m = 1
        End If

        ' The old frame is disposed only after both the tray icon and the form icon point at the
        ' new one, so neither control keeps a disposed icon.
        Dim oldAnimIcon As System.Drawing.Icon = _notifyAnimIcon
        _notifyAnimIcon = New System.Drawing.Icon(ralmetec.sPathProg & "\Images\NI_" & m.ToString & ".ico")
        Me.NotifyIcon1.Icon = _notifyAnimIcon
        Me.Icon = Me.NotifyIcon1.Icon
        If oldAnimIcon IsNot Nothing Then
            oldAnimIcon.Dispose()
        End If
    End Sub

    ' App Maximieren, wenn Linksklick auf NotifyIcon1
    Private Sub NotifyIcon1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown

        If e.Button = MouseButtons.Left Then
            Call Maximize_Screen()
        End If
    End Sub

    Private Sub picGo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGo.MouseHover
        ' The glow is shown only while polling is off. While polling runs, the image is left as it
        ' is.
        If ralmetec.bPollingBetrieb = False Then
            picGo.Image = My.Resources.goGlow
        End If
    End Sub

    Private Sub picGo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGo.MouseLeave
        If ralmetec.bPollingBetrieb = False Then
            picGo.Image = ralmetec.iGoButton
        End If
    End Sub

    Private Sub mnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnEnd.Click, mnKProfileEnd.Click
        Me.Close()
    End Sub

    'Admin Rechte
    Private Sub mnUAdminLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnUAdminLogin.Click

        ' Logging out needs no dialog. Logging in succeeds only when the login container closes
        ' with pPressedButton 3. setMenu then rebuilds the menus for the new mode.
        If ralmetec.bAdminMode Then
            ralmetec.bAdminMode = False
        Else
            Dim f1 As New Global.RALMETEC.frmContainer
            f1.pSubForm = New uc_LoginAdmin
            Call f1.ShowDialog()
            ralmetec.bAdminMode = (f1.pPressedButton = 3)
        End If
        mnUAdminLogin.Checked = ralmetec.bAdminMode
        mnUAdminLogin.Text = IIf(ralmetec.bAdminMode, translate.GetString("AdminLogout"), translate.GetString("AdminLogin")).ToString
        Call setMenu()

    End Sub
#End Region

    'Lizenzierung
    Private Sub mnHLicense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnHLicense.Click

        Dim fCntr As New Global.RALMETEC.frmContainer
        ' The licence page gets the current scanner object, and the menus are rebuilt after the
        ' dialog closes.
        fCntr.pSubForm = New uc_Set_License(_Scanner)
        fCntr.Icon = ralmetec.Icon
        Call fCntr.ShowDialog()
        Call setMenu()

    End Sub

    Private Sub tsScConfBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsScConfBack.Click
        WebBrowser1.GoBack()
    End Sub

    Private Sub tsScConfForeward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsScConfForeward.Click
        WebBrowser1.GoForward()
    End Sub

    Private Sub mnKSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnKSave.Click

        SaveToProfile()

    End Sub

    Private Sub TsSaveToFileTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsSaveToFileTool.Click

        SaveToProfile()

    End Sub

    Private Sub TsLoadFromScanner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsLoadFromScanner.Click

        loadFromScanner()

    End Sub

    Private Sub mnKLoadFromProfil_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnKLoadFromProfil.Click

        loadFromProfile()

    End Sub

    Private Sub TsLoadFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsLoadFromFile.Click

        loadFromProfile()

    End Sub

    Private Sub mnKLoadFromSc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnKLoadFromSc.Click

        loadFromScanner()

    End Sub

    Private Sub mnKSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnKSend.Click

        sendToScanner(False)

    End Sub

    Private Sub mnDRestore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnDRestore.Click

        ' The scans folder is created when missing, so the dialog can open there. The restored
        ' file is only read into the view, with port -1, and its result is ignored, so nothing is
        ' sent.
        Dim sPath As String = ralmetec.sPathMyDoc & "\scans\"
        'Verzeichnis anpassen
        If Not System.IO.Directory.Exists(sPath) Then        'Verzeichnis SCANS existiert nicht
            System.IO.Directory.CreateDirectory(sPath)
        End If
        With OpenFileDialog1
            .Title = translate.GetString("fMain_Restore1")
            .CheckFileExists = True
            .FileName = "*.log"
            .Filter = "backup_scans|*.log"
            .InitialDirectory = sPath
            If .ShowDialog() = DialogResult.OK Then
                Call main_ReceivingRecords(ReadModes.FromBackupFile, -1, .FileName)
            End If
        End With


    End Sub

    Private Sub TsSendToScanner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsSendToScanner.Click

        sendToScanner(False)

    End Sub

    Private Sub tsScConPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsScConPrint.Click
        PrintConfig()
    End Sub

    Private Sub TsPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TsPrint.Click

        PrintConfig()

    End Sub

    Private Sub WebBrowser1_CanGoBackChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WebBrowser1.CanGoBackChanged
        ' Back is enabled only while the browser has history to return to.
        tsScConfBack.Enabled = WebBrowser1.CanGoBack
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating

        ' A "|" is appended so the value after "SET:" has an end marker. For example, a URL ending
        ' in "SET:ALL" yields sCode "ALL".
        Dim sUrlString As String = e.Url.ToString & "|"
        Dim sCode As String = ""

        Dim sParam As String = ""
        Dim sValue As String = ""

        'Navigationen Filter
        sCode = IWR_ALLG_WIN.IWR_WIN.Text.get_WertAusString(sUrlString, "SET:", "|", False, "")
        If sCode <> "" Then
            ' For code 9999 the parameter and value come from the page elements _P1 and _V1. For
            ' every other code they stay empty.
            If sCode = "9999" Then
                sParam = WebBrowser1.Document.GetElementById("_P1").GetAttribute("value")
                sValue = WebBrowser1.Document.GetElementById("_V1").GetAttribute("value")
            End If
            If sCode = "ALL" Then
                sendToScanner(True)
            End If

            ' Codes containing "#" are not handled here, and their navigation goes ahead. Any
            ' other code, "ALL" included, also goes to Device_SetOneParam, and the page stays
            ' where it is.
            If Not sCode.Contains("#") Then
                Call mySender.Device_SetOneParam(sCode, sParam, sValue, _Scanner)
                e.Cancel = True
            End If
        End If

        'ExternalUrl(pname1)
        sCode = IWR_ALLG_WIN.IWR_WIN.Text.get_WertAusString(sUrlString, "ExternalUrl(", ")", False, "")
        ' The element named in ExternalUrl(...) supplies the address. Only absolute http or https
        ' addresses are opened in the shell, and the navigation inside the browser is always
        ' cancelled.
        If sCode <> "" Then
            sValue = WebBrowser1.Document.GetElementById(sCode).GetAttribute("value")
            Dim externalUri As Uri = Nothing
            If Uri.TryCreate(sValue, UriKind.Absolute, externalUri) AndAlso
               (externalUri.Scheme = Uri.UriSchemeHttp OrElse externalUri.Scheme = Uri.UriSchemeHttps) Then
                Call IWR_ALLG_WIN.IWR_WIN.IO.ExecShell(externalUri.AbsoluteUri, "", ProcessWindowStyle.Normal)
            End If
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    Private Sub pollTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pollTimer.Tick

        ' In single-port mode the configured port is polled on every tick, with row index 0.
        Dim sPort As String = scDevice.sPort

        'Automatische Erfassung, Interval ausschalten
        pollTimer.Enabled = False

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "PollPortStarted")

        If ralmetec.bPollMorePortsStarted = True Then
            ' The next start time is computed once, when pollStartAction still holds its default
            ' value. It is computed again after each full round of ports.
            If pollStartAction = Nothing Then
                pollStartAction = set_PollStartZeit()
            End If
            Call SetLog(String.Format(translate.GetString("fMain_Polling3"), Format(pollStartAction, "")))

            If Now >= pollStartAction Then
                Dim sPorts() As String = ralmetec.sPollPorts.Split(","c)
                ' Each port waits lPollPortToPortTime seconds before it is polled. For example,
                ' 2.5 becomes a 2500 ms sleep. Its position i selects the status row in
                ' act_dtPollPortActions.
                For i As Integer = 0 To sPorts.Length - 1
                    'keine Anpassung der Pollzeit bei mehr als einem Port
                    sPort = sPorts(i)
                    System.Threading.Thread.Sleep(CInt(ralmetec.lPollPortToPortTime * 1000))
                    Call main_Polling(sPort, i)
                Next
                pollStartAction = set_PollStartZeit()
            End If
        Else
            Call main_Polling(sPort, 0)
        End If

        If ralmetec.closeAfterTimeOut > 0 Then
            ' With closeAfterTimeOut set to 3600, the first tick more than an hour after
            ' appStarted marks the application for closing.
            If ralmetec.appStarted.AddSeconds(ralmetec.closeAfterTimeOut) < Now Then
                ralmetec.closeApp = True
            End If
        End If

        If ralmetec.closeApp = True Then
            Me.Close()
        Else
            ' main_Polling has already switched the timer on, and this sets it back to the polling
            ' flag, so turning polling off during a run stops further ticks.
            pollTimer.Enabled = ralmetec.bPollingBetrieb
        End If

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodInfo.GetCurrentMethod(), "PollPortStarted End")
    End Sub

    Private Sub mnCAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnCAuto.Click, tsTrayPoll.Click
        ' The menu item and the tray entry share one handler, so both toggle polling the same way.
        ScanPoll()
    End Sub

    Private Sub mnVMinimieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnVMinimieren.Click
        Minimize_Screen(True)
    End Sub

    Private Sub tsTrayEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsTrayEnd.Click
        Me.Close()
    End Sub

    Private Sub tsTrayMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsTrayMaximize.Click
        Call Maximize_Screen()
    End Sub

End Class
