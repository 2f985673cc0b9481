<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_NB_Time
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbNone As System.Windows.Forms.RadioButton
    Friend WithEvents gbDE As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents miInsertVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbUtc As System.Windows.Forms.RadioButton
    Friend WithEvents rbPc As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_NB_Time))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbNone = New System.Windows.Forms.RadioButton()
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.rbUtc = New System.Windows.Forms.RadioButton()
        Me.rbPc = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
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
        'rbNone
        '
        resources.ApplyResources(Me.rbNone, "rbNone")
        Me.rbNone.Checked = True
        Me.rbNone.Name = "rbNone"
        Me.rbNone.TabStop = True
        Me.rbNone.UseVisualStyleBackColor = True
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.rbUtc)
        Me.gbDE.Controls.Add(Me.rbPc)
        Me.gbDE.Controls.Add(Me.Panel2)
        Me.gbDE.Controls.Add(Me.rbNone)
        Me.gbDE.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'rbUtc
        '
        resources.ApplyResources(Me.rbUtc, "rbUtc")
        Me.rbUtc.Name = "rbUtc"
        Me.rbUtc.UseVisualStyleBackColor = True
        '
        'rbPc
        '
        resources.ApplyResources(Me.rbPc, "rbPc")
        Me.rbPc.Name = "rbPc"
        Me.rbPc.UseVisualStyleBackColor = True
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
        'uc_NB_Time
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_NB_Time"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.gbDE.ResumeLayout(False)
        Me.gbDE.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
