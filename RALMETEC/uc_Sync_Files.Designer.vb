<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_Sync_Files
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_Sync_Files))
        Me.gbSync = New System.Windows.Forms.GroupBox()
        Me.gbBatch = New System.Windows.Forms.GroupBox()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Event_GroupBox = New System.Windows.Forms.GroupBox()
        Me.rbEventAutoConnect = New System.Windows.Forms.RadioButton()
        Me.rbEventAutoEmpfang = New System.Windows.Forms.RadioButton()
        Me.rbEventManuell = New System.Windows.Forms.RadioButton()
        Me.gbSCtoPC = New System.Windows.Forms.GroupBox()
        Me.chkCeDel3 = New System.Windows.Forms.CheckBox()
        Me.chkCeDel2 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkCeDel1 = New System.Windows.Forms.CheckBox()
        Me.pnToPc = New System.Windows.Forms.Panel()
        Me.cmdDropboxToPc = New System.Windows.Forms.Button()
        Me.cmdPath = New System.Windows.Forms.Button()
        Me.txtToPcPath3 = New System.Windows.Forms.TextBox()
        Me.txtToPc3 = New System.Windows.Forms.TextBox()
        Me.txtToPcPath2 = New System.Windows.Forms.TextBox()
        Me.txtToPc2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtToPcPath1 = New System.Windows.Forms.TextBox()
        Me.txtToPc1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbPCtoSC = New System.Windows.Forms.GroupBox()
        Me.chkPcDel3 = New System.Windows.Forms.CheckBox()
        Me.chkPcDel2 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkPcDel1 = New System.Windows.Forms.CheckBox()
        Me.pnFromPc = New System.Windows.Forms.Panel()
        Me.cmdDropboxToScanner = New System.Windows.Forms.Button()
        Me.cmdFile = New System.Windows.Forms.Button()
        Me.txtToCePath3 = New System.Windows.Forms.TextBox()
        Me.txtToCE3 = New System.Windows.Forms.TextBox()
        Me.txtToCePath2 = New System.Windows.Forms.TextBox()
        Me.txtToCE2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtToCePath1 = New System.Windows.Forms.TextBox()
        Me.txtToCE1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbSync.SuspendLayout()
        Me.gbBatch.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Event_GroupBox.SuspendLayout()
        Me.gbSCtoPC.SuspendLayout()
        Me.pnToPc.SuspendLayout()
        Me.gbPCtoSC.SuspendLayout()
        Me.pnFromPc.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSync
        '
        Me.gbSync.BackColor = System.Drawing.Color.Transparent
        Me.gbSync.Controls.Add(Me.gbBatch)
        Me.gbSync.Controls.Add(Me.Event_GroupBox)
        Me.gbSync.Controls.Add(Me.gbSCtoPC)
        Me.gbSync.Controls.Add(Me.gbPCtoSC)
        Me.gbSync.Controls.Add(Me.Label8)
        resources.ApplyResources(Me.gbSync, "gbSync")
        Me.gbSync.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbSync.Name = "gbSync"
        Me.gbSync.TabStop = False
        '
        'gbBatch
        '
        Me.gbBatch.Controls.Add(Me.txtBatch)
        resources.ApplyResources(Me.gbBatch, "gbBatch")
        Me.gbBatch.Name = "gbBatch"
        Me.gbBatch.TabStop = False
        '
        'txtBatch
        '
        Me.txtBatch.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtBatch, "txtBatch")
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Tag = "BATCH"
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
        'Event_GroupBox
        '
        Me.Event_GroupBox.Controls.Add(Me.rbEventAutoConnect)
        Me.Event_GroupBox.Controls.Add(Me.rbEventAutoEmpfang)
        Me.Event_GroupBox.Controls.Add(Me.rbEventManuell)
        resources.ApplyResources(Me.Event_GroupBox, "Event_GroupBox")
        Me.Event_GroupBox.Name = "Event_GroupBox"
        Me.Event_GroupBox.TabStop = False
        '
        'rbEventAutoConnect
        '
        resources.ApplyResources(Me.rbEventAutoConnect, "rbEventAutoConnect")
        Me.rbEventAutoConnect.Name = "rbEventAutoConnect"
        Me.rbEventAutoConnect.UseVisualStyleBackColor = True
        '
        'rbEventAutoEmpfang
        '
        resources.ApplyResources(Me.rbEventAutoEmpfang, "rbEventAutoEmpfang")
        Me.rbEventAutoEmpfang.Name = "rbEventAutoEmpfang"
        Me.rbEventAutoEmpfang.UseVisualStyleBackColor = True
        '
        'rbEventManuell
        '
        resources.ApplyResources(Me.rbEventManuell, "rbEventManuell")
        Me.rbEventManuell.Checked = True
        Me.rbEventManuell.Name = "rbEventManuell"
        Me.rbEventManuell.TabStop = True
        Me.rbEventManuell.UseVisualStyleBackColor = True
        '
        'gbSCtoPC
        '
        Me.gbSCtoPC.Controls.Add(Me.chkCeDel3)
        Me.gbSCtoPC.Controls.Add(Me.chkCeDel2)
        Me.gbSCtoPC.Controls.Add(Me.Label6)
        Me.gbSCtoPC.Controls.Add(Me.chkCeDel1)
        Me.gbSCtoPC.Controls.Add(Me.pnToPc)
        Me.gbSCtoPC.Controls.Add(Me.txtToPcPath3)
        Me.gbSCtoPC.Controls.Add(Me.txtToPc3)
        Me.gbSCtoPC.Controls.Add(Me.txtToPcPath2)
        Me.gbSCtoPC.Controls.Add(Me.txtToPc2)
        Me.gbSCtoPC.Controls.Add(Me.Label3)
        Me.gbSCtoPC.Controls.Add(Me.txtToPcPath1)
        Me.gbSCtoPC.Controls.Add(Me.txtToPc1)
        Me.gbSCtoPC.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.gbSCtoPC, "gbSCtoPC")
        Me.gbSCtoPC.Name = "gbSCtoPC"
        Me.gbSCtoPC.TabStop = False
        '
        'chkCeDel3
        '
        resources.ApplyResources(Me.chkCeDel3, "chkCeDel3")
        Me.chkCeDel3.Name = "chkCeDel3"
        Me.chkCeDel3.UseVisualStyleBackColor = True
        '
        'chkCeDel2
        '
        resources.ApplyResources(Me.chkCeDel2, "chkCeDel2")
        Me.chkCeDel2.Name = "chkCeDel2"
        Me.chkCeDel2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'chkCeDel1
        '
        resources.ApplyResources(Me.chkCeDel1, "chkCeDel1")
        Me.chkCeDel1.Name = "chkCeDel1"
        Me.chkCeDel1.UseVisualStyleBackColor = True
        '
        'pnToPc
        '
        Me.pnToPc.Controls.Add(Me.cmdDropboxToPc)
        Me.pnToPc.Controls.Add(Me.cmdPath)
        resources.ApplyResources(Me.pnToPc, "pnToPc")
        Me.pnToPc.Name = "pnToPc"
        '
        'cmdDropboxToPc
        '
        resources.ApplyResources(Me.cmdDropboxToPc, "cmdDropboxToPc")
        Me.cmdDropboxToPc.Image = My.Resources.dropbox_16x16
        Me.cmdDropboxToPc.Name = "cmdDropboxToPc"
        Me.cmdDropboxToPc.UseVisualStyleBackColor = True
        '
        'cmdPath
        '
        resources.ApplyResources(Me.cmdPath, "cmdPath")
        Me.cmdPath.Image = My.Resources.lupe
        Me.cmdPath.Name = "cmdPath"
        Me.cmdPath.UseVisualStyleBackColor = True
        '
        'txtToPcPath3
        '
        Me.txtToPcPath3.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToPcPath3, "txtToPcPath3")
        Me.txtToPcPath3.Name = "txtToPcPath3"
        Me.txtToPcPath3.Tag = "STANDARD"
        '
        'txtToPc3
        '
        resources.ApplyResources(Me.txtToPc3, "txtToPc3")
        Me.txtToPc3.Name = "txtToPc3"
        Me.txtToPc3.Tag = "STANDARD"
        '
        'txtToPcPath2
        '
        Me.txtToPcPath2.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToPcPath2, "txtToPcPath2")
        Me.txtToPcPath2.Name = "txtToPcPath2"
        Me.txtToPcPath2.Tag = "STANDARD"
        '
        'txtToPc2
        '
        resources.ApplyResources(Me.txtToPc2, "txtToPc2")
        Me.txtToPc2.Name = "txtToPc2"
        Me.txtToPc2.Tag = "STANDARD"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'txtToPcPath1
        '
        Me.txtToPcPath1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToPcPath1, "txtToPcPath1")
        Me.txtToPcPath1.Name = "txtToPcPath1"
        Me.txtToPcPath1.Tag = "STANDARD"
        '
        'txtToPc1
        '
        resources.ApplyResources(Me.txtToPc1, "txtToPc1")
        Me.txtToPc1.Name = "txtToPc1"
        Me.txtToPc1.Tag = "STANDARD"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'gbPCtoSC
        '
        Me.gbPCtoSC.Controls.Add(Me.chkPcDel3)
        Me.gbPCtoSC.Controls.Add(Me.chkPcDel2)
        Me.gbPCtoSC.Controls.Add(Me.Label5)
        Me.gbPCtoSC.Controls.Add(Me.chkPcDel1)
        Me.gbPCtoSC.Controls.Add(Me.pnFromPc)
        Me.gbPCtoSC.Controls.Add(Me.txtToCePath3)
        Me.gbPCtoSC.Controls.Add(Me.txtToCE3)
        Me.gbPCtoSC.Controls.Add(Me.txtToCePath2)
        Me.gbPCtoSC.Controls.Add(Me.txtToCE2)
        Me.gbPCtoSC.Controls.Add(Me.Label1)
        Me.gbPCtoSC.Controls.Add(Me.txtToCePath1)
        Me.gbPCtoSC.Controls.Add(Me.txtToCE1)
        Me.gbPCtoSC.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.gbPCtoSC, "gbPCtoSC")
        Me.gbPCtoSC.Name = "gbPCtoSC"
        Me.gbPCtoSC.TabStop = False
        '
        'chkPcDel3
        '
        resources.ApplyResources(Me.chkPcDel3, "chkPcDel3")
        Me.chkPcDel3.Name = "chkPcDel3"
        Me.chkPcDel3.UseVisualStyleBackColor = True
        '
        'chkPcDel2
        '
        resources.ApplyResources(Me.chkPcDel2, "chkPcDel2")
        Me.chkPcDel2.Name = "chkPcDel2"
        Me.chkPcDel2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'chkPcDel1
        '
        resources.ApplyResources(Me.chkPcDel1, "chkPcDel1")
        Me.chkPcDel1.Name = "chkPcDel1"
        Me.chkPcDel1.UseVisualStyleBackColor = True
        '
        'pnFromPc
        '
        Me.pnFromPc.Controls.Add(Me.cmdDropboxToScanner)
        Me.pnFromPc.Controls.Add(Me.cmdFile)
        resources.ApplyResources(Me.pnFromPc, "pnFromPc")
        Me.pnFromPc.Name = "pnFromPc"
        '
        'cmdDropboxToScanner
        '
        resources.ApplyResources(Me.cmdDropboxToScanner, "cmdDropboxToScanner")
        Me.cmdDropboxToScanner.Image = My.Resources.dropbox_16x16
        Me.cmdDropboxToScanner.Name = "cmdDropboxToScanner"
        Me.cmdDropboxToScanner.UseVisualStyleBackColor = True
        '
        'cmdFile
        '
        resources.ApplyResources(Me.cmdFile, "cmdFile")
        Me.cmdFile.Image = My.Resources.lupe
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.UseVisualStyleBackColor = True
        '
        'txtToCePath3
        '
        resources.ApplyResources(Me.txtToCePath3, "txtToCePath3")
        Me.txtToCePath3.Name = "txtToCePath3"
        Me.txtToCePath3.Tag = ""
        '
        'txtToCE3
        '
        Me.txtToCE3.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToCE3, "txtToCE3")
        Me.txtToCE3.Name = "txtToCE3"
        Me.txtToCE3.Tag = "STANDARD"
        '
        'txtToCePath2
        '
        resources.ApplyResources(Me.txtToCePath2, "txtToCePath2")
        Me.txtToCePath2.Name = "txtToCePath2"
        Me.txtToCePath2.Tag = ""
        '
        'txtToCE2
        '
        Me.txtToCE2.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToCE2, "txtToCE2")
        Me.txtToCE2.Name = "txtToCE2"
        Me.txtToCE2.Tag = "STANDARD"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtToCePath1
        '
        resources.ApplyResources(Me.txtToCePath1, "txtToCePath1")
        Me.txtToCePath1.Name = "txtToCePath1"
        Me.txtToCePath1.Tag = ""
        '
        'txtToCE1
        '
        Me.txtToCE1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtToCE1, "txtToCE1")
        Me.txtToCE1.Name = "txtToCE1"
        Me.txtToCE1.Tag = "STANDARD"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label8.Name = "Label8"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'uc_Sync_Files
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbSync)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_Sync_Files"
        Me.gbSync.ResumeLayout(False)
        Me.gbSync.PerformLayout()
        Me.gbBatch.ResumeLayout(False)
        Me.gbBatch.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Event_GroupBox.ResumeLayout(False)
        Me.Event_GroupBox.PerformLayout()
        Me.gbSCtoPC.ResumeLayout(False)
        Me.gbSCtoPC.PerformLayout()
        Me.pnToPc.ResumeLayout(False)
        Me.gbPCtoSC.ResumeLayout(False)
        Me.gbPCtoSC.PerformLayout()
        Me.pnFromPc.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents miInsertVariable As ToolStripMenuItem
    Friend WithEvents Label8 As Label
    Friend WithEvents gbPCtoSC As GroupBox
    Friend WithEvents cmdFile As Button
    Friend WithEvents txtToCePath3 As TextBox
    Friend WithEvents txtToCE3 As TextBox
    Friend WithEvents txtToCePath2 As TextBox
    Friend WithEvents txtToCE2 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtToCePath1 As TextBox
    Friend WithEvents txtToCE1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents gbSCtoPC As GroupBox
    Friend WithEvents cmdPath As Button
    Friend WithEvents txtToPcPath3 As TextBox
    Friend WithEvents txtToPc3 As TextBox
    Friend WithEvents txtToPcPath2 As TextBox
    Friend WithEvents txtToPc2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtToPcPath1 As TextBox
    Friend WithEvents txtToPc1 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents cmdDropboxToPc As Button
    Friend WithEvents pnToPc As Panel
    Friend WithEvents pnFromPc As Panel
    Friend WithEvents chkCeDel3 As CheckBox
    Friend WithEvents chkCeDel2 As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents chkCeDel1 As CheckBox
    Friend WithEvents chkPcDel3 As CheckBox
    Friend WithEvents chkPcDel2 As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents chkPcDel1 As CheckBox
    Friend WithEvents Event_GroupBox As GroupBox
    Friend WithEvents rbEventAutoConnect As RadioButton
    Friend WithEvents rbEventAutoEmpfang As RadioButton
    Friend WithEvents rbEventManuell As RadioButton
    Friend WithEvents gbBatch As GroupBox
    Friend WithEvents txtBatch As TextBox
    Friend WithEvents gbSync As GroupBox
    Friend WithEvents cmdDropboxToScanner As System.Windows.Forms.Button
End Class
