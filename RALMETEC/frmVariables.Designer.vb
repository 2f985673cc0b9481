Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVariables
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVariables))
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.lvFelderVfg = New System.Windows.Forms.ListView()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.FootPanel = New System.Windows.Forms.Panel()
        Me.FootPanel.SuspendLayout
        Me.SuspendLayout
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Image = My.Resources.Resources.check
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.UseVisualStyleBackColor = true
        '
        'lvFelderVfg
        '
        resources.ApplyResources(Me.lvFelderVfg, "lvFelderVfg")
        Me.lvFelderVfg.FullRowSelect = true
        Me.lvFelderVfg.GridLines = true
        Me.lvFelderVfg.HideSelection = false
        Me.lvFelderVfg.MultiSelect = false
        Me.lvFelderVfg.Name = "lvFelderVfg"
        Me.lvFelderVfg.UseCompatibleStateImageBehavior = false
        Me.lvFelderVfg.View = System.Windows.Forms.View.Details
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.UseVisualStyleBackColor = true
        '
        'FootPanel
        '
        Me.FootPanel.Controls.Add(Me.cmdOk)
        Me.FootPanel.Controls.Add(Me.cmdExit)
        resources.ApplyResources(Me.FootPanel, "FootPanel")
        Me.FootPanel.Name = "FootPanel"
        '
        'frmVariables
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lvFelderVfg)
        Me.Controls.Add(Me.FootPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmVariables"
        Me.FootPanel.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
	Friend WithEvents cmdOk As System.Windows.Forms.Button
	Friend WithEvents lvFelderVfg As System.Windows.Forms.ListView
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Friend WithEvents FootPanel As System.Windows.Forms.Panel
#End Region 
End Class
