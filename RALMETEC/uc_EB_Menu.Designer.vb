Partial Class uc_EB_Menu
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents StateImageList As System.Windows.Forms.ImageList
    Friend WithEvents gbDE As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_EB_Menu))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.StateImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.gbDE.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'StateImageList
        '
        Me.StateImageList.ImageStream = CType(resources.GetObject("StateImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.StateImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.StateImageList.Images.SetKeyName(0, "")
        Me.StateImageList.Images.SetKeyName(1, "")
        Me.StateImageList.Images.SetKeyName(2, "")
        Me.StateImageList.Images.SetKeyName(3, "")
        '
        'uc_EB_Menu
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_EB_Menu"
        Me.gbDE.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
