''' <summary>
''' Shows an error to the user with an icon, message, meaning, suggested action and a details text,
''' titled with the application name. The constructor stores the IDelegates object for the mail
''' button, which opens SendMailDialog and passes its three checkbox states to sendEmail. The
''' details button shows or hides the details box and resizes the form.
''' </summary>
Public Class ErrorMessageDialog

    Public Enum ErrorImage
        Exclamation
        StopSign
    End Enum

    Public Enum ErrorButtons
        OK
        AbortRetryOK
    End Enum

    Private delegates As IDelegates

    Public Sub New(ByRef delegates As IDelegates, ByVal image As ErrorImage, ByVal buttons As ErrorButtons, ByVal errorMessage As String, ByVal errorMeaning As String, ByVal errorAction As String, ByVal errorDetails As String, ByVal appName As String)
        InitializeComponent()

        Me.delegates = delegates

        Select Case image
            Case ErrorImage.Exclamation
                PictureBoxImage.Image = My.Resources.ErrorDetails.ImageExclamation
            Case ErrorImage.StopSign
                PictureBoxImage.Image = My.Resources.ErrorDetails.ImageStop
        End Select

        ' Only OK hides Abort and Retry; AbortRetryOK leaves them as the designer set them.
        If buttons = ErrorButtons.OK Then
            ButtonAbort.Visible = False
            ButtonRetry.Visible = False
        End If

        LabelErrorMessage.Text = errorMessage
        LabelErrorMeaning.Text = errorMeaning
        LabelErrorAction.Text = errorAction
        TextBoxDetails.Text = errorDetails

        Me.Text = My.Resources.ErrorDetails.ErrorDialogTitle & " " & appName

    End Sub

    Private Sub ButtonSendMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendMail.Click
        Using dialog As New SendMailDialog
            dialog.ShowDialog(Me)
            ' sendEmail is called whatever result ShowDialog returns, and reads the checkboxes
            ' before Using disposes the dialog.
            delegates.sendEmail(dialog.CheckBoxScreenshot.Checked, dialog.CheckBoxDefaultLog.Checked, dialog.CheckBoxErrorLog.Checked)
        End Using
    End Sub

    Private Sub ButtonDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDetails.Click

        ' The button's FlatStyle is the expanded flag: Flat means the details are showing, so this
        ' click hides them and shrinks the form to 400 pixels high.
        If ButtonDetails.FlatStyle = FlatStyle.Flat Then
            TextBoxDetails.Visible = False
            ButtonDetails.FlatStyle = FlatStyle.Standard
            Me.Size = New System.Drawing.Size(Me.Size.Width, 400)
        Else
            Me.Size = New System.Drawing.Size(Me.Size.Width, 630)
            TextBoxDetails.Visible = True
            ButtonDetails.FlatStyle = FlatStyle.Flat
        End If

    End Sub

End Class
