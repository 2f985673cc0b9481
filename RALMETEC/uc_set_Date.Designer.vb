Partial Class uc_set_Date
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_set_Date))
        Me.pn = New System.Windows.Forms.Panel()
        Me.Utc_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSend = New System.Windows.Forms.Button()
        Me.dtPicker = New System.Windows.Forms.DateTimePicker()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pn.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'pn
        '
        resources.ApplyResources(Me.pn, "pn")
        Me.pn.BackColor = System.Drawing.Color.White
        Me.pn.Controls.Add(Me.Utc_Button)
        Me.pn.Controls.Add(Me.Label1)
        Me.pn.Controls.Add(Me.cmdSend)
        Me.pn.Controls.Add(Me.dtPicker)
        Me.pn.Controls.Add(Me.Panel6)
        Me.pn.Name = "pn"
        '
        'Utc_Button
        '
        resources.ApplyResources(Me.Utc_Button, "Utc_Button")
        Me.Utc_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Utc_Button.Name = "Utc_Button"
        Me.Utc_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'cmdSend
        '
        resources.ApplyResources(Me.cmdSend, "cmdSend")
        Me.cmdSend.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSend.Image = My.Resources.Resources.ce_download
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.UseVisualStyleBackColor = False
        '
        'dtPicker
        '
        resources.ApplyResources(Me.dtPicker, "dtPicker")
        Me.dtPicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPicker.Name = "dtPicker"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.BackColor = System.Drawing.Color.Black
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.ForeColor = System.Drawing.Color.DarkOrange
        Me.Panel6.Name = "Panel6"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.DarkOrange
        Me.Label2.Name = "Label2"
        '
        'uc_set_Date
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pn)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_set_Date"
        Me.pn.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pn As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents dtPicker As DateTimePicker
    Friend WithEvents cmdSend As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Utc_Button As Button
End Class
