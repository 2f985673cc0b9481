<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_ScanTest
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents cmdReceive As Button
    Friend WithEvents picScanner As PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_ScanTest))
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.cmdReceive = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.cmdReset = New System.Windows.Forms.Button
        Me.cboScanner = New System.Windows.Forms.ComboBox
        Me.cboPorts = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboBaud = New System.Windows.Forms.ComboBox
        Me.gbParam = New System.Windows.Forms.GroupBox
        Me.chkRts = New System.Windows.Forms.CheckBox
        Me.chkDtr = New System.Windows.Forms.CheckBox
        Me.cboHandShake = New System.Windows.Forms.ComboBox
        Me.cboStop = New System.Windows.Forms.ComboBox
        Me.cboParity = New System.Windows.Forms.ComboBox
        Me.cboBits = New System.Windows.Forms.ComboBox
        Me.cboSuffix = New System.Windows.Forms.ComboBox
        Me.gbPort = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdAutoDetect = New System.Windows.Forms.Button
        Me.cmdDeviceManager = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.sbStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.picScanner = New System.Windows.Forms.PictureBox
        Me.ParamsPanel = New System.Windows.Forms.Panel
        Me.gbParam.SuspendLayout()
        Me.gbPort.SuspendLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ParamsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ListBox1, "ListBox1")
        Me.ListBox1.Name = "ListBox1"
        '
        'cmdReceive
        '
        Me.cmdReceive.Image = My.Resources.Resources.pda_out
        resources.ApplyResources(Me.cmdReceive, "cmdReceive")
        Me.cmdReceive.Name = "cmdReceive"
        Me.cmdReceive.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Image = My.Resources.Resources.pda_delete
        resources.ApplyResources(Me.cmdDel, "cmdDel")
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Image = My.Resources.Resources.undo
        resources.ApplyResources(Me.cmdReset, "cmdReset")
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cboScanner
        '
        Me.cboScanner.FormattingEnabled = True
        resources.ApplyResources(Me.cboScanner, "cboScanner")
        Me.cboScanner.Name = "cboScanner"
        '
        'cboPorts
        '
        Me.cboPorts.FormattingEnabled = True
        resources.ApplyResources(Me.cboPorts, "cboPorts")
        Me.cboPorts.Name = "cboPorts"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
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
        Me.cboBaud.FormattingEnabled = True
        Me.cboBaud.Items.AddRange(New Object() {resources.GetString("cboBaud.Items"), resources.GetString("cboBaud.Items1"), resources.GetString("cboBaud.Items2"), resources.GetString("cboBaud.Items3"), resources.GetString("cboBaud.Items4"), resources.GetString("cboBaud.Items5"), resources.GetString("cboBaud.Items6")})
        resources.ApplyResources(Me.cboBaud, "cboBaud")
        Me.cboBaud.Name = "cboBaud"
        '
        'gbParam
        '
        Me.gbParam.Controls.Add(Me.ParamsPanel)
        Me.gbParam.Controls.Add(Me.cboBaud)
        Me.gbParam.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.gbParam, "gbParam")
        Me.gbParam.Name = "gbParam"
        Me.gbParam.TabStop = False
        '
        'chkRts
        '
        resources.ApplyResources(Me.chkRts, "chkRts")
        Me.chkRts.ForeColor = System.Drawing.Color.Black
        Me.chkRts.Name = "chkRts"
        Me.chkRts.UseVisualStyleBackColor = True
        '
        'chkDtr
        '
        resources.ApplyResources(Me.chkDtr, "chkDtr")
        Me.chkDtr.ForeColor = System.Drawing.Color.Black
        Me.chkDtr.Name = "chkDtr"
        Me.chkDtr.UseVisualStyleBackColor = True
        '
        'cboHandShake
        '
        resources.ApplyResources(Me.cboHandShake, "cboHandShake")
        Me.cboHandShake.FormattingEnabled = True
        Me.cboHandShake.Items.AddRange(New Object() {resources.GetString("cboHandShake.Items"), resources.GetString("cboHandShake.Items1"), resources.GetString("cboHandShake.Items2"), resources.GetString("cboHandShake.Items3")})
        Me.cboHandShake.Name = "cboHandShake"
        '
        'cboStop
        '
        resources.ApplyResources(Me.cboStop, "cboStop")
        Me.cboStop.FormattingEnabled = True
        Me.cboStop.Items.AddRange(New Object() {resources.GetString("cboStop.Items"), resources.GetString("cboStop.Items1"), resources.GetString("cboStop.Items2"), resources.GetString("cboStop.Items3")})
        Me.cboStop.Name = "cboStop"
        '
        'cboParity
        '
        resources.ApplyResources(Me.cboParity, "cboParity")
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Items.AddRange(New Object() {resources.GetString("cboParity.Items"), resources.GetString("cboParity.Items1"), resources.GetString("cboParity.Items2"), resources.GetString("cboParity.Items3"), resources.GetString("cboParity.Items4")})
        Me.cboParity.Name = "cboParity"
        '
        'cboBits
        '
        resources.ApplyResources(Me.cboBits, "cboBits")
        Me.cboBits.FormattingEnabled = True
        Me.cboBits.Items.AddRange(New Object() {resources.GetString("cboBits.Items"), resources.GetString("cboBits.Items1"), resources.GetString("cboBits.Items2"), resources.GetString("cboBits.Items3")})
        Me.cboBits.Name = "cboBits"
        '
        'cboSuffix
        '
        Me.cboSuffix.FormattingEnabled = True
        Me.cboSuffix.Items.AddRange(New Object() {resources.GetString("cboSuffix.Items"), resources.GetString("cboSuffix.Items1"), resources.GetString("cboSuffix.Items2"), resources.GetString("cboSuffix.Items3"), resources.GetString("cboSuffix.Items4"), resources.GetString("cboSuffix.Items5")})
        resources.ApplyResources(Me.cboSuffix, "cboSuffix")
        Me.cboSuffix.Name = "cboSuffix"
        '
        'gbPort
        '
        Me.gbPort.Controls.Add(Me.Label4)
        Me.gbPort.Controls.Add(Me.cmdAutoDetect)
        Me.gbPort.Controls.Add(Me.cboPorts)
        Me.gbPort.Controls.Add(Me.cmdDeviceManager)
        resources.ApplyResources(Me.gbPort, "gbPort")
        Me.gbPort.Name = "gbPort"
        Me.gbPort.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'cmdAutoDetect
        '
        Me.cmdAutoDetect.Image = My.Resources.Resources.bw_terminal_check
        resources.ApplyResources(Me.cmdAutoDetect, "cmdAutoDetect")
        Me.cmdAutoDetect.Name = "cmdAutoDetect"
        Me.cmdAutoDetect.UseVisualStyleBackColor = True
        '
        'cmdDeviceManager
        '
        Me.cmdDeviceManager.Image = My.Resources.Resources.bw_terminal_info
        resources.ApplyResources(Me.cmdDeviceManager, "cmdDeviceManager")
        Me.cmdDeviceManager.Name = "cmdDeviceManager"
        Me.cmdDeviceManager.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbStatus})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'sbStatus
        '
        Me.sbStatus.Name = "sbStatus"
        resources.ApplyResources(Me.sbStatus, "sbStatus")
        '
        'picScanner
        '
        Me.picScanner.Image = My.Resources.Resources.cs1504
        resources.ApplyResources(Me.picScanner, "picScanner")
        Me.picScanner.Name = "picScanner"
        Me.picScanner.TabStop = False
        '
        'ParamsPanel
        '
        Me.ParamsPanel.Controls.Add(Me.Label3)
        Me.ParamsPanel.Controls.Add(Me.chkRts)
        Me.ParamsPanel.Controls.Add(Me.Label1)
        Me.ParamsPanel.Controls.Add(Me.chkDtr)
        Me.ParamsPanel.Controls.Add(Me.cboSuffix)
        Me.ParamsPanel.Controls.Add(Me.cboHandShake)
        Me.ParamsPanel.Controls.Add(Me.cboBits)
        Me.ParamsPanel.Controls.Add(Me.cboStop)
        Me.ParamsPanel.Controls.Add(Me.cboParity)
        resources.ApplyResources(Me.ParamsPanel, "ParamsPanel")
        Me.ParamsPanel.Name = "ParamsPanel"
        '
        'uc_ScanTest
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.picScanner)
        Me.Controls.Add(Me.gbPort)
        Me.Controls.Add(Me.gbParam)
        Me.Controls.Add(Me.cboScanner)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdReceive)
        Me.Controls.Add(Me.ListBox1)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_ScanTest"
        Me.gbParam.ResumeLayout(False)
        Me.gbParam.PerformLayout()
        Me.gbPort.ResumeLayout(False)
        Me.gbPort.PerformLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ParamsPanel.ResumeLayout(False)
        Me.ParamsPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents cboScanner As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDeviceManager As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cboPorts As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAutoDetect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBaud As System.Windows.Forms.ComboBox
    Friend WithEvents gbParam As System.Windows.Forms.GroupBox
    Friend WithEvents gbPort As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents cboHandShake As System.Windows.Forms.ComboBox
    Friend WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents cboParity As System.Windows.Forms.ComboBox
    Friend WithEvents cboBits As System.Windows.Forms.ComboBox
    Friend WithEvents chkRts As System.Windows.Forms.CheckBox
    Friend WithEvents chkDtr As System.Windows.Forms.CheckBox
    Friend WithEvents ParamsPanel As System.Windows.Forms.Panel
    Friend WithEvents sbStatus As System.Windows.Forms.ToolStripStatusLabel

End Class
