<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_EB_Skin
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents gbDE As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_EB_Skin))
        Me.gbDE = New System.Windows.Forms.GroupBox()
        Me.rbSkin2 = New System.Windows.Forms.RadioButton()
        Me.rbSkin1 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbExSkin = New System.Windows.Forms.GroupBox()
        Me.SizeTrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkActSingleDestinations = New System.Windows.Forms.CheckBox()
        Me.ActPic7 = New System.Windows.Forms.PictureBox()
        Me.txtAct7 = New System.Windows.Forms.TextBox()
        Me.chkAct7 = New System.Windows.Forms.CheckBox()
        Me.ActPic4 = New System.Windows.Forms.PictureBox()
        Me.txtAct4 = New System.Windows.Forms.TextBox()
        Me.chkAct4 = New System.Windows.Forms.CheckBox()
        Me.ActPic1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProf3 = New System.Windows.Forms.ComboBox()
        Me.cboProf2 = New System.Windows.Forms.ComboBox()
        Me.cboProf1 = New System.Windows.Forms.ComboBox()
        Me.txtAction = New System.Windows.Forms.TextBox()
        Me.ActPic6 = New System.Windows.Forms.PictureBox()
        Me.ActPic5 = New System.Windows.Forms.PictureBox()
        Me.ActPic3 = New System.Windows.Forms.PictureBox()
        Me.ActPic2 = New System.Windows.Forms.PictureBox()
        Me.chkAction = New System.Windows.Forms.CheckBox()
        Me.txtPro = New System.Windows.Forms.TextBox()
        Me.chkPro = New System.Windows.Forms.CheckBox()
        Me.Linie2 = New System.Windows.Forms.Label()
        Me.Linie1 = New System.Windows.Forms.Label()
        Me.txtScanner = New System.Windows.Forms.TextBox()
        Me.chkScanner = New System.Windows.Forms.CheckBox()
        Me.txtPro3 = New System.Windows.Forms.TextBox()
        Me.chkPro3 = New System.Windows.Forms.CheckBox()
        Me.txtPro2 = New System.Windows.Forms.TextBox()
        Me.chkPro2 = New System.Windows.Forms.CheckBox()
        Me.txtPro1 = New System.Windows.Forms.TextBox()
        Me.chkPro1 = New System.Windows.Forms.CheckBox()
        Me.txtAct6 = New System.Windows.Forms.TextBox()
        Me.chkAct6 = New System.Windows.Forms.CheckBox()
        Me.txtAct5 = New System.Windows.Forms.TextBox()
        Me.chkAct5 = New System.Windows.Forms.CheckBox()
        Me.txtAct3 = New System.Windows.Forms.TextBox()
        Me.chkAct3 = New System.Windows.Forms.CheckBox()
        Me.txtAct2 = New System.Windows.Forms.TextBox()
        Me.chkAct2 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAct1 = New System.Windows.Forms.TextBox()
        Me.chkAct1 = New System.Windows.Forms.CheckBox()
        Me.chkGo3 = New System.Windows.Forms.CheckBox()
        Me.chkGo1 = New System.Windows.Forms.CheckBox()
        Me.picGo = New System.Windows.Forms.PictureBox()
        Me.chkGo2 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbDE.SuspendLayout()
        Me.gbExSkin.SuspendLayout()
        CType(Me.SizeTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActPic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDE
        '
        Me.gbDE.BackColor = System.Drawing.Color.Transparent
        Me.gbDE.Controls.Add(Me.rbSkin2)
        Me.gbDE.Controls.Add(Me.rbSkin1)
        Me.gbDE.Controls.Add(Me.Label2)
        Me.gbDE.Controls.Add(Me.gbExSkin)
        Me.gbDE.Controls.Add(Me.chkGo3)
        Me.gbDE.Controls.Add(Me.chkGo1)
        Me.gbDE.Controls.Add(Me.picGo)
        Me.gbDE.Controls.Add(Me.chkGo2)
        Me.gbDE.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.gbDE, "gbDE")
        Me.gbDE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE.Name = "gbDE"
        Me.gbDE.TabStop = False
        '
        'rbSkin2
        '
        resources.ApplyResources(Me.rbSkin2, "rbSkin2")
        Me.rbSkin2.Name = "rbSkin2"
        Me.rbSkin2.UseVisualStyleBackColor = True
        '
        'rbSkin1
        '
        resources.ApplyResources(Me.rbSkin1, "rbSkin1")
        Me.rbSkin1.Checked = True
        Me.rbSkin1.Name = "rbSkin1"
        Me.rbSkin1.TabStop = True
        Me.rbSkin1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'gbExSkin
        '
        Me.gbExSkin.Controls.Add(Me.SizeTrackBar1)
        Me.gbExSkin.Controls.Add(Me.Label5)
        Me.gbExSkin.Controls.Add(Me.chkActSingleDestinations)
        Me.gbExSkin.Controls.Add(Me.ActPic7)
        Me.gbExSkin.Controls.Add(Me.txtAct7)
        Me.gbExSkin.Controls.Add(Me.chkAct7)
        Me.gbExSkin.Controls.Add(Me.ActPic4)
        Me.gbExSkin.Controls.Add(Me.txtAct4)
        Me.gbExSkin.Controls.Add(Me.chkAct4)
        Me.gbExSkin.Controls.Add(Me.ActPic1)
        Me.gbExSkin.Controls.Add(Me.Label4)
        Me.gbExSkin.Controls.Add(Me.cboProf3)
        Me.gbExSkin.Controls.Add(Me.cboProf2)
        Me.gbExSkin.Controls.Add(Me.cboProf1)
        Me.gbExSkin.Controls.Add(Me.txtAction)
        Me.gbExSkin.Controls.Add(Me.ActPic6)
        Me.gbExSkin.Controls.Add(Me.ActPic5)
        Me.gbExSkin.Controls.Add(Me.ActPic3)
        Me.gbExSkin.Controls.Add(Me.ActPic2)
        Me.gbExSkin.Controls.Add(Me.chkAction)
        Me.gbExSkin.Controls.Add(Me.txtPro)
        Me.gbExSkin.Controls.Add(Me.chkPro)
        Me.gbExSkin.Controls.Add(Me.Linie2)
        Me.gbExSkin.Controls.Add(Me.Linie1)
        Me.gbExSkin.Controls.Add(Me.txtScanner)
        Me.gbExSkin.Controls.Add(Me.chkScanner)
        Me.gbExSkin.Controls.Add(Me.txtPro3)
        Me.gbExSkin.Controls.Add(Me.chkPro3)
        Me.gbExSkin.Controls.Add(Me.txtPro2)
        Me.gbExSkin.Controls.Add(Me.chkPro2)
        Me.gbExSkin.Controls.Add(Me.txtPro1)
        Me.gbExSkin.Controls.Add(Me.chkPro1)
        Me.gbExSkin.Controls.Add(Me.txtAct6)
        Me.gbExSkin.Controls.Add(Me.chkAct6)
        Me.gbExSkin.Controls.Add(Me.txtAct5)
        Me.gbExSkin.Controls.Add(Me.chkAct5)
        Me.gbExSkin.Controls.Add(Me.txtAct3)
        Me.gbExSkin.Controls.Add(Me.chkAct3)
        Me.gbExSkin.Controls.Add(Me.txtAct2)
        Me.gbExSkin.Controls.Add(Me.chkAct2)
        Me.gbExSkin.Controls.Add(Me.Label3)
        Me.gbExSkin.Controls.Add(Me.txtAct1)
        Me.gbExSkin.Controls.Add(Me.chkAct1)
        resources.ApplyResources(Me.gbExSkin, "gbExSkin")
        Me.gbExSkin.Name = "gbExSkin"
        Me.gbExSkin.TabStop = False
        '
        'SizeTrackBar1
        '
        resources.ApplyResources(Me.SizeTrackBar1, "SizeTrackBar1")
        Me.SizeTrackBar1.Maximum = 6
        Me.SizeTrackBar1.Name = "SizeTrackBar1"
        Me.SizeTrackBar1.SmallChange = 3
        Me.SizeTrackBar1.TickFrequency = 3
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Name = "Label5"
        '
        'chkActSingleDestinations
        '
        resources.ApplyResources(Me.chkActSingleDestinations, "chkActSingleDestinations")
        Me.chkActSingleDestinations.Name = "chkActSingleDestinations"
        Me.chkActSingleDestinations.UseVisualStyleBackColor = True
        '
        'ActPic7
        '
        resources.ApplyResources(Me.ActPic7, "ActPic7")
        Me.ActPic7.Image = My.Resources.Resources.ic_format_list_bulleted_black_24dp_1x
        Me.ActPic7.Name = "ActPic7"
        Me.ActPic7.TabStop = False
        '
        'txtAct7
        '
        resources.ApplyResources(Me.txtAct7, "txtAct7")
        Me.txtAct7.Name = "txtAct7"
        '
        'chkAct7
        '
        resources.ApplyResources(Me.chkAct7, "chkAct7")
        Me.chkAct7.Name = "chkAct7"
        Me.chkAct7.UseVisualStyleBackColor = True
        '
        'ActPic4
        '
        resources.ApplyResources(Me.ActPic4, "ActPic4")
        Me.ActPic4.Image = My.Resources.Resources.ralmetec_scanSend_24dp
        Me.ActPic4.Name = "ActPic4"
        Me.ActPic4.TabStop = False
        '
        'txtAct4
        '
        resources.ApplyResources(Me.txtAct4, "txtAct4")
        Me.txtAct4.Name = "txtAct4"
        '
        'chkAct4
        '
        resources.ApplyResources(Me.chkAct4, "chkAct4")
        Me.chkAct4.Name = "chkAct4"
        Me.chkAct4.UseVisualStyleBackColor = True
        '
        'ActPic1
        '
        resources.ApplyResources(Me.ActPic1, "ActPic1")
        Me.ActPic1.Image = My.Resources.Resources.ralmetec_scanReceive_24dp
        Me.ActPic1.Name = "ActPic1"
        Me.ActPic1.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Name = "Label4"
        '
        'cboProf3
        '
        Me.cboProf3.FormattingEnabled = True
        resources.ApplyResources(Me.cboProf3, "cboProf3")
        Me.cboProf3.Name = "cboProf3"
        '
        'cboProf2
        '
        Me.cboProf2.FormattingEnabled = True
        resources.ApplyResources(Me.cboProf2, "cboProf2")
        Me.cboProf2.Name = "cboProf2"
        '
        'cboProf1
        '
        Me.cboProf1.FormattingEnabled = True
        resources.ApplyResources(Me.cboProf1, "cboProf1")
        Me.cboProf1.Name = "cboProf1"
        '
        'txtAction
        '
        resources.ApplyResources(Me.txtAction, "txtAction")
        Me.txtAction.Name = "txtAction"
        '
        'ActPic6
        '
        resources.ApplyResources(Me.ActPic6, "ActPic6")
        Me.ActPic6.Image = My.Resources.Resources.ic_straighten_black_24dp_1x
        Me.ActPic6.Name = "ActPic6"
        Me.ActPic6.TabStop = False
        '
        'ActPic5
        '
        resources.ApplyResources(Me.ActPic5, "ActPic5")
        Me.ActPic5.Image = My.Resources.Resources.ic_update_black_24dp_1x
        Me.ActPic5.Name = "ActPic5"
        Me.ActPic5.TabStop = False
        '
        'ActPic3
        '
        resources.ApplyResources(Me.ActPic3, "ActPic3")
        Me.ActPic3.Image = My.Resources.Resources.ralmetec_scanDelete_24dp
        Me.ActPic3.Name = "ActPic3"
        Me.ActPic3.TabStop = False
        '
        'ActPic2
        '
        resources.ApplyResources(Me.ActPic2, "ActPic2")
        Me.ActPic2.Image = My.Resources.Resources.ic_playlist_play_black_24dp_1x
        Me.ActPic2.Name = "ActPic2"
        Me.ActPic2.TabStop = False
        '
        'chkAction
        '
        resources.ApplyResources(Me.chkAction, "chkAction")
        Me.chkAction.Name = "chkAction"
        Me.chkAction.UseVisualStyleBackColor = True
        '
        'txtPro
        '
        resources.ApplyResources(Me.txtPro, "txtPro")
        Me.txtPro.Name = "txtPro"
        '
        'chkPro
        '
        resources.ApplyResources(Me.chkPro, "chkPro")
        Me.chkPro.Name = "chkPro"
        Me.chkPro.UseVisualStyleBackColor = True
        '
        'Linie2
        '
        Me.Linie2.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Linie2, "Linie2")
        Me.Linie2.Name = "Linie2"
        '
        'Linie1
        '
        Me.Linie1.BackColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.Linie1, "Linie1")
        Me.Linie1.Name = "Linie1"
        '
        'txtScanner
        '
        resources.ApplyResources(Me.txtScanner, "txtScanner")
        Me.txtScanner.Name = "txtScanner"
        '
        'chkScanner
        '
        resources.ApplyResources(Me.chkScanner, "chkScanner")
        Me.chkScanner.Name = "chkScanner"
        Me.chkScanner.UseVisualStyleBackColor = True
        '
        'txtPro3
        '
        resources.ApplyResources(Me.txtPro3, "txtPro3")
        Me.txtPro3.Name = "txtPro3"
        '
        'chkPro3
        '
        resources.ApplyResources(Me.chkPro3, "chkPro3")
        Me.chkPro3.Name = "chkPro3"
        Me.chkPro3.UseVisualStyleBackColor = True
        '
        'txtPro2
        '
        resources.ApplyResources(Me.txtPro2, "txtPro2")
        Me.txtPro2.Name = "txtPro2"
        '
        'chkPro2
        '
        resources.ApplyResources(Me.chkPro2, "chkPro2")
        Me.chkPro2.Name = "chkPro2"
        Me.chkPro2.UseVisualStyleBackColor = True
        '
        'txtPro1
        '
        resources.ApplyResources(Me.txtPro1, "txtPro1")
        Me.txtPro1.Name = "txtPro1"
        '
        'chkPro1
        '
        resources.ApplyResources(Me.chkPro1, "chkPro1")
        Me.chkPro1.Name = "chkPro1"
        Me.chkPro1.UseVisualStyleBackColor = True
        '
        'txtAct6
        '
        resources.ApplyResources(Me.txtAct6, "txtAct6")
        Me.txtAct6.Name = "txtAct6"
        '
        'chkAct6
        '
        resources.ApplyResources(Me.chkAct6, "chkAct6")
        Me.chkAct6.Name = "chkAct6"
        Me.chkAct6.UseVisualStyleBackColor = True
        '
        'txtAct5
        '
        resources.ApplyResources(Me.txtAct5, "txtAct5")
        Me.txtAct5.Name = "txtAct5"
        '
        'chkAct5
        '
        resources.ApplyResources(Me.chkAct5, "chkAct5")
        Me.chkAct5.Name = "chkAct5"
        Me.chkAct5.UseVisualStyleBackColor = True
        '
        'txtAct3
        '
        resources.ApplyResources(Me.txtAct3, "txtAct3")
        Me.txtAct3.Name = "txtAct3"
        '
        'chkAct3
        '
        resources.ApplyResources(Me.chkAct3, "chkAct3")
        Me.chkAct3.Name = "chkAct3"
        Me.chkAct3.UseVisualStyleBackColor = True
        '
        'txtAct2
        '
        resources.ApplyResources(Me.txtAct2, "txtAct2")
        Me.txtAct2.Name = "txtAct2"
        '
        'chkAct2
        '
        resources.ApplyResources(Me.chkAct2, "chkAct2")
        Me.chkAct2.Name = "chkAct2"
        Me.chkAct2.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Name = "Label3"
        '
        'txtAct1
        '
        resources.ApplyResources(Me.txtAct1, "txtAct1")
        Me.txtAct1.Name = "txtAct1"
        '
        'chkAct1
        '
        resources.ApplyResources(Me.chkAct1, "chkAct1")
        Me.chkAct1.Name = "chkAct1"
        Me.chkAct1.UseVisualStyleBackColor = True
        '
        'chkGo3
        '
        resources.ApplyResources(Me.chkGo3, "chkGo3")
        Me.chkGo3.Name = "chkGo3"
        Me.chkGo3.UseVisualStyleBackColor = True
        '
        'chkGo1
        '
        resources.ApplyResources(Me.chkGo1, "chkGo1")
        Me.chkGo1.Name = "chkGo1"
        Me.chkGo1.UseVisualStyleBackColor = True
        '
        'picGo
        '
        resources.ApplyResources(Me.picGo, "picGo")
        Me.picGo.Image = My.Resources.Resources.goStart
        Me.picGo.Name = "picGo"
        Me.picGo.TabStop = False
        Me.picGo.UseWaitCursor = True
        '
        'chkGo2
        '
        resources.ApplyResources(Me.chkGo2, "chkGo2")
        Me.chkGo2.Name = "chkGo2"
        Me.chkGo2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'uc_EB_Skin
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_EB_Skin"
        Me.gbDE.ResumeLayout(False)
        Me.gbDE.PerformLayout()
        Me.gbExSkin.ResumeLayout(False)
        Me.gbExSkin.PerformLayout()
        CType(Me.SizeTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActPic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbExSkin As GroupBox
    Friend WithEvents chkGo1 As CheckBox
    Friend WithEvents chkGo3 As CheckBox
    Friend WithEvents chkGo2 As CheckBox
    Friend WithEvents picGo As PictureBox
    Friend WithEvents chkAction As CheckBox
    Friend WithEvents txtPro As TextBox
    Friend WithEvents chkPro As CheckBox
    Friend WithEvents Linie2 As Label
    Friend WithEvents Linie1 As Label
    Friend WithEvents txtScanner As TextBox
    Friend WithEvents chkScanner As CheckBox
    Friend WithEvents txtPro3 As TextBox
    Friend WithEvents chkPro3 As CheckBox
    Friend WithEvents txtPro2 As TextBox
    Friend WithEvents chkPro2 As CheckBox
    Friend WithEvents txtPro1 As TextBox
    Friend WithEvents chkPro1 As CheckBox
    Friend WithEvents txtAct6 As TextBox
    Friend WithEvents chkAct6 As CheckBox
    Friend WithEvents txtAct5 As TextBox
    Friend WithEvents chkAct5 As CheckBox
    Friend WithEvents txtAct3 As TextBox
    Friend WithEvents chkAct3 As CheckBox
    Friend WithEvents txtAct2 As TextBox
    Friend WithEvents chkAct2 As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtAct1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents chkAct1 As CheckBox
    Friend WithEvents txtAction As TextBox
    Friend WithEvents ActPic6 As PictureBox
    Friend WithEvents ActPic5 As PictureBox
    Friend WithEvents ActPic3 As PictureBox
    Friend WithEvents ActPic2 As PictureBox
    Friend WithEvents ActPic1 As PictureBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents rbSkin2 As RadioButton
    Friend WithEvents rbSkin1 As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents cboProf3 As ComboBox
    Friend WithEvents cboProf2 As ComboBox
    Friend WithEvents cboProf1 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ActPic4 As PictureBox
    Friend WithEvents txtAct4 As TextBox
    Friend WithEvents chkAct4 As CheckBox
    Friend WithEvents ActPic7 As PictureBox
    Friend WithEvents txtAct7 As TextBox
    Friend WithEvents chkAct7 As CheckBox
    Friend WithEvents chkActSingleDestinations As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SizeTrackBar1 As System.Windows.Forms.TrackBar
End Class
