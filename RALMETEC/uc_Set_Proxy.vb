' Shows a wizard page for the proxy settings: a mode of 0, 1 or 2, a bypass flag, a URL, and
' domain, user and password credentials. On construction, init_Controls copies the stored values
' from the shared AppData instance into the controls. It then shows or hides the URL and
' credential groups to match the mode. The host wizard reads the title, headings and button
' captions through IAssistent. When the third button is confirmed, write_changes saves the
' controls back through saveProxyData and set_Proxy is then called.
Imports RALMETEC.RalmetecV8.Allg
Imports Logging

Public Class uc_Set_Proxy
    Implements IAssistent
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    Private bLoggedIn As Boolean

    ''' <summary>
    ''' The single shared settings object: init_Controls reads from it and write_changes saves into
    ''' it.
    ''' </summary>
    Dim appConf As AppData = AppData.getInstance()

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Call init_UC()
    End Sub

    Private _Scanner As Scanner
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String

    Private Sub init_UC()
        Call init_Controls()
    End Sub

    Private Sub init_Controls()
        mTitle = "Proxy"
        mHead1 = translate.GetString("uc_Set_Proxy1")
        mHead2 = translate.GetString("uc_Set_Proxy2")

        ' Button1 gets an empty caption, while check_Button1 still returns True.
        mButton1 = ""
        mButton2 = translate.GetString("Allg_Cancel")
        mButton3 = "OK"


        txtProxyDomain.Text = appConf.pProxyDomain
        txtProxyPassword.Text = appConf.pProxyPassword
        txtProxyUrl.Text = appConf.pProxyUrl
        txtProxyUser.Text = appConf.pProxyUser

        chkBypass.Checked = appConf.pProxyBypass

        ' Both credential radio buttons come from one stored flag, so exactly one of them is
        ' checked after loading.
        rbUserWin.Checked = appConf.pProxyUserWin
        rbUser.Checked = Not appConf.pProxyUserWin

        ' Stored mode 0, 1 or 2 checks rbNone, rbWin or rbMan respectively; any other value checks
        ' none of them here and leaves the designer state.
        If appConf.pProxyMode = 0 Then
            rbNone.Checked = True
        End If

        If appConf.pProxyMode = 1 Then
            rbWin.Checked = True
        End If

        If appConf.pProxyMode = 2 Then
            rbMan.Checked = True
        End If

        ' Run after the radio buttons are set so the group visibility matches the loaded mode even
        ' if no CheckedChanged event fired.
        Call set_Controls()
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
            Info = mInfo
        End Get
        Set(ByVal value As String)
            mInfo = value
        End Set
    End Property

    Public Property Title() As String Implements IAssistent.Title
        Get
            Title = mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property

    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Head1 = mHead1
        End Get
        Set(ByVal value As String)
            mHead1 = value
        End Set
    End Property

    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Head2 = mHead2
        End Get
        Set(ByVal value As String)
            mHead2 = value
        End Set
    End Property

    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Button1 = mButton1
        End Get
        Set(ByVal value As String)
            mButton1 = value
        End Set
    End Property

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Button2 = mButton2
        End Get
        Set(ByVal value As String)
            mButton2 = value
        End Set
    End Property

    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Button3 = mButton3
        End Get
        Set(ByVal value As String)
            mButton3 = value
        End Set
    End Property


    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True
    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2

        Return True
    End Function

    ''' <summary>
    ''' Persists the control values before calling set_Proxy; it always returns True, so confirming
    ''' never fails.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3

        Call write_changes()

        Call set_Proxy()

        Return True

    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub


    Private Sub write_changes()
        ' Defaults to 0 when no mode button is checked; because the checks are independent, a
        ' later match overrides an earlier one, so rbMan would win over rbWin.
        Dim nUseProxy As Integer

        If rbNone.Checked Then
            nUseProxy = 0
        End If

        If rbWin.Checked Then
            nUseProxy = 1
        End If

        If rbMan.Checked Then
            nUseProxy = 2
        End If

        appConf.saveProxyData(CInt(nUseProxy),
                              chkBypass.Checked,
                              txtProxyUrl.Text,
                              txtProxyDomain.Text,
                              txtProxyUser.Text,
                              txtProxyPassword.Text, rbUserWin.Checked)
    End Sub

    ''' <summary>
    ''' Example: mode 1 (rbWin) hides the URL group but shows the credentials; mode 0 hides both;
    ''' mode 2 shows both.
    ''' </summary>
    Private Sub set_Controls()
        gbUrl.Visible = rbMan.Checked
        gbUser.Visible = Not rbNone.Checked
    End Sub

    ''' <summary>
    ''' All three handlers only refresh visibility; each fires both when its button becomes checked
    ''' and when it becomes unchecked.
    ''' </summary>
    Private Sub rbNone_CheckedChanged(sender As Object, e As EventArgs) Handles rbNone.CheckedChanged
        set_Controls()
    End Sub

    Private Sub rbWin_CheckedChanged(sender As Object, e As EventArgs) Handles rbWin.CheckedChanged
        set_Controls()
    End Sub

    Private Sub rbMan_CheckedChanged(sender As Object, e As EventArgs) Handles rbMan.CheckedChanged
        set_Controls()
    End Sub
End Class
