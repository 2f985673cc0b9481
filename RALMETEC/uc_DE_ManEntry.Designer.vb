<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DE_ManEntry
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkHID As System.Windows.Forms.CheckBox
    Friend WithEvents chkWindowActive As System.Windows.Forms.CheckBox
    Friend WithEvents cmdVar As System.Windows.Forms.Button
    Friend WithEvents tcHid As System.Windows.Forms.TabControl
    Friend WithEvents tpApp As System.Windows.Forms.TabPage
    Friend WithEvents tpPos As System.Windows.Forms.TabPage
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents grdApp As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInfoPos As System.Windows.Forms.Label
    Friend WithEvents gbDE As System.Windows.Forms.GroupBox

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DE_ManEntry))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.tcHid = New System.Windows.Forms.TabControl()
        Me.tpApp = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.grdApp = New System.Windows.Forms.DataGridView()
        Me.cmdVar = New System.Windows.Forms.Button()
        Me.tpPos = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblInfoPos = New System.Windows.Forms.Label()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.chkWindowActive = New System.Windows.Forms.CheckBox()
        Me.chkHID = New System.Windows.Forms.CheckBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.gbDE.SuspendLayout()
        Me.tcHid.SuspendLayout()
        Me.tpApp.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPos.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.tcHid)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'tcHid
        '
        Me.tcHid.Controls.Add(Me.tpApp)
        Me.tcHid.Controls.Add(Me.tpPos)
        resources.ApplyResources(Me.tcHid, "tcHid")
        Me.tcHid.Name = "tcHid"
        Me.tcHid.SelectedIndex = 0
        '
        'tpApp
        '
        Me.tpApp.Controls.Add(Me.Panel2)
        Me.tpApp.Controls.Add(Me.grdApp)
        Me.tpApp.Controls.Add(Me.cmdVar)
        resources.ApplyResources(Me.tpApp, "tpApp")
        Me.tpApp.Name = "tpApp"
        Me.tpApp.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.lblInfo)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Name = "lblInfo"
        '
        'grdApp
        '
        Me.grdApp.AllowUserToAddRows = False
        Me.grdApp.AllowUserToDeleteRows = False
        Me.grdApp.AllowUserToResizeRows = False
        resources.ApplyResources(Me.grdApp, "grdApp")
        Me.grdApp.BackgroundColor = System.Drawing.Color.White
        Me.grdApp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdApp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdApp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdApp.EnableHeadersVisualStyles = False
        Me.grdApp.MultiSelect = False
        Me.grdApp.Name = "grdApp"
        Me.grdApp.RowHeadersVisible = False
        Me.grdApp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'cmdVar
        '
        resources.ApplyResources(Me.cmdVar, "cmdVar")
        Me.cmdVar.Name = "cmdVar"
        Me.cmdVar.UseVisualStyleBackColor = True
        '
        'tpPos
        '
        Me.tpPos.Controls.Add(Me.Panel1)
        Me.tpPos.Controls.Add(Me.grd)
        Me.tpPos.Controls.Add(Me.chkWindowActive)
        Me.tpPos.Controls.Add(Me.chkHID)
        resources.ApplyResources(Me.tpPos, "tpPos")
        Me.tpPos.Name = "tpPos"
        Me.tpPos.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Controls.Add(Me.lblInfoPos)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'lblInfoPos
        '
        Me.lblInfoPos.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.lblInfoPos, "lblInfoPos")
        Me.lblInfoPos.ForeColor = System.Drawing.Color.Black
        Me.lblInfoPos.Name = "lblInfoPos"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        resources.ApplyResources(Me.grd, "grd")
        Me.grd.BackgroundColor = System.Drawing.Color.White
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        '
        'chkWindowActive
        '
        resources.ApplyResources(Me.chkWindowActive, "chkWindowActive")
        Me.chkWindowActive.Name = "chkWindowActive"
        Me.chkWindowActive.UseVisualStyleBackColor = True
        '
        'chkHID
        '
        resources.ApplyResources(Me.chkHID, "chkHID")
        Me.chkHID.Name = "chkHID"
        Me.chkHID.UseVisualStyleBackColor = True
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
        'uc_DE_ManEntry
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DE_ManEntry"
        Me.gbDE.ResumeLayout(False)
        Me.tcHid.ResumeLayout(False)
        Me.tpApp.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.grdApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPos.ResumeLayout(False)
        Me.tpPos.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
