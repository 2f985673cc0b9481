<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_DB
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_DB))
        Me.gbDE_Keys = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbTest = New System.Windows.Forms.GroupBox()
        Me.cmdWrite = New System.Windows.Forms.Button()
        Me.cmdCon = New System.Windows.Forms.Button()
        Me.gbProperties = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.cmdDropbox = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.rbSPall = New System.Windows.Forms.RadioButton()
        Me.rbSProw = New System.Windows.Forms.RadioButton()
        Me.cmdDsPath = New System.Windows.Forms.Button()
        Me.cmdV1 = New System.Windows.Forms.Button()
        Me.txtTable = New System.Windows.Forms.TextBox()
        Me.lblTable = New System.Windows.Forms.Label()
        Me.txtStoredProc = New System.Windows.Forms.TextBox()
        Me.lblStoredProc = New System.Windows.Forms.Label()
        Me.cboAuth = New System.Windows.Forms.ComboBox()
        Me.lblAuth = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbServer = New System.Windows.Forms.RadioButton()
        Me.rbFile = New System.Windows.Forms.RadioButton()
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
        Me.gbDE_Keys.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.gbTest.SuspendLayout()
        Me.gbProperties.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE_Keys
        '
        Me.gbDE_Keys.BackColor = System.Drawing.Color.Transparent
        Me.gbDE_Keys.Controls.Add(Me.Panel3)
        Me.gbDE_Keys.Controls.Add(Me.gbTest)
        Me.gbDE_Keys.Controls.Add(Me.gbProperties)
        resources.ApplyResources(Me.gbDE_Keys, "gbDE_Keys")
        Me.gbDE_Keys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE_Keys.Name = "gbDE_Keys"
        Me.gbDE_Keys.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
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
        Me.gbTest.Controls.Add(Me.cmdWrite)
        Me.gbTest.Controls.Add(Me.cmdCon)
        Me.gbTest.Name = "gbTest"
        Me.gbTest.TabStop = False
        '
        'cmdWrite
        '
        Me.cmdWrite.Image = My.Resources.media_play_green
        resources.ApplyResources(Me.cmdWrite, "cmdWrite")
        Me.cmdWrite.Name = "cmdWrite"
        Me.cmdWrite.UseVisualStyleBackColor = True
        '
        'cmdCon
        '
        Me.cmdCon.Image = My.Resources.client_network
        resources.ApplyResources(Me.cmdCon, "cmdCon")
        Me.cmdCon.Name = "cmdCon"
        Me.cmdCon.UseVisualStyleBackColor = True
        '
        'gbProperties
        '
        resources.ApplyResources(Me.gbProperties, "gbProperties")
        Me.gbProperties.Controls.Add(Me.Label2)
        Me.gbProperties.Controls.Add(Me.txtPort)
        Me.gbProperties.Controls.Add(Me.cmdDropbox)
        Me.gbProperties.Controls.Add(Me.Label1)
        Me.gbProperties.Controls.Add(Me.Panel2)
        Me.gbProperties.Controls.Add(Me.cmdDsPath)
        Me.gbProperties.Controls.Add(Me.cmdV1)
        Me.gbProperties.Controls.Add(Me.txtTable)
        Me.gbProperties.Controls.Add(Me.lblTable)
        Me.gbProperties.Controls.Add(Me.txtStoredProc)
        Me.gbProperties.Controls.Add(Me.lblStoredProc)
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
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtPort
        '
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        '
        'cmdDropbox
        '
        resources.ApplyResources(Me.cmdDropbox, "cmdDropbox")
        Me.cmdDropbox.Image = My.Resources.dropbox_16x16
        Me.cmdDropbox.Name = "cmdDropbox"
        Me.cmdDropbox.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbSPall)
        Me.Panel2.Controls.Add(Me.rbSProw)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'rbSPall
        '
        resources.ApplyResources(Me.rbSPall, "rbSPall")
        Me.rbSPall.Checked = True
        Me.rbSPall.Name = "rbSPall"
        Me.rbSPall.TabStop = True
        Me.rbSPall.UseVisualStyleBackColor = True
        '
        'rbSProw
        '
        resources.ApplyResources(Me.rbSProw, "rbSProw")
        Me.rbSProw.Name = "rbSProw"
        Me.rbSProw.UseVisualStyleBackColor = True
        '
        'cmdDsPath
        '
        resources.ApplyResources(Me.cmdDsPath, "cmdDsPath")
        Me.cmdDsPath.Image = My.Resources.lupe
        Me.cmdDsPath.Name = "cmdDsPath"
        Me.cmdDsPath.UseVisualStyleBackColor = True
        '
        'cmdV1
        '
        resources.ApplyResources(Me.cmdV1, "cmdV1")
        Me.cmdV1.Name = "cmdV1"
        Me.cmdV1.UseVisualStyleBackColor = True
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
        'txtStoredProc
        '
        resources.ApplyResources(Me.txtStoredProc, "txtStoredProc")
        Me.txtStoredProc.Name = "txtStoredProc"
        '
        'lblStoredProc
        '
        resources.ApplyResources(Me.lblStoredProc, "lblStoredProc")
        Me.lblStoredProc.Name = "lblStoredProc"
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
        Me.Panel1.Controls.Add(Me.rbServer)
        Me.Panel1.Controls.Add(Me.rbFile)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rbServer
        '
        resources.ApplyResources(Me.rbServer, "rbServer")
        Me.rbServer.Name = "rbServer"
        Me.rbServer.TabStop = True
        Me.rbServer.UseVisualStyleBackColor = True
        '
        'rbFile
        '
        resources.ApplyResources(Me.rbFile, "rbFile")
        Me.rbFile.Name = "rbFile"
        Me.rbFile.TabStop = True
        Me.rbFile.UseVisualStyleBackColor = True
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
        'uc_DS_DB
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE_Keys)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_DB"
        Me.gbDE_Keys.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.gbTest.ResumeLayout(False)
        Me.gbProperties.ResumeLayout(False)
        Me.gbProperties.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents gbProperties As System.Windows.Forms.GroupBox
    Friend WithEvents cmdWrite As System.Windows.Forms.Button
    Friend WithEvents txtStoredProc As System.Windows.Forms.TextBox
    Friend WithEvents lblStoredProc As System.Windows.Forms.Label
    Friend WithEvents cboAuth As System.Windows.Forms.ComboBox
    Friend WithEvents lblAuth As System.Windows.Forms.Label
    Friend WithEvents rbServer As System.Windows.Forms.RadioButton
    Friend WithEvents rbFile As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCon As System.Windows.Forms.Button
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
    Friend WithEvents gbTest As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtTable As System.Windows.Forms.TextBox
    Friend WithEvents lblTable As System.Windows.Forms.Label
    Friend WithEvents cmdV1 As System.Windows.Forms.Button
    Friend WithEvents cmdDsPath As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel2 As Panel
    Friend WithEvents rbSPall As RadioButton
    Friend WithEvents rbSProw As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdDropbox As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtPort As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents gbDE_Keys As GroupBox
End Class
