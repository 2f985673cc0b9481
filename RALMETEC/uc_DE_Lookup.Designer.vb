Partial Class uc_DE_Lookup
	Inherits System.Windows.Forms.UserControl

	'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DE_Lookup))
		Me.gbDE = New System.Windows.Forms.GroupBox()
		Me.Panel2 = New System.Windows.Forms.Panel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.gbTest = New System.Windows.Forms.GroupBox()
		Me.cmdRead = New System.Windows.Forms.Button()
		Me.cmdCon = New System.Windows.Forms.Button()
		Me.gbProperties = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtPort = New System.Windows.Forms.TextBox()
		Me.cmdDropbox = New System.Windows.Forms.Button()
		Me.cmdDsPath = New System.Windows.Forms.Button()
		Me.cmdV2 = New System.Windows.Forms.Button()
		Me.cmdV1 = New System.Windows.Forms.Button()
		Me.lblKeyValue = New System.Windows.Forms.Label()
		Me.txtValue = New System.Windows.Forms.TextBox()
		Me.txtView = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtTable = New System.Windows.Forms.TextBox()
		Me.lblTable = New System.Windows.Forms.Label()
		Me.txtKey = New System.Windows.Forms.TextBox()
		Me.lblKey = New System.Windows.Forms.Label()
		Me.cboAuth = New System.Windows.Forms.ComboBox()
		Me.lblAuth = New System.Windows.Forms.Label()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.rbFile = New System.Windows.Forms.RadioButton()
		Me.rbServer = New System.Windows.Forms.RadioButton()
		Me.lblCatalog = New System.Windows.Forms.Label()
		Me.lblPword = New System.Windows.Forms.Label()
		Me.lblUser = New System.Windows.Forms.Label()
		Me.lblFile = New System.Windows.Forms.Label()
		Me.lblServer = New System.Windows.Forms.Label()
		Me.txtPword = New System.Windows.Forms.TextBox()
		Me.txtFile = New System.Windows.Forms.TextBox()
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
		Me.txtServer = New System.Windows.Forms.TextBox()
		Me.txtUser = New System.Windows.Forms.TextBox()
		Me.txtCatalog = New System.Windows.Forms.TextBox()
		Me.lblDB = New System.Windows.Forms.Label()
		Me.cboDB = New System.Windows.Forms.ComboBox()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.gbDE.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.gbTest.SuspendLayout()
		Me.gbProperties.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.ContextMenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'gbDE
		'
		Me.gbDE.BackColor = System.Drawing.Color.Transparent
		Me.gbDE.Controls.Add(Me.Panel2)
		Me.gbDE.Controls.Add(Me.gbTest)
		Me.gbDE.Controls.Add(Me.gbProperties)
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
		'gbTest
		'
		resources.ApplyResources(Me.gbTest, "gbTest")
		Me.gbTest.Controls.Add(Me.cmdRead)
		Me.gbTest.Controls.Add(Me.cmdCon)
		Me.gbTest.Name = "gbTest"
		Me.gbTest.TabStop = False
		'
		'cmdRead
		'
		Me.cmdRead.Image = My.Resources.Resources.media_play_green
		resources.ApplyResources(Me.cmdRead, "cmdRead")
		Me.cmdRead.Name = "cmdRead"
		Me.cmdRead.UseVisualStyleBackColor = True
		'
		'cmdCon
		'
		Me.cmdCon.Image = My.Resources.Resources.client_network
		resources.ApplyResources(Me.cmdCon, "cmdCon")
		Me.cmdCon.Name = "cmdCon"
		Me.cmdCon.UseVisualStyleBackColor = True
		'
		'gbProperties
		'
		resources.ApplyResources(Me.gbProperties, "gbProperties")
		Me.gbProperties.BackColor = System.Drawing.Color.Transparent
		Me.gbProperties.Controls.Add(Me.Label1)
		Me.gbProperties.Controls.Add(Me.txtPort)
		Me.gbProperties.Controls.Add(Me.cmdDropbox)
		Me.gbProperties.Controls.Add(Me.cmdDsPath)
		Me.gbProperties.Controls.Add(Me.cmdV2)
		Me.gbProperties.Controls.Add(Me.cmdV1)
		Me.gbProperties.Controls.Add(Me.lblKeyValue)
		Me.gbProperties.Controls.Add(Me.txtValue)
		Me.gbProperties.Controls.Add(Me.txtView)
		Me.gbProperties.Controls.Add(Me.Label3)
		Me.gbProperties.Controls.Add(Me.txtTable)
		Me.gbProperties.Controls.Add(Me.lblTable)
		Me.gbProperties.Controls.Add(Me.txtKey)
		Me.gbProperties.Controls.Add(Me.lblKey)
		Me.gbProperties.Controls.Add(Me.cboAuth)
		Me.gbProperties.Controls.Add(Me.lblAuth)
		Me.gbProperties.Controls.Add(Me.Panel1)
		Me.gbProperties.Controls.Add(Me.lblCatalog)
		Me.gbProperties.Controls.Add(Me.lblPword)
		Me.gbProperties.Controls.Add(Me.lblUser)
		Me.gbProperties.Controls.Add(Me.lblFile)
		Me.gbProperties.Controls.Add(Me.lblServer)
		Me.gbProperties.Controls.Add(Me.txtPword)
		Me.gbProperties.Controls.Add(Me.txtFile)
		Me.gbProperties.Controls.Add(Me.txtServer)
		Me.gbProperties.Controls.Add(Me.txtUser)
		Me.gbProperties.Controls.Add(Me.txtCatalog)
		Me.gbProperties.Controls.Add(Me.lblDB)
		Me.gbProperties.Controls.Add(Me.cboDB)
		Me.gbProperties.Name = "gbProperties"
		Me.gbProperties.TabStop = False
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'txtPort
		'
		resources.ApplyResources(Me.txtPort, "txtPort")
		Me.txtPort.Name = "txtPort"
		'
		'cmdDropbox
		'
		resources.ApplyResources(Me.cmdDropbox, "cmdDropbox")
		Me.cmdDropbox.Image = My.Resources.Resources.dropbox_16x16
		Me.cmdDropbox.Name = "cmdDropbox"
		Me.cmdDropbox.UseVisualStyleBackColor = True
		'
		'cmdDsPath
		'
		resources.ApplyResources(Me.cmdDsPath, "cmdDsPath")
		Me.cmdDsPath.Image = My.Resources.Resources.lupe
		Me.cmdDsPath.Name = "cmdDsPath"
		Me.cmdDsPath.UseVisualStyleBackColor = True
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
		'lblKeyValue
		'
		resources.ApplyResources(Me.lblKeyValue, "lblKeyValue")
		Me.lblKeyValue.Name = "lblKeyValue"
		'
		'txtValue
		'
		resources.ApplyResources(Me.txtValue, "txtValue")
		Me.txtValue.Name = "txtValue"
		Me.txtValue.Tag = "SPALTEN"
		'
		'txtView
		'
		resources.ApplyResources(Me.txtView, "txtView")
		Me.txtView.Name = "txtView"
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		'
		'txtTable
		'
		resources.ApplyResources(Me.txtTable, "txtTable")
		Me.txtTable.Name = "txtTable"
		'
		'lblTable
		'
		resources.ApplyResources(Me.lblTable, "lblTable")
		Me.lblTable.Name = "lblTable"
		'
		'txtKey
		'
		resources.ApplyResources(Me.txtKey, "txtKey")
		Me.txtKey.Name = "txtKey"
		'
		'lblKey
		'
		resources.ApplyResources(Me.lblKey, "lblKey")
		Me.lblKey.Name = "lblKey"
		'
		'cboAuth
		'
		resources.ApplyResources(Me.cboAuth, "cboAuth")
		Me.cboAuth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAuth.FormattingEnabled = True
		Me.cboAuth.Items.AddRange(New Object() {resources.GetString("cboAuth.Items"), resources.GetString("cboAuth.Items1")})
		Me.cboAuth.Name = "cboAuth"
		'
		'lblAuth
		'
		resources.ApplyResources(Me.lblAuth, "lblAuth")
		Me.lblAuth.Name = "lblAuth"
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.rbFile)
		Me.Panel1.Controls.Add(Me.rbServer)
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.Name = "Panel1"
		'
		'rbFile
		'
		resources.ApplyResources(Me.rbFile, "rbFile")
		Me.rbFile.Name = "rbFile"
		Me.rbFile.TabStop = True
		Me.rbFile.UseVisualStyleBackColor = True
		'
		'rbServer
		'
		resources.ApplyResources(Me.rbServer, "rbServer")
		Me.rbServer.Name = "rbServer"
		Me.rbServer.TabStop = True
		Me.rbServer.UseVisualStyleBackColor = True
		'
		'lblCatalog
		'
		resources.ApplyResources(Me.lblCatalog, "lblCatalog")
		Me.lblCatalog.Name = "lblCatalog"
		'
		'lblPword
		'
		resources.ApplyResources(Me.lblPword, "lblPword")
		Me.lblPword.Name = "lblPword"
		'
		'lblUser
		'
		resources.ApplyResources(Me.lblUser, "lblUser")
		Me.lblUser.Name = "lblUser"
		'
		'lblFile
		'
		resources.ApplyResources(Me.lblFile, "lblFile")
		Me.lblFile.Name = "lblFile"
		'
		'lblServer
		'
		resources.ApplyResources(Me.lblServer, "lblServer")
		Me.lblServer.Name = "lblServer"
		'
		'txtPword
		'
		resources.ApplyResources(Me.txtPword, "txtPword")
		Me.txtPword.Name = "txtPword"
		'
		'txtFile
		'
		resources.ApplyResources(Me.txtFile, "txtFile")
		Me.txtFile.ContextMenuStrip = Me.ContextMenuStrip1
		Me.txtFile.Name = "txtFile"
		Me.txtFile.Tag = "STANDARD"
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
		'txtServer
		'
		resources.ApplyResources(Me.txtServer, "txtServer")
		Me.txtServer.Name = "txtServer"
		'
		'txtUser
		'
		resources.ApplyResources(Me.txtUser, "txtUser")
		Me.txtUser.Name = "txtUser"
		'
		'txtCatalog
		'
		resources.ApplyResources(Me.txtCatalog, "txtCatalog")
		Me.txtCatalog.Name = "txtCatalog"
		'
		'lblDB
		'
		resources.ApplyResources(Me.lblDB, "lblDB")
		Me.lblDB.Name = "lblDB"
		'
		'cboDB
		'
		resources.ApplyResources(Me.cboDB, "cboDB")
		Me.cboDB.FormattingEnabled = True
		Me.cboDB.Name = "cboDB"
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = "OpenFileDialog1"
		'
		'uc_DE_Lookup
		'
		resources.ApplyResources(Me, "$this")
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.Controls.Add(Me.gbDE)
		Me.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.Name = "uc_DE_Lookup"
		Me.gbDE.ResumeLayout(False)
		Me.Panel2.ResumeLayout(False)
		Me.gbTest.ResumeLayout(False)
		Me.gbProperties.ResumeLayout(False)
		Me.gbProperties.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents gbTest As System.Windows.Forms.GroupBox
	Friend WithEvents cmdCon As System.Windows.Forms.Button
	Friend WithEvents gbProperties As System.Windows.Forms.GroupBox
	Friend WithEvents txtTable As System.Windows.Forms.TextBox
	Friend WithEvents lblTable As System.Windows.Forms.Label
	Friend WithEvents txtKey As System.Windows.Forms.TextBox
	Friend WithEvents lblKey As System.Windows.Forms.Label
	Friend WithEvents cboAuth As System.Windows.Forms.ComboBox
	Friend WithEvents lblAuth As System.Windows.Forms.Label
	Friend WithEvents rbServer As System.Windows.Forms.RadioButton
	Friend WithEvents rbFile As System.Windows.Forms.RadioButton
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents lblCatalog As System.Windows.Forms.Label
	Friend WithEvents lblPword As System.Windows.Forms.Label
	Friend WithEvents lblUser As System.Windows.Forms.Label
	Friend WithEvents lblFile As System.Windows.Forms.Label
	Friend WithEvents lblServer As System.Windows.Forms.Label
	Friend WithEvents txtPword As System.Windows.Forms.TextBox
	Friend WithEvents txtFile As System.Windows.Forms.TextBox
	Friend WithEvents txtServer As System.Windows.Forms.TextBox
	Friend WithEvents txtUser As System.Windows.Forms.TextBox
	Friend WithEvents txtCatalog As System.Windows.Forms.TextBox
	Friend WithEvents lblDB As System.Windows.Forms.Label
	Friend WithEvents cboDB As System.Windows.Forms.ComboBox
	Friend WithEvents txtView As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtValue As System.Windows.Forms.TextBox
	Friend WithEvents lblKeyValue As System.Windows.Forms.Label
	Friend WithEvents cmdRead As System.Windows.Forms.Button
	Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmdV2 As System.Windows.Forms.Button
	Friend WithEvents cmdV1 As System.Windows.Forms.Button
	Friend WithEvents cmdDsPath As System.Windows.Forms.Button
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents cmdDropbox As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtPort As System.Windows.Forms.TextBox
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents gbDE As System.Windows.Forms.GroupBox
End Class
