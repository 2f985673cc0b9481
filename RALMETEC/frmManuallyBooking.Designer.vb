<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManuallyBooking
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManuallyBooking))
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.gbMan = New System.Windows.Forms.GroupBox()
        Me.lblMan16 = New System.Windows.Forms.Label()
        Me.txtMan16 = New System.Windows.Forms.TextBox()
        Me.lblMan15 = New System.Windows.Forms.Label()
        Me.txtMan15 = New System.Windows.Forms.TextBox()
        Me.lblMan14 = New System.Windows.Forms.Label()
        Me.txtMan14 = New System.Windows.Forms.TextBox()
        Me.lblMan13 = New System.Windows.Forms.Label()
        Me.txtMan13 = New System.Windows.Forms.TextBox()
        Me.lblMan12 = New System.Windows.Forms.Label()
        Me.txtMan12 = New System.Windows.Forms.TextBox()
        Me.lblMan11 = New System.Windows.Forms.Label()
        Me.txtMan11 = New System.Windows.Forms.TextBox()
        Me.lblMan10 = New System.Windows.Forms.Label()
        Me.lblMan9 = New System.Windows.Forms.Label()
        Me.lblMan8 = New System.Windows.Forms.Label()
        Me.txtMan10 = New System.Windows.Forms.TextBox()
        Me.txtMan9 = New System.Windows.Forms.TextBox()
        Me.txtMan8 = New System.Windows.Forms.TextBox()
        Me.txtMan7 = New System.Windows.Forms.TextBox()
        Me.txtMan6 = New System.Windows.Forms.TextBox()
        Me.txtMan5 = New System.Windows.Forms.TextBox()
        Me.txtMan4 = New System.Windows.Forms.TextBox()
        Me.txtMan3 = New System.Windows.Forms.TextBox()
        Me.txtMan2 = New System.Windows.Forms.TextBox()
        Me.lblMan7 = New System.Windows.Forms.Label()
        Me.lblMan6 = New System.Windows.Forms.Label()
        Me.lblMan5 = New System.Windows.Forms.Label()
        Me.lblMan4 = New System.Windows.Forms.Label()
        Me.lblMan3 = New System.Windows.Forms.Label()
        Me.lblMan2 = New System.Windows.Forms.Label()
        Me.lblMan1 = New System.Windows.Forms.Label()
        Me.txtMan1 = New System.Windows.Forms.TextBox()
        Me.pnHead = New System.Windows.Forms.Panel()
        Me.lblHead2 = New System.Windows.Forms.Label()
        Me.lblHead = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.pnBack = New System.Windows.Forms.Panel()
        Me.KeyPanel = New System.Windows.Forms.Panel()
        Me.gbMan.SuspendLayout()
        Me.pnHead.SuspendLayout()
        Me.pnBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Image = My.Resources.Resources.check
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.TabStop = False
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'gbMan
        '
        Me.gbMan.Controls.Add(Me.lblMan16)
        Me.gbMan.Controls.Add(Me.txtMan16)
        Me.gbMan.Controls.Add(Me.lblMan15)
        Me.gbMan.Controls.Add(Me.txtMan15)
        Me.gbMan.Controls.Add(Me.lblMan14)
        Me.gbMan.Controls.Add(Me.txtMan14)
        Me.gbMan.Controls.Add(Me.lblMan13)
        Me.gbMan.Controls.Add(Me.txtMan13)
        Me.gbMan.Controls.Add(Me.lblMan12)
        Me.gbMan.Controls.Add(Me.txtMan12)
        Me.gbMan.Controls.Add(Me.lblMan11)
        Me.gbMan.Controls.Add(Me.txtMan11)
        Me.gbMan.Controls.Add(Me.lblMan10)
        Me.gbMan.Controls.Add(Me.lblMan9)
        Me.gbMan.Controls.Add(Me.lblMan8)
        Me.gbMan.Controls.Add(Me.txtMan10)
        Me.gbMan.Controls.Add(Me.txtMan9)
        Me.gbMan.Controls.Add(Me.txtMan8)
        Me.gbMan.Controls.Add(Me.txtMan7)
        Me.gbMan.Controls.Add(Me.txtMan6)
        Me.gbMan.Controls.Add(Me.txtMan5)
        Me.gbMan.Controls.Add(Me.txtMan4)
        Me.gbMan.Controls.Add(Me.txtMan3)
        Me.gbMan.Controls.Add(Me.txtMan2)
        Me.gbMan.Controls.Add(Me.lblMan7)
        Me.gbMan.Controls.Add(Me.lblMan6)
        Me.gbMan.Controls.Add(Me.lblMan5)
        Me.gbMan.Controls.Add(Me.lblMan4)
        Me.gbMan.Controls.Add(Me.lblMan3)
        Me.gbMan.Controls.Add(Me.lblMan2)
        Me.gbMan.Controls.Add(Me.lblMan1)
        Me.gbMan.Controls.Add(Me.txtMan1)
        Me.gbMan.Controls.Add(Me.KeyPanel)
        resources.ApplyResources(Me.gbMan, "gbMan")
        Me.gbMan.Name = "gbMan"
        Me.gbMan.TabStop = False
        '
        'lblMan16
        '
        resources.ApplyResources(Me.lblMan16, "lblMan16")
        Me.lblMan16.Name = "lblMan16"
        '
        'txtMan16
        '
        Me.txtMan16.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan16, "txtMan16")
        Me.txtMan16.Name = "txtMan16"
        Me.txtMan16.Tag = ""
        '
        'lblMan15
        '
        resources.ApplyResources(Me.lblMan15, "lblMan15")
        Me.lblMan15.Name = "lblMan15"
        '
        'txtMan15
        '
        Me.txtMan15.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan15, "txtMan15")
        Me.txtMan15.Name = "txtMan15"
        Me.txtMan15.Tag = ""
        '
        'lblMan14
        '
        resources.ApplyResources(Me.lblMan14, "lblMan14")
        Me.lblMan14.Name = "lblMan14"
        '
        'txtMan14
        '
        Me.txtMan14.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan14, "txtMan14")
        Me.txtMan14.Name = "txtMan14"
        Me.txtMan14.Tag = ""
        '
        'lblMan13
        '
        resources.ApplyResources(Me.lblMan13, "lblMan13")
        Me.lblMan13.Name = "lblMan13"
        '
        'txtMan13
        '
        Me.txtMan13.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan13, "txtMan13")
        Me.txtMan13.Name = "txtMan13"
        Me.txtMan13.Tag = ""
        '
        'lblMan12
        '
        resources.ApplyResources(Me.lblMan12, "lblMan12")
        Me.lblMan12.Name = "lblMan12"
        '
        'txtMan12
        '
        Me.txtMan12.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan12, "txtMan12")
        Me.txtMan12.Name = "txtMan12"
        Me.txtMan12.Tag = ""
        '
        'lblMan11
        '
        resources.ApplyResources(Me.lblMan11, "lblMan11")
        Me.lblMan11.Name = "lblMan11"
        '
        'txtMan11
        '
        Me.txtMan11.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan11, "txtMan11")
        Me.txtMan11.Name = "txtMan11"
        Me.txtMan11.Tag = ""
        '
        'lblMan10
        '
        resources.ApplyResources(Me.lblMan10, "lblMan10")
        Me.lblMan10.Name = "lblMan10"
        '
        'lblMan9
        '
        resources.ApplyResources(Me.lblMan9, "lblMan9")
        Me.lblMan9.Name = "lblMan9"
        '
        'lblMan8
        '
        resources.ApplyResources(Me.lblMan8, "lblMan8")
        Me.lblMan8.Name = "lblMan8"
        '
        'txtMan10
        '
        Me.txtMan10.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan10, "txtMan10")
        Me.txtMan10.Name = "txtMan10"
        Me.txtMan10.Tag = ""
        '
        'txtMan9
        '
        Me.txtMan9.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan9, "txtMan9")
        Me.txtMan9.Name = "txtMan9"
        Me.txtMan9.Tag = ""
        '
        'txtMan8
        '
        Me.txtMan8.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan8, "txtMan8")
        Me.txtMan8.Name = "txtMan8"
        Me.txtMan8.Tag = ""
        '
        'txtMan7
        '
        Me.txtMan7.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan7, "txtMan7")
        Me.txtMan7.Name = "txtMan7"
        Me.txtMan7.Tag = ""
        '
        'txtMan6
        '
        Me.txtMan6.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan6, "txtMan6")
        Me.txtMan6.Name = "txtMan6"
        Me.txtMan6.Tag = ""
        '
        'txtMan5
        '
        Me.txtMan5.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan5, "txtMan5")
        Me.txtMan5.Name = "txtMan5"
        Me.txtMan5.Tag = ""
        '
        'txtMan4
        '
        Me.txtMan4.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan4, "txtMan4")
        Me.txtMan4.Name = "txtMan4"
        Me.txtMan4.Tag = ""
        '
        'txtMan3
        '
        Me.txtMan3.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan3, "txtMan3")
        Me.txtMan3.Name = "txtMan3"
        Me.txtMan3.Tag = ""
        '
        'txtMan2
        '
        Me.txtMan2.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan2, "txtMan2")
        Me.txtMan2.Name = "txtMan2"
        Me.txtMan2.Tag = ""
        '
        'lblMan7
        '
        resources.ApplyResources(Me.lblMan7, "lblMan7")
        Me.lblMan7.Name = "lblMan7"
        '
        'lblMan6
        '
        resources.ApplyResources(Me.lblMan6, "lblMan6")
        Me.lblMan6.Name = "lblMan6"
        '
        'lblMan5
        '
        resources.ApplyResources(Me.lblMan5, "lblMan5")
        Me.lblMan5.Name = "lblMan5"
        '
        'lblMan4
        '
        resources.ApplyResources(Me.lblMan4, "lblMan4")
        Me.lblMan4.Name = "lblMan4"
        '
        'lblMan3
        '
        resources.ApplyResources(Me.lblMan3, "lblMan3")
        Me.lblMan3.Name = "lblMan3"
        '
        'lblMan2
        '
        resources.ApplyResources(Me.lblMan2, "lblMan2")
        Me.lblMan2.Name = "lblMan2"
        '
        'lblMan1
        '
        resources.ApplyResources(Me.lblMan1, "lblMan1")
        Me.lblMan1.Name = "lblMan1"
        '
        'txtMan1
        '
        Me.txtMan1.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.txtMan1, "txtMan1")
        Me.txtMan1.Name = "txtMan1"
        Me.txtMan1.Tag = ""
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
        'cmdExit
        '
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.TabStop = False
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'pnBack
        '
        Me.pnBack.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnBack.Controls.Add(Me.gbMan)
        Me.pnBack.Controls.Add(Me.cmdOk)
        Me.pnBack.Controls.Add(Me.cmdExit)
        resources.ApplyResources(Me.pnBack, "pnBack")
        Me.pnBack.Name = "pnBack"
        '
        'KeyPanel
        '
        Me.KeyPanel.BackColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.KeyPanel, "KeyPanel")
        Me.KeyPanel.Name = "KeyPanel"
        '
        'frmManuallyBooking
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnBack)
        Me.Controls.Add(Me.pnHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmManuallyBooking"
        Me.gbMan.ResumeLayout(False)
        Me.gbMan.PerformLayout()
        Me.pnHead.ResumeLayout(False)
        Me.pnHead.PerformLayout()
        Me.pnBack.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOk As Button
    Friend WithEvents gbMan As GroupBox
    Friend WithEvents lblMan1 As Label
    Friend WithEvents txtMan1 As TextBox
    Friend WithEvents pnHead As Panel
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents txtMan9 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan8 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan7 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan6 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan5 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan4 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMan2 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan7 As System.Windows.Forms.Label
    Friend WithEvents lblMan6 As System.Windows.Forms.Label
    Friend WithEvents lblMan5 As System.Windows.Forms.Label
    Friend WithEvents lblMan4 As System.Windows.Forms.Label
    Friend WithEvents lblMan3 As System.Windows.Forms.Label
    Friend WithEvents lblMan2 As System.Windows.Forms.Label
    Friend WithEvents lblMan10 As System.Windows.Forms.Label
    Friend WithEvents lblMan9 As System.Windows.Forms.Label
    Friend WithEvents lblMan8 As System.Windows.Forms.Label
    Friend WithEvents txtMan10 As System.Windows.Forms.TextBox
    Friend WithEvents pnBack As System.Windows.Forms.Panel
    Friend WithEvents lblMan16 As System.Windows.Forms.Label
    Friend WithEvents txtMan16 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan15 As System.Windows.Forms.Label
    Friend WithEvents txtMan15 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan14 As System.Windows.Forms.Label
    Friend WithEvents txtMan14 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan13 As System.Windows.Forms.Label
    Friend WithEvents txtMan13 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan12 As System.Windows.Forms.Label
    Friend WithEvents txtMan12 As System.Windows.Forms.TextBox
    Friend WithEvents lblMan11 As System.Windows.Forms.Label
    Friend WithEvents txtMan11 As System.Windows.Forms.TextBox
    Friend WithEvents KeyPanel As System.Windows.Forms.Panel
End Class
