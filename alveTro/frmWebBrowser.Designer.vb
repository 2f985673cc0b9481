Namespace WebBrowserIntern
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebBrowser
    Inherits System.Windows.Forms.Form

    'Form plaatst overschrijvingen op om de lijst met onderdelen op te schonen.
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

    'Vereist voor de Windows Form-ontwerper
    Private components As System.ComponentModel.IContainer

    'OPMERKING: De volgende procedure is vereist voor de Windows Form-ontwerper
    'Het kan gewijzigd worden via het Windows Form-ontwerp.  
    'Gebruik de code-editor niet voor aanpassingen.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebBrowser))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Close_Button = New System.Windows.Forms.ToolStripButton()
        Me.Left_Button = New System.Windows.Forms.ToolStripButton()
        Me.Right_Button = New System.Windows.Forms.ToolStripButton()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Close_Button, Me.Left_Button, Me.Right_Button})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(776, 27)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Close_Button
        '
        Me.Close_Button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Close_Button.Image = CType(resources.GetObject("Close_Button.Image"), System.Drawing.Image)
        Me.Close_Button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(24, 24)
        Me.Close_Button.Text = "ToolStripButton3"
        '
        'Left_Button
        '
        Me.Left_Button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Left_Button.Image = CType(resources.GetObject("Left_Button.Image"), System.Drawing.Image)
        Me.Left_Button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Left_Button.Name = "Left_Button"
        Me.Left_Button.Size = New System.Drawing.Size(24, 24)
        Me.Left_Button.Text = "Back"
        '
        'Right_Button
        '
        Me.Right_Button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Right_Button.Image = CType(resources.GetObject("Right_Button.Image"), System.Drawing.Image)
        Me.Right_Button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Right_Button.Name = "Right_Button"
        Me.Right_Button.Size = New System.Drawing.Size(24, 24)
        Me.Right_Button.Text = "ToolStripButton2"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 27)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.ScriptErrorsSuppressed = True
        Me.WebBrowser1.Size = New System.Drawing.Size(776, 549)
        Me.WebBrowser1.TabIndex = 10
        '
        'frmWebBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 576)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmWebBrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Browser"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Close_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents Left_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents Right_Button As System.Windows.Forms.ToolStripButton
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
End Class
End Namespace
