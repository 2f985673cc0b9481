<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContainer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContainer))
        Me.pnBody = New System.Windows.Forms.Panel()
        Me.pnFoot = New System.Windows.Forms.Panel()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.pnHead = New System.Windows.Forms.Panel()
        Me.lblHead2 = New System.Windows.Forms.Label()
        Me.lblHead = New System.Windows.Forms.Label()
        Me.pnFoot.SuspendLayout()
        Me.pnHead.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnBody
        '
        Me.pnBody.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnBody.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pnBody, "pnBody")
        Me.pnBody.Name = "pnBody"
        '
        'pnFoot
        '
        Me.pnFoot.BackColor = System.Drawing.Color.Gainsboro
        Me.pnFoot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnFoot.Controls.Add(Me.cmd1)
        Me.pnFoot.Controls.Add(Me.cmd2)
        Me.pnFoot.Controls.Add(Me.cmd3)
        resources.ApplyResources(Me.pnFoot, "pnFoot")
        Me.pnFoot.Name = "pnFoot"
        '
        'cmd1
        '
        resources.ApplyResources(Me.cmd1, "cmd1")
        Me.cmd1.Name = "cmd1"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        resources.ApplyResources(Me.cmd2, "cmd2")
        Me.cmd2.Image = My.Resources.Resources.stopImg
        Me.cmd2.Name = "cmd2"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        resources.ApplyResources(Me.cmd3, "cmd3")
        Me.cmd3.Image = My.Resources.Resources.check
        Me.cmd3.Name = "cmd3"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'pnHead
        '
        Me.pnHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pnHead.Controls.Add(Me.lblHead2)
        Me.pnHead.Controls.Add(Me.lblHead)
        resources.ApplyResources(Me.pnHead, "pnHead")
        Me.pnHead.Name = "pnHead"
        '
        'lblHead2
        '
        resources.ApplyResources(Me.lblHead2, "lblHead2")
        Me.lblHead2.BackColor = System.Drawing.Color.Transparent
        Me.lblHead2.ForeColor = System.Drawing.Color.White
        Me.lblHead2.Name = "lblHead2"
        '
        'lblHead
        '
        resources.ApplyResources(Me.lblHead, "lblHead")
        Me.lblHead.BackColor = System.Drawing.Color.Transparent
        Me.lblHead.ForeColor = System.Drawing.Color.DarkOrange
        Me.lblHead.Name = "lblHead"
        '
        'frmContainer
        '
        Me.AcceptButton = Me.cmd3
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnBody)
        Me.Controls.Add(Me.pnFoot)
        Me.Controls.Add(Me.pnHead)
        Me.KeyPreview = True
        Me.Name = "frmContainer"
        Me.pnFoot.ResumeLayout(False)
        Me.pnHead.ResumeLayout(False)
        Me.pnHead.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnHead As System.Windows.Forms.Panel
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents pnBody As System.Windows.Forms.Panel
    Friend WithEvents pnFoot As System.Windows.Forms.Panel
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
End Class
