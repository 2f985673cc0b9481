Partial Class uc_LoginAdmin
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents llForgotPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents pnPassword As System.Windows.Forms.Panel
    Friend WithEvents txtPwAnswer As System.Windows.Forms.TextBox
    Friend WithEvents lblPwAnswer As System.Windows.Forms.Label
    Friend WithEvents txtPwQuestion As System.Windows.Forms.TextBox
    Friend WithEvents lblPwQuestion As System.Windows.Forms.Label
    Friend WithEvents txtPwRepeat As System.Windows.Forms.TextBox
    Friend WithEvents lblPwRepeat As System.Windows.Forms.Label
    Friend WithEvents txtPwNew As System.Windows.Forms.TextBox
    Friend WithEvents lblPwNew As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_LoginAdmin))
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.llForgotPassword = New System.Windows.Forms.LinkLabel()
        Me.pnPassword = New System.Windows.Forms.Panel()
        Me.txtPwAnswer = New System.Windows.Forms.TextBox()
        Me.lblPwAnswer = New System.Windows.Forms.Label()
        Me.txtPwQuestion = New System.Windows.Forms.TextBox()
        Me.lblPwQuestion = New System.Windows.Forms.Label()
        Me.txtPwRepeat = New System.Windows.Forms.TextBox()
        Me.lblPwRepeat = New System.Windows.Forms.Label()
        Me.txtPwNew = New System.Windows.Forms.TextBox()
        Me.lblPwNew = New System.Windows.Forms.Label()
        Me.pnPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPassword
        '
        resources.ApplyResources(Me.lblPassword, "lblPassword")
        Me.lblPassword.ForeColor = System.Drawing.Color.Black
        Me.lblPassword.Name = "lblPassword"
        '
        'txtPassword
        '
        resources.ApplyResources(Me.txtPassword, "txtPassword")
        Me.txtPassword.Name = "txtPassword"
        '
        'llForgotPassword
        '
        resources.ApplyResources(Me.llForgotPassword, "llForgotPassword")
        Me.llForgotPassword.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.llForgotPassword.Name = "llForgotPassword"
        Me.llForgotPassword.TabStop = True
        '
        'pnPassword
        '
        Me.pnPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnPassword.Controls.Add(Me.txtPwAnswer)
        Me.pnPassword.Controls.Add(Me.lblPwAnswer)
        Me.pnPassword.Controls.Add(Me.txtPwQuestion)
        Me.pnPassword.Controls.Add(Me.lblPwQuestion)
        Me.pnPassword.Controls.Add(Me.txtPwRepeat)
        Me.pnPassword.Controls.Add(Me.lblPwRepeat)
        Me.pnPassword.Controls.Add(Me.txtPwNew)
        Me.pnPassword.Controls.Add(Me.lblPwNew)
        resources.ApplyResources(Me.pnPassword, "pnPassword")
        Me.pnPassword.Name = "pnPassword"
        '
        'txtPwAnswer
        '
        resources.ApplyResources(Me.txtPwAnswer, "txtPwAnswer")
        Me.txtPwAnswer.Name = "txtPwAnswer"
        '
        'lblPwAnswer
        '
        resources.ApplyResources(Me.lblPwAnswer, "lblPwAnswer")
        Me.lblPwAnswer.ForeColor = System.Drawing.Color.Black
        Me.lblPwAnswer.Name = "lblPwAnswer"
        '
        'txtPwQuestion
        '
        resources.ApplyResources(Me.txtPwQuestion, "txtPwQuestion")
        Me.txtPwQuestion.Name = "txtPwQuestion"
        '
        'lblPwQuestion
        '
        resources.ApplyResources(Me.lblPwQuestion, "lblPwQuestion")
        Me.lblPwQuestion.ForeColor = System.Drawing.Color.Black
        Me.lblPwQuestion.Name = "lblPwQuestion"
        '
        'txtPwRepeat
        '
        resources.ApplyResources(Me.txtPwRepeat, "txtPwRepeat")
        Me.txtPwRepeat.Name = "txtPwRepeat"
        '
        'lblPwRepeat
        '
        resources.ApplyResources(Me.lblPwRepeat, "lblPwRepeat")
        Me.lblPwRepeat.ForeColor = System.Drawing.Color.Black
        Me.lblPwRepeat.Name = "lblPwRepeat"
        '
        'txtPwNew
        '
        resources.ApplyResources(Me.txtPwNew, "txtPwNew")
        Me.txtPwNew.Name = "txtPwNew"
        '
        'lblPwNew
        '
        resources.ApplyResources(Me.lblPwNew, "lblPwNew")
        Me.lblPwNew.ForeColor = System.Drawing.Color.Black
        Me.lblPwNew.Name = "lblPwNew"
        '
        'uc_LoginAdmin
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnPassword)
        Me.Controls.Add(Me.llForgotPassword)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.lblPassword)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_LoginAdmin"
        Me.pnPassword.ResumeLayout(False)
        Me.pnPassword.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
