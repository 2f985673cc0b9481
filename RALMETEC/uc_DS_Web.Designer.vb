Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uc_DS_Web
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(uc_DS_Web))
        Me.gbDE_Web = New System.Windows.Forms.GroupBox()
        Me.gbAddOn = New System.Windows.Forms.GroupBox()
        Me.AddOnItemsTextBox = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.AddOnItemsPanel = New System.Windows.Forms.Panel()
        Me.AddOnVarItemsButton = New System.Windows.Forms.Button()
        Me.AddOnItemsLabel = New System.Windows.Forms.Label()
        Me.AddOnMarginPanel = New System.Windows.Forms.Panel()
        Me.AddOnMainTextBox = New System.Windows.Forms.TextBox()
        Me.AddOnHeadPanel = New System.Windows.Forms.Panel()
        Me.AddOnVarButton = New System.Windows.Forms.Button()
        Me.AddOnMainLabel = New System.Windows.Forms.Label()
        Me.AddOnDllPanel = New System.Windows.Forms.Panel()
        Me.AddOnDllTextBox = New System.Windows.Forms.TextBox()
        Me.AddOnDllLabel = New System.Windows.Forms.Label()
        Me.gbWebRequest = New System.Windows.Forms.GroupBox()
        Me.rbWrFree = New System.Windows.Forms.RadioButton()
        Me.rbWrForm = New System.Windows.Forms.RadioButton()
        Me.pnWebRequest_Free = New System.Windows.Forms.Panel()
        Me.cmdVarFree = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWrFreeFooter = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.miInsertVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtWrFreeBody = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtWrFreeUrl = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtWrFreeHeader = New System.Windows.Forms.TextBox()
        Me.pnWebRequest_Form = New System.Windows.Forms.Panel()
        Me.txtValue6 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdVarForm = New System.Windows.Forms.Button()
        Me.txtHtml1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValue1 = New System.Windows.Forms.TextBox()
        Me.txtHtml2 = New System.Windows.Forms.TextBox()
        Me.txtValue5 = New System.Windows.Forms.TextBox()
        Me.txtHtml3 = New System.Windows.Forms.TextBox()
        Me.txtValue4 = New System.Windows.Forms.TextBox()
        Me.txtHtml4 = New System.Windows.Forms.TextBox()
        Me.txtValue3 = New System.Windows.Forms.TextBox()
        Me.txtHtml5 = New System.Windows.Forms.TextBox()
        Me.txtValue2 = New System.Windows.Forms.TextBox()
        Me.txtHtml6 = New System.Windows.Forms.TextBox()
        Me.gbScript = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtFormname = New System.Windows.Forms.TextBox()
        Me.txtRet = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.TlsPanel = New System.Windows.Forms.Panel()
        Me.Tls12RadioButton = New System.Windows.Forms.RadioButton()
        Me.TlsLabel = New System.Windows.Forms.Label()
        Me.Tls11RadioButton = New System.Windows.Forms.RadioButton()
        Me.Tls1RadioButton = New System.Windows.Forms.RadioButton()
        Me.CommPanel = New System.Windows.Forms.Panel()
        Me.rbAddOn = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rbScript = New System.Windows.Forms.RadioButton()
        Me.rbRequest = New System.Windows.Forms.RadioButton()
        Me.HeaderPanel = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.rbBrowserNone = New System.Windows.Forms.RadioButton()
        Me.rbBrowserExt = New System.Windows.Forms.RadioButton()
        Me.rbBrowserInt = New System.Windows.Forms.RadioButton()
        Me.cmdVarUrl = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbDE_Web.SuspendLayout()
        Me.gbAddOn.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.AddOnItemsPanel.SuspendLayout()
        Me.AddOnHeadPanel.SuspendLayout()
        Me.AddOnDllPanel.SuspendLayout()
        Me.gbWebRequest.SuspendLayout()
        Me.pnWebRequest_Free.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pnWebRequest_Form.SuspendLayout()
        Me.gbScript.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TlsPanel.SuspendLayout()
        Me.CommPanel.SuspendLayout()
        Me.HeaderPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbDE_Web
        '
        Me.gbDE_Web.BackColor = System.Drawing.Color.Transparent
        Me.gbDE_Web.Controls.Add(Me.gbAddOn)
        Me.gbDE_Web.Controls.Add(Me.gbWebRequest)
        Me.gbDE_Web.Controls.Add(Me.gbScript)
        Me.gbDE_Web.Controls.Add(Me.cmdTest)
        Me.gbDE_Web.Controls.Add(Me.TlsPanel)
        Me.gbDE_Web.Controls.Add(Me.CommPanel)
        Me.gbDE_Web.Controls.Add(Me.HeaderPanel)
        resources.ApplyResources(Me.gbDE_Web, "gbDE_Web")
        Me.gbDE_Web.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gbDE_Web.Name = "gbDE_Web"
        Me.gbDE_Web.TabStop = False
        '
        'gbAddOn
        '
        Me.gbAddOn.Controls.Add(Me.AddOnItemsTextBox)
        Me.gbAddOn.Controls.Add(Me.Panel2)
        Me.gbAddOn.Controls.Add(Me.AddOnItemsPanel)
        Me.gbAddOn.Controls.Add(Me.AddOnMarginPanel)
        Me.gbAddOn.Controls.Add(Me.AddOnMainTextBox)
        Me.gbAddOn.Controls.Add(Me.AddOnHeadPanel)
        Me.gbAddOn.Controls.Add(Me.AddOnDllPanel)
        resources.ApplyResources(Me.gbAddOn, "gbAddOn")
        Me.gbAddOn.Name = "gbAddOn"
        Me.gbAddOn.TabStop = False
        '
        'AddOnItemsTextBox
        '
        resources.ApplyResources(Me.AddOnItemsTextBox, "AddOnItemsTextBox")
        Me.AddOnItemsTextBox.Name = "AddOnItemsTextBox"
        Me.AddOnItemsTextBox.Tag = "STANDARD"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Name = "Label14"
        '
        'AddOnItemsPanel
        '
        Me.AddOnItemsPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.AddOnItemsPanel.Controls.Add(Me.AddOnVarItemsButton)
        Me.AddOnItemsPanel.Controls.Add(Me.AddOnItemsLabel)
        resources.ApplyResources(Me.AddOnItemsPanel, "AddOnItemsPanel")
        Me.AddOnItemsPanel.Name = "AddOnItemsPanel"
        '
        'AddOnVarItemsButton
        '
        resources.ApplyResources(Me.AddOnVarItemsButton, "AddOnVarItemsButton")
        Me.AddOnVarItemsButton.Name = "AddOnVarItemsButton"
        Me.AddOnVarItemsButton.UseVisualStyleBackColor = True
        '
        'AddOnItemsLabel
        '
        resources.ApplyResources(Me.AddOnItemsLabel, "AddOnItemsLabel")
        Me.AddOnItemsLabel.Name = "AddOnItemsLabel"
        '
        'AddOnMarginPanel
        '
        Me.AddOnMarginPanel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.AddOnMarginPanel, "AddOnMarginPanel")
        Me.AddOnMarginPanel.Name = "AddOnMarginPanel"
        '
        'AddOnMainTextBox
        '
        resources.ApplyResources(Me.AddOnMainTextBox, "AddOnMainTextBox")
        Me.AddOnMainTextBox.Name = "AddOnMainTextBox"
        Me.AddOnMainTextBox.Tag = "STANDARD"
        '
        'AddOnHeadPanel
        '
        Me.AddOnHeadPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.AddOnHeadPanel.Controls.Add(Me.AddOnVarButton)
        Me.AddOnHeadPanel.Controls.Add(Me.AddOnMainLabel)
        resources.ApplyResources(Me.AddOnHeadPanel, "AddOnHeadPanel")
        Me.AddOnHeadPanel.Name = "AddOnHeadPanel"
        '
        'AddOnVarButton
        '
        resources.ApplyResources(Me.AddOnVarButton, "AddOnVarButton")
        Me.AddOnVarButton.Name = "AddOnVarButton"
        Me.AddOnVarButton.UseVisualStyleBackColor = True
        '
        'AddOnMainLabel
        '
        resources.ApplyResources(Me.AddOnMainLabel, "AddOnMainLabel")
        Me.AddOnMainLabel.Name = "AddOnMainLabel"
        '
        'AddOnDllPanel
        '
        Me.AddOnDllPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.AddOnDllPanel.Controls.Add(Me.AddOnDllTextBox)
        Me.AddOnDllPanel.Controls.Add(Me.AddOnDllLabel)
        resources.ApplyResources(Me.AddOnDllPanel, "AddOnDllPanel")
        Me.AddOnDllPanel.Name = "AddOnDllPanel"
        '
        'AddOnDllTextBox
        '
        resources.ApplyResources(Me.AddOnDllTextBox, "AddOnDllTextBox")
        Me.AddOnDllTextBox.Name = "AddOnDllTextBox"
        '
        'AddOnDllLabel
        '
        resources.ApplyResources(Me.AddOnDllLabel, "AddOnDllLabel")
        Me.AddOnDllLabel.Name = "AddOnDllLabel"
        '
        'gbWebRequest
        '
        Me.gbWebRequest.Controls.Add(Me.rbWrFree)
        Me.gbWebRequest.Controls.Add(Me.rbWrForm)
        Me.gbWebRequest.Controls.Add(Me.pnWebRequest_Free)
        Me.gbWebRequest.Controls.Add(Me.pnWebRequest_Form)
        resources.ApplyResources(Me.gbWebRequest, "gbWebRequest")
        Me.gbWebRequest.Name = "gbWebRequest"
        Me.gbWebRequest.TabStop = False
        '
        'rbWrFree
        '
        resources.ApplyResources(Me.rbWrFree, "rbWrFree")
        Me.rbWrFree.Name = "rbWrFree"
        Me.rbWrFree.UseVisualStyleBackColor = True
        '
        'rbWrForm
        '
        resources.ApplyResources(Me.rbWrForm, "rbWrForm")
        Me.rbWrForm.Checked = True
        Me.rbWrForm.Name = "rbWrForm"
        Me.rbWrForm.TabStop = True
        Me.rbWrForm.UseVisualStyleBackColor = True
        '
        'pnWebRequest_Free
        '
        resources.ApplyResources(Me.pnWebRequest_Free, "pnWebRequest_Free")
        Me.pnWebRequest_Free.Controls.Add(Me.cmdVarFree)
        Me.pnWebRequest_Free.Controls.Add(Me.Label10)
        Me.pnWebRequest_Free.Controls.Add(Me.txtWrFreeFooter)
        Me.pnWebRequest_Free.Controls.Add(Me.Label9)
        Me.pnWebRequest_Free.Controls.Add(Me.txtWrFreeBody)
        Me.pnWebRequest_Free.Controls.Add(Me.Label8)
        Me.pnWebRequest_Free.Controls.Add(Me.txtWrFreeUrl)
        Me.pnWebRequest_Free.Controls.Add(Me.Label6)
        Me.pnWebRequest_Free.Controls.Add(Me.txtWrFreeHeader)
        Me.pnWebRequest_Free.Name = "pnWebRequest_Free"
        '
        'cmdVarFree
        '
        resources.ApplyResources(Me.cmdVarFree, "cmdVarFree")
        Me.cmdVarFree.Name = "cmdVarFree"
        Me.cmdVarFree.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txtWrFreeFooter
        '
        resources.ApplyResources(Me.txtWrFreeFooter, "txtWrFreeFooter")
        Me.txtWrFreeFooter.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtWrFreeFooter.Name = "txtWrFreeFooter"
        Me.txtWrFreeFooter.Tag = "SPALTEN"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.miInsertVariable})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'miInsertVariable
        '
        Me.miInsertVariable.Name = "miInsertVariable"
        resources.ApplyResources(Me.miInsertVariable, "miInsertVariable")
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txtWrFreeBody
        '
        resources.ApplyResources(Me.txtWrFreeBody, "txtWrFreeBody")
        Me.txtWrFreeBody.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtWrFreeBody.Name = "txtWrFreeBody"
        Me.txtWrFreeBody.Tag = "SPALTEN"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txtWrFreeUrl
        '
        resources.ApplyResources(Me.txtWrFreeUrl, "txtWrFreeUrl")
        Me.txtWrFreeUrl.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtWrFreeUrl.Name = "txtWrFreeUrl"
        Me.txtWrFreeUrl.Tag = "SPALTEN"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txtWrFreeHeader
        '
        resources.ApplyResources(Me.txtWrFreeHeader, "txtWrFreeHeader")
        Me.txtWrFreeHeader.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtWrFreeHeader.Name = "txtWrFreeHeader"
        Me.txtWrFreeHeader.Tag = "SPALTEN"
        '
        'pnWebRequest_Form
        '
        resources.ApplyResources(Me.pnWebRequest_Form, "pnWebRequest_Form")
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue6)
        Me.pnWebRequest_Form.Controls.Add(Me.Label7)
        Me.pnWebRequest_Form.Controls.Add(Me.cmdVarForm)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml1)
        Me.pnWebRequest_Form.Controls.Add(Me.Label1)
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue1)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml2)
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue5)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml3)
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue4)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml4)
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue3)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml5)
        Me.pnWebRequest_Form.Controls.Add(Me.txtValue2)
        Me.pnWebRequest_Form.Controls.Add(Me.txtHtml6)
        Me.pnWebRequest_Form.Name = "pnWebRequest_Form"
        '
        'txtValue6
        '
        resources.ApplyResources(Me.txtValue6, "txtValue6")
        Me.txtValue6.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue6.Name = "txtValue6"
        Me.txtValue6.Tag = "SPALTEN"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'cmdVarForm
        '
        resources.ApplyResources(Me.cmdVarForm, "cmdVarForm")
        Me.cmdVarForm.Name = "cmdVarForm"
        Me.cmdVarForm.UseVisualStyleBackColor = True
        '
        'txtHtml1
        '
        Me.txtHtml1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml1, "txtHtml1")
        Me.txtHtml1.Name = "txtHtml1"
        Me.txtHtml1.Tag = "HTML"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'txtValue1
        '
        resources.ApplyResources(Me.txtValue1, "txtValue1")
        Me.txtValue1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue1.Name = "txtValue1"
        Me.txtValue1.Tag = "SPALTEN"
        '
        'txtHtml2
        '
        Me.txtHtml2.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml2, "txtHtml2")
        Me.txtHtml2.Name = "txtHtml2"
        Me.txtHtml2.Tag = "HTML"
        '
        'txtValue5
        '
        resources.ApplyResources(Me.txtValue5, "txtValue5")
        Me.txtValue5.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue5.Name = "txtValue5"
        Me.txtValue5.Tag = "SPALTEN"
        '
        'txtHtml3
        '
        Me.txtHtml3.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml3, "txtHtml3")
        Me.txtHtml3.Name = "txtHtml3"
        Me.txtHtml3.Tag = "HTML"
        '
        'txtValue4
        '
        resources.ApplyResources(Me.txtValue4, "txtValue4")
        Me.txtValue4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue4.Name = "txtValue4"
        Me.txtValue4.Tag = "SPALTEN"
        '
        'txtHtml4
        '
        Me.txtHtml4.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml4, "txtHtml4")
        Me.txtHtml4.Name = "txtHtml4"
        Me.txtHtml4.Tag = "HTML"
        '
        'txtValue3
        '
        resources.ApplyResources(Me.txtValue3, "txtValue3")
        Me.txtValue3.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue3.Name = "txtValue3"
        Me.txtValue3.Tag = "SPALTEN"
        '
        'txtHtml5
        '
        Me.txtHtml5.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml5, "txtHtml5")
        Me.txtHtml5.Name = "txtHtml5"
        Me.txtHtml5.Tag = "HTML"
        '
        'txtValue2
        '
        resources.ApplyResources(Me.txtValue2, "txtValue2")
        Me.txtValue2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Tag = "SPALTEN"
        '
        'txtHtml6
        '
        Me.txtHtml6.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtHtml6, "txtHtml6")
        Me.txtHtml6.Name = "txtHtml6"
        Me.txtHtml6.Tag = "HTML"
        '
        'gbScript
        '
        Me.gbScript.Controls.Add(Me.Panel1)
        Me.gbScript.Controls.Add(Me.Label2)
        Me.gbScript.Controls.Add(Me.txtFormname)
        Me.gbScript.Controls.Add(Me.txtRet)
        Me.gbScript.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.gbScript, "gbScript")
        Me.gbScript.Name = "gbScript"
        Me.gbScript.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.LemonChiffon
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'txtFormname
        '
        resources.ApplyResources(Me.txtFormname, "txtFormname")
        Me.txtFormname.Name = "txtFormname"
        '
        'txtRet
        '
        resources.ApplyResources(Me.txtRet, "txtRet")
        Me.txtRet.Name = "txtRet"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cmdTest
        '
        resources.ApplyResources(Me.cmdTest, "cmdTest")
        Me.cmdTest.Image = My.Resources.Resources.media_play_green
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.TabStop = False
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'TlsPanel
        '
        Me.TlsPanel.Controls.Add(Me.Tls12RadioButton)
        Me.TlsPanel.Controls.Add(Me.TlsLabel)
        Me.TlsPanel.Controls.Add(Me.Tls11RadioButton)
        Me.TlsPanel.Controls.Add(Me.Tls1RadioButton)
        resources.ApplyResources(Me.TlsPanel, "TlsPanel")
        Me.TlsPanel.Name = "TlsPanel"
        '
        'Tls12RadioButton
        '
        resources.ApplyResources(Me.Tls12RadioButton, "Tls12RadioButton")
        Me.Tls12RadioButton.Name = "Tls12RadioButton"
        Me.Tls12RadioButton.UseVisualStyleBackColor = True
        '
        'TlsLabel
        '
        resources.ApplyResources(Me.TlsLabel, "TlsLabel")
        Me.TlsLabel.Name = "TlsLabel"
        '
        'Tls11RadioButton
        '
        resources.ApplyResources(Me.Tls11RadioButton, "Tls11RadioButton")
        Me.Tls11RadioButton.Name = "Tls11RadioButton"
        Me.Tls11RadioButton.UseVisualStyleBackColor = True
        '
        'Tls1RadioButton
        '
        resources.ApplyResources(Me.Tls1RadioButton, "Tls1RadioButton")
        Me.Tls1RadioButton.Checked = True
        Me.Tls1RadioButton.Name = "Tls1RadioButton"
        Me.Tls1RadioButton.TabStop = True
        Me.Tls1RadioButton.UseVisualStyleBackColor = True
        '
        'CommPanel
        '
        Me.CommPanel.Controls.Add(Me.rbAddOn)
        Me.CommPanel.Controls.Add(Me.Label12)
        Me.CommPanel.Controls.Add(Me.rbScript)
        Me.CommPanel.Controls.Add(Me.rbRequest)
        resources.ApplyResources(Me.CommPanel, "CommPanel")
        Me.CommPanel.Name = "CommPanel"
        '
        'rbAddOn
        '
        resources.ApplyResources(Me.rbAddOn, "rbAddOn")
        Me.rbAddOn.Name = "rbAddOn"
        Me.rbAddOn.UseVisualStyleBackColor = True
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'rbScript
        '
        resources.ApplyResources(Me.rbScript, "rbScript")
        Me.rbScript.Name = "rbScript"
        Me.rbScript.UseVisualStyleBackColor = True
        '
        'rbRequest
        '
        resources.ApplyResources(Me.rbRequest, "rbRequest")
        Me.rbRequest.Checked = True
        Me.rbRequest.Name = "rbRequest"
        Me.rbRequest.TabStop = True
        Me.rbRequest.UseVisualStyleBackColor = True
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.Label11)
        Me.HeaderPanel.Controls.Add(Me.rbBrowserNone)
        Me.HeaderPanel.Controls.Add(Me.rbBrowserExt)
        Me.HeaderPanel.Controls.Add(Me.rbBrowserInt)
        Me.HeaderPanel.Controls.Add(Me.cmdVarUrl)
        Me.HeaderPanel.Controls.Add(Me.Label4)
        Me.HeaderPanel.Controls.Add(Me.txtUrl)
        resources.ApplyResources(Me.HeaderPanel, "HeaderPanel")
        Me.HeaderPanel.Name = "HeaderPanel"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'rbBrowserNone
        '
        resources.ApplyResources(Me.rbBrowserNone, "rbBrowserNone")
        Me.rbBrowserNone.Name = "rbBrowserNone"
        Me.rbBrowserNone.UseVisualStyleBackColor = True
        '
        'rbBrowserExt
        '
        resources.ApplyResources(Me.rbBrowserExt, "rbBrowserExt")
        Me.rbBrowserExt.Name = "rbBrowserExt"
        Me.rbBrowserExt.UseVisualStyleBackColor = True
        '
        'rbBrowserInt
        '
        resources.ApplyResources(Me.rbBrowserInt, "rbBrowserInt")
        Me.rbBrowserInt.Checked = True
        Me.rbBrowserInt.Name = "rbBrowserInt"
        Me.rbBrowserInt.TabStop = True
        Me.rbBrowserInt.UseVisualStyleBackColor = True
        '
        'cmdVarUrl
        '
        resources.ApplyResources(Me.cmdVarUrl, "cmdVarUrl")
        Me.cmdVarUrl.Name = "cmdVarUrl"
        Me.cmdVarUrl.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'txtUrl
        '
        Me.txtUrl.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.txtUrl, "txtUrl")
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Tag = "STANDARD"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'uc_DS_Web
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.gbDE_Web)
        Me.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Name = "uc_DS_Web"
        Me.gbDE_Web.ResumeLayout(False)
        Me.gbAddOn.ResumeLayout(False)
        Me.gbAddOn.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.AddOnItemsPanel.ResumeLayout(False)
        Me.AddOnItemsPanel.PerformLayout()
        Me.AddOnHeadPanel.ResumeLayout(False)
        Me.AddOnHeadPanel.PerformLayout()
        Me.AddOnDllPanel.ResumeLayout(False)
        Me.AddOnDllPanel.PerformLayout()
        Me.gbWebRequest.ResumeLayout(False)
        Me.gbWebRequest.PerformLayout()
        Me.pnWebRequest_Free.ResumeLayout(False)
        Me.pnWebRequest_Free.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pnWebRequest_Form.ResumeLayout(False)
        Me.pnWebRequest_Form.PerformLayout()
        Me.gbScript.ResumeLayout(False)
        Me.gbScript.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TlsPanel.ResumeLayout(False)
        Me.TlsPanel.PerformLayout()
        Me.CommPanel.ResumeLayout(False)
        Me.CommPanel.PerformLayout()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdTest As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents gbScript As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtFormname As TextBox
    Friend WithEvents txtRet As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtUrl As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents rbScript As RadioButton
    Friend WithEvents rbRequest As RadioButton
    Friend WithEvents gbWebRequest As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtHtml6 As TextBox
    Friend WithEvents txtHtml5 As TextBox
    Friend WithEvents txtHtml4 As TextBox
    Friend WithEvents txtHtml3 As TextBox
    Friend WithEvents txtHtml2 As TextBox
    Friend WithEvents txtValue1 As TextBox
    Friend WithEvents txtHtml1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtValue6 As TextBox
    Friend WithEvents txtValue5 As TextBox
    Friend WithEvents txtValue4 As TextBox
    Friend WithEvents txtValue3 As TextBox
    Friend WithEvents txtValue2 As TextBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents miInsertVariable As ToolStripMenuItem
    Friend WithEvents cmdVarForm As Button
    Friend WithEvents pnWebRequest_Free As Panel
    Friend WithEvents pnWebRequest_Form As Panel
    Friend WithEvents rbWrFree As RadioButton
    Friend WithEvents rbWrForm As RadioButton
    Friend WithEvents Label10 As Label
    Friend WithEvents txtWrFreeFooter As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtWrFreeBody As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtWrFreeUrl As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cmdVarFree As Button
    Friend WithEvents txtWrFreeHeader As TextBox
    Friend WithEvents cmdVarUrl As Button
    Friend WithEvents rbAddOn As RadioButton
    Friend WithEvents rbBrowserNone As RadioButton
    Friend WithEvents rbBrowserExt As RadioButton
    Friend WithEvents rbBrowserInt As RadioButton
    Friend WithEvents gbAddOn As GroupBox
    Friend WithEvents AddOnItemsTextBox As TextBox
    Friend WithEvents AddOnItemsPanel As Panel
    Friend WithEvents AddOnItemsLabel As Label
    Friend WithEvents AddOnMainTextBox As TextBox
    Friend WithEvents AddOnHeadPanel As Panel
    Friend WithEvents AddOnVarButton As Button
    Friend WithEvents AddOnMainLabel As Label
    Friend WithEvents HeaderPanel As Panel
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents CommPanel As Panel
    Friend WithEvents AddOnMarginPanel As Panel
    Friend WithEvents AddOnVarItemsButton As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents AddOnDllPanel As Panel
    Friend WithEvents AddOnDllLabel As Label
    Friend WithEvents AddOnDllTextBox As TextBox
    Friend WithEvents TlsPanel As Panel
    Friend WithEvents Tls12RadioButton As RadioButton
    Friend WithEvents TlsLabel As Label
    Friend WithEvents Tls11RadioButton As RadioButton
    Friend WithEvents Tls1RadioButton As RadioButton
    Friend WithEvents gbDE_Web As GroupBox
End Class
