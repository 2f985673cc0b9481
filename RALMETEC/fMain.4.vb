' Handles the main form's toolbar buttons and menu entries by routing them to shared routines that
' read scans from the device, send the read rows to their destinations, edit or delete rows, and
' run the scanner setup wizard, scan test and polling dialogs. Scan data lives in two tables:
' ralmetec.last_dtScans holds what was read, and ralmetec.act_dtScans holds what is about to be
' sent. Both are refilled from each other when a send or a delete happens. The device is reached
' through _Scanner and described by scDevice. ScannerChanged rebuilds _Scanner and re-attaches the
' scan event handler, so PortChanged must run after it. Profiles and their report layouts can also
' be exported to and imported from a zip archive, and edits made in the embedded browser are
' tracked so they can be saved.
Imports System.Resources
Imports System.Timers
Imports Logging
Imports Ionic.Zip
Imports System.IO

Imports RALMETEC.RalmetecV8
Imports Microsoft.ServiceBus.Messaging
Imports System.Text
Imports System.Timers.Timer

Imports ErrorHandler2
Imports System.Reflection
Imports System.ServiceProcess
Imports System.Management

Imports System.ComponentModel

Imports System.Drawing.Printing
Imports System.Web
Imports System.Web.UI
Imports WebBrowserIntern
Imports combit.ListLabel23
Imports IWR_ALLG_WIN

Partial Public Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

#Region "cmdClicks"
    ''' <summary>
    ''' Toolbar buttons and menu entries share the routines in this region, so cmdAct1 and mnCRead,
    ''' for example, both end in ScanRead.
    ''' </summary>
    Private Sub cmdAct1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct1.Click
        ScanRead()
    End Sub
    Private Sub cmdAct2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct2.Click
        SaveData_Clicked(profile)
    End Sub
    Private Sub cmdAct3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct3.Click
        DeleteScannner(True)
    End Sub
    Private Sub cmdAct4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct4.Click
        ScanSend()
    End Sub
    Private Sub cmdAct5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct5.Click
        ScanPoll()
    End Sub
    Private Sub cmdAct6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct6.Click
        editData()
    End Sub

    Private Sub cmdExProf1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExProf1.Click
        loadProfile(profile.viewExProfil1File)
    End Sub
    Private Sub cmdExProf2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExProf2.Click
        loadProfile(profile.viewExProfil2File)
    End Sub

    Private Sub cmdExProf3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdExProf3.Click
        loadProfile(profile.viewExProfil3File)
    End Sub

    ''' <summary>
    ''' open_ManBooking takes True with a row index to edit an existing row, or False with -1 (as in
    ''' mnDManInput_Click) to enter a new one.
    ''' </summary>
    Private Sub ListViewScans_DoubleClick(sender As Object, e As EventArgs) Handles ListViewScans.DoubleClick
        open_ManBooking(True, ListViewScans.SelectedIndices(0))
    End Sub
    Private Sub mnDManInput_Click(sender As Object, e As EventArgs) Handles mnDInsert.Click, mnRowInsert.Click
        open_ManBooking(False, -1)
    End Sub

#End Region

    Private Sub cmdAct7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAct7.Click
        open_AppVar()
    End Sub

    Private Sub cmdDestDB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestDB.Click
        ' Each cmdDest handler enables exactly one destination flag and clears the other seven. It
        ' then hands the result to SaveData_Clicked, so a single click sends the current rows only
        ' to that destination.
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = True
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestFile.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = True
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestFtp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestFtp.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = True
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestKeyboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestKeyboard.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = True
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestMail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestMail.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = True
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestPrint.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = True
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestWeb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestWeb.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = False
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = True
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub cmdDestExcel_Click(sender As Object, e As EventArgs) Handles cmdDestExcel.Click
        Dim destProfile As profile_structure = profile
        With destProfile
            .FileEnabled = False
            .FtpEnabled = False
            .ExcelEnabled = True
            .KeyboardEnabled = False
            .dbEnabled = False
            .MailEnabled = False
            .WebEnabled = False
            .PrintEnabled = False
        End With
        SaveData_Clicked(destProfile)
    End Sub

    Private Sub mnSTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSTest.Click, mnKTest.Click
        ScanTest_Clicked()
    End Sub

    ''' <summary>
    ''' Writes the active profile's .ini and the report files its PrintLayout refers to into a zip
    ''' chosen by the user. The entries carry their folder name, so mnProfileImport_Click can unpack
    ''' them straight into sPathApp.
    ''' </summary>
    Private Sub mnProfileExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnProfileExport.Click,
                                                                                            mnKProfileExport.Click
        ' w is switched on only while the archive is being written. It is switched off again
        ' before each message box and once more on exit, so every path leaves it disabled.
        Dim w As New Allg.HourGlass
        w.Enabled = False
        Try
            With SaveFileDialog1
                .Title = translate.GetString("fMain_Export1")
                .CheckFileExists = False
                .FileName = ralmetec.sProfile & ".zip"
                .Filter = "Export|*.zip"
                .InitialDirectory = ralmetec.sPathProg
                If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    w.Enabled = True
                    ' Removes any earlier archive at the chosen path so that only the entries
                    ' added below end up in the saved zip.
                    If File.Exists(.FileName) Then
                        File.Delete(.FileName)
                    End If

                    Dim zName = .FileName
                    Using zip1 = New Ionic.Zip.ZipFile(zName)
                        Dim sDoc As String
                        Dim dirInfo As DirectoryInfo
                        Dim filesInDir As FileInfo()

                        ' Choose is 1-based: pass 1 collects "Profiles", pass 2 collects
                        ' "reports". Entries keep that folder name, so importing into sPathApp
                        ' puts them back in the same subfolders. "Profiles" is spelt as sPathProfile
                        ' spells it, since file names differ by case on Linux.
                        For i As Integer = 1 To 2
                            sDoc = Choose(i, "Profiles", "reports").ToString

                            dirInfo = New DirectoryInfo(ralmetec.sPathApp & "\" & sDoc)
                            filesInDir = dirInfo.GetFiles
                            For x As Integer = 0 To filesInDir.Length - 1
                                Dim s As String
                                Select Case i
                                    Case 1 'Profiles
                                        s = filesInDir(x).Name
                                        ' Only the .ini whose name matches the active profile is
                                        ' exported, compared without case, e.g. "Main.INI" matches
                                        ' profile "main".
                                        If s.ToLower = (ralmetec.sProfile & ".ini").ToLower Then
                                            zip1.AddFile(filesInDir(x).FullName, sDoc)
                                        End If
                                    Case 2
                                        s = filesInDir(x).Name
                                        ' Reduces the file name to its lower-case base. For
                                        ' example, "Liste.lst" becomes "liste", which is then
                                        ' looked for inside the lower-cased PrintLayout text.
                                        s = s.Replace(filesInDir(x).Extension, "")
                                        s = s.ToLower
                                        ' A file named only by its extension gives an empty base,
                                        ' and IndexOf("") returns 0 for any text, so without this
                                        ' check every such file would be exported.
                                        If s <> String.Empty Then
                                            ' The match is a substring test, so a layout named
                                            ' "lieferliste" also pulls in a file whose base is
                                            ' "liste".
                                            If profile.PrintLayout.ToLower.IndexOf(s) <> -1 Then
                                                zip1.AddFile(filesInDir(x).FullName, sDoc)
                                            End If
                                        End If
                                End Select
                            Next
                        Next
                        ' Nothing reaches disk until Save, so an error in either pass leaves no
                        ' archive behind, because the old file was already deleted above.
                        zip1.Save()
                    End Using

                    w.Enabled = False
                    IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_Export2"), SaveFileDialog1.FileName), Microsoft.VisualBasic.MsgBoxStyle.Information, "Meldung", "", "", False)
                End If
            End With
        Catch ex As Exception
            w.Enabled = False
            errorLogger.Error(translate.GetString("Err_Export1"), ex)
            exManager.handleException(translate.GetString("Err_Export1"), translate.GetString("Err_Export2"), translate.GetString("Err_Export3"), ex, CType(0, ErrorMessageDialog.ErrorButtons))
        End Try
        w.Enabled = False
    End Sub

    ''' <summary>
    ''' Unpacks a profile zip into sPathApp, overwriting files of the same name. It then opens the
    ''' profile chooser so the imported profile can be loaded at once.
    ''' </summary>
    Private Sub mnProfileImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnProfileImport.Click, mnKProfileImport.Click
        Dim w As New Allg.HourGlass
        w.Enabled = False

        With OpenFileDialog1
            .Title = translate.GetString("fMain_ProfilLoad1")
            .CheckFileExists = True
            .FileName = "*.zip"
            .Filter = "Profile|*.zip"
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                w.Enabled = True
                Try
                    Using zip1 = ZipFile.Read(.FileName)
                        ' An empty sPathApp is resolved against the current directory, so the
                        ' folder check below always has an absolute root.
                        Dim baseDir As String = Path.GetFullPath(If(String.IsNullOrEmpty(ralmetec.sPathApp), ".", ralmetec.sPathApp))
                        ' Every entry is checked before any is written, so a single entry pointing
                        ' outside the folder aborts the whole import with nothing extracted.
                        For Each entry As ZipEntry In zip1
                            If Not IsInsideFolder(baseDir, entry.FileName) Then
                                Throw New IOException("Archive entry outside target folder: " & entry.FileName)
                            End If
                        Next
                        For Each entry As ZipEntry In zip1
                            entry.Extract(ralmetec.sPathApp, ExtractExistingFileAction.OverwriteSilently)
                        Next
                    End Using

                    w.Enabled = False
                    IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_Import1"), vbNewLine), Microsoft.VisualBasic.MsgBoxStyle.Information, "Meldung", "", "", False)
                    ' Runs only when extraction finished without an exception, because any failure
                    ' jumps to the Catch block.
                    Choose_Profile()
                Catch ex As Exception
                    w.Enabled = False
                    errorLogger.Error(String.Format(translate.GetString("Err_Rechte1"), ralmetec.sPathApp), ex)
                    exManager.handleException(String.Format(translate.GetString("Err_Rechte1"), ralmetec.sPathApp), translate.GetString("Err_Rechte2"), translate.GetString("Err_Rechte3"), ex, CType(0, ErrorMessageDialog.ErrorButtons))
                End Try
            End If
        End With
        w.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns True when entryName, resolved under baseDir, stays inside it. Take baseDir "C:\App":
    ''' "reports/a.lst" resolves to "C:\App\reports\a.lst" and passes, while "../a.ini" resolves to
    ''' "C:\a.ini" and fails.
    ''' </summary>
    Private Shared Function IsInsideFolder(ByVal baseDir As String, ByVal entryName As String) As Boolean
        Dim root As String = baseDir.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' GetFullPath collapses ".." and "." segments, so the test below sees the real destination
        ' rather than the raw entry text.
        Dim target As String = Path.GetFullPath(Path.Combine(root & Path.DirectorySeparatorChar, entryName))
        Dim targetTrimmed As String = target.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' An entry such as "." or "" resolves to the root itself and is accepted. Comparisons
        ' ignore case, as Windows paths do.
        If String.Equals(targetTrimmed, root, StringComparison.OrdinalIgnoreCase) Then
            Return True
        End If
        ' Appending the separator stops a sibling such as "C:\AppData\x" from passing as a child
        ' of "C:\App".
        Return target.StartsWith(root & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub mnUShopLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnUShopLogin.Click
        Dim t As New frmContainer(), k As New uc_Set_Webshop
        t.pSubForm = k
        t.Width = 500
        t.Height = 300
        t.ShowDialog()
    End Sub

    Private Sub mnLanguage_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnLanguage.Click
        ChangeLanguage()
    End Sub


    Private Sub mnSDeviceManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSDeviceManager.Click
        IWR_WIN.IO.ExecShell("rundll32.exe", "devmgr.dll,DeviceManager_Execute", ProcessWindowStyle.Normal)
    End Sub

    Private Sub cmdDtPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDPrint.Click
        printData()
    End Sub

    Private Sub mnSParam_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSParam.Click, mnKParam.Click
        SetScanParams()
    End Sub

    Private Sub mnCRead_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnCRead.Click
        ScanRead()
    End Sub

    Private Sub mnCSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnCSend.Click
        ScanSend()
    End Sub

    Private Sub mnCDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnCDelete.Click
        DeleteScannner(True)
    End Sub

    Private Sub mnVApp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnVApp.Click
        open_AppVar()
    End Sub

    Private Sub mnVLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnVLog.Click
        fLog.Show()
    End Sub

    Private Sub mnDSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDSend.Click
        SaveData_Clicked(profile)
    End Sub

    Private Sub mnDEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDEdit.Click, mnRowEdit.Click
        editData()
    End Sub

    Private Sub mnVReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnVReset.Click
        resetView_Clicked()
    End Sub

    Private Sub mnDDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDDelete.Click, mnRowDelete.Click
        deleteData()
    End Sub

    Private Sub mnDImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnDImport.Click
        ImportFile()
    End Sub

    Private Sub mnHManual_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHManual.Click
        IWR_WIN.IO.ExecShell(ralmetec.helpLink, "", ProcessWindowStyle.Normal)
    End Sub

    Private Sub mnHUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHUpdate.Click
        Dim w As New frmUpdateCheck
        w.ShowDialog()
        ' When the update dialog reports a newer version, the main form closes.
        If w.newVersionExist Then
            Close()
        End If
    End Sub

    Private Sub mnHSupport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHSupport.Click
        IWR_WIN.IO.ExecShell(ralmetec.remoteSupportLink, "", ProcessWindowStyle.Normal)
    End Sub

    Private Sub mnHProt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHProt.Click
        fLog.Show()
    End Sub

    Private Sub mnHDebug_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mnHDebug.CheckedChanged
        ' Reads the state from before this change: if debugging was on, the user is pointed to the
        ' log folder. Otherwise the log level is raised to debug. Switching off does not lower the
        ' level here.
        If ralmetec.bDebugging Then
            MsgBox(String.Format(translate.GetString("fMain_Debug1"), vbNewLine, logmanager.LogFolder))
            IWR_WIN.IO.ExecShell(logmanager.LogFolder, "", ProcessWindowStyle.Normal)
        Else
            MsgBox(String.Format(translate.GetString("fMain_Debug2"), vbNewLine))
            logmanager.setLoggingLevel(logger, IWRLogManager.LOGLEVEL_DEBUG)
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod.Name, "Debug gesetzt!")
        End If
        ' The flag then follows the menu check mark, so the next change takes the other branch.
        ralmetec.bDebugging = mnHDebug.Checked
    End Sub

    Private Sub mnHInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnHInfo.Click
        With frmAbout
            .iSekunden = 60 '60 Sekunden
            .lblProduct2.Text = ""
            .ShowDialog()
        End With
    End Sub

#Region "control"
    ''' <summary>
    ''' Raised by uc_Language after a change, and only asks for a restart. The message is in German
    ''' when the stored language is "de" and in English otherwise.
    ''' </summary>
    Private Sub LanguageChanged()
        If ralmetec.sLanguage <> "de" Then
            MsgBox("Please restart " & Application.ProductName & " to commit changes.")
        Else
            MsgBox("Bitte starten Sie " & Application.ProductName & " neu, damit Ihre Änderung wirksam wird.")
        End If
    End Sub
    ''' <summary>
    ''' Runs the three-page scanner setup wizard, skipping pages the current device does not need.
    ''' Afterwards it offers a scan test and switches the scanner if the chosen model differs from
    ''' the profile's.
    ''' </summary>
    Private Sub SetScanParams()
        Dim back As Boolean

        ' The wizard needs a scanner object to edit, so one is created here if none exists yet.
        If _Scanner Is Nothing Then
            _Scanner = New Scanner(loadScanner("OPN"))
        End If

        ' x is the page number. pPressedButton 3 moves forward, 2 moves back and 1 leaves the
        ' loop, and the loop ends once x passes 3.
        Dim x As Integer = 1
        Do
            back = False
            Dim k As New frmContainer()
            k.Width = 600
            k.Height = 480
            k.pnBody.BackColor = Color.White
            Select Case x
                Case 1
                    k.pSubForm = New uc_assi_Com1(_Scanner)
                Case 2
                    k.pSubForm = New uc_assi_Com2(_Scanner)
                Case 3
                    k.pSubForm = New uc_assi_Com3(_Scanner)
            End Select

            k.ShowDialog()
            ' Each page hands back the scanner object it edited, so changes made on one page carry
            ' on to the next.
            _Scanner = k.pSubForm.ScannerObject

            If k.pPressedButton = 3 Then ' Next - Button
                x = x + 1
            End If
            If k.pPressedButton = 2 Then ' Zurück - Button
                x = x - 1
                back = True
            End If
            If k.pPressedButton = 1 Then ' Exit - Button
                Exit Do
            End If
            ' Page 2 is skipped when sNeedPort is "false". Forward from page 1 goes on to 3, and
            ' back from page 3 goes to 1.
            If x = 2 Then
                If scDevice.sNeedPort = "false" Then
                    If Not back Then
                        x = 3
                    Else
                        x = 1
                    End If
                End If
            End If
            ' Page 3 is skipped when no parameters are needed. Forward sets x to 4, which ends the
            ' loop, and back returns to page 2.
            If x = 3 Then
                If Not scDevice.bNeedParameter Then
                    If Not back Then
                        x = 4
                    Else
                        x = 2
                    End If
                End If
            End If
        Loop While x <= 3
        ' Reached after finishing or after Exit, so the test question is asked either way.
        If IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_Assi1"), vbNewLine), MsgBoxStyle.YesNo, "Meldung", "", "", False) = MsgBoxResult.Yes Then
            ScanTest_Clicked()
        End If

        If scDevice.sScannerModel <> profile.sScanner Then
            ScannerChanged(scDevice.sScannerModel, False)
        End If
    End Sub
    ''' <summary>
    ''' Empties both scan tables and redraws the list from the now empty act_dtScans. The list is
    ''' only redrawn when that table exists.
    ''' </summary>
    Private Sub resetView_Clicked()

        If ralmetec.last_dtScans IsNot Nothing Then
            ralmetec.last_dtScans.Clear()
        End If
        If ralmetec.act_dtScans IsNot Nothing Then
            ralmetec.act_dtScans.Clear()
            ListViewScans = FillListview(ListViewScans, ralmetec.act_dtScans, 0, True, True)
        End If

    End Sub
    ''' <summary>
    ''' In polling mode this stops polling. Otherwise it reads first when the scanner does not push
    ''' events and the profile asks for a read, then sends. A failed read skips the send.
    ''' </summary>
    Private Sub Go()

        Dim bGo As Boolean = True
        If ralmetec.bPollingBetrieb Then
            startStoppPoll(False)
        Else
            If Not scDevice.bWithEvents AndAlso profile.viewGoRead Then
                bGo = Action_ReadScans(ReadModes.Scanner)
            End If
            If bGo Then
                Action_SendToDestinations()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The scan event handler is detached while the test control uses the scanner. ScannerChanged
    ''' with reInit True then rebuilds _Scanner and attaches the handler again, so it must run
    ''' before PortChanged, which reconnects that new object.
    ''' </summary>
    Private Sub ScanTest_Clicked()

        RemoveHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
        Dim k As New frmContainer
        Dim k1 As New uc_ScanTest(_Scanner)
        k.pSubForm = k1
        k.ShowDialog()
        ScannerChanged(scDevice.sScannerModel, True)
        PortChanged()

    End Sub
    ''' <summary>
    ''' Clears the data stored on the device and logs the result. Scanners without events are
    ''' connected only for this call, so they are closed, reconnected, cleared and closed again.
    ''' Event scanners use the connection PortChanged keeps open.
    ''' </summary>
    Private Sub DeleteScannner(ByVal withMessage As Boolean)

        Dim bRet As Boolean = True

        If Not scDevice.bWithEvents Then
            _Scanner.close_scanner(scDevice.bWithEvents)
            bRet = _Scanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, withMessage)
        End If

        ' ClearData runs only after a successful connect, and a failed connect is logged as a
        ' failed delete.
        If bRet Then
            bRet = _Scanner.ClearData
        End If
        If bRet Then
            Me.SetLog(translate.GetString("fMain_ScDel1"))
        Else
            Me.SetLog(translate.GetString("Err_ScannerDel1"))
        End If

        If Not scDevice.bWithEvents Then
            _Scanner.close_scanner(scDevice.bWithEvents)
        End If
    End Sub
    ''' <summary>
    ''' Sends the rows to the destinations enabled in _Profile. Sending needs read rows in
    ''' last_dtScans, and an empty act_dtScans is refilled from them only after the user confirms.
    ''' </summary>
    Private Sub SaveData_Clicked(ByVal _Profile As profile_structure)

        Dim bOK As Boolean

        If ralmetec.last_dtScans IsNot Nothing AndAlso ralmetec.last_dtScans.Rows.Count > 0 Then
            ' When act_dtScans already has rows, OrElse skips the question and sends them straight
            ' away.
            If Not ralmetec.act_dtScans.Rows.Count = 0 OrElse
                IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("fMain_SendTo11"), vbNewLine), MsgBoxStyle.YesNo, translate.GetString("fMain_SendTo1"), "", "", False) = MsgBoxResult.Yes Then
                If ralmetec.act_dtScans.Rows.Count = 0 Then
                    ralmetec.act_dtScans = copy_Datatable(ralmetec.last_dtScans)
                End If
                bOK = mySender.Main_DataSend(ralmetec.act_dtScans, _Profile, _AddOn)

                ' Only a successful send clears the sent rows and, unless viewExAction3 is set,
                ' wipes the device without showing a message.
                If bOK Then
                    ralmetec.act_dtScans.Clear()
                    If Not profile.viewExAction3 Then
                        DeleteScannner(False)
                    End If

                    ' Uses the main profile, not _Profile, and passes the just-cleared table.
                    doAction_AfterSend(profile, ralmetec.act_dtScans, True)
                End If
            End If
        Else
            ' Shown when nothing has been read, i.e. last_dtScans is missing or empty.
            show_HandledError(translate.GetString("fMain_Log5"),
                              "")

        End If
    End Sub
    ''' <summary>
    ''' Edits the selected row, falls back to the first row when none is selected, and opens a new
    ''' entry when the list is empty.
    ''' </summary>
    Private Sub editData()
        If ListViewScans.SelectedIndices.Count > 0 Then
            open_ManBooking(True, ListViewScans.SelectedIndices(0))
        ElseIf ListViewScans.Items.Count > 0 Then
            open_ManBooking(True, 0)
        Else
            open_ManBooking(False, -1)
        End If
    End Sub

    ''' <summary>
    ''' Only the first selected row is deleted. Its list position is used as the row index in
    ''' last_dtScans, so the list must be filled from that table in row order.
    ''' </summary>
    Private Sub deleteData()
        Dim i As Integer
        With ListViewScans
            If .SelectedIndices.Count > 0 Then
                i = .SelectedIndices(0)
                ralmetec.last_dtScans.Rows(i).Delete()
                ListViewScans = FillListview(ListViewScans, ralmetec.last_dtScans, 0, True, True)
                ' act_dtScans is replaced with a copy, so the next send carries the reduced set.
                ralmetec.act_dtScans = copy_Datatable(ralmetec.last_dtScans)
            End If
        End With
    End Sub
    Private Sub printData()
        mySender.send_toPrinter(profile, ralmetec.last_dtScans)
    End Sub

    ''' <summary>
    ''' Works as a toggle. When not polling it shows the poll dialog: button 2 starts polling
    ''' minimized, button 3 starts it in view, and anything else unchecks mnCAuto. When already
    ''' polling it stops.
    ''' </summary>
    Private Sub ScanPoll()

        If Not ralmetec.bPollingBetrieb Then
            Dim k As New frmContainer
            Dim k1 As New uc_PollPort
            k.pSubForm = k1
            k.ShowDialog()
            If k.pPressedButton = 2 Then
                ' Passes False so Minimize_Screen does not call back into ScanPoll before polling
                ' has started.
                Minimize_Screen(False) 'Starten minimiert
                startStoppPoll(True)
            ElseIf k.pPressedButton = 3 Then
                startStoppPoll(True)
            Else
                mnCAuto.Checked = False
            End If
        Else
            startStoppPoll(False)
        End If

    End Sub
    ''' <summary>
    ''' Event-driven scanners deliver scans by themselves, so a manual read does nothing for them.
    ''' File-based devices import a file, and the others are read from the configured port.
    ''' </summary>
    Private Sub ScanRead()

        If Not scDevice.bWithEvents Then
            If scDevice.sTypeOfCommunication = "file" Then
                ImportFile()
            Else
                If Not main_ReceivingRecords(ReadModes.Scanner, scDevice.sPort, "") Then
                    SetLog(translate.GetString("Err_ScannerEmpfang4"))
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Files are synchronised only when the dialog is left with button 3.
    ''' </summary>
    Private Sub ScanSend()

        Dim k As New frmContainer
        Dim k1 As New uc_Sync_Files()
        k.pSubForm = k1
        k.Width = 740
        k.Height = 550

        k.ShowDialog()
        If k.pPressedButton = 3 Then
            myReceiver.Sync_Files(scDevice.sPort, _Scanner)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the scanner object when the model changes or reInit is True, and stores the model
    ''' in the profile file. All errors are swallowed, so a failure part way leaves the later steps,
    ''' such as the menu and scanner panel update, undone.
    ''' </summary>
    Private Sub ScannerChanged(ByVal sScanner As String, ByVal reInit As Boolean)

        Try
            Dim bChanged As Boolean = sScanner <> profile.sScanner
            ' Errors while closing the old connection are ignored so that a dead device cannot
            ' block the switch.
            If bChanged Or reInit Then
                Try
                    _Scanner.CloseConn()
                Catch ex As Exception

                End Try
                profile.sScanner = sScanner
                writeConfigProfile(ralmetec.sProfile)
                _Scanner = Nothing
                _Scanner = New Scanner(loadScanner(profile.sScanner))
                ' The new object needs the scan event handler again, because the handler was bound
                ' to the old instance.
                AddHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
                _actScanner = _Scanner
            End If

            ' The baud rate is reset to the model default only on a real model change, not on
            ' reInit, so a rebuild of the same model keeps its tuned rate.
            If bChanged Then
                scDevice.sPortBaud = scDevice.sDefaultBaud
            End If

            If scDevice.sNeedPort = "true" Or scDevice.sNeedPort = "letter" Then
                'Porteinstellungen
                'Default Porteinstellungen
                Dim appConfigFile As String
                Try
                    appConfigFile = ralmetec.sPathMyDoc & "\tmp\" & sScanner & ".ini" 'Ini.pfad
                    ' The value read from the temp .ini is overwritten at once by get_ScannerPort
                    ' and is kept only if that call throws.
                    scDevice.sPort = IWR_WIN.IO.INIRead(appConfigFile, "SCANNER", "PORT", "-1")
                    scDevice.sPort = _Scanner.get_ScannerPort
                Catch ex As Exception
                End Try
                ' "-1" is the default returned when no port is stored, so the setup wizard is
                ' opened to pick one.
                If scDevice.sPort = "-1" Then
                    SetScanParams()
                End If
            End If

            setMenu()

            With ucScanner
                Allg.set_ScannerImage(.picScanner, sScanner)
                .cboScanner.SelectedValue = sScanner
                .cboPorts.Text = scDevice.sPort
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object,
                                              ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) _
                                              Handles WebBrowser1.DocumentCompleted
        ' Keeping the loaded document in webDoc attaches its Click handler below.
        webDoc = DirectCast(sender, WebBrowser).Document
    End Sub

    Private Sub webDoc_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementEventArgs) Handles webDoc.Click
        Dim s As String
        s = webDoc.DomDocument.parentWindow.event.srcElement.tagName

        ' Clicks on form fields are taken as edits, so the flag may be set even when no value
        ' changed.
        If s = "INPUT" OrElse s = "TEXTAREA" OrElse s = "SELECT" Then
            bChanges = True
        End If
    End Sub


    ''' <summary>
    ''' When focus leaves the browser after such clicks, the user is asked whether to write the
    ''' browser values into the profile. The flag is reset whether the answer is yes or no.
    ''' </summary>
    Private Sub WebBrowser1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WebBrowser1.Validating
        If bChanges Then
            Dim t As MsgBoxResult
            t = IWR_WIN.Windows.Forms.Message_Box(translate.GetString("fMain_Save1"), vbYesNo, translate.GetString("fMain_Save2"), "", "", False)
            If t = MsgBoxResult.Yes Then

                write_ConfigProfile_Scannerparameter_From_Browser(ralmetec.sProfile, WebBrowser1)
            End If
            bChanges = False
        End If
    End Sub

    Private Sub mnProxy_Click(sender As Object, e As EventArgs) Handles mnProxy.Click
        Dim w As New frmContainer
        Dim w1 As New uc_Set_Proxy
        w.pSubForm = w1
        w.Width = 600
        w.Height = 400

        w.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shows the current port and closes the connection. Only event scanners are reconnected here,
    ''' since the others connect on demand in DeleteScannner.
    ''' </summary>
    Private Sub PortChanged()

        ucScanner.cboPorts.Text = scDevice.sPort
        _Scanner.close_scanner(scDevice.bWithEvents)
        If scDevice.bWithEvents Then
            If Not _Scanner.connect_scanner(scDevice.sPort, scDevice.sPortBaud, scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True) Then
                SetLog(translate.GetString("fMain_Log14"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the language chooser and hooks LanguageChanged so a restart prompt follows a change.
    ''' </summary>
    Private Sub ChangeLanguage()

        Dim w As New uc_Language()
        AddHandler w.Ev_LanguageChanged, AddressOf LanguageChanged
        Dim k As New frmContainer
        k.Width = 510
        k.Height = 480
        k.pnBody.BackColor = System.Drawing.Color.White
        k.pSubForm = w
        k.ShowDialog()
    End Sub

    Private Sub set_Culture(sLanguage As String)
        Allg.set_language(sLanguage)
        My.Application.ChangeUICulture(sLanguage)
        ' The controls are removed and rebuilt by InitializeComponent, so text loaded for the new
        ' culture reaches every control.
        Controls.Clear()
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Returns True only when a profile was chosen and loaded. An open configuration child window
    ''' then refreshes its controls from the new profile.
    ''' </summary>
    Private Function Choose_Profile() As Boolean

        With OpenFileDialog1
            .Title = translate.GetString("fMain_ProfilLoad1")
            .CheckFileExists = True
            .FileName = ralmetec.sProfile & ".ini"
            .Filter = "Profile|*.ini"
            .InitialDirectory = ralmetec.sPathProfile
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If loadProfile(.FileName) Then
                    If fChildConfig IsNot Nothing Then
                        fChildConfig.Init_Controls()
                    End If
                    Return True
                End If
            End If
        End With
        Return False

    End Function
    Private Sub Minimize_Screen(ByVal bCheckAbfrage As Boolean)
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod, "MINIMIZE FORM START")
        ' With bCheckAbfrage True and no polling running, the poll dialog is offered first. That
        ' dialog may itself minimise the form and start polling.
        If bCheckAbfrage AndAlso Not ralmetec.bPollingBetrieb Then
            ScanPoll()
        End If
        SuspendLayout()
        Visible = False
        Hide()
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        WindowState = FormWindowState.Minimized
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod, "MINIMIZE FORM END")
        ResumeLayout()
    End Sub

    ''' <summary>
    ''' Reads from the configured port, and the result decides in Go whether sending follows.
    ''' </summary>
    Private Function Action_ReadScans(ByVal scMode As ReadModes) As Boolean
        Return main_ReceivingRecords(scMode, scDevice.sPort, "")
    End Function


End Class
