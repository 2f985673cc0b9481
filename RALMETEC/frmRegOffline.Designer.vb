<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegOffline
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegOffline))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblSno = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblUntertitel = New System.Windows.Forms.Label()
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.FSC_TextBox = New System.Windows.Forms.TextBox()
        Me.Company_TextBox = New System.Windows.Forms.TextBox()
        Me.City_TextBox = New System.Windows.Forms.TextBox()
        Me.AppVer_Label = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SNO_Label = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Fingerprint_Label = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Image = My.Resources.Resources.check
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.TabStop = False
        Me.cmdOk.UseVisualStyleBackColor = False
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
        'lblSno
        '
        resources.ApplyResources(Me.lblSno, "lblSno")
        Me.lblSno.ForeColor = System.Drawing.Color.Black
        Me.lblSno.Name = "lblSno"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblUntertitel)
        Me.Panel2.Controls.Add(Me.lblLizenz)
        Me.Panel2.Name = "Panel2"
        '
        'lblUntertitel
        '
        resources.ApplyResources(Me.lblUntertitel, "lblUntertitel")
        Me.lblUntertitel.BackColor = System.Drawing.Color.Transparent
        Me.lblUntertitel.ForeColor = System.Drawing.Color.White
        Me.lblUntertitel.Name = "lblUntertitel"
        '
        'lblLizenz
        '
        resources.ApplyResources(Me.lblLizenz, "lblLizenz")
        Me.lblLizenz.BackColor = System.Drawing.Color.Transparent
        Me.lblLizenz.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblLizenz.Name = "lblLizenz"
        '
        'FSC_TextBox
        '
        resources.ApplyResources(Me.FSC_TextBox, "FSC_TextBox")
        Me.FSC_TextBox.Name = "FSC_TextBox"
        '
        'Company_TextBox
        '
        resources.ApplyResources(Me.Company_TextBox, "Company_TextBox")
        Me.Company_TextBox.Name = "Company_TextBox"
        '
        'City_TextBox
        '
        resources.ApplyResources(Me.City_TextBox, "City_TextBox")
        Me.City_TextBox.Name = "City_TextBox"
        '
        'AppVer_Label
        '
        resources.ApplyResources(Me.AppVer_Label, "AppVer_Label")
        Me.AppVer_Label.ForeColor = System.Drawing.Color.Black
        Me.AppVer_Label.Name = "AppVer_Label"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'SNO_Label
        '
        resources.ApplyResources(Me.SNO_Label, "SNO_Label")
        Me.SNO_Label.ForeColor = System.Drawing.Color.Black
        Me.SNO_Label.Name = "SNO_Label"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Fingerprint_Label
        '
        resources.ApplyResources(Me.Fingerprint_Label, "Fingerprint_Label")
        Me.Fingerprint_Label.ForeColor = System.Drawing.Color.Black
        Me.Fingerprint_Label.Name = "Fingerprint_Label"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.AppVer_Label)
        Me.Panel1.Controls.Add(Me.Fingerprint_Label)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.SNO_Label)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Name = "Panel1"
        '
        'frmRegOffline
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.City_TextBox)
        Me.Controls.Add(Me.Company_TextBox)
        Me.Controls.Add(Me.FSC_TextBox)
        Me.Controls.Add(Me.lblSno)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegOffline"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUntertitel As System.Windows.Forms.Label
    Friend WithEvents lblLizenz As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblSno As System.Windows.Forms.Label
    Friend WithEvents FSC_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Company_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents City_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents AppVer_Label As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SNO_Label As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Fingerprint_Label As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
