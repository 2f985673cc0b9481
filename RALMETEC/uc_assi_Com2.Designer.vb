Partial Class uc_assi_Com2
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdScDeviceManager As System.Windows.Forms.Button
    Friend WithEvents cboPorts As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Friend WithEvents cmdScAutoDetect As System.Windows.Forms.Button


    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If (Not (components) Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_assi_Com2))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboPorts = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdScDeviceManager = New System.Windows.Forms.Button
        Me.cmdScAutoDetect = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'cboPorts
        '
        resources.ApplyResources(Me.cboPorts, "cboPorts")
        Me.cboPorts.FormattingEnabled = True
        Me.cboPorts.Name = "cboPorts"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'cmdScDeviceManager
        '
        Me.cmdScDeviceManager.ForeColor = System.Drawing.Color.Black
        Me.cmdScDeviceManager.Image = My.Resources.Resources.bw_terminal_info
        resources.ApplyResources(Me.cmdScDeviceManager, "cmdScDeviceManager")
        Me.cmdScDeviceManager.Name = "cmdScDeviceManager"
        Me.cmdScDeviceManager.UseVisualStyleBackColor = True
        '
        'cmdScAutoDetect
        '
        Me.cmdScAutoDetect.ForeColor = System.Drawing.Color.Black
        Me.cmdScAutoDetect.Image = My.Resources.Resources.bw_terminal_check
        resources.ApplyResources(Me.cmdScAutoDetect, "cmdScAutoDetect")
        Me.cmdScAutoDetect.Name = "cmdScAutoDetect"
        Me.cmdScAutoDetect.UseVisualStyleBackColor = True
        '
        'uc_assi_Com2
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.cmdScAutoDetect)
        Me.Controls.Add(Me.cboPorts)
        Me.Controls.Add(Me.cmdScDeviceManager)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_assi_Com2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
