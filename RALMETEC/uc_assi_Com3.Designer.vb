<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_assi_Com3
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBits As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtBuffer As System.Windows.Forms.TextBox
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents chkDTR As System.Windows.Forms.CheckBox
    Friend WithEvents chkRTS As System.Windows.Forms.CheckBox

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_assi_Com3))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboBits = New System.Windows.Forms.ComboBox()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboHandShake = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboSuffix = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtBuffer = New System.Windows.Forms.TextBox()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.chkDTR = New System.Windows.Forms.CheckBox()
        Me.chkRTS = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.Label2.Name = "Label2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'cboBaud
        '
        resources.ApplyResources(Me.cboBaud, "cboBaud")
        Me.cboBaud.FormattingEnabled = True
        Me.cboBaud.Items.AddRange(New Object() {resources.GetString("cboBaud.Items"), resources.GetString("cboBaud.Items1"), resources.GetString("cboBaud.Items2"), resources.GetString("cboBaud.Items3"), resources.GetString("cboBaud.Items4"), resources.GetString("cboBaud.Items5"), resources.GetString("cboBaud.Items6")})
        Me.cboBaud.Name = "cboBaud"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'cboBits
        '
        resources.ApplyResources(Me.cboBits, "cboBits")
        Me.cboBits.FormattingEnabled = True
        Me.cboBits.Items.AddRange(New Object() {resources.GetString("cboBits.Items"), resources.GetString("cboBits.Items1"), resources.GetString("cboBits.Items2"), resources.GetString("cboBits.Items3")})
        Me.cboBits.Name = "cboBits"
        '
        'cboParity
        '
        resources.ApplyResources(Me.cboParity, "cboParity")
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {resources.GetString("cboParity.Items"), resources.GetString("cboParity.Items1"), resources.GetString("cboParity.Items2"), resources.GetString("cboParity.Items3"), resources.GetString("cboParity.Items4")})
        Me.cboParity.Name = "cboParity"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'cboStop
        '
        resources.ApplyResources(Me.cboStop, "cboStop")
        Me.cboStop.FormattingEnabled = True
        Me.cboStop.Items.AddRange(New Object() {resources.GetString("cboStop.Items"), resources.GetString("cboStop.Items1"), resources.GetString("cboStop.Items2"), resources.GetString("cboStop.Items3")})
        Me.cboStop.Name = "cboStop"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'cboHandShake
        '
        resources.ApplyResources(Me.cboHandShake, "cboHandShake")
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {resources.GetString("cboHandShake.Items"), resources.GetString("cboHandShake.Items1"), resources.GetString("cboHandShake.Items2"), resources.GetString("cboHandShake.Items3")})
        Me.cboHandShake.Name = "cboHandShake"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'cboSuffix
        '
        resources.ApplyResources(Me.cboSuffix, "cboSuffix")
        Me.cboSuffix.FormattingEnabled = True
        Me.cboSuffix.Items.AddRange(New Object() {resources.GetString("cboSuffix.Items"), resources.GetString("cboSuffix.Items1"), resources.GetString("cboSuffix.Items2"), resources.GetString("cboSuffix.Items3"), resources.GetString("cboSuffix.Items4"), resources.GetString("cboSuffix.Items5")})
        Me.cboSuffix.Name = "cboSuffix"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'txtBuffer
        '
        resources.ApplyResources(Me.txtBuffer, "txtBuffer")
        Me.txtBuffer.Name = "txtBuffer"
        '
        'txtTimeOut
        '
        resources.ApplyResources(Me.txtTimeOut, "txtTimeOut")
        Me.txtTimeOut.Name = "txtTimeOut"
        '
        'chkDTR
        '
        resources.ApplyResources(Me.chkDTR, "chkDTR")
        Me.chkDTR.ForeColor = System.Drawing.Color.Black
        Me.chkDTR.Name = "chkDTR"
        Me.chkDTR.UseVisualStyleBackColor = True
        '
        'chkRTS
        '
        resources.ApplyResources(Me.chkRTS, "chkRTS")
        Me.chkRTS.ForeColor = System.Drawing.Color.Black
        Me.chkRTS.Name = "chkRTS"
        Me.chkRTS.UseVisualStyleBackColor = True
        '
        'uc_assi_Com3
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.chkRTS)
        Me.Controls.Add(Me.chkDTR)
        Me.Controls.Add(Me.txtTimeOut)
        Me.Controls.Add(Me.txtBuffer)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboSuffix)
        Me.Controls.Add(Me.cboHandShake)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cboStop)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboParity)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboBits)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cboBaud)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_assi_Com3"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
