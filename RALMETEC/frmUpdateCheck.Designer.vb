<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateCheck
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateCheck))
        Me.pnBack = New System.Windows.Forms.Panel()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.gbApp = New System.Windows.Forms.GroupBox()
        Me.CheckUpdate_Label = New System.Windows.Forms.LinkLabel()
        Me.ChangeLog_Label = New System.Windows.Forms.LinkLabel()
        Me.CheckWithStart_Checkbox = New System.Windows.Forms.CheckBox()
        Me.ActVersion_Label = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.pnHead = New System.Windows.Forms.Panel()
        Me.lblHead = New System.Windows.Forms.Label()
        Me.pnBack.SuspendLayout()
        Me.gbApp.SuspendLayout()
        Me.pnHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnBack
        '
        Me.pnBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnBack.Controls.Add(Me.cmdOk)
        Me.pnBack.Controls.Add(Me.gbApp)
        resources.ApplyResources(Me.pnBack, "pnBack")
        Me.pnBack.Name = "pnBack"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Image = My.Resources.Resources.check
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.TabStop = False
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'gbApp
        '
        Me.gbApp.Controls.Add(Me.CheckUpdate_Label)
        Me.gbApp.Controls.Add(Me.ChangeLog_Label)
        Me.gbApp.Controls.Add(Me.CheckWithStart_Checkbox)
        Me.gbApp.Controls.Add(Me.ActVersion_Label)
        Me.gbApp.Controls.Add(Me.lbl1)
        resources.ApplyResources(Me.gbApp, "gbApp")
        Me.gbApp.Name = "gbApp"
        Me.gbApp.TabStop = False
        '
        'CheckUpdate_Label
        '
        resources.ApplyResources(Me.CheckUpdate_Label, "CheckUpdate_Label")
        Me.CheckUpdate_Label.LinkColor = System.Drawing.Color.Black
        Me.CheckUpdate_Label.Name = "CheckUpdate_Label"
        Me.CheckUpdate_Label.TabStop = True
        '
        'ChangeLog_Label
        '
        resources.ApplyResources(Me.ChangeLog_Label, "ChangeLog_Label")
        Me.ChangeLog_Label.LinkColor = System.Drawing.Color.Black
        Me.ChangeLog_Label.Name = "ChangeLog_Label"
        Me.ChangeLog_Label.TabStop = True
        '
        'CheckWithStart_Checkbox
        '
        resources.ApplyResources(Me.CheckWithStart_Checkbox, "CheckWithStart_Checkbox")
        Me.CheckWithStart_Checkbox.Name = "CheckWithStart_Checkbox"
        Me.CheckWithStart_Checkbox.UseVisualStyleBackColor = True
        '
        'ActVersion_Label
        '
        resources.ApplyResources(Me.ActVersion_Label, "ActVersion_Label")
        Me.ActVersion_Label.Name = "ActVersion_Label"
        '
        'lbl1
        '
        resources.ApplyResources(Me.lbl1, "lbl1")
        Me.lbl1.Name = "lbl1"
        '
        'pnHead
        '
        Me.pnHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnHead.Controls.Add(Me.lblHead)
        resources.ApplyResources(Me.pnHead, "pnHead")
        Me.pnHead.Name = "pnHead"
        '
        'lblHead
        '
        resources.ApplyResources(Me.lblHead, "lblHead")
        Me.lblHead.BackColor = System.Drawing.Color.Transparent
        Me.lblHead.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblHead.Name = "lblHead"
        '
        'frmUpdateCheck
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnBack)
        Me.Controls.Add(Me.pnHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmUpdateCheck"
        Me.pnBack.ResumeLayout(False)
        Me.gbApp.ResumeLayout(False)
        Me.gbApp.PerformLayout()
        Me.pnHead.ResumeLayout(False)
        Me.pnHead.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnBack As Panel
    Friend WithEvents cmdOk As Button
    Friend WithEvents gbApp As GroupBox
    Friend WithEvents ActVersion_Label As Label
    Friend WithEvents lbl1 As Label
    Friend WithEvents pnHead As Panel
    Friend WithEvents lblHead As Label
    Friend WithEvents CheckWithStart_Checkbox As CheckBox
    Friend WithEvents CheckUpdate_Label As LinkLabel
    Friend WithEvents ChangeLog_Label As LinkLabel
End Class
