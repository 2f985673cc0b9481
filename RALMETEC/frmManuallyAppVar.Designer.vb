<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManuallyAppVar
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManuallyAppVar))
        Me.cmdOk = New System.Windows.Forms.Button
        Me.gbApp = New System.Windows.Forms.GroupBox
        Me.FolderBrowse10_Button = New System.Windows.Forms.Button
        Me.FolderBrowse9_Button = New System.Windows.Forms.Button
        Me.FolderBrowse8_Button = New System.Windows.Forms.Button
        Me.FolderBrowse7_Button = New System.Windows.Forms.Button
        Me.FolderBrowse6_Button = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.lbl9 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txtV10_Value = New System.Windows.Forms.TextBox
        Me.txtV9_Value = New System.Windows.Forms.TextBox
        Me.txtV8_Value = New System.Windows.Forms.TextBox
        Me.txtV7_Value = New System.Windows.Forms.TextBox
        Me.txtV6_Value = New System.Windows.Forms.TextBox
        Me.FolderBrowse5_Button = New System.Windows.Forms.Button
        Me.FolderBrowse4_Button = New System.Windows.Forms.Button
        Me.FolderBrowse3_Button = New System.Windows.Forms.Button
        Me.FolderBrowse2_Button = New System.Windows.Forms.Button
        Me.FolderBrowse1_Button = New System.Windows.Forms.Button
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txtV5_Value = New System.Windows.Forms.TextBox
        Me.txtV4_Value = New System.Windows.Forms.TextBox
        Me.txtV3_Value = New System.Windows.Forms.TextBox
        Me.txtV2_Value = New System.Windows.Forms.TextBox
        Me.txtV1_Value = New System.Windows.Forms.TextBox
        Me.pnHead = New System.Windows.Forms.Panel
        Me.lblHead2 = New System.Windows.Forms.Label
        Me.lblHead = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.pnBack = New System.Windows.Forms.Panel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.gbApp.SuspendLayout()
        Me.pnHead.SuspendLayout()
        Me.pnBack.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'gbApp
        '
        Me.gbApp.Controls.Add(Me.FolderBrowse10_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse9_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse8_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse7_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse6_Button)
        Me.gbApp.Controls.Add(Me.lbl10)
        Me.gbApp.Controls.Add(Me.lbl9)
        Me.gbApp.Controls.Add(Me.lbl8)
        Me.gbApp.Controls.Add(Me.lbl7)
        Me.gbApp.Controls.Add(Me.lbl6)
        Me.gbApp.Controls.Add(Me.txtV10_Value)
        Me.gbApp.Controls.Add(Me.txtV9_Value)
        Me.gbApp.Controls.Add(Me.txtV8_Value)
        Me.gbApp.Controls.Add(Me.txtV7_Value)
        Me.gbApp.Controls.Add(Me.txtV6_Value)
        Me.gbApp.Controls.Add(Me.FolderBrowse5_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse4_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse3_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse2_Button)
        Me.gbApp.Controls.Add(Me.FolderBrowse1_Button)
        Me.gbApp.Controls.Add(Me.lbl5)
        Me.gbApp.Controls.Add(Me.lbl4)
        Me.gbApp.Controls.Add(Me.lbl3)
        Me.gbApp.Controls.Add(Me.lbl2)
        Me.gbApp.Controls.Add(Me.lbl1)
        Me.gbApp.Controls.Add(Me.txtV5_Value)
        Me.gbApp.Controls.Add(Me.txtV4_Value)
        Me.gbApp.Controls.Add(Me.txtV3_Value)
        Me.gbApp.Controls.Add(Me.txtV2_Value)
        Me.gbApp.Controls.Add(Me.txtV1_Value)
        resources.ApplyResources(Me.gbApp, "gbApp")
        Me.gbApp.Name = "gbApp"
        Me.gbApp.TabStop = False
        '
        'FolderBrowse10_Button
        '
        Me.FolderBrowse10_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse10_Button, "FolderBrowse10_Button")
        Me.FolderBrowse10_Button.Name = "FolderBrowse10_Button"
        Me.FolderBrowse10_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse9_Button
        '
        Me.FolderBrowse9_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse9_Button, "FolderBrowse9_Button")
        Me.FolderBrowse9_Button.Name = "FolderBrowse9_Button"
        Me.FolderBrowse9_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse8_Button
        '
        Me.FolderBrowse8_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse8_Button, "FolderBrowse8_Button")
        Me.FolderBrowse8_Button.Name = "FolderBrowse8_Button"
        Me.FolderBrowse8_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse7_Button
        '
        Me.FolderBrowse7_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse7_Button, "FolderBrowse7_Button")
        Me.FolderBrowse7_Button.Name = "FolderBrowse7_Button"
        Me.FolderBrowse7_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse6_Button
        '
        Me.FolderBrowse6_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse6_Button, "FolderBrowse6_Button")
        Me.FolderBrowse6_Button.Name = "FolderBrowse6_Button"
        Me.FolderBrowse6_Button.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        resources.ApplyResources(Me.lbl10, "lbl10")
        Me.lbl10.Name = "lbl10"
        '
        'lbl9
        '
        resources.ApplyResources(Me.lbl9, "lbl9")
        Me.lbl9.Name = "lbl9"
        '
        'lbl8
        '
        resources.ApplyResources(Me.lbl8, "lbl8")
        Me.lbl8.Name = "lbl8"
        '
        'lbl7
        '
        resources.ApplyResources(Me.lbl7, "lbl7")
        Me.lbl7.Name = "lbl7"
        '
        'lbl6
        '
        resources.ApplyResources(Me.lbl6, "lbl6")
        Me.lbl6.Name = "lbl6"
        '
        'txtV10_Value
        '
        resources.ApplyResources(Me.txtV10_Value, "txtV10_Value")
        Me.txtV10_Value.Name = "txtV10_Value"
        Me.txtV10_Value.Tag = ""
        '
        'txtV9_Value
        '
        resources.ApplyResources(Me.txtV9_Value, "txtV9_Value")
        Me.txtV9_Value.Name = "txtV9_Value"
        Me.txtV9_Value.Tag = ""
        '
        'txtV8_Value
        '
        resources.ApplyResources(Me.txtV8_Value, "txtV8_Value")
        Me.txtV8_Value.Name = "txtV8_Value"
        Me.txtV8_Value.Tag = ""
        '
        'txtV7_Value
        '
        resources.ApplyResources(Me.txtV7_Value, "txtV7_Value")
        Me.txtV7_Value.Name = "txtV7_Value"
        Me.txtV7_Value.Tag = ""
        '
        'txtV6_Value
        '
        resources.ApplyResources(Me.txtV6_Value, "txtV6_Value")
        Me.txtV6_Value.Name = "txtV6_Value"
        Me.txtV6_Value.Tag = ""
        '
        'FolderBrowse5_Button
        '
        Me.FolderBrowse5_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse5_Button, "FolderBrowse5_Button")
        Me.FolderBrowse5_Button.Name = "FolderBrowse5_Button"
        Me.FolderBrowse5_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse4_Button
        '
        Me.FolderBrowse4_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse4_Button, "FolderBrowse4_Button")
        Me.FolderBrowse4_Button.Name = "FolderBrowse4_Button"
        Me.FolderBrowse4_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse3_Button
        '
        Me.FolderBrowse3_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse3_Button, "FolderBrowse3_Button")
        Me.FolderBrowse3_Button.Name = "FolderBrowse3_Button"
        Me.FolderBrowse3_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse2_Button
        '
        Me.FolderBrowse2_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse2_Button, "FolderBrowse2_Button")
        Me.FolderBrowse2_Button.Name = "FolderBrowse2_Button"
        Me.FolderBrowse2_Button.UseVisualStyleBackColor = True
        '
        'FolderBrowse1_Button
        '
        Me.FolderBrowse1_Button.Image = My.Resources.Resources.folder1
        resources.ApplyResources(Me.FolderBrowse1_Button, "FolderBrowse1_Button")
        Me.FolderBrowse1_Button.Name = "FolderBrowse1_Button"
        Me.FolderBrowse1_Button.UseVisualStyleBackColor = True
        '
        'lbl5
        '
        resources.ApplyResources(Me.lbl5, "lbl5")
        Me.lbl5.Name = "lbl5"
        '
        'lbl4
        '
        resources.ApplyResources(Me.lbl4, "lbl4")
        Me.lbl4.Name = "lbl4"
        '
        'lbl3
        '
        resources.ApplyResources(Me.lbl3, "lbl3")
        Me.lbl3.Name = "lbl3"
        '
        'lbl2
        '
        resources.ApplyResources(Me.lbl2, "lbl2")
        Me.lbl2.Name = "lbl2"
        '
        'lbl1
        '
        resources.ApplyResources(Me.lbl1, "lbl1")
        Me.lbl1.Name = "lbl1"
        '
        'txtV5_Value
        '
        resources.ApplyResources(Me.txtV5_Value, "txtV5_Value")
        Me.txtV5_Value.Name = "txtV5_Value"
        Me.txtV5_Value.Tag = ""
        '
        'txtV4_Value
        '
        resources.ApplyResources(Me.txtV4_Value, "txtV4_Value")
        Me.txtV4_Value.Name = "txtV4_Value"
        Me.txtV4_Value.Tag = ""
        '
        'txtV3_Value
        '
        resources.ApplyResources(Me.txtV3_Value, "txtV3_Value")
        Me.txtV3_Value.Name = "txtV3_Value"
        Me.txtV3_Value.Tag = ""
        '
        'txtV2_Value
        '
        resources.ApplyResources(Me.txtV2_Value, "txtV2_Value")
        Me.txtV2_Value.Name = "txtV2_Value"
        Me.txtV2_Value.Tag = ""
        '
        'txtV1_Value
        '
        resources.ApplyResources(Me.txtV1_Value, "txtV1_Value")
        Me.txtV1_Value.Name = "txtV1_Value"
        Me.txtV1_Value.Tag = ""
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
        Me.pnBack.Controls.Add(Me.cmdOk)
        Me.pnBack.Controls.Add(Me.cmdExit)
        Me.pnBack.Controls.Add(Me.gbApp)
        resources.ApplyResources(Me.pnBack, "pnBack")
        Me.pnBack.Name = "pnBack"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmManuallyAppVar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnBack)
        Me.Controls.Add(Me.pnHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmManuallyAppVar"
        Me.gbApp.ResumeLayout(False)
        Me.gbApp.PerformLayout()
        Me.pnHead.ResumeLayout(False)
        Me.pnHead.PerformLayout()
        Me.pnBack.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents gbApp As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtV5_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV4_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV3_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV2_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV1_Value As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents pnHead As System.Windows.Forms.Panel
    Friend WithEvents lblHead2 As System.Windows.Forms.Label
    Friend WithEvents lblHead As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents pnBack As System.Windows.Forms.Panel
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents FolderBrowse1_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents FolderBrowse5_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse4_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse3_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse2_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse10_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse9_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse8_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse7_Button As System.Windows.Forms.Button
    Friend WithEvents FolderBrowse6_Button As System.Windows.Forms.Button
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txtV10_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV9_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV8_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV7_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtV6_Value As System.Windows.Forms.TextBox
End Class
