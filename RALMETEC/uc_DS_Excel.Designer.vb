<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_Excel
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_Excel))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPfad = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDatei = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkExcelStart = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbSchreibMode2 = New System.Windows.Forms.RadioButton()
        Me.rbSchreibMode = New System.Windows.Forms.RadioButton()
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdDropbox = New System.Windows.Forms.Button()
        Me.cmdV2 = New System.Windows.Forms.Button()
        Me.cmdV1 = New System.Windows.Forms.Button()
        Me.cmdDsPath = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtPfad
        '
        resources.ApplyResources(Me.txtPfad, "txtPfad")
        Me.txtPfad.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtPfad.Name = "txtPfad"
        Me.txtPfad.Tag = "STANDARD"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miInsertVariable})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'miInsertVariable
        '
        Me.miInsertVariable.Name = "miInsertVariable"
        resources.ApplyResources(Me.miInsertVariable, "miInsertVariable")
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtDatei
        '
        resources.ApplyResources(Me.txtDatei, "txtDatei")
        Me.txtDatei.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtDatei.Name = "txtDatei"
        Me.txtDatei.Tag = "STANDARD"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkExcelStart
        '
        resources.ApplyResources(Me.chkExcelStart, "chkExcelStart")
        Me.chkExcelStart.Name = "chkExcelStart"
        Me.chkExcelStart.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.rbSchreibMode2)
        Me.GroupBox2.Controls.Add(Me.rbSchreibMode)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'rbSchreibMode2
        '
        resources.ApplyResources(Me.rbSchreibMode2, "rbSchreibMode2")
        Me.rbSchreibMode2.Name = "rbSchreibMode2"
        Me.rbSchreibMode2.UseVisualStyleBackColor = True
        '
        'rbSchreibMode
        '
        resources.ApplyResources(Me.rbSchreibMode, "rbSchreibMode")
        Me.rbSchreibMode.Checked = True
        Me.rbSchreibMode.Name = "rbSchreibMode"
        Me.rbSchreibMode.TabStop = True
        Me.rbSchreibMode.UseVisualStyleBackColor = True
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.Panel2)
        Me.gbDE.Controls.Add(Me.cmdDropbox)
        Me.gbDE.Controls.Add(Me.cmdV2)
        Me.gbDE.Controls.Add(Me.cmdV1)
        Me.gbDE.Controls.Add(Me.cmdDsPath)
        Me.gbDE.Controls.Add(Me.GroupBox2)
        Me.gbDE.Controls.Add(Me.Label3)
        Me.gbDE.Controls.Add(Me.chkExcelStart)
        Me.gbDE.Controls.Add(Me.Label5)
        Me.gbDE.Controls.Add(Me.txtDatei)
        Me.gbDE.Controls.Add(Me.Label2)
        Me.gbDE.Controls.Add(Me.txtPfad)
        Me.gbDE.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'cmdDropbox
        '
        resources.ApplyResources(Me.cmdDropbox, "cmdDropbox")
        Me.cmdDropbox.Image = My.Resources.Resources.dropbox_16x16
        Me.cmdDropbox.Name = "cmdDropbox"
        Me.cmdDropbox.UseVisualStyleBackColor = True
        '
        'cmdV2
        '
        resources.ApplyResources(Me.cmdV2, "cmdV2")
        Me.cmdV2.Name = "cmdV2"
        Me.cmdV2.UseVisualStyleBackColor = True
        '
        'cmdV1
        '
        resources.ApplyResources(Me.cmdV1, "cmdV1")
        Me.cmdV1.Name = "cmdV1"
        Me.cmdV1.UseVisualStyleBackColor = True
        '
        'cmdDsPath
        '
        resources.ApplyResources(Me.cmdDsPath, "cmdDsPath")
        Me.cmdDsPath.Image = My.Resources.Resources.lupe
        Me.cmdDsPath.Name = "cmdDsPath"
        Me.cmdDsPath.UseVisualStyleBackColor = True
        '
        'uc_DS_Excel
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_Excel"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.gbDE.ResumeLayout(False)
        Me.gbDE.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPfad As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDatei As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkExcelStart As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSchreibMode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSchreibMode As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDsPath As System.Windows.Forms.Button
    Friend WithEvents gbDE As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdV2 As System.Windows.Forms.Button
    Friend WithEvents cmdV1 As System.Windows.Forms.Button
    Friend WithEvents cmdDropbox As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
