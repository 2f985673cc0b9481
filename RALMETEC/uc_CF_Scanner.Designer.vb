Partial Class uc_CF_Scanner
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As Panel
    Friend WithEvents rbScanner As RadioButton
    Friend WithEvents rbProfile As RadioButton

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_CF_Scanner))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rbScanner = New System.Windows.Forms.RadioButton()
        Me.rbProfile = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.rbScanner)
        Me.Panel1.Controls.Add(Me.rbProfile)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'rbScanner
        '
        resources.ApplyResources(Me.rbScanner, "rbScanner")
        Me.rbScanner.ForeColor = System.Drawing.Color.Black
        Me.rbScanner.Name = "rbScanner"
        Me.rbScanner.UseVisualStyleBackColor = True
        '
        'rbProfile
        '
        resources.ApplyResources(Me.rbProfile, "rbProfile")
        Me.rbProfile.Checked = True
        Me.rbProfile.ForeColor = System.Drawing.Color.Black
        Me.rbProfile.Name = "rbProfile"
        Me.rbProfile.TabStop = True
        Me.rbProfile.UseVisualStyleBackColor = True
        '
        'uc_CF_Scanner
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me, "$this")
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_CF_Scanner"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
