''' <summary>
''' Admin login step for a wizard-style host. The captions and button checks are exposed through
''' IAssistent, and the third button's caption comes from the "Allg_Ok" key. The first press of that
''' button compares the typed password with ADMIN/PW in global.ini. On a match it reveals the
''' password panel and sets bLoggedIn. A later press, once the new and repeated entries agree, saves
''' the new password, question and answer through AppData. The forgot-password link can also unlock
''' the panel if the stored security answer is given.
''' </summary>
Public Class uc_LoginAdmin
    Implements IAssistent

    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)
    ''' <summary>
    ''' Stays False until the password or the security answer is accepted; it switches check_Button3
    ''' from verifying to saving.
    ''' </summary>
    Private bLoggedIn As Boolean
    Private appConf As AppData = AppData.getInstance
    ''' <summary>
    ''' Built once at construction from ralmetec.sPathApp; every read in this control uses the ADMIN
    ''' section of this file.
    ''' </summary>
    Private sIni As String = ralmetec.sPathApp & "\global.ini"

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    Private Sub init_UC()

        init_Controls()

    End Sub

    Private Sub init_Controls()

        mTitle = translate.GetString("AdminLogin")
        mHead1 = translate.GetString("uc_Login1")
        mHead2 = translate.GetString("uc_Login2")
        ' Button1 gets an empty caption, and check_Button1 and check_Button2 always return True.
        mButton1 = ""
        mButton2 = translate.GetString("Allg_Cancel")
        mButton3 = translate.GetString("Allg_Ok")
        ' Both new-password fields start with the stored password, so they match unless the user
        ' edits one, and saving without edits writes the same value back.
        txtPwNew.Text = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "PW", "")
        txtPwRepeat.Text = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "PW", "")
        ' If the ini has no question, the translated "no question stored" text is shown instead.
        txtPwQuestion.Text = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "QUESTION", translate.GetString("KeineFrageHinterlegt"))
        txtPwAnswer.Text = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "ANSWER", "")

    End Sub

    ''' <summary>
    ''' Called only from check_Button3, after login and after the two new-password entries agree.
    ''' </summary>
    Private Sub write_changes()

        appConf.saveAdminData(txtPwNew.Text, txtPwQuestion.Text, txtPwAnswer.Text)

    End Sub

    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return Me._Scanner
        End Get
        Set(ByVal value As Scanner)
            Me._Scanner = value
        End Set
    End Property

    Private _Scanner As Scanner

    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal value As String)
            mInfo = value
        End Set
    End Property
    Private mInfo As String

    Public Property Title As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal value As String)
            mTitle = value
        End Set
    End Property
    Private mTitle As String

    Public Property Head1 As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal value As String)
            mHead1 = value
        End Set
    End Property
    Private mHead1 As String

    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal value As String)
            mHead2 = value
        End Set
    End Property
    Private mHead2 As String

    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal value As String)
            mButton1 = value
        End Set
    End Property
    Private mButton1 As String

    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal value As String)
            mButton2 = value
        End Set
    End Property
    Private mButton2 As String

    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal value As String)
            mButton3 = value
        End Set
    End Property
    Private mButton3 As String

    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1

        Return True

    End Function

    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2

        Return True

    End Function

    ''' <summary>
    ''' Works in two phases keyed on bLoggedIn. For example, a first press with the correct password
    ''' shows the panel and returns False. A press with "abc" and "abd" then shows an error and
    ''' returns False. A press with "abc" twice saves and returns True.
    ''' </summary>
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3

        If bLoggedIn = False Then

            If txtPassword.Text = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "PW", "") Then

                pnPassword.Visible = True
                txtPwNew.Focus()
                bLoggedIn = True

            Else

                IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_WrongPassword"), MsgBoxStyle.Critical, "Meldung", "", "", False)

                pnPassword.Visible = False
                bLoggedIn = False

            End If

            ' Returns False even after a successful login, so the step stays open for editing the
            ' admin data.
            Return False

        ElseIf txtPwNew.Text <> txtPwRepeat.Text Then

            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Err_WrongPasswords"), MsgBoxStyle.Critical, "Meldung", "", "", False)

            Return False

        End If

        write_changes()
        Return True

    End Function

    Public Sub FormClosing() Implements IAssistent.FormClosing

    End Sub

    Private Sub llForgotPassword_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llForgotPassword.LinkClicked

        Dim sQuestion As String = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "QUESTION", translate.GetString("KeineFrageHinterlegt"))
        Dim sAnswer As String = IWR_ALLG_WIN.IWR_WIN.IO.INIRead(sIni, "ADMIN", "ANSWER", "")

        ' AndAlso skips the input box when no answer is stored, so a blank reply can never match
        ' an unset answer. The comparison ignores case through ToLower, so "Berlin" matches
        ' "berlin".
        If sAnswer <> "" AndAlso IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Input_Box(sQuestion, translate.GetString("uc_Login3"), "", "", False, False).ToLower = sAnswer.ToLower Then

            pnPassword.Visible = True
            txtPwNew.Focus()
            bLoggedIn = True

        Else

            ' The same message covers both a missing stored answer and a wrong reply.
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_Login4"), MsgBoxStyle.Critical, "Meldung", "", "", False)

        End If

    End Sub

End Class
