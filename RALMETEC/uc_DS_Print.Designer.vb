<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_Print
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents gbDE As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLayout As System.Windows.Forms.TextBox
    Friend WithEvents cmdLayout As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbLabel As System.Windows.Forms.RadioButton
    Friend WithEvents rbList As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents chkDialog As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboOrder As System.Windows.Forms.ComboBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_Print))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLayout = New System.Windows.Forms.TextBox()
        Me.cmdLayout = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbLabel = New System.Windows.Forms.RadioButton()
        Me.rbList = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboPrinter = New System.Windows.Forms.ComboBox()
        Me.chkDialog = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudCount = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboOrder = New System.Windows.Forms.ComboBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.Controls.Add(Me.Panel2)
        Me.gbDE.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.TabStop = False
        Me.gbDE.Name = "gbDE"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblInfo)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Name = "Panel2"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.BackColor = System.Drawing.Color.LemonChiffon
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Name = "lblInfo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtLayout)
        Me.GroupBox1.Controls.Add(Me.cmdLayout)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rbLabel)
        Me.GroupBox1.Controls.Add(Me.rbList)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cboPrinter)
        Me.GroupBox1.Controls.Add(Me.chkDialog)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.nudCount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboOrder)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Name = "GroupBox1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'txtLayout
        '
        resources.ApplyResources(Me.txtLayout, "txtLayout")
        Me.txtLayout.Name = "txtLayout"
        '
        'cmdLayout
        '
        resources.ApplyResources(Me.cmdLayout, "cmdLayout")
        Me.cmdLayout.Image = My.Resources.Resources.lupe
        Me.cmdLayout.UseVisualStyleBackColor = True
        Me.cmdLayout.Name = "cmdLayout"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'rbLabel
        '
        resources.ApplyResources(Me.rbLabel, "rbLabel")
        Me.rbLabel.ForeColor = System.Drawing.Color.Black
        Me.rbLabel.UseVisualStyleBackColor = True
        Me.rbLabel.Name = "rbLabel"
        '
        'rbList
        '
        resources.ApplyResources(Me.rbList, "rbList")
        Me.rbList.ForeColor = System.Drawing.Color.Black
        Me.rbList.UseVisualStyleBackColor = True
        Me.rbList.Name = "rbList"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'cboPrinter
        '
        resources.ApplyResources(Me.cboPrinter, "cboPrinter")
        Me.cboPrinter.FormattingEnabled = True
        Me.cboPrinter.Name = "cboPrinter"
        '
        'chkDialog
        '
        resources.ApplyResources(Me.chkDialog, "chkDialog")
        Me.chkDialog.ForeColor = System.Drawing.Color.Black
        Me.chkDialog.UseVisualStyleBackColor = True
        Me.chkDialog.Name = "chkDialog"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'nudCount
        '
        resources.ApplyResources(Me.nudCount, "nudCount")
        Me.nudCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCount.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.nudCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCount.Name = "nudCount"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'cboOrder
        '
        resources.ApplyResources(Me.cboOrder, "cboOrder")
        Me.cboOrder.FormattingEnabled = True
        Me.cboOrder.Name = "cboOrder"
        '
        'OpenFileDialog1
        '
        '
        'uc_DS_Print
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Controls.Add(Me.gbDE)
        Me.Name = "uc_DS_Print"
        Me.gbDE.ResumeLayout(False)
        Me.gbDE.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
