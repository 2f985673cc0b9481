<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_NB_Action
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAutoClose As System.Windows.Forms.NumericUpDown
    Friend WithEvents gbOk As System.Windows.Forms.GroupBox
    Friend WithEvents chkOkMsg As System.Windows.Forms.CheckBox
    Friend WithEvents txtOkMsg As System.Windows.Forms.TextBox
    Friend WithEvents chkOkApp As System.Windows.Forms.CheckBox
    Friend WithEvents txtOkProg As System.Windows.Forms.TextBox
    Friend WithEvents cmdOkV1 As System.Windows.Forms.Button
    Friend WithEvents cmdOkProg As System.Windows.Forms.Button
    Friend WithEvents LabelOkParam As System.Windows.Forms.Label
    Friend WithEvents txtOkParam As System.Windows.Forms.TextBox
    Friend WithEvents cmdOkV2 As System.Windows.Forms.Button
    Friend WithEvents gbNOk As System.Windows.Forms.GroupBox
    Friend WithEvents chkNOkMsg As System.Windows.Forms.CheckBox
    Friend WithEvents txtNOkMsg As System.Windows.Forms.TextBox
    Friend WithEvents chkNOkApp As System.Windows.Forms.CheckBox
    Friend WithEvents txtNOkProg As System.Windows.Forms.TextBox
    Friend WithEvents cmdNOkV1 As System.Windows.Forms.Button
    Friend WithEvents cmdNOkProg As System.Windows.Forms.Button
    Friend WithEvents LabelNOkParam As System.Windows.Forms.Label
    Friend WithEvents txtNOkParam As System.Windows.Forms.TextBox
    Friend WithEvents cmdNOkV2 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_NB_Action))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudAutoClose = New System.Windows.Forms.NumericUpDown()
        Me.gbOk = New System.Windows.Forms.GroupBox()
        Me.chkOkMsg = New System.Windows.Forms.CheckBox()
        Me.txtOkMsg = New System.Windows.Forms.TextBox()
        Me.chkOkApp = New System.Windows.Forms.CheckBox()
        Me.txtOkProg = New System.Windows.Forms.TextBox()
        Me.cmdOkV1 = New System.Windows.Forms.Button()
        Me.cmdOkProg = New System.Windows.Forms.Button()
        Me.LabelOkParam = New System.Windows.Forms.Label()
        Me.txtOkParam = New System.Windows.Forms.TextBox()
        Me.cmdOkV2 = New System.Windows.Forms.Button()
        Me.gbNOk = New System.Windows.Forms.GroupBox()
        Me.chkNOkMsg = New System.Windows.Forms.CheckBox()
        Me.txtNOkMsg = New System.Windows.Forms.TextBox()
        Me.chkNOkApp = New System.Windows.Forms.CheckBox()
        Me.txtNOkProg = New System.Windows.Forms.TextBox()
        Me.cmdNOkV1 = New System.Windows.Forms.Button()
        Me.cmdNOkProg = New System.Windows.Forms.Button()
        Me.LabelNOkParam = New System.Windows.Forms.Label()
        Me.txtNOkParam = New System.Windows.Forms.TextBox()
        Me.cmdNOkV2 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.gbOk.SuspendLayout()
        Me.gbNOk.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.Controls.Add(Me.Panel2)
        Me.gbDE.Controls.Add(Me.Label1)
        Me.gbDE.Controls.Add(Me.nudAutoClose)
        Me.gbDE.Controls.Add(Me.gbOk)
        Me.gbDE.Controls.Add(Me.gbNOk)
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
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'nudAutoClose
        '
        resources.ApplyResources(Me.nudAutoClose, "nudAutoClose")
        Me.nudAutoClose.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudAutoClose.Name = "nudAutoClose"
        '
        'gbOk
        '
        Me.gbOk.Controls.Add(Me.chkOkMsg)
        Me.gbOk.Controls.Add(Me.txtOkMsg)
        Me.gbOk.Controls.Add(Me.chkOkApp)
        Me.gbOk.Controls.Add(Me.txtOkProg)
        Me.gbOk.Controls.Add(Me.cmdOkV1)
        Me.gbOk.Controls.Add(Me.cmdOkProg)
        Me.gbOk.Controls.Add(Me.LabelOkParam)
        Me.gbOk.Controls.Add(Me.txtOkParam)
        Me.gbOk.Controls.Add(Me.cmdOkV2)
        resources.ApplyResources(Me.gbOk, "gbOk")
        Me.gbOk.TabStop = False
        Me.gbOk.Name = "gbOk"
        '
        'chkOkMsg
        '
        resources.ApplyResources(Me.chkOkMsg, "chkOkMsg")
        Me.chkOkMsg.ForeColor = System.Drawing.Color.Black
        Me.chkOkMsg.UseVisualStyleBackColor = True
        Me.chkOkMsg.Name = "chkOkMsg"
        '
        'txtOkMsg
        '
        resources.ApplyResources(Me.txtOkMsg, "txtOkMsg")
        Me.txtOkMsg.Multiline = True
        Me.txtOkMsg.Name = "txtOkMsg"
        '
        'chkOkApp
        '
        resources.ApplyResources(Me.chkOkApp, "chkOkApp")
        Me.chkOkApp.ForeColor = System.Drawing.Color.Black
        Me.chkOkApp.UseVisualStyleBackColor = True
        Me.chkOkApp.Name = "chkOkApp"
        '
        'txtOkProg
        '
        resources.ApplyResources(Me.txtOkProg, "txtOkProg")
        Me.txtOkProg.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtOkProg.Name = "txtOkProg"
        '
        'cmdOkV1
        '
        resources.ApplyResources(Me.cmdOkV1, "cmdOkV1")
        Me.cmdOkV1.UseVisualStyleBackColor = True
        Me.cmdOkV1.Name = "cmdOkV1"
        '
        'cmdOkProg
        '
        resources.ApplyResources(Me.cmdOkProg, "cmdOkProg")
        Me.cmdOkProg.Image = My.Resources.Resources.lupe
        Me.cmdOkProg.UseVisualStyleBackColor = True
        Me.cmdOkProg.Name = "cmdOkProg"
        '
        'LabelOkParam
        '
        resources.ApplyResources(Me.LabelOkParam, "LabelOkParam")
        Me.LabelOkParam.ForeColor = System.Drawing.Color.Black
        Me.LabelOkParam.Name = "LabelOkParam"
        '
        'txtOkParam
        '
        resources.ApplyResources(Me.txtOkParam, "txtOkParam")
        Me.txtOkParam.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtOkParam.Name = "txtOkParam"
        '
        'cmdOkV2
        '
        resources.ApplyResources(Me.cmdOkV2, "cmdOkV2")
        Me.cmdOkV2.UseVisualStyleBackColor = True
        Me.cmdOkV2.Name = "cmdOkV2"
        '
        'gbNOk
        '
        Me.gbNOk.Controls.Add(Me.chkNOkMsg)
        Me.gbNOk.Controls.Add(Me.txtNOkMsg)
        Me.gbNOk.Controls.Add(Me.chkNOkApp)
        Me.gbNOk.Controls.Add(Me.txtNOkProg)
        Me.gbNOk.Controls.Add(Me.cmdNOkV1)
        Me.gbNOk.Controls.Add(Me.cmdNOkProg)
        Me.gbNOk.Controls.Add(Me.LabelNOkParam)
        Me.gbNOk.Controls.Add(Me.txtNOkParam)
        Me.gbNOk.Controls.Add(Me.cmdNOkV2)
        resources.ApplyResources(Me.gbNOk, "gbNOk")
        Me.gbNOk.TabStop = False
        Me.gbNOk.Name = "gbNOk"
        '
        'chkNOkMsg
        '
        resources.ApplyResources(Me.chkNOkMsg, "chkNOkMsg")
        Me.chkNOkMsg.ForeColor = System.Drawing.Color.Black
        Me.chkNOkMsg.UseVisualStyleBackColor = True
        Me.chkNOkMsg.Name = "chkNOkMsg"
        '
        'txtNOkMsg
        '
        resources.ApplyResources(Me.txtNOkMsg, "txtNOkMsg")
        Me.txtNOkMsg.Multiline = True
        Me.txtNOkMsg.Name = "txtNOkMsg"
        '
        'chkNOkApp
        '
        resources.ApplyResources(Me.chkNOkApp, "chkNOkApp")
        Me.chkNOkApp.ForeColor = System.Drawing.Color.Black
        Me.chkNOkApp.UseVisualStyleBackColor = True
        Me.chkNOkApp.Name = "chkNOkApp"
        '
        'txtNOkProg
        '
        resources.ApplyResources(Me.txtNOkProg, "txtNOkProg")
        Me.txtNOkProg.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtNOkProg.Name = "txtNOkProg"
        '
        'cmdNOkV1
        '
        resources.ApplyResources(Me.cmdNOkV1, "cmdNOkV1")
        Me.cmdNOkV1.UseVisualStyleBackColor = True
        Me.cmdNOkV1.Name = "cmdNOkV1"
        '
        'cmdNOkProg
        '
        resources.ApplyResources(Me.cmdNOkProg, "cmdNOkProg")
        Me.cmdNOkProg.Image = My.Resources.Resources.lupe
        Me.cmdNOkProg.UseVisualStyleBackColor = True
        Me.cmdNOkProg.Name = "cmdNOkProg"
        '
        'LabelNOkParam
        '
        resources.ApplyResources(Me.LabelNOkParam, "LabelNOkParam")
        Me.LabelNOkParam.ForeColor = System.Drawing.Color.Black
        Me.LabelNOkParam.Name = "LabelNOkParam"
        '
        'txtNOkParam
        '
        resources.ApplyResources(Me.txtNOkParam, "txtNOkParam")
        Me.txtNOkParam.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtNOkParam.Name = "txtNOkParam"
        '
        'cmdNOkV2
        '
        resources.ApplyResources(Me.cmdNOkV2, "cmdNOkV2")
        Me.cmdNOkV2.UseVisualStyleBackColor = True
        Me.cmdNOkV2.Name = "cmdNOkV2"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miInsertVariable})
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        'miInsertVariable
        '
        resources.ApplyResources(Me.miInsertVariable, "miInsertVariable")
        Me.miInsertVariable.Name = "miInsertVariable"
        '
        'OpenFileDialog1
        '
        '
        'uc_NB_Action
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Controls.Add(Me.gbDE)
        Me.Name = "uc_NB_Action"
        Me.gbDE.ResumeLayout(False)
        Me.gbDE.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.gbOk.ResumeLayout(False)
        Me.gbOk.PerformLayout()
        Me.gbNOk.ResumeLayout(False)
        Me.gbNOk.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
