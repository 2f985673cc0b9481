<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_File
	Inherits System.Windows.Forms.UserControl

    'UserControl1 überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_File))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdDsDropbox = New System.Windows.Forms.Button()
        Me.cmdV2 = New System.Windows.Forms.Button()
        Me.cmdV1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbSchreibMode2 = New System.Windows.Forms.RadioButton()
        Me.rbSchreibMode = New System.Windows.Forms.RadioButton()
        Me.cmdDsPath = New System.Windows.Forms.Button()
        Me.rbDsFormatVorlage = New System.Windows.Forms.RadioButton()
        Me.rbDsTrennzeichen = New System.Windows.Forms.RadioButton()
        Me.cmdDSVorlage = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDsTrennzeichen = New System.Windows.Forms.TextBox()
        Me.txtDatei = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPfad = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmdDsExDropBox = New System.Windows.Forms.Button()
        Me.cmdV4 = New System.Windows.Forms.Button()
        Me.cmdV3 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDsExProgramm = New System.Windows.Forms.TextBox()
        Me.cmdDsExProgramm = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkDsEx = New System.Windows.Forms.CheckBox()
        Me.txtDsExParameter = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.Panel2)
        Me.gbDE.Controls.Add(Me.GroupBox3)
        Me.gbDE.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.cmdDsDropbox)
        Me.GroupBox3.Controls.Add(Me.cmdV2)
        Me.GroupBox3.Controls.Add(Me.cmdV1)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.cmdDsPath)
        Me.GroupBox3.Controls.Add(Me.rbDsFormatVorlage)
        Me.GroupBox3.Controls.Add(Me.rbDsTrennzeichen)
        Me.GroupBox3.Controls.Add(Me.cmdDSVorlage)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtDsTrennzeichen)
        Me.GroupBox3.Controls.Add(Me.txtDatei)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.txtPfad)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'cmdDsDropbox
        '
        resources.ApplyResources(Me.cmdDsDropbox, "cmdDsDropbox")
        Me.cmdDsDropbox.Image = My.Resources.Resources.dropbox_16x16
        Me.cmdDsDropbox.Name = "cmdDsDropbox"
        Me.cmdDsDropbox.UseVisualStyleBackColor = True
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbSchreibMode2)
        Me.GroupBox1.Controls.Add(Me.rbSchreibMode)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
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
        'cmdDsPath
        '
        resources.ApplyResources(Me.cmdDsPath, "cmdDsPath")
        Me.cmdDsPath.Image = My.Resources.Resources.lupe
        Me.cmdDsPath.Name = "cmdDsPath"
        Me.cmdDsPath.UseVisualStyleBackColor = True
        '
        'rbDsFormatVorlage
        '
        resources.ApplyResources(Me.rbDsFormatVorlage, "rbDsFormatVorlage")
        Me.rbDsFormatVorlage.Name = "rbDsFormatVorlage"
        Me.rbDsFormatVorlage.UseVisualStyleBackColor = True
        '
        'rbDsTrennzeichen
        '
        resources.ApplyResources(Me.rbDsTrennzeichen, "rbDsTrennzeichen")
        Me.rbDsTrennzeichen.Checked = True
        Me.rbDsTrennzeichen.Name = "rbDsTrennzeichen"
        Me.rbDsTrennzeichen.TabStop = True
        Me.rbDsTrennzeichen.UseVisualStyleBackColor = True
        '
        'cmdDSVorlage
        '
        resources.ApplyResources(Me.cmdDSVorlage, "cmdDSVorlage")
        Me.cmdDSVorlage.Name = "cmdDSVorlage"
        Me.cmdDSVorlage.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'txtDsTrennzeichen
        '
        resources.ApplyResources(Me.txtDsTrennzeichen, "txtDsTrennzeichen")
        Me.txtDsTrennzeichen.Name = "txtDsTrennzeichen"
        '
        'txtDatei
        '
        resources.ApplyResources(Me.txtDatei, "txtDatei")
        Me.txtDatei.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtDatei.Name = "txtDatei"
        Me.txtDatei.Tag = "STANDARD"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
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
        'txtPfad
        '
        resources.ApplyResources(Me.txtPfad, "txtPfad")
        Me.txtPfad.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtPfad.Name = "txtPfad"
        Me.txtPfad.Tag = "STANDARD"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.cmdDsExDropBox)
        Me.GroupBox2.Controls.Add(Me.cmdV4)
        Me.GroupBox2.Controls.Add(Me.cmdV3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtDsExProgramm)
        Me.GroupBox2.Controls.Add(Me.cmdDsExProgramm)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.chkDsEx)
        Me.GroupBox2.Controls.Add(Me.txtDsExParameter)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cmdDsExDropBox
        '
        resources.ApplyResources(Me.cmdDsExDropBox, "cmdDsExDropBox")
        Me.cmdDsExDropBox.Image = My.Resources.Resources.dropbox_16x16
        Me.cmdDsExDropBox.Name = "cmdDsExDropBox"
        Me.cmdDsExDropBox.UseVisualStyleBackColor = True
        '
        'cmdV4
        '
        resources.ApplyResources(Me.cmdV4, "cmdV4")
        Me.cmdV4.Name = "cmdV4"
        Me.cmdV4.UseVisualStyleBackColor = True
        '
        'cmdV3
        '
        resources.ApplyResources(Me.cmdV3, "cmdV3")
        Me.cmdV3.Name = "cmdV3"
        Me.cmdV3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label4.Name = "Label4"
        '
        'txtDsExProgramm
        '
        resources.ApplyResources(Me.txtDsExProgramm, "txtDsExProgramm")
        Me.txtDsExProgramm.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtDsExProgramm.Name = "txtDsExProgramm"
        Me.txtDsExProgramm.Tag = "FILE"
        '
        'cmdDsExProgramm
        '
        resources.ApplyResources(Me.cmdDsExProgramm, "cmdDsExProgramm")
        Me.cmdDsExProgramm.Image = My.Resources.Resources.lupe
        Me.cmdDsExProgramm.Name = "cmdDsExProgramm"
        Me.cmdDsExProgramm.UseVisualStyleBackColor = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'chkDsEx
        '
        resources.ApplyResources(Me.chkDsEx, "chkDsEx")
        Me.chkDsEx.Name = "chkDsEx"
        Me.chkDsEx.UseVisualStyleBackColor = True
        '
        'txtDsExParameter
        '
        resources.ApplyResources(Me.txtDsExParameter, "txtDsExParameter")
        Me.txtDsExParameter.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtDsExParameter.Name = "txtDsExParameter"
        Me.txtDsExParameter.Tag = "FILE"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'uc_DS_File
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_File"
        Me.gbDE.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbDsFormatVorlage As System.Windows.Forms.RadioButton
    Friend WithEvents rbDsTrennzeichen As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDSVorlage As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDsTrennzeichen As System.Windows.Forms.TextBox
    Friend WithEvents txtDatei As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPfad As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkDsEx As System.Windows.Forms.CheckBox
    Friend WithEvents txtDsExParameter As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDsPath As System.Windows.Forms.Button
    Friend WithEvents txtDsExProgramm As System.Windows.Forms.TextBox
    Friend WithEvents cmdDsExProgramm As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbSchreibMode2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSchreibMode As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdV2 As System.Windows.Forms.Button
    Friend WithEvents cmdV1 As System.Windows.Forms.Button
    Friend WithEvents cmdV4 As System.Windows.Forms.Button
    Friend WithEvents cmdV3 As System.Windows.Forms.Button
    Friend WithEvents cmdDsDropbox As System.Windows.Forms.Button
    Friend WithEvents cmdDsExDropBox As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents gbDE As System.Windows.Forms.GroupBox

End Class
