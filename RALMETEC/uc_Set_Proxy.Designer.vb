<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_Set_Proxy
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_Set_Proxy))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.gbUrl = New System.Windows.Forms.GroupBox()
        Me.chkBypass = New System.Windows.Forms.CheckBox()
        Me.txtProxyUrl = New System.Windows.Forms.TextBox()
        Me.gbUser = New System.Windows.Forms.GroupBox()
        Me.rbUser = New System.Windows.Forms.RadioButton()
        Me.rbUserWin = New System.Windows.Forms.RadioButton()
        Me.txtProxyDomain = New System.Windows.Forms.TextBox()
        Me.txtProxyPassword = New System.Windows.Forms.TextBox()
        Me.txtProxyUser = New System.Windows.Forms.TextBox()
        Me.rbMan = New System.Windows.Forms.RadioButton()
        Me.rbWin = New System.Windows.Forms.RadioButton()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.gbUrl.SuspendLayout()
        Me.gbUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.gbUrl)
        Me.GroupBox1.Controls.Add(Me.gbUser)
        Me.GroupBox1.Controls.Add(Me.rbMan)
        Me.GroupBox1.Controls.Add(Me.rbWin)
        Me.GroupBox1.Controls.Add(Me.rbNone)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'gbUrl
        '
        Me.gbUrl.Controls.Add(Me.chkBypass)
        Me.gbUrl.Controls.Add(Me.txtProxyUrl)
        resources.ApplyResources(Me.gbUrl, "gbUrl")
        Me.gbUrl.Name = "gbUrl"
        Me.gbUrl.TabStop = False
        '
        'chkBypass
        '
        resources.ApplyResources(Me.chkBypass, "chkBypass")
        Me.chkBypass.ForeColor = System.Drawing.Color.Black
        Me.chkBypass.Name = "chkBypass"
        Me.chkBypass.UseVisualStyleBackColor = True
        '
        'txtProxyUrl
        '
        resources.ApplyResources(Me.txtProxyUrl, "txtProxyUrl")
        Me.txtProxyUrl.Name = "txtProxyUrl"
        '
        'gbUser
        '
        Me.gbUser.Controls.Add(Me.rbUser)
        Me.gbUser.Controls.Add(Me.rbUserWin)
        Me.gbUser.Controls.Add(Me.txtProxyDomain)
        Me.gbUser.Controls.Add(Me.txtProxyPassword)
        Me.gbUser.Controls.Add(Me.txtProxyUser)
        resources.ApplyResources(Me.gbUser, "gbUser")
        Me.gbUser.Name = "gbUser"
        Me.gbUser.TabStop = False
        '
        'rbUser
        '
        resources.ApplyResources(Me.rbUser, "rbUser")
        Me.rbUser.ForeColor = System.Drawing.Color.Black
        Me.rbUser.Name = "rbUser"
        Me.rbUser.UseVisualStyleBackColor = True
        '
        'rbUserWin
        '
        resources.ApplyResources(Me.rbUserWin, "rbUserWin")
        Me.rbUserWin.Checked = True
        Me.rbUserWin.ForeColor = System.Drawing.Color.Black
        Me.rbUserWin.Name = "rbUserWin"
        Me.rbUserWin.TabStop = True
        Me.rbUserWin.UseVisualStyleBackColor = True
        '
        'txtProxyDomain
        '
        resources.ApplyResources(Me.txtProxyDomain, "txtProxyDomain")
        Me.txtProxyDomain.Name = "txtProxyDomain"
        '
        'txtProxyPassword
        '
        resources.ApplyResources(Me.txtProxyPassword, "txtProxyPassword")
        Me.txtProxyPassword.Name = "txtProxyPassword"
        '
        'txtProxyUser
        '
        resources.ApplyResources(Me.txtProxyUser, "txtProxyUser")
        Me.txtProxyUser.Name = "txtProxyUser"
        '
        'rbMan
        '
        Me.rbMan.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.rbMan, "rbMan")
        Me.rbMan.Name = "rbMan"
        Me.rbMan.UseVisualStyleBackColor = True
        '
        'rbWin
        '
        resources.ApplyResources(Me.rbWin, "rbWin")
        Me.rbWin.Checked = True
        Me.rbWin.ForeColor = System.Drawing.Color.Black
        Me.rbWin.Name = "rbWin"
        Me.rbWin.TabStop = True
        Me.rbWin.UseVisualStyleBackColor = True
        '
        'rbNone
        '
        resources.ApplyResources(Me.rbNone, "rbNone")
        Me.rbNone.ForeColor = System.Drawing.Color.Black
        Me.rbNone.Name = "rbNone"
        Me.rbNone.UseVisualStyleBackColor = True
        '
        'uc_Set_Proxy
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_Set_Proxy"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbUrl.ResumeLayout(False)
        Me.gbUrl.PerformLayout()
        Me.gbUser.ResumeLayout(False)
        Me.gbUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNone As System.Windows.Forms.RadioButton
    Friend WithEvents rbMan As System.Windows.Forms.RadioButton
    Friend WithEvents rbWin As System.Windows.Forms.RadioButton
    Friend WithEvents gbUrl As System.Windows.Forms.GroupBox
    Friend WithEvents chkBypass As System.Windows.Forms.CheckBox
    Friend WithEvents txtProxyUrl As System.Windows.Forms.TextBox
    Friend WithEvents gbUser As System.Windows.Forms.GroupBox
    Friend WithEvents rbUser As System.Windows.Forms.RadioButton
    Friend WithEvents rbUserWin As System.Windows.Forms.RadioButton
    Friend WithEvents txtProxyDomain As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtProxyUser As System.Windows.Forms.TextBox
End Class
