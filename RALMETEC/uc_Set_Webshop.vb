' A settings page for the webshop login, built as a user control that a host drives through the
' IAssistent interface. At construction it fills the user, password and stay-online fields from
' the current session values in ralmetec and the stored flag in AppData. When the third button is
' confirmed, write_changes copies the fields back into ralmetec and then either saves or clears
' the stored login through AppData.
Imports Logging

Public Class uc_Set_Webshop
    Implements IAssistent

    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType)

    Private bLoggedIn As Boolean

    Private appConf As AppData = AppData.getInstance

    Private _Scanner As Scanner

#Region "Declarations/Properties"
    ''' <summary>
    ''' Backing fields for the captions that the host reads through the IAssistent properties below;
    ''' init_Controls fills all of them except mInfo.
    ''' </summary>
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String

    Private mInfo As String
#End Region

    Public Sub New()

        InitializeComponent()

        init_UC()
    End Sub

    Private Sub init_UC()

        init_Controls()
    End Sub
    Private Sub init_Controls()
        mTitle = "Webshop"

        mHead1 = translate.GetString("uc_Set_Webshop1")
        mHead2 = translate.GetString("uc_Set_Webshop2")
        mButton1 = ""
        mButton2 = translate.GetString("Allg_Cancel")
        mButton3 = "OK"

        ' The fields start from the session's current credentials, not from AppData, so edits made
        ' earlier in the same session show up here.
        txtUser.Text = ralmetec.sActWebShopUser
        txtPw.Text = ralmetec.sActWebShopPWord
        chkStayOnline.Checked = appConf.pWebshopLoginRemember

    End Sub

    ''' <summary>
    ''' The scanner is only stored and returned; nothing in this control uses it.
    ''' </summary>
    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(value As Scanner)
            _Scanner = value
        End Set
    End Property
    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal value As String)
            mInfo = value
        End Set
    End Property
    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property

    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal value As String)
            mHead1 = value
        End Set
    End Property

    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal value As String)
            mHead2 = value
        End Set
    End Property
    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal value As String)
            mButton1 = value
        End Set
    End Property
    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal value As String)
            mButton2 = value
        End Set
    End Property
    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal value As String)
            mButton3 = value
        End Set
    End Property

    ''' <summary>
    ''' All three check functions return True unconditionally, so none of the buttons is ever
    ''' refused.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True

    End Function
    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return True
    End Function
    ''' <summary>
    ''' The changes are written before True is returned, so the session and the stored data are
    ''' updated before the host goes on.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        write_changes()
        Return True

    End Function
    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub

    ''' <summary>
    ''' The session values are always overwritten. The stored login keeps the credentials only when
    ''' stay-online is checked. Unchecking the box saves empty strings and False, which removes any
    ''' login saved earlier.
    ''' </summary>
    Private Sub write_changes()
        ralmetec.sActWebShopUser = txtUser.Text
        ralmetec.sActWebShopPWord = txtPw.Text
        ralmetec.bWebShopLoginRemember = chkStayOnline.Checked

        If chkStayOnline.Checked Then
            appConf.saveWebshopData(txtUser.Text, txtPw.Text, True)
        Else
            appConf.saveWebshopData("", "", False)
        End If


    End Sub

End Class
