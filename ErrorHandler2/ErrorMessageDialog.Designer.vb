<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorMessageDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorMessageDialog))
        Me.LabelErrorMeaning = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LabelErrorAction = New System.Windows.Forms.Label
        Me.TextBoxDetails = New System.Windows.Forms.TextBox
        Me.ButtonSendMail = New System.Windows.Forms.Button
        Me.ButtonAbort = New System.Windows.Forms.Button
        Me.ButtonRetry = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonDetails = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelErrorMessage = New System.Windows.Forms.Label
        Me.PictureBoxImage = New System.Windows.Forms.PictureBox
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelErrorMeaning
        '
        resources.ApplyResources(Me.LabelErrorMeaning, "LabelErrorMeaning")
        Me.LabelErrorMeaning.Name = "LabelErrorMeaning"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'LabelErrorAction
        '
        resources.ApplyResources(Me.LabelErrorAction, "LabelErrorAction")
        Me.LabelErrorAction.Name = "LabelErrorAction"
        '
        'TextBoxDetails
        '
        resources.ApplyResources(Me.TextBoxDetails, "TextBoxDetails")
        Me.TextBoxDetails.BackColor = System.Drawing.Color.White
        Me.TextBoxDetails.Name = "TextBoxDetails"
        Me.TextBoxDetails.ReadOnly = True
        '
        'ButtonSendMail
        '
        resources.ApplyResources(Me.ButtonSendMail, "ButtonSendMail")
        Me.ButtonSendMail.Name = "ButtonSendMail"
        Me.ButtonSendMail.UseVisualStyleBackColor = True
        '
        'ButtonAbort
        '
        resources.ApplyResources(Me.ButtonAbort, "ButtonAbort")
        Me.ButtonAbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonAbort.Name = "ButtonAbort"
        Me.ButtonAbort.UseVisualStyleBackColor = True
        '
        'ButtonRetry
        '
        resources.ApplyResources(Me.ButtonRetry, "ButtonRetry")
        Me.ButtonRetry.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.ButtonRetry.Name = "ButtonRetry"
        Me.ButtonRetry.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonDetails
        '
        resources.ApplyResources(Me.ButtonDetails, "ButtonDetails")
        Me.ButtonDetails.Name = "ButtonDetails"
        Me.ButtonDetails.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.LabelErrorAction)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.BackgroundImage = Global.ErrorHandler2.My.Resources.Resources.bg_container
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LabelErrorMessage)
        Me.Panel1.Controls.Add(Me.PictureBoxImage)
        Me.Panel1.Name = "Panel1"
        '
        'LabelErrorMessage
        '
        Me.LabelErrorMessage.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.LabelErrorMessage, "LabelErrorMessage")
        Me.LabelErrorMessage.ForeColor = System.Drawing.Color.Red
        Me.LabelErrorMessage.Name = "LabelErrorMessage"
        '
        'PictureBoxImage
        '
        resources.ApplyResources(Me.PictureBoxImage, "PictureBoxImage")
        Me.PictureBoxImage.BackColor = System.Drawing.Color.Transparent
        Me.PictureBoxImage.InitialImage = Nothing
        Me.PictureBoxImage.Name = "PictureBoxImage"
        Me.PictureBoxImage.TabStop = False
        '
        'ErrorMessageDialog
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.ButtonAbort
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LabelErrorMeaning)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ButtonDetails)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonRetry)
        Me.Controls.Add(Me.ButtonAbort)
        Me.Controls.Add(Me.ButtonSendMail)
        Me.Controls.Add(Me.TextBoxDetails)
        Me.Name = "ErrorMessageDialog"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBoxImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelErrorMessage As System.Windows.Forms.Label
    Friend WithEvents LabelErrorMeaning As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LabelErrorAction As System.Windows.Forms.Label
    Friend WithEvents TextBoxDetails As System.Windows.Forms.TextBox
    Friend WithEvents ButtonSendMail As System.Windows.Forms.Button
    Friend WithEvents ButtonAbort As System.Windows.Forms.Button
    Friend WithEvents ButtonRetry As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents PictureBoxImage As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonDetails As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
