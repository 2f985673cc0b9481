' A wizard page for choosing the port of the selected scanner device. On construction it sets the
' captions. It then reads scDevice.sNeedPort to decide whether the port combo lists numbers 1 to
' 255, drive letters A to Z, or is hidden. For ports it tries to prefill scDevice.sPort from an
' INI file and from the Scanner object. Picking a list entry writes back to scDevice.sPort, the
' auto-detect button asks the Scanner for its port, and another button opens the Windows Device
' Manager. All IAssistent button checks return True.
Imports Logging

Public Class uc_assi_Com2
    Implements IAssistent

    Dim logmanager As IWRLogManager = IWRLogManager.getInstance
    Dim logger As ILogAbstract = logmanager.getLogger(Me.GetType)

#Region "public decl"

#End Region

#Region "private decl"

    Private bLoggedIn As Boolean
    Private appConf As AppData = AppData.getInstance
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String
    Private _Scanner As Scanner
#End Region
    ''' <summary>
    ''' Chooses what set_Ports puts in cboPorts: nothing with the combo hidden, numbers 1 to 255, or
    ''' letters A to Z.
    ''' </summary>
    Public Enum PortValues As Integer
        ' property variants for port property
        None = 0
        Numbers = 1
        Letters = 2
    End Enum
    Public Sub New(Scanner As Scanner)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Scanner = Scanner
        ' Runs after InitializeComponent, since init_Controls fills cboPorts and sets button
        ' visibility.
        init_UC()

    End Sub

    Private Sub init_UC()
        init_Controls()
    End Sub

    Private Sub init_Controls()
        mTitle = translate.GetString("uc_assi_Com1")
        mHead1 = translate.GetString("uc_assi_Com3")
        mHead2 = ""
        mButton1 = translate.GetString("Allg_Ende")
        mButton2 = translate.GetString("Allg_Zurück")
        mButton3 = translate.GetString("Allg_Weiter")
        'set port settings
        Dim iShowPorts As PortValues = PortValues.None
        ' "letter" selects drive letters and "true" selects numbers. Any other value keeps None,
        ' which hides the combo.
        If (scDevice.sNeedPort = "letter") Then
            iShowPorts = PortValues.Letters
        End If
        If (scDevice.sNeedPort = "true") Then
            iShowPorts = PortValues.Numbers
        End If
        ' The second argument enables the Device Manager button only for numbered ports.
        Call set_Ports(iShowPorts, scDevice.sNeedPort = "true")

        ' Auto-detect is offered only for numbered ports.
        cmdScAutoDetect.Visible = scDevice.sNeedPort = "true"
        If ((scDevice.sNeedPort = "true") Or (scDevice.sNeedPort = "letter")) Then
            ' If the INI read throws, sPort keeps its earlier value. If get_ScannerPort throws,
            ' sPort keeps the INI value. In both cases the exception is swallowed.
            Try
                ' The INI file is named after the scanner model and sits in the tmp folder under
                ' ralmetec.sPathMyDoc. A missing SCANNER/PORT key yields "1".
                Dim sInifile As String = ralmetec.sPathMyDoc & "\tmp\" & scDevice.sScannerModel & ".ini"
                scDevice.sPort = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sInifile, "SCANNER", "PORT", "1")
                scDevice.sPort = _Scanner.get_ScannerPort
            Catch ex As Exception
                '*** readerror: will be ignored, cause no configfile is essential at this point
            End Try
        End If
        ' Text shows the stored port. SelectedItem then picks the matching entry, for example "3"
        ' in the number list.
        cboPorts.Text = scDevice.sPort
        cboPorts.SelectedItem = scDevice.sPort

    End Sub

#Region "implement interface 'IAssistent'"
    Public Property ScannerObject As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal value As Scanner)
            _Scanner = value
        End Set
    End Property

    Public Property Info() As String Implements IAssistent.Info
        Get
            Info = mInfo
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
        check_Button1 = True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        check_Button2 = True
    End Function

    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        check_Button3 = True
    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub
#End Region

    Private Sub cmdScDeviceManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdScDeviceManager.Click
        ' Starts the Windows Device Manager through rundll32 and devmgr.dll.
        IWR_ALLG_WIN.IWR_WIN.IO.ExecShell("rundll32.exe", "devmgr.dll,DeviceManager_Execute", ProcessWindowStyle.Normal)

    End Sub


    Private Sub cboPorts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPorts.SelectedIndexChanged
        ' Only a choice from the list reaches sPort; text typed into the box is not stored
        ' here. Mono also raises this with no item when a port that is not in the list is selected.
        If cboPorts.SelectedItem IsNot Nothing Then scDevice.sPort = cboPorts.SelectedItem.ToString
    End Sub

    Private Sub cmdScAutoDetect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdScAutoDetect.Click
        Try
            ' Assigning the detected port selects it in the list, and SelectedIndexChanged then
            ' stores it in scDevice.sPort.
            cboPorts.SelectedItem = _Scanner.get_ScannerPort
        Catch ex As Exception
            ' The exception message is used as a translation key, and the result is shown in
            ' Label2.
            Label2.Text = translate.GetString(ex.Message)
        End Try

    End Sub
    Private Sub set_Ports(ShowPorts As PortValues, bShowDManager As Boolean)
        Dim i As Integer = 0
        ' Layout is suspended while the items are rebuilt and resumed at the end.
        cboPorts.SuspendLayout()
        ' The list is emptied on every call, so None leaves it without entries.
        cboPorts.Items.Clear()

        ' reading and setting multiple values
        Select Case ShowPorts
            Case PortValues.Numbers ' one entry for every port number
                ' aPorts(254) holds 255 elements, so indexes 0 to 254 hold "1" to "255".
                Dim aPorts(254) As String
                For i = 0 To 254
                    aPorts(i) = (i + 1).ToString
                Next
                cboPorts.Items.AddRange(aPorts)
            Case PortValues.Letters ' one entry for every drive letter
                Dim aPorts(25) As String
                For i = 0 To 25
                    ' Code 65 plus the index gives the letters, so 0 gives "A" and 25 gives "Z".
                    aPorts(i) = ChrW(i + 65)
                Next
                cboPorts.Items.AddRange(aPorts)
        End Select

        cboPorts.Text = scDevice.sPort
        ' Setting Text selects a matching entry. If sPort is set but matches none, the first entry
        ' ("1" or "A") is shown instead. An empty list, or an sPort of Nothing, skips this
        ' fallback.
        If scDevice.sPort IsNot Nothing AndAlso cboPorts.SelectedItem Is Nothing AndAlso cboPorts.Items.Count > 0 Then
            cboPorts.Text = cboPorts.Items(0).ToString
        End If
        ' The combo is hidden when no port type is needed.
        cboPorts.Visible = ShowPorts <> PortValues.None
        cmdScDeviceManager.Enabled = bShowDManager
        cboPorts.ResumeLayout()
    End Sub
End Class
