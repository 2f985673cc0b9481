<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmRegPC
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegPC))
        Me.lblBody = New System.Windows.Forms.Label()
        Me.cmdLiz = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.chkDeveloperMode = New System.Windows.Forms.CheckBox()
        Me.cmdWeiter = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblUntertitel = New System.Windows.Forms.Label()
        Me.lblLizenz = New System.Windows.Forms.Label()
        Me.pbScanner = New System.Windows.Forms.PictureBox()
        Me.lblScanner = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        CType(Me.pbScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBody
        '
        resources.ApplyResources(Me.lblBody, "lblBody")
        Me.lblBody.Name = "lblBody"
        '
        'cmdLiz
        '
        resources.ApplyResources(Me.cmdLiz, "cmdLiz")
        Me.cmdLiz.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLiz.Image = My.Resources.Resources.fingerprint
        Me.cmdLiz.Name = "cmdLiz"
        Me.cmdLiz.TabStop = False
        Me.cmdLiz.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.TabStop = False
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'chkDeveloperMode
        '
        resources.ApplyResources(Me.chkDeveloperMode, "chkDeveloperMode")
        Me.chkDeveloperMode.ForeColor = System.Drawing.Color.OrangeRed
        Me.chkDeveloperMode.Name = "chkDeveloperMode"
        Me.chkDeveloperMode.UseVisualStyleBackColor = True
        '
        'cmdWeiter
        '
        resources.ApplyResources(Me.cmdWeiter, "cmdWeiter")
        Me.cmdWeiter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWeiter.Name = "cmdWeiter"
        Me.cmdWeiter.TabStop = False
        Me.cmdWeiter.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblUntertitel)
        Me.Panel2.Controls.Add(Me.lblLizenz)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblUntertitel
        '
        Me.lblUntertitel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblUntertitel, "lblUntertitel")
        Me.lblUntertitel.ForeColor = System.Drawing.Color.White
        Me.lblUntertitel.Name = "lblUntertitel"
        '
        'lblLizenz
        '
        Me.lblLizenz.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblLizenz, "lblLizenz")
        Me.lblLizenz.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblLizenz.Name = "lblLizenz"
        '
        'pbScanner
        '
        resources.ApplyResources(Me.pbScanner, "pbScanner")
        Me.pbScanner.Name = "pbScanner"
        Me.pbScanner.TabStop = False
        '
        'lblScanner
        '
        resources.ApplyResources(Me.lblScanner, "lblScanner")
        Me.lblScanner.Name = "lblScanner"
        '
        'frmRegPC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblScanner)
        Me.Controls.Add(Me.pbScanner)
        Me.Controls.Add(Me.cmdWeiter)
        Me.Controls.Add(Me.chkDeveloperMode)
        Me.Controls.Add(Me.lblBody)
        Me.Controls.Add(Me.cmdLiz)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Panel2)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegPC"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        CType(Me.pbScanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUntertitel As Label
    Friend WithEvents lblLizenz As Label
    Friend WithEvents lblBody As Label
    Friend WithEvents cmdLiz As Button
    Friend WithEvents cmdExit As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents chkDeveloperMode As CheckBox
    Friend WithEvents cmdWeiter As Button
    Friend WithEvents pbScanner As PictureBox
    Friend WithEvents lblScanner As Label
End Class
