<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_Keyboard
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_Keyboard))
        Me.gbDE_Keys = New System.Windows.Forms.GroupBox()
        Me.Button_Panel = New System.Windows.Forms.Panel()
        Me.cmdFeldAb = New System.Windows.Forms.Button()
        Me.cmdFeldAuf = New System.Windows.Forms.Button()
        Me.cmdFeldHinzu = New System.Windows.Forms.Button()
        Me.cmdFeldWeg = New System.Windows.Forms.Button()
        Me.txtTask = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtWait = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblWait = New System.Windows.Forms.Label()
        Me.lstFelderAktivFoot = New System.Windows.Forms.ListBox()
        Me.cboAction = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstFelderAktivHead = New System.Windows.Forms.ListBox()
        Me.lvFelderVfg = New System.Windows.Forms.ListView()
        Me.lblAkt = New System.Windows.Forms.Label()
        Me.lblVfg = New System.Windows.Forms.Label()
        Me.lstFelderAktiv = New System.Windows.Forms.ListBox()
        Me.gbDE_Keys.SuspendLayout()
        Me.Button_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE_Keys
        '
        Me.gbDE_Keys.BackColor = System.Drawing.Color.Transparent
        Me.gbDE_Keys.Controls.Add(Me.Button_Panel)
        Me.gbDE_Keys.Controls.Add(Me.txtTask)
        Me.gbDE_Keys.Controls.Add(Me.Label1)
        Me.gbDE_Keys.Controls.Add(Me.txtWait)
        Me.gbDE_Keys.Controls.Add(Me.Label4)
        Me.gbDE_Keys.Controls.Add(Me.lblWait)
        Me.gbDE_Keys.Controls.Add(Me.lstFelderAktivFoot)
        Me.gbDE_Keys.Controls.Add(Me.cboAction)
        Me.gbDE_Keys.Controls.Add(Me.Label3)
        Me.gbDE_Keys.Controls.Add(Me.Label2)
        Me.gbDE_Keys.Controls.Add(Me.lstFelderAktivHead)
        Me.gbDE_Keys.Controls.Add(Me.lvFelderVfg)
        Me.gbDE_Keys.Controls.Add(Me.lblAkt)
        Me.gbDE_Keys.Controls.Add(Me.lblVfg)
        Me.gbDE_Keys.Controls.Add(Me.lstFelderAktiv)
        resources.ApplyResources(Me.gbDE_Keys, "gbDE_Keys")
        Me.gbDE_Keys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE_Keys.Name = "gbDE_Keys"
        Me.gbDE_Keys.TabStop = False
        '
        'Button_Panel
        '
        resources.ApplyResources(Me.Button_Panel, "Button_Panel")
        Me.Button_Panel.Controls.Add(Me.cmdFeldAb)
        Me.Button_Panel.Controls.Add(Me.cmdFeldAuf)
        Me.Button_Panel.Controls.Add(Me.cmdFeldHinzu)
        Me.Button_Panel.Controls.Add(Me.cmdFeldWeg)
        Me.Button_Panel.Name = "Button_Panel"
        '
        'cmdFeldAb
        '
        Me.cmdFeldAb.Image = My.Resources.nav_down_green
        resources.ApplyResources(Me.cmdFeldAb, "cmdFeldAb")
        Me.cmdFeldAb.Name = "cmdFeldAb"
        Me.cmdFeldAb.TabStop = False
        Me.cmdFeldAb.UseVisualStyleBackColor = True
        '
        'cmdFeldAuf
        '
        Me.cmdFeldAuf.Image = My.Resources.nav_up_green
        resources.ApplyResources(Me.cmdFeldAuf, "cmdFeldAuf")
        Me.cmdFeldAuf.Name = "cmdFeldAuf"
        Me.cmdFeldAuf.TabStop = False
        Me.cmdFeldAuf.UseVisualStyleBackColor = True
        '
        'cmdFeldHinzu
        '
        Me.cmdFeldHinzu.Image = My.Resources.nav_right_green
        resources.ApplyResources(Me.cmdFeldHinzu, "cmdFeldHinzu")
        Me.cmdFeldHinzu.Name = "cmdFeldHinzu"
        Me.cmdFeldHinzu.TabStop = False
        Me.cmdFeldHinzu.UseVisualStyleBackColor = True
        '
        'cmdFeldWeg
        '
        Me.cmdFeldWeg.Image = My.Resources.nav_left_red
        resources.ApplyResources(Me.cmdFeldWeg, "cmdFeldWeg")
        Me.cmdFeldWeg.Name = "cmdFeldWeg"
        Me.cmdFeldWeg.TabStop = False
        Me.cmdFeldWeg.UseVisualStyleBackColor = True
        '
        'txtTask
        '
        resources.ApplyResources(Me.txtTask, "txtTask")
        Me.txtTask.Name = "txtTask"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtWait
        '
        resources.ApplyResources(Me.txtWait, "txtWait")
        Me.txtWait.Name = "txtWait"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'lblWait
        '
        resources.ApplyResources(Me.lblWait, "lblWait")
        Me.lblWait.Name = "lblWait"
        '
        'lstFelderAktivFoot
        '
        resources.ApplyResources(Me.lstFelderAktivFoot, "lstFelderAktivFoot")
        Me.lstFelderAktivFoot.FormattingEnabled = True
        Me.lstFelderAktivFoot.Name = "lstFelderAktivFoot"
        '
        'cboAction
        '
        resources.ApplyResources(Me.cboAction, "cboAction")
        Me.cboAction.FormattingEnabled = True
        Me.cboAction.Name = "cboAction"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lstFelderAktivHead
        '
        resources.ApplyResources(Me.lstFelderAktivHead, "lstFelderAktivHead")
        Me.lstFelderAktivHead.BackColor = System.Drawing.Color.White
        Me.lstFelderAktivHead.FormattingEnabled = True
        Me.lstFelderAktivHead.Name = "lstFelderAktivHead"
        '
        'lvFelderVfg
        '
        resources.ApplyResources(Me.lvFelderVfg, "lvFelderVfg")
        Me.lvFelderVfg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvFelderVfg.GridLines = True
        Me.lvFelderVfg.HideSelection = False
        Me.lvFelderVfg.MultiSelect = False
        Me.lvFelderVfg.Name = "lvFelderVfg"
        Me.lvFelderVfg.UseCompatibleStateImageBehavior = False
        Me.lvFelderVfg.View = System.Windows.Forms.View.Details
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
        'lstFelderAktiv
        '
        resources.ApplyResources(Me.lstFelderAktiv, "lstFelderAktiv")
        Me.lstFelderAktiv.FormattingEnabled = True
        Me.lstFelderAktiv.Name = "lstFelderAktiv"
        '
        'uc_DS_Keyboard
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE_Keys)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_Keyboard"
        Me.gbDE_Keys.ResumeLayout(False)
        Me.gbDE_Keys.PerformLayout()
        Me.Button_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdFeldAb As System.Windows.Forms.Button
    Friend WithEvents lblAkt As System.Windows.Forms.Label
    Friend WithEvents lblVfg As System.Windows.Forms.Label
    Friend WithEvents cmdFeldAuf As System.Windows.Forms.Button
    Friend WithEvents lstFelderAktiv As System.Windows.Forms.ListBox
    Friend WithEvents lvFelderVfg As System.Windows.Forms.ListView
    Friend WithEvents cmdFeldHinzu As System.Windows.Forms.Button
    Friend WithEvents cmdFeldWeg As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWait As System.Windows.Forms.TextBox
    Friend WithEvents lblWait As System.Windows.Forms.Label
    Friend WithEvents cboAction As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTask As System.Windows.Forms.TextBox
    Friend WithEvents Button_Panel As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstFelderAktivFoot As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstFelderAktivHead As System.Windows.Forms.ListBox
    Friend WithEvents gbDE_Keys As System.Windows.Forms.GroupBox
End Class
