' A settings page that mirrors the mail fields of the profile object. Init_Controls copies the
' profile values into the text boxes and check boxes, and the Validated handler writes them back,
' so edits reach the profile only through validation. The test button builds a cDS_Mail from the
' current field contents rather than from the profile, sends it, and reports success or the
' exception text in a message box. Variable-insert buttons and a context menu hand text boxes to
' insert_Variable.
Option Explicit On
Imports System.Resources
Imports RALMETEC.modDeclarations
Imports IWR_ALLG_WIN
Imports Logging

Public Class uc_DS_Mail
    Implements IConfigForm 'MUSS implementiert sein

    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    ''' <summary>
    ''' Maps straight onto Visible, so setting it shows or hides the whole page.
    ''' </summary>
    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init_UC()
    End Sub

    Private Sub init_UC()
        init_Form()
    End Sub

    ''' <summary>
    ''' Only sets up tooltips. Any failure is logged and shown in a message box instead of being
    ''' thrown, and the End debug entry is written in both cases.
    ''' </summary>
    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "Started")

            '=> Tooltip Infos einrichten
            Dim infoTT As New ToolTip
            infoTT.AutoPopDelay = 5000
            infoTT.InitialDelay = 100
            infoTT.ReshowDelay = 500
            infoTT.ShowAlways = True
            infoTT.SetToolTip(Me.txtSubject, translate.GetString("Allg_RightClick"))
            infoTT.SetToolTip(Me.cmdV1, translate.GetString("Allg_InsertVar"))

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, ex.Message)
            Call IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "End")
    End Sub

    ''' <summary>
    ''' Overwrites every field from profile, so calling it again discards edits not yet written back
    ''' by write_changes.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        Me.txtBody.Text = profile.MailBody
        Me.txtMailTo.Text = profile.MailTo
        Me.txtPassword.Text = profile.MailPassword
        Me.txtSender.Text = profile.MailSender
        Me.txtSMTP.Text = profile.MailSMTP
        Me.txtSubject.Text = profile.MailSubject
        Me.txtUser.Text = profile.MailUser
        Me.chkSendAsAttachment.Checked = profile.MailSendAsAttachment
        Me.chkSendAsText.Checked = profile.MailSendAsText
        Me.chkSSL.Checked = profile.MailSSL
    End Sub

    ''' <summary>
    ''' The two send-as flags are stored here, but the test mail in cmdTest_Click does not pass them
    ''' on.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .MailSMTP = txtSMTP.Text
            .MailSSL = chkSSL.Checked
            .MailUser = txtUser.Text
            .MailPassword = txtPassword.Text
            .MailSender = txtSender.Text
            .MailTo = txtMailTo.Text
            .MailSubject = txtSubject.Text
            .MailBody = txtBody.Text
            .MailSendAsAttachment = Me.chkSendAsAttachment.Checked
            .MailSendAsText = Me.chkSendAsText.Checked
        End With
    End Sub

    ''' <summary>
    ''' Changes are saved only here, when the control raises Validated.
    ''' </summary>
    Private Sub uc_DS_Mail_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Dim hourGlass As New RalmetecV8.Allg.HourGlass
        hourGlass.Enabled = False

        Try
            ' The hourglass is switched off after the Try block. Because every exception is
            ' caught, it is reset on both the success path and the failure path.
            hourGlass.Enabled = True

            Dim mail As New cDS_Mail.cDS_Mail
            mail.pSmtp = Me.txtSMTP.Text
            mail.pBenutzername = Me.txtUser.Text
            mail.pPasswort = Me.txtPassword.Text
            mail.pAbsender = Me.txtSender.Text
            mail.pEmpfaenger = Me.txtMailTo.Text
            mail.pMailBetreff = Me.txtSubject.Text
            mail.pMailText = Me.txtBody.Text
            mail.pSSL = Me.chkSSL.Checked

            ' Any exception from the send lands in the Catch, and its message is shown unchanged.
            mail.sendEmailSync()

            Call IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DS_Mail1"), MsgBoxStyle.Information, "Meldung", "", "", False)
        Catch ex As Exception
            Call IWR_WIN.Windows.Forms.Message_Box(ex.Message, MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        hourGlass.Enabled = False
    End Sub

    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        ' SourceControl is the control that opened the menu. CType throws if that control is not a
        ' TextBox, and the returned value is discarded here.
        Call Global.RALMETEC.RalmetecV8.Allg.insert_Variable(CType(Me.ContextMenuStrip1.SourceControl, TextBox))
    End Sub

    Private Sub cmdV1_Click(sender As Object, e As EventArgs) Handles cmdV1.Click
        ' Unlike the menu path, the returned TextBox replaces the field reference.
        Me.txtSubject = Global.RALMETEC.RalmetecV8.Allg.insert_Variable(Me.txtSubject)
    End Sub

    Private Sub cmdV2_Click(sender As Object, e As EventArgs) Handles cmdV2.Click
        Me.txtBody = Global.RALMETEC.RalmetecV8.Allg.insert_Variable(Me.txtBody)
    End Sub
End Class
