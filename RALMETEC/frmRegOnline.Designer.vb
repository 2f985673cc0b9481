<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegOnline
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegOnline))
        Me.Online_Button = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Sno_Label = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblUntertitel = New System.Windows.Forms.Label()
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.SNO_TextBox = New System.Windows.Forms.TextBox()
        Me.SnoInfo_Label = New System.Windows.Forms.Label()
        Me.Offline_Button = New System.Windows.Forms.Button()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Online_Button
        '
        resources.ApplyResources(Me.Online_Button, "Online_Button")
        Me.Online_Button.BackColor = System.Drawing.Color.DarkOrange
        Me.Online_Button.ForeColor = System.Drawing.Color.White
        Me.Online_Button.Image = My.Resources.Resources.check
        Me.Online_Button.Name = "Online_Button"
        Me.Online_Button.TabStop = False
        Me.Online_Button.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.TabStop = False
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'Sno_Label
        '
        resources.ApplyResources(Me.Sno_Label, "Sno_Label")
        Me.Sno_Label.ForeColor = System.Drawing.Color.Black
        Me.Sno_Label.Name = "Sno_Label"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblUntertitel)
        Me.Panel2.Controls.Add(Me.lblLizenz)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblUntertitel
        '
        Me.lblUntertitel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblUntertitel, "lblUntertitel")
        Me.lblUntertitel.ForeColor = System.Drawing.Color.White
        Me.lblUntertitel.Name = "lblUntertitel"
        '
        'lblLizenz
        '
        Me.lblLizenz.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblLizenz, "lblLizenz")
        Me.lblLizenz.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblLizenz.Name = "lblLizenz"
        '
        'SNO_TextBox
        '
        resources.ApplyResources(Me.SNO_TextBox, "SNO_TextBox")
        Me.SNO_TextBox.Name = "SNO_TextBox"
        '
        'SnoInfo_Label
        '
        resources.ApplyResources(Me.SnoInfo_Label, "SnoInfo_Label")
        Me.SnoInfo_Label.ForeColor = System.Drawing.Color.Black
        Me.SnoInfo_Label.Name = "SnoInfo_Label"
        '
        'Offline_Button
        '
        resources.ApplyResources(Me.Offline_Button, "Offline_Button")
        Me.Offline_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Offline_Button.Image = My.Resources.Resources.phone_call
        Me.Offline_Button.Name = "Offline_Button"
        Me.Offline_Button.TabStop = False
        Me.Offline_Button.UseVisualStyleBackColor = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.lblInfo)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Name = "lblInfo"
        '
        'frmRegOnline
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Offline_Button)
        Me.Controls.Add(Me.SnoInfo_Label)
        Me.Controls.Add(Me.SNO_TextBox)
        Me.Controls.Add(Me.Sno_Label)
        Me.Controls.Add(Me.Online_Button)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegOnline"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUntertitel As System.Windows.Forms.Label
    Friend WithEvents lblLizenz As System.Windows.Forms.Label
    Friend WithEvents Online_Button As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Sno_Label As System.Windows.Forms.Label
    Friend WithEvents SNO_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents SnoInfo_Label As System.Windows.Forms.Label
    Friend WithEvents Offline_Button As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
End Class
