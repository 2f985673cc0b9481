' Main-form logic for scheduling polls, keeping a capped log, restoring the window from the tray,
' and moving scanner configuration between the profile, the WebBrowser1 view and the device. The
' IViewRefresh members let other code push progress, list rows, log text and tray-icon state into
' the form. Polling replaces the single _Scanner with one Scanner per configured port in
' init_PollDevices, and close_PollDevices switches back, so the two must be called as a pair. Each
' configuration action logs a start message, does the transfer, logs the outcome and shows a
' balloon tip.
Partial Class fMain
    Inherits System.Windows.Forms.Form
    Implements IViewRefresh

    'Wird vom Windows Form-Designer benötigt.

    Private Function set_PollStartZeit() As DateTime
        ' Returns the next poll time. In interval mode it is now plus lPollIntervall minutes.
        ' Otherwise it is the earliest upcoming time among up to five configured times. Example at
        ' 14:30 with "08:00" and "16:00": 08:00 has passed and becomes tomorrow (17.5 h away),
        ' 16:00 today is 1.5 h away, so 16:00 is returned.
        Dim dtStart As DateTime
        If modDeclarations.ralmetec.bPollUseIntervall Then
            dtStart = Now.AddMinutes(modDeclarations.ralmetec.lPollIntervall)
        Else
            Dim dtNext As DateTime = DateTime.MinValue
            Dim dtTemp As DateTime = DateTime.MinValue
            For i As Integer = 1 To 5
                ' Choose is 1-based, so i = 1..5 selects sPollTime1..sPollTime5. Blank entries are
                ' skipped, and only the hour and minute of each parsed time are used.
                Dim sTime As String = CStr(Choose(i, modDeclarations.ralmetec.sPollTime1, modDeclarations.ralmetec.sPollTime2, modDeclarations.ralmetec.sPollTime3, modDeclarations.ralmetec.sPollTime4, modDeclarations.ralmetec.sPollTime5))
                If sTime.Trim() <> "" Then
                    If dtNext = DateTime.MinValue Then
                        dtNext = Now.Date.AddHours(CDate(sTime).Hour)
                        dtNext = dtNext.AddMinutes(CDate(sTime).Minute)
                        ' A time equal to or before now, including the current minute once seconds
                        ' have passed, rolls over to the same clock time tomorrow.
                        If (dtNext - Now).TotalMinutes <= 0 Then
                            dtNext = Now.Date.AddDays(1)
                            dtNext = dtNext.Date.AddHours(CDate(sTime).Hour)
                            dtNext = dtNext.AddMinutes(CDate(sTime).Minute)
                        End If
                    Else
                        dtTemp = Now.Date.AddHours(CDate(sTime).Hour)
                        dtTemp = dtTemp.AddMinutes(CDate(sTime).Minute)
                        If (dtTemp - Now).TotalMinutes <= 0 Then
                            dtTemp = Now.Date.AddDays(1)
                            dtTemp = dtTemp.Date.AddHours(CDate(sTime).Hour)
                            dtTemp = dtTemp.AddMinutes(CDate(sTime).Minute)
                        End If
                        ' Strict comparison, so on a tie the earlier-listed time is kept.
                        If dtNext - Now > dtTemp - Now Then
                            dtNext = dtTemp
                        End If
                    End If
                End If
            Next
            ' If all five times are blank, dtNext is still DateTime.MinValue and that is what gets
            ' returned.
            dtStart = dtNext
        End If
        Return dtStart
    End Function

    ''' <summary>
    ''' Empty text is ignored. Otherwise the text goes to the debug logger, the status bar and the
    ''' fLog list.
    ''' </summary>
    Private Sub _SetLog(ByVal sText As String)
        If sText <> String.Empty Then
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), sText)
            sbStatus.Text = Format(Now, "") & ">" & sText
            With fLog.lstLog
                ' Caps the list. It grows to 1001 entries, and on the next call it is cleared down
                ' to a marker line plus the new entry.
                If .Items.Count > 1000 Then
                    .Items.Clear()
                    .Items.Add(Format(Now, "") & " " & modDeclarations.translate.GetString("fMain_Log") & " > 1000")
                End If
                .Items.Add(Format(Now, "") & " " & sText)
            End With
            ' Repaints the log at once so entries show while the UI thread is still busy.
            fLog.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Brings the form back from the tray. SuspendLayout and ResumeLayout batch the position and
    ''' state changes.
    ''' </summary>
    Private Sub Maximize_Screen()
        Me.SuspendLayout()
        ' A window whose left edge lies beyond the primary screen is moved back to x = 50 so it is
        ' visible.
        If Screen.PrimaryScreen.Bounds.Width < Me.Left Then
            Me.Left = 50
        End If
        NotifyIcon1.Icon = icNotifyMax
        ShowInTaskbar = True
        StartPosition = FormStartPosition.CenterScreen
        Me.Visible = True
        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Normal
        End If
        ' Under Mono the window shown again stays iconified until it is activated.
        Me.Activate()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Switches to per-port polling. The main scanner is closed and its handler detached, so scan
    ''' events come only from the poll scanners. The sPorts argument is not read; the ports come
    ''' from sPollPorts.
    ''' </summary>
    Private Sub init_PollDevices(ByVal sPorts As String)
        _Scanner.close_scanner(modDeclarations.scDevice.bWithEvents)
        RemoveHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
        ' The status table is created once and cleared on each call, so its rows always match the
        ' current port list.
        If modDeclarations.ralmetec.act_dtPollPortActions Is Nothing Then
            modDeclarations.ralmetec.act_dtPollPortActions = New DataTable("Acts")
            modDeclarations.ralmetec.act_dtPollPortActions.Columns.Add("Port")
            modDeclarations.ralmetec.act_dtPollPortActions.Columns.Add("Action")
        End If
        modDeclarations.ralmetec.act_dtPollPortActions.Clear()
        Dim arPorts() As String = modDeclarations.ralmetec.sPollPorts.Split(","c)
        For i As Integer = 0 To arPorts.Length - 1
            Dim dr As DataRow = modDeclarations.ralmetec.act_dtPollPortActions.NewRow()
            ' One row per comma-separated port: column 0 is "Com " plus the port, and column 1 is
            ' a timestamped status.
            dr(0) = "Com " & arPorts(i)
            ' A device is opened per port only in event mode. Otherwise the row just reads
            ' "Waiting..." and no scanner is created.
            If modDeclarations.scDevice.bWithEvents Then
                Dim oPollScanner As New Scanner(RalmetecV8.Allg.loadScanner(modDeclarations.profile.sScanner))
                pollDeviceList.Add(oPollScanner)
                ' oPollScanner is the scanner added just above, whatever the list held
                ' when this method started.
                AddHandler oPollScanner.ScanEvent, AddressOf Delegated_Scan_Event
                ' On a failed connect the scanner stays in pollDeviceList, so close_PollDevices
                ' still closes it. This method only appends to the list; close_PollDevices is what
                ' empties it.
                If Not oPollScanner.connect_scanner(arPorts(i), CInt(modDeclarations.scDevice.sPortBaud), modDeclarations.scDevice.sPortSuffix, modDeclarations.scDevice.sPortParameter, modDeclarations.scDevice.bWithEvents, True) Then
                    SetLog(modDeclarations.translate.GetString("fMain_Log14"))
                    dr(1) = Format(Now, "HH:mm") & " Init failed!"
                Else
                    dr(1) = Format(Now, "HH:mm:ss") & " Port is open"
                End If
            Else
                dr(1) = Format(Now, "HH:mm") & " Waiting..."
            End If
            modDeclarations.ralmetec.act_dtPollPortActions.Rows.Add(dr)
        Next
        ' Rebinds ListViewPoll from the status table.
        ListViewPoll = RalmetecV8.Design.FillListview(ListViewPoll, modDeclarations.ralmetec.act_dtPollPortActions, 0, True, False)
    End Sub

    ''' <summary>
    ''' Closes every poll scanner, empties the list, then reattaches the handler to _Scanner and
    ''' reconnects it on the configured sPort.
    ''' </summary>
    Private Sub close_PollDevices(ByVal sPorts As String)
        For Each oScanner As Scanner In pollDeviceList
            oScanner.close_scanner(modDeclarations.scDevice.bWithEvents)
        Next
        pollDeviceList.Clear()
        ' Nothing guards this AddHandler, so each call adds a subscription. Pairing it with the
        ' RemoveHandler in init_PollDevices keeps the count at one.
        AddHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
        If Not _Scanner.connect_scanner(modDeclarations.scDevice.sPort, CInt(modDeclarations.scDevice.sPortBaud), modDeclarations.scDevice.sPortSuffix, modDeclarations.scDevice.sPortParameter, modDeclarations.scDevice.bWithEvents, True) Then
            SetLog(modDeclarations.translate.GetString("fMain_Log14"))
        End If
    End Sub

    ''' <summary>
    ''' Reads the configuration from the device into WebBrowser1 through myReceiver. The outcome
    ''' picks the logged and balloon message.
    ''' </summary>
    Private Sub loadFromScanner()
        Dim sMsg As String = modDeclarations.translate.GetString("fMain_ScConfigReceive1")
        SetLog(sMsg)
        If myReceiver.receivceCfg(modDeclarations.ralmetec.sProfile, WebBrowser1, _Scanner) Then
            sMsg = modDeclarations.translate.GetString("fMain_ScConfigReceive2")
        Else
            sMsg = modDeclarations.translate.GetString("Err_ScannerCommu")
        End If
        SetLog(sMsg)
        NotifyIcon1.ShowBalloonTip(2, "Scanner " & modDeclarations.scDevice.sScannerName, sMsg, ToolTipIcon.Info)
    End Sub

    Private Sub loadFromProfile()
        Dim sMsg As String = modDeclarations.translate.GetString("fMain_ScConfigLoad1")
        SetLog(sMsg)
        ' No result is checked here, so the "loaded" message always follows.
        RalmetecV8.Allg.read_ConfigProfile_Scannerparameter_in_Browser(modDeclarations.ralmetec.sProfile, WebBrowser1)
        sMsg = modDeclarations.translate.GetString("fMain_ScConfigLoad2")
        SetLog(sMsg)
        NotifyIcon1.ShowBalloonTip(2, sMsg, sMsg, ToolTipIcon.Info)
    End Sub

    Private Sub SaveToProfile()
        Dim sMsg As String = modDeclarations.translate.GetString("fMain_ScConfigSave1")
        SetLog(sMsg)
        ' As with loading, the "saved" message is shown whatever the write did.
        RalmetecV8.Allg.write_ConfigProfile_Scannerparameter_From_Browser(modDeclarations.ralmetec.sProfile, WebBrowser1)
        sMsg = modDeclarations.translate.GetString("fMain_ScConfigSave2")
        SetLog(sMsg)
        NotifyIcon1.ShowBalloonTip(2, sMsg, sMsg, ToolTipIcon.Info)
    End Sub

    Private Sub sendToScanner(ByVal sendFromFile As Boolean)
        Dim bOk As Boolean
        Dim sMsg As String = modDeclarations.translate.GetString("fMain_ScConfigSend1")
        SetLog(sMsg)
        ' Three send paths: from the profile file, or from the browser view as single-parameter or
        ' multi-parameter, chosen by bMultiParam.
        If sendFromFile Then
            bOk = mySender.Device_sendCfgFromFile(modDeclarations.ralmetec.sProfile, _Scanner)
        ElseIf Not modDeclarations.scDevice.bMultiParam Then
            bOk = mySender.Device_sendCfg(modDeclarations.ralmetec.sProfile, WebBrowser1, _Scanner)
        Else
            bOk = mySender.Device_sendCfg_MultiParam(modDeclarations.ralmetec.sProfile, WebBrowser1, _Scanner)
        End If
        If bOk Then
            sMsg = modDeclarations.translate.GetString("fMain_ScConfigSend2")
        Else
            sMsg = modDeclarations.translate.GetString("Err_ScannerParam")
        End If
        SetLog(sMsg)
        NotifyIcon1.ShowBalloonTip(2, "Scanner " & modDeclarations.scDevice.sScannerName, sMsg, ToolTipIcon.Info)
    End Sub

    Private Sub PrintConfig()
        ' The print message is logged after Print returns.
        WebBrowser1.Print()
        Dim sMsg As String = modDeclarations.translate.GetString("fMain_Print1")
        SetLog(sMsg)
        NotifyIcon1.ShowBalloonTip(2, sMsg, sMsg, ToolTipIcon.Info)
    End Sub

    Private Sub ImportFile()
        ' Makes sure the scans folder under sPathMyDoc exists, although the dialog opens at
        ' profile.ImportPath.
        Dim sPath As String = modDeclarations.ralmetec.sPathMyDoc & "\scans\"
        If Not System.IO.Directory.Exists(sPath) Then
            System.IO.Directory.CreateDirectory(sPath)
        End If
        With OpenFileDialog1
            .Title = modDeclarations.translate.GetString("fMain_FileImport1")
            ' Only an existing .csv or .txt file can reach main_ReceivingRecords, which reads it
            ' in import-file mode.
            .CheckFileExists = True
            .FileName = ""
            .Filter = "Files (*.csv;*.txt)|*.csv;*.txt"
            .InitialDirectory = modDeclarations.profile.ImportPath
            If .ShowDialog() = DialogResult.OK Then
                main_ReceivingRecords(ReadModes.FromImportFile, CStr(-1), .FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The three progress properties pass straight through to sbProgress. The progress bar rejects
    ''' a Value outside its range, so callers set pBar_MaxValue before pBar_ActValue.
    ''' </summary>
    Public Property pBar_ActValue As Integer Implements IViewRefresh.pBar_ActValue
        Get
            Return sbProgress.Value
        End Get
        Set(ByVal value As Integer)
            sbProgress.Value = value
        End Set
    End Property

    Public Property pBar_MaxValue As Integer Implements IViewRefresh.pBar_MaxValue
        Get
            Return sbProgress.Maximum
        End Get
        Set(ByVal value As Integer)
            sbProgress.Maximum = value
        End Set
    End Property

    Public Property pBar_Visible As Boolean Implements IViewRefresh.pBar_Visible
        Get
            Return sbProgress.Visible
        End Get
        Set(ByVal value As Boolean)
            sbProgress.Visible = value
        End Set
    End Property

    Public Sub SetRowIcons(ByVal dt As DataTable) Implements IViewRefresh.SetRowIcons
        ' Rebinds ListViewScans from the given table.
        ListViewScans = RalmetecV8.Design.FillListview(ListViewScans, dt, 0, True, True)
    End Sub

    Public Sub SetLog(ByVal sText As String) Implements IViewRefresh.SetLog
        _SetLog(sText)
    End Sub

    ''' <summary>
    ''' The busy icon is loaded from the program's Images folder on the first Busy request and then
    ''' reused.
    ''' </summary>
    Private icNotifyBusyLoaded As Icon = Nothing

    Public Sub SetNotify(ByVal eMode As fMain.NotifyState, ByVal sMsg As String) Implements IViewRefresh.SetNotify
        Select Case eMode
            Case fMain.NotifyState.Busy
                If icNotifyBusyLoaded Is Nothing Then
                    icNotifyBusyLoaded = New Icon(modDeclarations.ralmetec.sPathProg & "\Images\ralmetec_16_32_48_busy.ico")
                End If
                NotifyIcon1.Icon = icNotifyBusyLoaded
            ' NotBusy only shows sMsg in a balloon and leaves the tray icon as it is;
            ' Maximize_Screen is one place that sets icNotifyMax back.
            Case fMain.NotifyState.NotBusy
                NotifyIcon1.ShowBalloonTip(2, "Scanner " & modDeclarations.scDevice.sScannerName, sMsg, ToolTipIcon.Info)
        End Select
    End Sub

    ''' <summary>
    ''' Looks up a bitmap resource by name. A missing resource, or one that fails the Bitmap cast
    ''' (the exception is swallowed), yields defaultImage instead.
    ''' </summary>
    Private Function getImage(ByVal Name As String, ByVal defaultImage As Bitmap) As Bitmap
        Dim bmp As Bitmap = Nothing
        Try
            bmp = CType(My.Resources.ResourceManager.GetObject(Name), Bitmap)
        Catch ex As Exception
        End Try
        If bmp Is Nothing Then
            bmp = defaultImage
        End If
        Return bmp
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit dispose. The base Dispose runs in
            ' Finally so it happens even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
