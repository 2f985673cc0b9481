' Shows and edits the FTP settings of the `profile` object in text boxes and check boxes, and can
' send a chosen local file to the entered server as a test. `Init_Controls` copies the `profile`
' values into the controls, and it has to run before editing starts. Edits go back to `profile`
' only when the control's `Validated` event fires. The test upload reads the controls directly, so
' it uses values that have not been saved yet.
Imports System.IO
Imports Logging

Public Class uc_DS_Ftp
    Implements IConfigForm
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()
    End Sub
#Region "Properties"
    ''' <summary>
    ''' Visibility of the settings page maps straight onto the control's own `Visible` flag.
    ''' </summary>
    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property
#End Region
    Private Sub init_UC()
        Call init_Form()
    End Sub
    Private Sub init_Form()

    End Sub
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            txtPassword.Text = .FtpPassword
            txtPath.Text = .FtpPathServer
            txtPort.Text = .FtpPort
            txtServer.Text = .FtpServer
            txtUser.Text = .FtpUser
            chkAscii.Checked = .FtpAscii
            chkPassiv.Checked = .FtpPassiv
            chkSSL.Checked = .FtpSSL
            chkSFTP.Checked = .FtpSFTP
        End With
    End Sub
    ''' <summary>
    ''' Mirrors `Init_Controls` field for field, so any new setting has to be added to both methods.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .FtpAscii = chkAscii.Checked
            .FtpPassiv = chkPassiv.Checked
            .FtpPassword = txtPassword.Text
            .FtpPathServer = txtPath.Text
            .FtpPort = txtPort.Text
            .FtpServer = txtServer.Text
            .FtpSSL = chkSSL.Checked
            .FtpUser = txtUser.Text
            .FtpSFTP = chkSFTP.Checked
        End With
    End Sub
    ''' <summary>
    ''' This is the only caller of `write_changes`, so edits stay in the controls alone until the
    ''' control loses validation focus.
    ''' </summary>
    Private Sub uc_DS_Ftp_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    ''' <summary>
    ''' The hourglass stays off while the file dialog is open and is switched on only for the
    ''' transfer.
    ''' </summary>
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Dim hourglass As New RalmetecV8.Allg.HourGlass

        hourglass.Enabled = False
        Try

            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                hourglass.Enabled = True
                Dim fpath As String
                Dim fname As String
                fpath = OpenFileDialog1.FileName
                ' `fname` receives the folder and `fpath` the bare file name, e.g. "C:\data\a.txt"
                ' gives "C:\data" and "a.txt".
                fname = Path.GetDirectoryName(fpath)
                fpath = Path.GetFileName(fpath)

                Dim ftp As cDS_FTP.cDS_FTP

                ftp = New cDS_FTP.cDS_FTP
                ftp.pServer = txtServer.Text
                If String.IsNullOrEmpty(txtPort.Text) = False Then
                    ' A non-numeric port makes `CInt` throw, and the Catch block reports that
                    ' error in a message box.
                    ftp.pPort = CInt(txtPort.Text)
                End If
                If String.IsNullOrEmpty(txtUser.Text) = False Then
                    ftp.pBenutzername = txtUser.Text
                End If
                If String.IsNullOrEmpty(txtPassword.Text) = False Then
                    ftp.pPasswort = txtPassword.Text
                End If
                ' The check boxes are inverted here: unchecked ASCII means binary mode, and
                ' unchecked passive means active mode.
                ftp.pBinaer = Not chkAscii.Checked
                ftp.pModusAktiv = Not chkPassiv.Checked
                ftp.pSSL = chkSSL.Checked
                ftp.pZielPfad = txtPath.Text
                ftp.pPfad = fname
                ftp.pDateiname = fpath
                ftp.pSFTP = chkSFTP.Checked
                ftp.SendSync()
                hourglass.Enabled = False
                IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("uc_DS_Ftp1"), ftp.pPfad & "\" & ftp.pDateiname), MsgBoxStyle.Information, "Meldung", "", "", False)
                ftp = Nothing
            End If


        Catch ex As Exception
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(ex.Message, MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
        ' Runs after both success and error, so the hourglass always ends up off.
        hourglass.Enabled = False
    End Sub


    ''' <summary>
    ''' An empty path is left as it is, while "upload" becomes "upload/", so the target path always
    ''' ends with a slash.
    ''' </summary>
    Private Sub txtPath_Validated(sender As Object, e As EventArgs) Handles txtPath.Validated
        If txtPath.Text <> String.Empty Then
            If txtPath.Text.EndsWith("/") = False And txtPath.Text <> "" Then
                txtPath.Text &= "/"
            End If
        End If
    End Sub
End Class
