<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_Set_Scanner
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents pn As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picScanner As System.Windows.Forms.PictureBox
    Friend WithEvents cboScanner As System.Windows.Forms.ComboBox
    Friend WithEvents pnPort As System.Windows.Forms.Panel
    Friend WithEvents cboPorts As System.Windows.Forms.ComboBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents DevMgPictureBox As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_Set_Scanner))
        Me.pn = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DevMgPictureBox = New System.Windows.Forms.PictureBox()
        Me.pnPort = New System.Windows.Forms.Panel()
        Me.cboPorts = New System.Windows.Forms.ComboBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.picScanner = New System.Windows.Forms.PictureBox()
        Me.cboScanner = New System.Windows.Forms.ComboBox()
        Me.pn.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DevMgPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnPort.SuspendLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pn
        '
        Me.pn.BackColor = System.Drawing.Color.Transparent
        Me.pn.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.pn, "pn")
        Me.pn.ForeColor = System.Drawing.Color.Black
        Me.pn.Name = "pn"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboScanner)
        Me.Panel1.Controls.Add(Me.pnPort)
        Me.Panel1.Controls.Add(Me.picScanner)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'DevMgPictureBox
        '
        resources.ApplyResources(Me.DevMgPictureBox, "DevMgPictureBox")
        Me.DevMgPictureBox.Image = My.Resources.Resources.ic_info_outline_black_24dp_1x
        Me.DevMgPictureBox.Name = "DevMgPictureBox"
        Me.DevMgPictureBox.TabStop = False
        '
        'pnPort
        '
        Me.pnPort.Controls.Add(Me.DevMgPictureBox)
        Me.pnPort.Controls.Add(Me.cboPorts)
        Me.pnPort.Controls.Add(Me.lblPort)
        resources.ApplyResources(Me.pnPort, "pnPort")
        Me.pnPort.Name = "pnPort"
        '
        'cboPorts
        '
        resources.ApplyResources(Me.cboPorts, "cboPorts")
        Me.cboPorts.FormattingEnabled = True
        Me.cboPorts.Name = "cboPorts"
        '
        'lblPort
        '
        resources.ApplyResources(Me.lblPort, "lblPort")
        Me.lblPort.BackColor = System.Drawing.Color.Transparent
        Me.lblPort.ForeColor = System.Drawing.Color.Black
        Me.lblPort.Name = "lblPort"
        '
        'picScanner
        '
        Me.picScanner.Image = My.Resources.Resources.scanner
        resources.ApplyResources(Me.picScanner, "picScanner")
        Me.picScanner.Name = "picScanner"
        Me.picScanner.TabStop = False
        '
        'cboScanner
        '
        resources.ApplyResources(Me.cboScanner, "cboScanner")
        Me.cboScanner.FormattingEnabled = True
        Me.cboScanner.Name = "cboScanner"
        '
        'uc_Set_Scanner
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pn)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_Set_Scanner"
        Me.pn.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.DevMgPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnPort.ResumeLayout(False)
        Me.pnPort.PerformLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
