<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFieldProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFieldProperties))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lbDeSubstringEnd = New System.Windows.Forms.Label()
        Me.txtDeSubstringEnd = New System.Windows.Forms.TextBox()
        Me.txtDeSubstringChar = New System.Windows.Forms.TextBox()
        Me.lbDeSubstringSep = New System.Windows.Forms.Label()
        Me.txtDeSubstringSep = New System.Windows.Forms.TextBox()
        Me.txtDeSubstringField = New System.Windows.Forms.TextBox()
        Me.rbDeSubstringChar = New System.Windows.Forms.RadioButton()
        Me.rbDeSubstringField = New System.Windows.Forms.RadioButton()
        Me.rbDeSubstringPos = New System.Windows.Forms.RadioButton()
        Me.lblHelpDE3 = New System.Windows.Forms.Label()
        Me.chkDeSubstring = New System.Windows.Forms.CheckBox()
        Me.lbDeSubstringLen = New System.Windows.Forms.Label()
        Me.txtDeSubstringLen = New System.Windows.Forms.TextBox()
        Me.txtDeSubstringVon = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblHelpDE4 = New System.Windows.Forms.Label()
        Me.chkDeFormat = New System.Windows.Forms.CheckBox()
        Me.cmdDeFormat = New System.Windows.Forms.Button()
        Me.txtDeFormatString = New System.Windows.Forms.TextBox()
        Me.lbDeFormatString = New System.Windows.Forms.Label()
        Me.chkDeFormatLeftAlign = New System.Windows.Forms.CheckBox()
        Me.lbDeFormatFix = New System.Windows.Forms.Label()
        Me.txtDeFormatFix = New System.Windows.Forms.TextBox()
        Me.txtDeHeader = New System.Windows.Forms.TextBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.chkDeGroup = New System.Windows.Forms.CheckBox()
        Me.chkDeSummarise = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblError = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCheckResult = New System.Windows.Forms.TextBox()
        Me.txtTestWert = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkDeAnzeige = New System.Windows.Forms.CheckBox()
        Me.chkDeEnabled = New System.Windows.Forms.CheckBox()
        Me.lblHelpDE2 = New System.Windows.Forms.Label()
        Me.cmdDeVar = New System.Windows.Forms.Button()
        Me.txtDeVariable = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblHelpDE1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblHelpDE6 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.lblHelpDE5 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDeThen5 = New System.Windows.Forms.ComboBox()
        Me.txtDEWenn5 = New System.Windows.Forms.TextBox()
        Me.cboDeThen4 = New System.Windows.Forms.ComboBox()
        Me.txtDEWenn4 = New System.Windows.Forms.TextBox()
        Me.cboDeThen3 = New System.Windows.Forms.ComboBox()
        Me.txtDEWenn3 = New System.Windows.Forms.TextBox()
        Me.cboDeThen2 = New System.Windows.Forms.ComboBox()
        Me.txtDEWenn2 = New System.Windows.Forms.TextBox()
        Me.cboDeThen1 = New System.Windows.Forms.ComboBox()
        Me.txtDEWenn1 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHelpDE7 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.chkDeCheckNotOk_Send = New System.Windows.Forms.CheckBox()
        Me.txtDeCheckNotOk_Value = New System.Windows.Forms.TextBox()
        Me.cmdDeCheckVar3 = New System.Windows.Forms.Button()
        Me.txtDeCheckNotOk_Message = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkDeCheckNotOk_Message = New System.Windows.Forms.CheckBox()
        Me.chkDeCheckNotOk_Column = New System.Windows.Forms.CheckBox()
        Me.txtDeCheckNotOk_Column = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtDeCheckOk_Value = New System.Windows.Forms.TextBox()
        Me.cmdDeCheckVar2 = New System.Windows.Forms.Button()
        Me.txtDeCheckOk_Message = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkDeCheckOk_Message = New System.Windows.Forms.CheckBox()
        Me.chkDeCheckOk_Column = New System.Windows.Forms.CheckBox()
        Me.txtDeCheckOk_Column = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdDeCheckVar = New System.Windows.Forms.Button()
        Me.txtDeCheck = New System.Windows.Forms.TextBox()
        Me.chkDeCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbDeSubstringEnd)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringEnd)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringChar)
        Me.GroupBox2.Controls.Add(Me.lbDeSubstringSep)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringSep)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringField)
        Me.GroupBox2.Controls.Add(Me.rbDeSubstringChar)
        Me.GroupBox2.Controls.Add(Me.rbDeSubstringField)
        Me.GroupBox2.Controls.Add(Me.rbDeSubstringPos)
        Me.GroupBox2.Controls.Add(Me.lblHelpDE3)
        Me.GroupBox2.Controls.Add(Me.chkDeSubstring)
        Me.GroupBox2.Controls.Add(Me.lbDeSubstringLen)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringLen)
        Me.GroupBox2.Controls.Add(Me.txtDeSubstringVon)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'lbDeSubstringEnd
        '
        resources.ApplyResources(Me.lbDeSubstringEnd, "lbDeSubstringEnd")
        Me.lbDeSubstringEnd.Name = "lbDeSubstringEnd"
        '
        'txtDeSubstringEnd
        '
        resources.ApplyResources(Me.txtDeSubstringEnd, "txtDeSubstringEnd")
        Me.txtDeSubstringEnd.Name = "txtDeSubstringEnd"
        '
        'txtDeSubstringChar
        '
        resources.ApplyResources(Me.txtDeSubstringChar, "txtDeSubstringChar")
        Me.txtDeSubstringChar.Name = "txtDeSubstringChar"
        '
        'lbDeSubstringSep
        '
        resources.ApplyResources(Me.lbDeSubstringSep, "lbDeSubstringSep")
        Me.lbDeSubstringSep.Name = "lbDeSubstringSep"
        '
        'txtDeSubstringSep
        '
        resources.ApplyResources(Me.txtDeSubstringSep, "txtDeSubstringSep")
        Me.txtDeSubstringSep.Name = "txtDeSubstringSep"
        '
        'txtDeSubstringField
        '
        resources.ApplyResources(Me.txtDeSubstringField, "txtDeSubstringField")
        Me.txtDeSubstringField.Name = "txtDeSubstringField"
        '
        'rbDeSubstringChar
        '
        resources.ApplyResources(Me.rbDeSubstringChar, "rbDeSubstringChar")
        Me.rbDeSubstringChar.Name = "rbDeSubstringChar"
        Me.rbDeSubstringChar.UseVisualStyleBackColor = True
        '
        'rbDeSubstringField
        '
        resources.ApplyResources(Me.rbDeSubstringField, "rbDeSubstringField")
        Me.rbDeSubstringField.Name = "rbDeSubstringField"
        Me.rbDeSubstringField.UseVisualStyleBackColor = True
        '
        'rbDeSubstringPos
        '
        resources.ApplyResources(Me.rbDeSubstringPos, "rbDeSubstringPos")
        Me.rbDeSubstringPos.Checked = True
        Me.rbDeSubstringPos.Name = "rbDeSubstringPos"
        Me.rbDeSubstringPos.TabStop = True
        Me.rbDeSubstringPos.UseVisualStyleBackColor = True
        '
        'lblHelpDE3
        '
        resources.ApplyResources(Me.lblHelpDE3, "lblHelpDE3")
        Me.lblHelpDE3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE3.Name = "lblHelpDE3"
        '
        'chkDeSubstring
        '
        resources.ApplyResources(Me.chkDeSubstring, "chkDeSubstring")
        Me.chkDeSubstring.Name = "chkDeSubstring"
        Me.chkDeSubstring.UseVisualStyleBackColor = True
        '
        'lbDeSubstringLen
        '
        resources.ApplyResources(Me.lbDeSubstringLen, "lbDeSubstringLen")
        Me.lbDeSubstringLen.Name = "lbDeSubstringLen"
        '
        'txtDeSubstringLen
        '
        resources.ApplyResources(Me.txtDeSubstringLen, "txtDeSubstringLen")
        Me.txtDeSubstringLen.Name = "txtDeSubstringLen"
        '
        'txtDeSubstringVon
        '
        resources.ApplyResources(Me.txtDeSubstringVon, "txtDeSubstringVon")
        Me.txtDeSubstringVon.Name = "txtDeSubstringVon"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblHelpDE4)
        Me.GroupBox1.Controls.Add(Me.chkDeFormat)
        Me.GroupBox1.Controls.Add(Me.cmdDeFormat)
        Me.GroupBox1.Controls.Add(Me.txtDeFormatString)
        Me.GroupBox1.Controls.Add(Me.lbDeFormatString)
        Me.GroupBox1.Controls.Add(Me.chkDeFormatLeftAlign)
        Me.GroupBox1.Controls.Add(Me.lbDeFormatFix)
        Me.GroupBox1.Controls.Add(Me.txtDeFormatFix)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblHelpDE4
        '
        resources.ApplyResources(Me.lblHelpDE4, "lblHelpDE4")
        Me.lblHelpDE4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE4.Name = "lblHelpDE4"
        '
        'chkDeFormat
        '
        resources.ApplyResources(Me.chkDeFormat, "chkDeFormat")
        Me.chkDeFormat.Name = "chkDeFormat"
        Me.chkDeFormat.UseVisualStyleBackColor = True
        '
        'cmdDeFormat
        '
        Me.cmdDeFormat.Image = My.Resources.Resources.formatInsert
        resources.ApplyResources(Me.cmdDeFormat, "cmdDeFormat")
        Me.cmdDeFormat.Name = "cmdDeFormat"
        Me.cmdDeFormat.UseVisualStyleBackColor = True
        '
        'txtDeFormatString
        '
        resources.ApplyResources(Me.txtDeFormatString, "txtDeFormatString")
        Me.txtDeFormatString.Name = "txtDeFormatString"
        '
        'lbDeFormatString
        '
        resources.ApplyResources(Me.lbDeFormatString, "lbDeFormatString")
        Me.lbDeFormatString.Name = "lbDeFormatString"
        '
        'chkDeFormatLeftAlign
        '
        resources.ApplyResources(Me.chkDeFormatLeftAlign, "chkDeFormatLeftAlign")
        Me.chkDeFormatLeftAlign.Name = "chkDeFormatLeftAlign"
        Me.chkDeFormatLeftAlign.UseVisualStyleBackColor = True
        '
        'lbDeFormatFix
        '
        resources.ApplyResources(Me.lbDeFormatFix, "lbDeFormatFix")
        Me.lbDeFormatFix.Name = "lbDeFormatFix"
        '
        'txtDeFormatFix
        '
        resources.ApplyResources(Me.txtDeFormatFix, "txtDeFormatFix")
        Me.txtDeFormatFix.Name = "txtDeFormatFix"
        '
        'txtDeHeader
        '
        resources.ApplyResources(Me.txtDeHeader, "txtDeHeader")
        Me.txtDeHeader.Name = "txtDeHeader"
        '
        'cmdOk
        '
        Me.cmdOk.Image = My.Resources.Resources.check
        resources.ApplyResources(Me.cmdOk, "cmdOk")
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Image = My.Resources.Resources.stopImg
        resources.ApplyResources(Me.cmdExit, "cmdExit")
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'chkDeGroup
        '
        resources.ApplyResources(Me.chkDeGroup, "chkDeGroup")
        Me.chkDeGroup.Name = "chkDeGroup"
        Me.chkDeGroup.UseVisualStyleBackColor = True
        '
        'chkDeSummarise
        '
        resources.ApplyResources(Me.chkDeSummarise, "chkDeSummarise")
        Me.chkDeSummarise.Name = "chkDeSummarise"
        Me.chkDeSummarise.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblError)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtCheckResult)
        Me.GroupBox3.Controls.Add(Me.txtTestWert)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.OrangeRed
        resources.ApplyResources(Me.lblError, "lblError")
        Me.lblError.ForeColor = System.Drawing.Color.White
        Me.lblError.Name = "lblError"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtCheckResult
        '
        resources.ApplyResources(Me.txtCheckResult, "txtCheckResult")
        Me.txtCheckResult.ForeColor = System.Drawing.Color.MidnightBlue
        Me.txtCheckResult.Name = "txtCheckResult"
        '
        'txtTestWert
        '
        resources.ApplyResources(Me.txtTestWert, "txtTestWert")
        Me.txtTestWert.Name = "txtTestWert"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkDeAnzeige)
        Me.GroupBox5.Controls.Add(Me.chkDeEnabled)
        Me.GroupBox5.Controls.Add(Me.lblHelpDE2)
        Me.GroupBox5.Controls.Add(Me.cmdDeVar)
        Me.GroupBox5.Controls.Add(Me.txtDeVariable)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'chkDeAnzeige
        '
        Me.chkDeAnzeige.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.chkDeAnzeige, "chkDeAnzeige")
        Me.chkDeAnzeige.Name = "chkDeAnzeige"
        Me.chkDeAnzeige.UseVisualStyleBackColor = True
        '
        'chkDeEnabled
        '
        Me.chkDeEnabled.ForeColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(Me.chkDeEnabled, "chkDeEnabled")
        Me.chkDeEnabled.Name = "chkDeEnabled"
        Me.chkDeEnabled.UseVisualStyleBackColor = True
        '
        'lblHelpDE2
        '
        resources.ApplyResources(Me.lblHelpDE2, "lblHelpDE2")
        Me.lblHelpDE2.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE2.Name = "lblHelpDE2"
        '
        'cmdDeVar
        '
        resources.ApplyResources(Me.cmdDeVar, "cmdDeVar")
        Me.cmdDeVar.Name = "cmdDeVar"
        Me.cmdDeVar.UseVisualStyleBackColor = True
        '
        'txtDeVariable
        '
        resources.ApplyResources(Me.txtDeVariable, "txtDeVariable")
        Me.txtDeVariable.Name = "txtDeVariable"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblHelpDE1)
        Me.GroupBox4.Controls.Add(Me.txtDeHeader)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'lblHelpDE1
        '
        resources.ApplyResources(Me.lblHelpDE1, "lblHelpDE1")
        Me.lblHelpDE1.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE1.Name = "lblHelpDE1"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkDeSummarise)
        Me.GroupBox7.Controls.Add(Me.lblHelpDE6)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'lblHelpDE6
        '
        resources.ApplyResources(Me.lblHelpDE6, "lblHelpDE6")
        Me.lblHelpDE6.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE6.Name = "lblHelpDE6"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkDeGroup)
        Me.GroupBox6.Controls.Add(Me.lblHelpDE5)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'lblHelpDE5
        '
        resources.ApplyResources(Me.lblHelpDE5, "lblHelpDE5")
        Me.lblHelpDE5.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE5.Name = "lblHelpDE5"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.cboDeThen5)
        Me.GroupBox8.Controls.Add(Me.txtDEWenn5)
        Me.GroupBox8.Controls.Add(Me.cboDeThen4)
        Me.GroupBox8.Controls.Add(Me.txtDEWenn4)
        Me.GroupBox8.Controls.Add(Me.cboDeThen3)
        Me.GroupBox8.Controls.Add(Me.txtDEWenn3)
        Me.GroupBox8.Controls.Add(Me.cboDeThen2)
        Me.GroupBox8.Controls.Add(Me.txtDEWenn2)
        Me.GroupBox8.Controls.Add(Me.cboDeThen1)
        Me.GroupBox8.Controls.Add(Me.txtDEWenn1)
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.lblHelpDE7)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.RoyalBlue
        Me.Label3.Name = "Label3"
        '
        'cboDeThen5
        '
        Me.cboDeThen5.FormattingEnabled = True
        resources.ApplyResources(Me.cboDeThen5, "cboDeThen5")
        Me.cboDeThen5.Name = "cboDeThen5"
        '
        'txtDEWenn5
        '
        resources.ApplyResources(Me.txtDEWenn5, "txtDEWenn5")
        Me.txtDEWenn5.Name = "txtDEWenn5"
        '
        'cboDeThen4
        '
        Me.cboDeThen4.FormattingEnabled = True
        resources.ApplyResources(Me.cboDeThen4, "cboDeThen4")
        Me.cboDeThen4.Name = "cboDeThen4"
        '
        'txtDEWenn4
        '
        resources.ApplyResources(Me.txtDEWenn4, "txtDEWenn4")
        Me.txtDEWenn4.Name = "txtDEWenn4"
        '
        'cboDeThen3
        '
        Me.cboDeThen3.FormattingEnabled = True
        resources.ApplyResources(Me.cboDeThen3, "cboDeThen3")
        Me.cboDeThen3.Name = "cboDeThen3"
        '
        'txtDEWenn3
        '
        resources.ApplyResources(Me.txtDEWenn3, "txtDEWenn3")
        Me.txtDEWenn3.Name = "txtDEWenn3"
        '
        'cboDeThen2
        '
        Me.cboDeThen2.FormattingEnabled = True
        resources.ApplyResources(Me.cboDeThen2, "cboDeThen2")
        Me.cboDeThen2.Name = "cboDeThen2"
        '
        'txtDEWenn2
        '
        resources.ApplyResources(Me.txtDEWenn2, "txtDEWenn2")
        Me.txtDEWenn2.Name = "txtDEWenn2"
        '
        'cboDeThen1
        '
        Me.cboDeThen1.FormattingEnabled = True
        resources.ApplyResources(Me.cboDeThen1, "cboDeThen1")
        Me.cboDeThen1.Name = "cboDeThen1"
        '
        'txtDEWenn1
        '
        resources.ApplyResources(Me.txtDEWenn1, "txtDEWenn1")
        Me.txtDEWenn1.Name = "txtDEWenn1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'lblHelpDE7
        '
        resources.ApplyResources(Me.lblHelpDE7, "lblHelpDE7")
        Me.lblHelpDE7.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblHelpDE7.Name = "lblHelpDE7"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox9)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox11)
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.cmdDeCheckVar)
        Me.GroupBox9.Controls.Add(Me.txtDeCheck)
        Me.GroupBox9.Controls.Add(Me.chkDeCheck)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox11.Controls.Add(Me.chkDeCheckNotOk_Send)
        Me.GroupBox11.Controls.Add(Me.txtDeCheckNotOk_Value)
        Me.GroupBox11.Controls.Add(Me.cmdDeCheckVar3)
        Me.GroupBox11.Controls.Add(Me.txtDeCheckNotOk_Message)
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.chkDeCheckNotOk_Message)
        Me.GroupBox11.Controls.Add(Me.chkDeCheckNotOk_Column)
        Me.GroupBox11.Controls.Add(Me.txtDeCheckNotOk_Column)
        Me.GroupBox11.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'chkDeCheckNotOk_Send
        '
        resources.ApplyResources(Me.chkDeCheckNotOk_Send, "chkDeCheckNotOk_Send")
        Me.chkDeCheckNotOk_Send.ForeColor = System.Drawing.Color.Black
        Me.chkDeCheckNotOk_Send.Name = "chkDeCheckNotOk_Send"
        Me.chkDeCheckNotOk_Send.UseVisualStyleBackColor = True
        '
        'txtDeCheckNotOk_Value
        '
        resources.ApplyResources(Me.txtDeCheckNotOk_Value, "txtDeCheckNotOk_Value")
        Me.txtDeCheckNotOk_Value.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckNotOk_Value.Name = "txtDeCheckNotOk_Value"
        '
        'cmdDeCheckVar3
        '
        resources.ApplyResources(Me.cmdDeCheckVar3, "cmdDeCheckVar3")
        Me.cmdDeCheckVar3.Name = "cmdDeCheckVar3"
        Me.cmdDeCheckVar3.UseVisualStyleBackColor = True
        '
        'txtDeCheckNotOk_Message
        '
        resources.ApplyResources(Me.txtDeCheckNotOk_Message, "txtDeCheckNotOk_Message")
        Me.txtDeCheckNotOk_Message.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckNotOk_Message.Name = "txtDeCheckNotOk_Message"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        Me.Label4.Tag = ""
        '
        'chkDeCheckNotOk_Message
        '
        resources.ApplyResources(Me.chkDeCheckNotOk_Message, "chkDeCheckNotOk_Message")
        Me.chkDeCheckNotOk_Message.ForeColor = System.Drawing.Color.Black
        Me.chkDeCheckNotOk_Message.Name = "chkDeCheckNotOk_Message"
        Me.chkDeCheckNotOk_Message.UseVisualStyleBackColor = True
        '
        'chkDeCheckNotOk_Column
        '
        resources.ApplyResources(Me.chkDeCheckNotOk_Column, "chkDeCheckNotOk_Column")
        Me.chkDeCheckNotOk_Column.ForeColor = System.Drawing.Color.Black
        Me.chkDeCheckNotOk_Column.Name = "chkDeCheckNotOk_Column"
        Me.chkDeCheckNotOk_Column.UseVisualStyleBackColor = True
        '
        'txtDeCheckNotOk_Column
        '
        resources.ApplyResources(Me.txtDeCheckNotOk_Column, "txtDeCheckNotOk_Column")
        Me.txtDeCheckNotOk_Column.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckNotOk_Column.Name = "txtDeCheckNotOk_Column"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.txtDeCheckOk_Value)
        Me.GroupBox10.Controls.Add(Me.cmdDeCheckVar2)
        Me.GroupBox10.Controls.Add(Me.txtDeCheckOk_Message)
        Me.GroupBox10.Controls.Add(Me.Label11)
        Me.GroupBox10.Controls.Add(Me.chkDeCheckOk_Message)
        Me.GroupBox10.Controls.Add(Me.chkDeCheckOk_Column)
        Me.GroupBox10.Controls.Add(Me.txtDeCheckOk_Column)
        Me.GroupBox10.ForeColor = System.Drawing.Color.ForestGreen
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'txtDeCheckOk_Value
        '
        resources.ApplyResources(Me.txtDeCheckOk_Value, "txtDeCheckOk_Value")
        Me.txtDeCheckOk_Value.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckOk_Value.Name = "txtDeCheckOk_Value"
        '
        'cmdDeCheckVar2
        '
        resources.ApplyResources(Me.cmdDeCheckVar2, "cmdDeCheckVar2")
        Me.cmdDeCheckVar2.Name = "cmdDeCheckVar2"
        Me.cmdDeCheckVar2.UseVisualStyleBackColor = True
        '
        'txtDeCheckOk_Message
        '
        resources.ApplyResources(Me.txtDeCheckOk_Message, "txtDeCheckOk_Message")
        Me.txtDeCheckOk_Message.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckOk_Message.Name = "txtDeCheckOk_Message"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        Me.Label11.Tag = ""
        '
        'chkDeCheckOk_Message
        '
        resources.ApplyResources(Me.chkDeCheckOk_Message, "chkDeCheckOk_Message")
        Me.chkDeCheckOk_Message.ForeColor = System.Drawing.Color.Black
        Me.chkDeCheckOk_Message.Name = "chkDeCheckOk_Message"
        Me.chkDeCheckOk_Message.UseVisualStyleBackColor = True
        '
        'chkDeCheckOk_Column
        '
        resources.ApplyResources(Me.chkDeCheckOk_Column, "chkDeCheckOk_Column")
        Me.chkDeCheckOk_Column.ForeColor = System.Drawing.Color.Black
        Me.chkDeCheckOk_Column.Name = "chkDeCheckOk_Column"
        Me.chkDeCheckOk_Column.UseVisualStyleBackColor = True
        '
        'txtDeCheckOk_Column
        '
        resources.ApplyResources(Me.txtDeCheckOk_Column, "txtDeCheckOk_Column")
        Me.txtDeCheckOk_Column.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheckOk_Column.Name = "txtDeCheckOk_Column"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        Me.Label9.Tag = ""
        '
        'cmdDeCheckVar
        '
        resources.ApplyResources(Me.cmdDeCheckVar, "cmdDeCheckVar")
        Me.cmdDeCheckVar.Name = "cmdDeCheckVar"
        Me.cmdDeCheckVar.UseVisualStyleBackColor = True
        '
        'txtDeCheck
        '
        resources.ApplyResources(Me.txtDeCheck, "txtDeCheck")
        Me.txtDeCheck.ForeColor = System.Drawing.Color.Black
        Me.txtDeCheck.Name = "txtDeCheck"
        '
        'chkDeCheck
        '
        resources.ApplyResources(Me.chkDeCheck, "chkDeCheck")
        Me.chkDeCheck.Name = "chkDeCheck"
        Me.chkDeCheck.UseVisualStyleBackColor = True
        '
        'frmFieldProperties
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmFieldProperties"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkDeSubstring As CheckBox
    Friend WithEvents lbDeSubstringLen As Label
    Friend WithEvents txtDeSubstringLen As TextBox
    Friend WithEvents txtDeSubstringVon As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkDeFormat As CheckBox
    Friend WithEvents cmdDeFormat As Button
    Friend WithEvents txtDeFormatString As TextBox
    Friend WithEvents lbDeFormatString As Label
    Friend WithEvents chkDeFormatLeftAlign As CheckBox
    Friend WithEvents lbDeFormatFix As Label
    Friend WithEvents txtDeFormatFix As TextBox
    Friend WithEvents txtDeHeader As TextBox
    Friend WithEvents cmdOk As Button
    Friend WithEvents cmdExit As Button
    Friend WithEvents chkDeGroup As CheckBox
    Friend WithEvents chkDeSummarise As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCheckResult As TextBox
    Friend WithEvents txtTestWert As TextBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents lblHelpDE6 As Label
    Friend WithEvents lblHelpDE5 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents lblHelpDE1 As Label
    Friend WithEvents lblHelpDE7 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cmdDeVar As Button
    Friend WithEvents txtDeVariable As TextBox
    Friend WithEvents lblHelpDE2 As Label
    Friend WithEvents lblHelpDE3 As Label
    Friend WithEvents lblHelpDE4 As Label
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents cboDeThen5 As ComboBox
    Friend WithEvents txtDEWenn5 As TextBox
    Friend WithEvents cboDeThen4 As ComboBox
    Friend WithEvents txtDEWenn4 As TextBox
    Friend WithEvents cboDeThen3 As ComboBox
    Friend WithEvents txtDEWenn3 As TextBox
    Friend WithEvents cboDeThen2 As ComboBox
    Friend WithEvents txtDEWenn2 As TextBox
    Friend WithEvents cboDeThen1 As ComboBox
    Friend WithEvents txtDEWenn1 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkDeEnabled As CheckBox
    Friend WithEvents chkDeAnzeige As CheckBox
    Friend WithEvents lbDeSubstringEnd As Label
    Friend WithEvents txtDeSubstringEnd As TextBox
    Friend WithEvents txtDeSubstringChar As TextBox
    Friend WithEvents lbDeSubstringSep As Label
    Friend WithEvents txtDeSubstringSep As TextBox
    Friend WithEvents txtDeSubstringField As TextBox
    Friend WithEvents rbDeSubstringChar As RadioButton
    Friend WithEvents rbDeSubstringField As RadioButton
    Friend WithEvents rbDeSubstringPos As RadioButton
    Friend WithEvents lblError As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents txtDeCheckNotOk_Value As TextBox
    Friend WithEvents cmdDeCheckVar3 As Button
    Friend WithEvents txtDeCheckNotOk_Message As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents chkDeCheckNotOk_Message As CheckBox
    Friend WithEvents chkDeCheckNotOk_Column As CheckBox
    Friend WithEvents txtDeCheckNotOk_Column As TextBox
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents txtDeCheckOk_Value As TextBox
    Friend WithEvents cmdDeCheckVar2 As Button
    Friend WithEvents txtDeCheckOk_Message As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents chkDeCheckOk_Message As CheckBox
    Friend WithEvents chkDeCheckOk_Column As CheckBox
    Friend WithEvents txtDeCheckOk_Column As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cmdDeCheckVar As Button
    Friend WithEvents txtDeCheck As TextBox
    Friend WithEvents chkDeCheck As CheckBox
    Friend WithEvents chkDeCheckNotOk_Send As CheckBox
End Class
