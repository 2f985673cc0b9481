' Provides an assistant page for picking a scanner model, its port and serial settings, and then
' testing the device by reading or clearing its stored barcodes, with results listed in ListBox1.
' The control reads and writes the shared scDevice settings: init_Controls loads them into the
' combo boxes, and set_Param writes them back before each connect and when OK is checked.
' setScanner swaps _Scanner for a new instance whenever the model changes. In event mode,
' ScanEvent is marshalled to the UI thread; otherwise data is read once after connecting and the
' port is closed again. FormClosing unhooks the event and closes the scanner.
Imports AddOnInterface
Imports IWR_ALLG_WIN.IWR_WIN
Imports RALMETEC.RalmetecV8
Imports System.Text

Public Class uc_ScanTest
    Implements IAssistent

    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType())

    Private bLoggedIn As Boolean
    ''' <summary>
    ''' Set only after connect_scanner succeeds; in event mode it decides whether cmdReceive
    ''' connects or disconnects, and setScanner uses it to reset the button caption.
    ''' </summary>
    Private bPortOpen As Boolean
    Private appConf As AppData = AppData.getInstance
    ''' <summary>
    ''' get_Param parses buffer and timeout from the stored parameter string; they have no controls
    ''' on this page, and set_Param writes them back unchanged.
    ''' </summary>
    Private sBuffer As String
    Private sTimeout As String

#Region "declarations"

    Private _Scanner As Scanner
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String
    ''' <summary>
    ''' True while init_Controls fills the combo boxes, so the SelectedValueChanged events raised by
    ''' DataSource and SelectedValue assignments do not call setScanner part-way through setup.
    ''' </summary>
    Private bBusy As Boolean = False
    Private Delegate Sub VerarbeiteScantestEvents()
    ''' <summary>
    ''' Me.Invoke runs Scan_Event through this delegate, on the thread that owns the control.
    ''' </summary>
    Dim dVerarbeiteScanTestEvents As VerarbeiteScantestEvents = AddressOf Scan_Event

#End Region
    Public Sub New(ByVal Scanner As Scanner)
        MyBase.new()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Assigned before init_UC so that setScanner can unhook and close the passed-in scanner
        ' before replacing it.
        _Scanner = Scanner
        init_UC()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    End Sub

    Private Sub init_UC()
        init_Controls()
    End Sub

    Private Sub init_Controls()
        bBusy = True
        mTitle = translate.GetString("uc_ScanTest1")
        mHead1 = translate.GetString("uc_ScanTest2")
        mHead2 = translate.GetString("uc_ScanTest3")
        mButton1 = ""
        mButton2 = ""
        mButton3 = "OK"

        ' sNeedPort "letter" lists ports A to Z and "true" lists 1 to 255; any other value gives
        ' an empty, hidden port list.
        Dim ePorts As PortValues = PortValues.None
        If scDevice.sNeedPort = "letter" Then
            ePorts = PortValues.Letters
        End If
        If scDevice.sNeedPort = "true" Then
            ePorts = PortValues.Numbers
        End If
        set_Ports(ePorts, scDevice.sNeedPort = "true")
        cboPorts.Text = scDevice.sPort

        'load all scanner
        Dim alScanner As New ArrayList
        alScanner = getScannerNames()
        cboScanner.DataSource = alScanner
        cboScanner.DisplayMember = "Name"
        cboScanner.ValueMember = "ID"

        ' Selects the stored model by its ID while bBusy is set, so setScanner runs only once,
        ' explicitly, after the serial fields are filled.
        cboScanner.SelectedValue = scDevice.sScannerModel
        get_Param(scDevice.sPortParameter)

        setScanner()

        Me.Dock = DockStyle.Fill
        bBusy = False
    End Sub

    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal value As Scanner)
            _Scanner = value
        End Set
    End Property

    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal Value As String)
            mInfo = Value
        End Set
    End Property

    Public Property Title() As String Implements IAssistent.Title
        Get
            Title = mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property
    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Head1 = mHead1
        End Get
        Set(ByVal Value As String)
            mHead1 = Value
        End Set
    End Property
    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Head2 = mHead2
        End Get
        Set(ByVal Value As String)
            mHead2 = Value
        End Set
    End Property
    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Button1 = mButton1
        End Get
        Set(ByVal Value As String)
            mButton1 = Value
        End Set
    End Property
    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Button2 = mButton2
        End Get
        Set(ByVal Value As String)
            mButton2 = Value
        End Set
    End Property
    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Button3 = mButton3
        End Get
        Set(ByVal Value As String)
            mButton3 = Value
        End Set
    End Property

    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        'nothing to check here
        Return True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return True
    End Function

    ''' <summary>
    ''' Runs when OK is pressed and stores the chosen port and serial parameters in scDevice; it
    ''' always returns True, so this page never blocks the assistant.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        'check values
        If cboPorts.SelectedItem IsNot Nothing And cboPorts.Items.Count > 0 Then
            scDevice.sPort = cboPorts.SelectedItem.ToString
        End If
        set_Param()
        Return True
    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing
        'disconnect event handler
        RemoveHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
        _Scanner.close_scanner(scDevice.bWithEvents)
    End Sub

    Private Sub cboScanner_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboScanner.SelectedValueChanged
        If bBusy = False Then
            ' A user's choice of model is stored first, because setScanner reads the model from
            ' scDevice rather than from the combo box.
            scDevice.sScannerModel = cboScanner.SelectedValue.ToString
            setScanner()
        End If
    End Sub

#Region "scanner functions"
    Private Sub set_Controls(ByVal sScanner As String)
        ' The port group is hidden only for the exact value "false", so "letter" and "true" both
        ' show it.
        gbPort.Visible = scDevice.sNeedPort <> "false"

        gbParam.Enabled = scDevice.bNeedParameter

        set_ScannerImage(picScanner, sScanner)

        cmdAutoDetect.Visible = scDevice.sNeedPort = "true"
        ' The delete button is offered only in polled mode, where cmdDel_Click opens its own
        ' connection.
        cmdDel.Visible = scDevice.bWithEvents = False

    End Sub

    Private Sub setScanner()
        ' The scanner in use (at first the one passed in) is closed and unhooked before _Scanner
        ' is replaced with a fresh instance for the chosen model.
        If _Scanner IsNot Nothing Then
            RemoveHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event
            _Scanner.close_scanner(scDevice.bWithEvents)
            If bPortOpen Then
                cmdReceive.Text = "Connect"
                bPortOpen = False
            End If
        End If
        ' setScannerDevice runs before set_Controls because set_Controls reads the scDevice flags
        ' for the new model.
        Dim p1 As String = scDevice.sScannerModel
        setScannerDevice(p1)
        set_Controls(p1)
        _Scanner = Nothing
        ' The new instance is built from the model stored in scDevice, and its handler is attached
        ' only after the old one has been unhooked.
        _Scanner = New Scanner(loadScanner(scDevice.sScannerModel))
        'add eventhandler for scanevent and for datalogic eventing we need a delegate
        AddHandler _Scanner.ScanEvent, AddressOf Delegated_Scan_Event

    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ListBox1.Items.Clear()
    End Sub

    Private Sub cmdDeviceManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeviceManager.Click

        ExecShell("rundll32.exe", "devmgr.dll,DeviceManager_Execute", ProcessWindowStyle.Normal)
    End Sub

    Private Sub cmdAutoDetect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoDetect.Click
        Try
            ' Selects whatever port get_ScannerPort returns; a detection error is listed instead
            ' of being raised.
            cboPorts.SelectedItem = _Scanner.get_ScannerPort
        Catch ex As Exception
            ListBox1.Items.Add(ex.Message)
        End Try
    End Sub

    Private Sub cmdReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReceive.Click
        Dim ic As New HourGlass
        ic.Enabled = False

        ' In event mode the button toggles: a second click closes the open port and returns
        ' without reconnecting. In polled mode each click connects, reads everything and closes.
        If scDevice.bWithEvents = True Then
            ' toggle
            If bPortOpen = True Then
                cmdReceive.Text = "Connect"
                Call _Scanner.close_scanner(scDevice.bWithEvents)
                bPortOpen = False
                Exit Sub
            Else
                cmdReceive.Text = "Disconnect"
            End If

        End If
        Try
            Dim sPort As String = String.Empty
            If cboPorts.SelectedItem IsNot Nothing And cboPorts.Items.Count > 0 Then
                sPort = cboPorts.SelectedItem.ToString
            End If
            ' The port parameters are written to scDevice before connecting, because
            ' connect_scanner reads baud, suffix and parameter string from scDevice.
            set_Param()
            ic.Enabled = True
            sbStatus.Text = Format(Now, "") & translate.GetString("uc_ScanTest4")
            ' Closing first releases any connection left open before a new one is made.
            Call _Scanner.close_scanner(scDevice.bWithEvents)
            ' CInt throws on a non-numeric baud text; the Catch lists that error and resets the
            ' caption in event mode.
            If _Scanner.connect_scanner(sPort, CInt(scDevice.sPortBaud), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True) = True Then
                bPortOpen = True
                If Not scDevice.bWithEvents Then
                    Receive()
                End If
            Else
                bPortOpen = False
                ListBox1.Items.Add(translate.GetString("Err_ScannerCommu"))
                If scDevice.bWithEvents Then
                    cmdReceive.Text = "Connect"
                End If
            End If
        Catch ex As Exception
            ListBox1.Items.Add(String.Format(translate.GetString("Err_Allg"), ex.Message))
            If scDevice.bWithEvents Then
                cmdReceive.Text = "Connect"
            End If
        End Try
        sbStatus.Text = Format(Now, "") & translate.GetString("uc_ScanTest5")
        ic.Enabled = False

    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim ic As New HourGlass
        ic.Enabled = False
        Try
            Dim sPort As String = Nothing
            If cboPorts.SelectedItem IsNot Nothing And cboPorts.Items.Count > 0 Then
                sPort = cboPorts.SelectedItem.ToString
            End If
            set_Param()
            ic.Enabled = True
            sbStatus.Text = Format(Now, "") & translate.GetString("uc_ScanTest4")
            Dim bReturn As Boolean = True
            ' In event mode the scanner is expected to be connected already, so only ClearData is
            ' called; in polled mode the port is opened here and closed after the Try block.
            If scDevice.bWithEvents = False Then
                _Scanner.close_scanner(scDevice.bWithEvents)
                bReturn = _Scanner.connect_scanner(sPort, CInt(scDevice.sPortBaud), scDevice.sPortSuffix, scDevice.sPortParameter, scDevice.bWithEvents, True)
            End If
            If bReturn = True Then
                ' ClearData runs only if the connection succeeded, and its result chooses between
                ' the success and the error message.
                bReturn = _Scanner.ClearData()
            End If
            If bReturn = True Then
                ListBox1.Items.Add(translate.GetString("uc_ScanTest6"))
            Else
                ListBox1.Items.Add(translate.GetString("Err_ScannerDel1"))
            End If
        Catch ex As Exception
            ListBox1.Items.Add(String.Format(translate.GetString("Err_Allg"), ex.Message))
        End Try
        If scDevice.bWithEvents = False Then
            Call _Scanner.close_scanner(scDevice.bWithEvents)
        End If
        sbStatus.Text = Format(Now, "") & translate.GetString("uc_ScanTest5")
        ic.Enabled = False
    End Sub
    ''' <summary>
    ''' set_Ports assigns this value to cboPorts.Visible, so None (0) hides the port list and either
    ''' other value shows it.
    ''' </summary>
    Public Enum PortValues
        None = 0
        Numbers = 1
        Letters = 2
    End Enum

    Private Sub set_Ports(ByVal ShowPorts As PortValues, ByVal bShowDManager As Boolean)
        Dim x As Integer = 0
        cboPorts.SuspendLayout()
        cboPorts.Items.Clear()

        Select Case ShowPorts
            Case PortValues.Numbers
                Dim myList(254) As String
                ' Builds "1" to "255": index x holds x + 1.
                For x = 0 To 254
                    myList(x) = (x + 1).ToString
                Next
                cboPorts.Items.AddRange(myList)
            Case PortValues.Letters
                Dim myList(25) As String
                For x = 0 To 25
                    ' ChrW(x + 65) yields "A" for x = 0 up to "Z" for x = 25.
                    myList(x) = ChrW(x + 65)
                Next
                cboPorts.Items.AddRange(myList)
        End Select

        cboPorts.Text = scDevice.sPort
        ' If the stored port matches no list entry, SelectedItem stays Nothing and the first entry
        ' is shown; for example, a stored "0" with numeric ports becomes "1".
        If Not scDevice.sPort Is Nothing Then
            If cboPorts.SelectedItem Is Nothing And cboPorts.Items.Count > 0 Then
                cboPorts.Text = cboPorts.Items(0).ToString
            End If
        End If

        cboPorts.Visible = ShowPorts
        cboPorts.ResumeLayout()

    End Sub

    Private Sub Receive()
        Try
            ' ReadAll fills the pInhaltAll table; each row is listed as its timestamp followed by
            ' the barcode, with control characters shown as codes.
            If _Scanner.ReadAll = True Then
                For i As Integer = 0 To _Scanner.pInhaltAll.Rows.Count - 1
                    Dim x As String = get_AllChar((_Scanner.pInhaltAll.Rows(i).Item("scan.barcode").ToString))
                    ListBox1.Items.Add((_Scanner.pInhaltAll.Rows(i).Item("scan.timestamp").ToString & " " & x))
                Next
            Else
                ListBox1.Items.Add(translate.GetString("Err_ScannerEmpfang4"))
            End If

        Catch ex As Exception
            ListBox1.Items.Add(String.Format(translate.GetString("Err_Allg"), ex.Message))
        End Try
        ' In polled mode the port is closed after reading and bPortOpen is cleared, so each read
        ' opens a new connection.
        If scDevice.bWithEvents = False Then
            Call _Scanner.close_scanner(scDevice.bWithEvents)
            bPortOpen = False
        End If
        sbStatus.Text = Format(Now, "") & translate.GetString("uc_ScanTest5")
    End Sub

    Private Sub Scan_Event()
        ' Lists every row currently in pInhaltAll, showing the barcode only, without timestamps as
        ' in Receive.
        For i As Integer = 0 To _Scanner.pInhaltAll.Rows.Count - 1
            Dim x As String = get_AllChar((_Scanner.pInhaltAll.Rows(i).Item("scan.barcode").ToString))
            ListBox1.Items.Add(x)
        Next
    End Sub

    Private Sub Delegated_Scan_Event(ByVal sender As Object)
        ' ScanEvent can arrive from a thread other than the control's; Invoke runs Scan_Event on
        ' the UI thread and waits until it finishes.
        Me.Invoke(dVerarbeiteScanTestEvents)
    End Sub

    Private Sub get_Param(ByVal sParam As String)
        Try
            ' Every field is first reset to its first item, or to the stored baud and suffix, so
            ' an empty parameter string still leaves usable values.
            cboBits.Text = cboBits.Items(0).ToString
            cboHandShake.Text = cboHandShake.Items(0).ToString
            cboParity.Text = cboParity.Items(0).ToString
            cboStop.Text = cboStop.Items(0).ToString
            cboBaud.Text = scDevice.sPortBaud
            cboSuffix.Text = scDevice.sPortSuffix
            If sParam <> String.Empty Then
                ' A trailing comma is appended so that the last key, like the others, ends with
                ' the terminator that get_WertAusString searches for; for example,
                ' "databits=8,parity=None" becomes "databits=8,parity=None,".
                sParam &= ","
                sBuffer = get_WertAusString(sParam, "buffer=", ",", False, "")
                ' Val returns 0 for a missing, zero or non-numeric value, so any of these falls
                ' back to 4096 for the buffer and 1000 for the timeout.
                If Val(sBuffer) = 0.0 Then
                    sBuffer = "4096"
                End If
                sTimeout = get_WertAusString(sParam, "timeout=", ",", False, "")
                If Val(sTimeout) = 0.0 Then
                    sTimeout = "1000"
                End If
                cboBits.Text = get_WertAusString(sParam, "databits=", ",", False, "")
                chkDtr.Checked = get_WertAusString(sParam, "dtr=", ",", False, "") = "true"
                chkRts.Checked = get_WertAusString(sParam, "rts=", ",", False, "") = "true"
                cboParity.Text = get_WertAusString(sParam, "parity=", ",", False, "")
                cboStop.Text = get_WertAusString(sParam, "stopbits=", ",", False, "")
                cboHandShake.Text = get_WertAusString(sParam, "handshake=", ",", False, "")
            End If
        Catch ex As Exception
            ' Any failure, including a combo box without items, is replaced by the translated
            ' parameter error, so the original message is lost.
            Throw New Exception(translate.GetString("Err_ScannerParam"))
        End Try


    End Sub


    Private Sub set_Param()
        With scDevice
            .sPortBaud = cboBaud.Text
            .sPortSuffix = cboSuffix.Text
            ' The string is rebuilt in full, in a fixed key order, with a comma after every value,
            ' including the last. It uses the same keys that get_Param reads, e.g.
            ' "databits=8,dtr=true,rts=false,buffer=4096,timeout=1000,...".
            .sPortParameter = String.Empty
            .sPortParameter = "databits=" & cboBits.Text & ","
            .sPortParameter += "dtr=" & IIf(chkDtr.Checked = True, "true", "false").ToString & ","
            .sPortParameter += "rts=" & IIf(chkRts.Checked = True, "true", "false").ToString & ","
            .sPortParameter += "buffer=" & sBuffer & ","
            .sPortParameter += "timeout=" & sTimeout & ","
            .sPortParameter += "parity=" & cboParity.Text & ","
            .sPortParameter += "stopbits=" & cboStop.Text & ","
            .sPortParameter += "handshake=" & cboHandShake.Text & ","
        End With
    End Sub
    Private Function get_AllChar(ByVal sValue As String) As String
        Dim t As String = ""

        For Each c As Char In sValue
            Dim s As String = c
            ' Characters below code 32 become their code in brackets, so a CR LF suffix shows as
            ' "[13][10]" and stays visible in the list.
            If (Asc(s) < 32) Then s = "[" & Asc(s).ToString & "]"
            t += s
        Next
        Return t
    End Function

#End Region

    Private Sub cboScanner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboScanner.SelectedIndexChanged

    End Sub


End Class
