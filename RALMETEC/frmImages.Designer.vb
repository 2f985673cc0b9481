<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents lvImages As System.Windows.Forms.ListView
    Friend WithEvents FootPanel As System.Windows.Forms.Panel
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImages))
        Me.lvImages = New System.Windows.Forms.ListView()
        Me.FootPanel = New System.Windows.Forms.Panel()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.FootPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvImages
        '
        resources.ApplyResources(Me.lvImages, "lvImages")
        Me.lvImages.HideSelection = False
        Me.lvImages.MultiSelect = False
        Me.lvImages.UseCompatibleStateImageBehavior = False
        Me.lvImages.Name = "lvImages"
        '
        'FootPanel
        '
        Me.FootPanel.Controls.Add(Me.cmdOk)
        Me.FootPanel.Controls.Add(Me.cmdExit)
        resources.ApplyResources(Me.FootPanel, "FootPanel")
        Me.FootPanel.Name = "FootPanel"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Image = My.Resources.Resources.check
        Me.cmdOk.UseVisualStyleBackColor = True
        Me.cmdOk.Name = "cmdOk"
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        Me.cmdExit.UseVisualStyleBackColor = True
        Me.cmdExit.Name = "cmdExit"
        '
        'frmImages
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdExit
        Me.Controls.Add(Me.lvImages)
        Me.Controls.Add(Me.FootPanel)
        Me.Name = "frmImages"
        Me.FootPanel.ResumeLayout(False)
        Me.FootPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
