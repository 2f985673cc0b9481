<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_Set_License
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Scanner_Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Scanner_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Scanner_ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents newScanType_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents DeleteScanType_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents Fingerprint_Label As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ErsatzLizenzButton As ToolStripButton

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_Set_License))
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Scanner_Grid = New System.Windows.Forms.DataGridView()
        Me.Scanner_GroupBox = New System.Windows.Forms.GroupBox()
        Me.Scanner_ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.newScanType_Button = New System.Windows.Forms.ToolStripButton()
        Me.DeleteScanType_Button = New System.Windows.Forms.ToolStripButton()
        Me.ErsatzLizenzButton = New System.Windows.Forms.ToolStripButton()
        Me.Fingerprint_Label = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.Scanner_Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Scanner_GroupBox.SuspendLayout()
        Me.Scanner_ToolStrip.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label7.Name = "Label7"
        '
        'Scanner_Grid
        '
        Me.Scanner_Grid.AllowDrop = True
        Me.Scanner_Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Scanner_Grid, "Scanner_Grid")
        Me.Scanner_Grid.Name = "Scanner_Grid"
        Me.Scanner_Grid.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.Scanner_Grid.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.Scanner_Grid.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.Scanner_Grid.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Black
        Me.Scanner_Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Scanner_GroupBox
        '
        resources.ApplyResources(Me.Scanner_GroupBox, "Scanner_GroupBox")
        Me.Scanner_GroupBox.Controls.Add(Me.Scanner_Grid)
        Me.Scanner_GroupBox.ForeColor = System.Drawing.Color.Black
        Me.Scanner_GroupBox.Name = "Scanner_GroupBox"
        Me.Scanner_GroupBox.TabStop = False
        '
        'Scanner_ToolStrip
        '
        Me.Scanner_ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newScanType_Button, Me.DeleteScanType_Button, Me.ErsatzLizenzButton})
        resources.ApplyResources(Me.Scanner_ToolStrip, "Scanner_ToolStrip")
        Me.Scanner_ToolStrip.Name = "Scanner_ToolStrip"
        '
        'newScanType_Button
        '
        resources.ApplyResources(Me.newScanType_Button, "newScanType_Button")
        Me.newScanType_Button.ForeColor = System.Drawing.Color.MidnightBlue
        Me.newScanType_Button.Image = My.Resources.Resources.add
        Me.newScanType_Button.Name = "newScanType_Button"
        '
        'DeleteScanType_Button
        '
        resources.ApplyResources(Me.DeleteScanType_Button, "DeleteScanType_Button")
        Me.DeleteScanType_Button.ForeColor = System.Drawing.Color.MidnightBlue
        Me.DeleteScanType_Button.Image = My.Resources.Resources.del
        Me.DeleteScanType_Button.Name = "DeleteScanType_Button"
        '
        'ErsatzLizenzButton
        '
        Me.ErsatzLizenzButton.BackColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.ErsatzLizenzButton, "ErsatzLizenzButton")
        Me.ErsatzLizenzButton.ForeColor = System.Drawing.Color.White
        Me.ErsatzLizenzButton.Image = My.Resources.Resources.document_into
        Me.ErsatzLizenzButton.Name = "ErsatzLizenzButton"
        '
        'Fingerprint_Label
        '
        resources.ApplyResources(Me.Fingerprint_Label, "Fingerprint_Label")
        Me.Fingerprint_Label.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Fingerprint_Label.Name = "Fingerprint_Label"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = My.Resources.Resources.fingerprint
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'uc_Set_License
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Fingerprint_Label)
        Me.Controls.Add(Me.Scanner_ToolStrip)
        Me.Controls.Add(Me.Scanner_GroupBox)
        Me.Controls.Add(Me.Label7)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_Set_License"
        CType(Me.Scanner_Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Scanner_GroupBox.ResumeLayout(False)
        Me.Scanner_ToolStrip.ResumeLayout(False)
        Me.Scanner_ToolStrip.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
