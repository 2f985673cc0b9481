<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandledErrorMessage
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHandledErrorMessage))
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnProfile = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.lblScanner = New System.Windows.Forms.Label()
        Me.picScanner = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnDetails = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblBody = New System.Windows.Forms.Label()
        Me.pnHead = New System.Windows.Forms.Panel()
        Me.pbError = New System.Windows.Forms.PictureBox()
        Me.lblHead = New System.Windows.Forms.Label()
        Me.pbWarnung = New System.Windows.Forms.PictureBox()
        Me.pnBottom.SuspendLayout()
        Me.pnProfile.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDetails.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.pnHead.SuspendLayout()
        CType(Me.pbError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbWarnung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnBottom
        '
        Me.pnBottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnBottom.Controls.Add(Me.cmdOk)
        resources.ApplyResources(Me.pnBottom, "pnBottom")
        Me.pnBottom.Name = "pnBottom"
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'pnProfile
        '
        Me.pnProfile.BackColor = System.Drawing.Color.Transparent
        Me.pnProfile.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.pnProfile, "pnProfile")
        Me.pnProfile.Name = "pnProfile"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.lblProfile)
        Me.GroupBox1.Controls.Add(Me.lblPort)
        Me.GroupBox1.Controls.Add(Me.lblScanner)
        Me.GroupBox1.Controls.Add(Me.picScanner)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblProfile
        '
        resources.ApplyResources(Me.lblProfile, "lblProfile")
        Me.lblProfile.Name = "lblProfile"
        '
        'lblPort
        '
        resources.ApplyResources(Me.lblPort, "lblPort")
        Me.lblPort.Name = "lblPort"
        '
        'lblScanner
        '
        resources.ApplyResources(Me.lblScanner, "lblScanner")
        Me.lblScanner.Name = "lblScanner"
        '
        'picScanner
        '
        Me.picScanner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picScanner.Image = My.Resources.Resources.scanner
        resources.ApplyResources(Me.picScanner, "picScanner")
        Me.picScanner.Name = "picScanner"
        Me.picScanner.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'pnDetails
        '
        Me.pnDetails.BackColor = System.Drawing.Color.Transparent
        Me.pnDetails.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.pnDetails, "pnDetails")
        Me.pnDetails.Name = "pnDetails"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.lblBody)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lblBody
        '
        Me.lblBody.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblBody, "lblBody")
        Me.lblBody.ForeColor = System.Drawing.Color.Black
        Me.lblBody.Name = "lblBody"
        '
        'pnHead
        '
        Me.pnHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        resources.ApplyResources(Me.pnHead, "pnHead")
        Me.pnHead.Controls.Add(Me.pbError)
        Me.pnHead.Controls.Add(Me.lblHead)
        Me.pnHead.Controls.Add(Me.pbWarnung)
        Me.pnHead.Name = "pnHead"
        '
        'pbError
        '
        Me.pbError.BackColor = System.Drawing.Color.Transparent
        Me.pbError.Image = My.Resources.Resources.errorImg
        resources.ApplyResources(Me.pbError, "pbError")
        Me.pbError.Name = "pbError"
        Me.pbError.TabStop = False
        '
        'lblHead
        '
        Me.lblHead.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.lblHead, "lblHead")
        Me.lblHead.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblHead.Name = "lblHead"
        '
        'pbWarnung
        '
        Me.pbWarnung.BackColor = System.Drawing.Color.Transparent
        Me.pbWarnung.Image = My.Resources.Resources.Warnung
        resources.ApplyResources(Me.pbWarnung, "pbWarnung")
        Me.pbWarnung.Name = "pbWarnung"
        Me.pbWarnung.TabStop = False
        '
        'frmHandledErrorMessage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.pnDetails)
        Me.Controls.Add(Me.pnProfile)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.pnHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmHandledErrorMessage"
        Me.pnBottom.ResumeLayout(False)
        Me.pnProfile.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picScanner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDetails.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.pnHead.ResumeLayout(False)
        CType(Me.pbError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbWarnung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pnProfile As System.Windows.Forms.Panel
    Friend WithEvents pnDetails As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picScanner As System.Windows.Forms.PictureBox
    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblScanner As System.Windows.Forms.Label
    Friend WithEvents pnHead As System.Windows.Forms.Panel
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents pbWarnung As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblBody As System.Windows.Forms.Label
    Friend WithEvents pbError As System.Windows.Forms.PictureBox
End Class
