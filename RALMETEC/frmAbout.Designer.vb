<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.pnBody = New System.Windows.Forms.Panel()
        Me.llInfo = New System.Windows.Forms.LinkLabel()
        Me.lblCopy = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblProgramm = New System.Windows.Forms.Label()
        Me.lblVersionLabel = New System.Windows.Forms.Label()
        Me.lblProgrammLabel = New System.Windows.Forms.Label()
        Me.lblProduct2 = New System.Windows.Forms.Label()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.pnHead = New System.Windows.Forms.Panel()
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnBody.SuspendLayout()
        Me.pnHead.SuspendLayout()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnBody
        '
        Me.pnBody.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnBody.Controls.Add(Me.llInfo)
        Me.pnBody.Controls.Add(Me.lblCopy)
        Me.pnBody.Controls.Add(Me.cmdExit)
        Me.pnBody.Controls.Add(Me.lblVersion)
        Me.pnBody.Controls.Add(Me.lblProgramm)
        Me.pnBody.Controls.Add(Me.lblVersionLabel)
        Me.pnBody.Controls.Add(Me.lblProgrammLabel)
        Me.pnBody.Controls.Add(Me.lblProduct2)
        Me.pnBody.Controls.Add(Me.lblProduct)
        resources.ApplyResources(Me.pnBody, "pnBody")
        Me.pnBody.ForeColor = System.Drawing.Color.Black
        Me.pnBody.Name = "pnBody"
        '
        'llInfo
        '
        resources.ApplyResources(Me.llInfo, "llInfo")
        Me.llInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.llInfo.LinkColor = System.Drawing.Color.Black
        Me.llInfo.Name = "llInfo"
        Me.llInfo.TabStop = True
        '
        'lblCopy
        '
        resources.ApplyResources(Me.lblCopy, "lblCopy")
        Me.lblCopy.Name = "lblCopy"
        '
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'lblProgramm
        '
        resources.ApplyResources(Me.lblProgramm, "lblProgramm")
        Me.lblProgramm.Name = "lblProgramm"
        '
        'lblVersionLabel
        '
        resources.ApplyResources(Me.lblVersionLabel, "lblVersionLabel")
        Me.lblVersionLabel.Name = "lblVersionLabel"
        '
        'lblProgrammLabel
        '
        resources.ApplyResources(Me.lblProgrammLabel, "lblProgrammLabel")
        Me.lblProgrammLabel.Name = "lblProgrammLabel"
        '
        'lblProduct2
        '
        resources.ApplyResources(Me.lblProduct2, "lblProduct2")
        Me.lblProduct2.ForeColor = System.Drawing.Color.Black
        Me.lblProduct2.Name = "lblProduct2"
        '
        'lblProduct
        '
        resources.ApplyResources(Me.lblProduct, "lblProduct")
        Me.lblProduct.ForeColor = System.Drawing.Color.Black
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.UseMnemonic = False
        '
        'pnHead
        '
        Me.pnHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnHead.Controls.Add(Me.pbLogo)
        resources.ApplyResources(Me.pnHead, "pnHead")
        Me.pnHead.Name = "pnHead"
        '
        'pbLogo
        '
        Me.pbLogo.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.pbLogo, "pbLogo")
        Me.pbLogo.Image = My.Resources.Resources.Logo_Head1
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.TabStop = False
        '
        'frmAbout
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.pnHead)
        Me.Controls.Add(Me.pnBody)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmAbout"
        Me.pnBody.ResumeLayout(False)
        Me.pnBody.PerformLayout()
        Me.pnHead.ResumeLayout(False)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnBody As System.Windows.Forms.Panel
    Friend WithEvents pnHead As System.Windows.Forms.Panel
    Friend WithEvents lblProduct2 As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblProgramm As System.Windows.Forms.Label
    Friend WithEvents lblVersionLabel As System.Windows.Forms.Label
    Friend WithEvents lblProgrammLabel As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblCopy As System.Windows.Forms.Label
    Friend WithEvents llInfo As System.Windows.Forms.LinkLabel
End Class
