<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DE_Fields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DE_Fields))
        Me.gbDE_Felder = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdFeldWeg = New System.Windows.Forms.Button()
        Me.cmdFeldHinzu = New System.Windows.Forms.Button()
        Me.lvFelderVfg = New System.Windows.Forms.ListView()
        Me.cmdFieldProperties = New System.Windows.Forms.Button()
        Me.cmdFeldAb = New System.Windows.Forms.Button()
        Me.lblAkt = New System.Windows.Forms.Label()
        Me.lblVfg = New System.Windows.Forms.Label()
        Me.cmdFeldAuf = New System.Windows.Forms.Button()
        Me.lstFelderAktiv = New System.Windows.Forms.ListBox()
        Me.gbDE_Felder.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE_Felder
        '
        Me.gbDE_Felder.BackColor = System.Drawing.Color.Transparent
        Me.gbDE_Felder.Controls.Add(Me.Panel2)
        Me.gbDE_Felder.Controls.Add(Me.cmdFeldWeg)
        Me.gbDE_Felder.Controls.Add(Me.cmdFeldHinzu)
        Me.gbDE_Felder.Controls.Add(Me.lvFelderVfg)
        Me.gbDE_Felder.Controls.Add(Me.cmdFieldProperties)
        Me.gbDE_Felder.Controls.Add(Me.cmdFeldAb)
        Me.gbDE_Felder.Controls.Add(Me.lblAkt)
        Me.gbDE_Felder.Controls.Add(Me.lblVfg)
        Me.gbDE_Felder.Controls.Add(Me.cmdFeldAuf)
        Me.gbDE_Felder.Controls.Add(Me.lstFelderAktiv)
        resources.ApplyResources(Me.gbDE_Felder, "gbDE_Felder")
        Me.gbDE_Felder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gbDE_Felder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE_Felder.Name = "gbDE_Felder"
        Me.gbDE_Felder.TabStop = False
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
        'cmdFeldWeg
        '
        resources.ApplyResources(Me.cmdFeldWeg, "cmdFeldWeg")
        Me.cmdFeldWeg.Image = Global.RALMETEC.My.Resources.Resources.nav_left_red
        Me.cmdFeldWeg.Name = "cmdFeldWeg"
        Me.cmdFeldWeg.UseVisualStyleBackColor = True
        '
        'cmdFeldHinzu
        '
        resources.ApplyResources(Me.cmdFeldHinzu, "cmdFeldHinzu")
        Me.cmdFeldHinzu.Image = Global.RALMETEC.My.Resources.Resources.nav_right_green
        Me.cmdFeldHinzu.Name = "cmdFeldHinzu"
        Me.cmdFeldHinzu.UseVisualStyleBackColor = True
        '
        'lvFelderVfg
        '
        resources.ApplyResources(Me.lvFelderVfg, "lvFelderVfg")
        Me.lvFelderVfg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvFelderVfg.GridLines = True
        Me.lvFelderVfg.MultiSelect = False
        Me.lvFelderVfg.Name = "lvFelderVfg"
        Me.lvFelderVfg.UseCompatibleStateImageBehavior = False
        Me.lvFelderVfg.View = System.Windows.Forms.View.Details
        '
        'cmdFieldProperties
        '
        resources.ApplyResources(Me.cmdFieldProperties, "cmdFieldProperties")
        Me.cmdFieldProperties.Image = Global.RALMETEC.My.Resources.Resources.gear
        Me.cmdFieldProperties.Name = "cmdFieldProperties"
        Me.cmdFieldProperties.UseVisualStyleBackColor = True
        '
        'cmdFeldAb
        '
        resources.ApplyResources(Me.cmdFeldAb, "cmdFeldAb")
        Me.cmdFeldAb.Image = Global.RALMETEC.My.Resources.Resources.nav_down_green
        Me.cmdFeldAb.Name = "cmdFeldAb"
        Me.cmdFeldAb.UseVisualStyleBackColor = True
        '
        'lblAkt
        '
        resources.ApplyResources(Me.lblAkt, "lblAkt")
        Me.lblAkt.Name = "lblAkt"
        '
        'lblVfg
        '
        resources.ApplyResources(Me.lblVfg, "lblVfg")
        Me.lblVfg.Name = "lblVfg"
        '
        'cmdFeldAuf
        '
        resources.ApplyResources(Me.cmdFeldAuf, "cmdFeldAuf")
        Me.cmdFeldAuf.Image = Global.RALMETEC.My.Resources.Resources.nav_up_green
        Me.cmdFeldAuf.Name = "cmdFeldAuf"
        Me.cmdFeldAuf.UseVisualStyleBackColor = True
        '
        'lstFelderAktiv
        '
        resources.ApplyResources(Me.lstFelderAktiv, "lstFelderAktiv")
        Me.lstFelderAktiv.FormattingEnabled = True
        Me.lstFelderAktiv.Name = "lstFelderAktiv"
        '
        'uc_DE_Fields
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE_Felder)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DE_Fields"
        Me.gbDE_Felder.ResumeLayout(False)
        Me.gbDE_Felder.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdFieldProperties As System.Windows.Forms.Button
    Friend WithEvents cmdFeldAb As System.Windows.Forms.Button
    Friend WithEvents lblAkt As System.Windows.Forms.Label
    Friend WithEvents lblVfg As System.Windows.Forms.Label
    Friend WithEvents cmdFeldAuf As System.Windows.Forms.Button
    Friend WithEvents lstFelderAktiv As System.Windows.Forms.ListBox
    Friend WithEvents lvFelderVfg As System.Windows.Forms.ListView
    Friend WithEvents cmdFeldHinzu As System.Windows.Forms.Button
    Friend WithEvents cmdFeldWeg As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents gbDE_Felder As System.Windows.Forms.GroupBox
End Class
