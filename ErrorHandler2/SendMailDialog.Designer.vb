<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SendMailDialog
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SendMailDialog))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxScreenshot = New System.Windows.Forms.CheckBox()
        Me.CheckBoxErrorLog = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDefaultLog = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'CheckBoxScreenshot
        '
        resources.ApplyResources(Me.CheckBoxScreenshot, "CheckBoxScreenshot")
        Me.CheckBoxScreenshot.Name = "CheckBoxScreenshot"
        Me.CheckBoxScreenshot.UseVisualStyleBackColor = True
        '
        'CheckBoxErrorLog
        '
        resources.ApplyResources(Me.CheckBoxErrorLog, "CheckBoxErrorLog")
        Me.CheckBoxErrorLog.Checked = True
        Me.CheckBoxErrorLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxErrorLog.Name = "CheckBoxErrorLog"
        Me.CheckBoxErrorLog.UseVisualStyleBackColor = True
        '
        'CheckBoxDefaultLog
        '
        resources.ApplyResources(Me.CheckBoxDefaultLog, "CheckBoxDefaultLog")
        Me.CheckBoxDefaultLog.Checked = True
        Me.CheckBoxDefaultLog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDefaultLog.Name = "CheckBoxDefaultLog"
        Me.CheckBoxDefaultLog.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'SendMailDialog
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.CheckBoxDefaultLog)
        Me.Controls.Add(Me.CheckBoxErrorLog)
        Me.Controls.Add(Me.CheckBoxScreenshot)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SendMailDialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxScreenshot As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxErrorLog As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDefaultLog As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
End Class
