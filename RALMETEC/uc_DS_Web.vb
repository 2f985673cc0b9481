' Provides the settings panel for sending scan data over the web. Init_Controls copies the
' profile's web settings into the controls, and write_changes copies them back each time the
' control is validated. Three radio buttons choose between a web request (form fields or a
' free-text body), a script mode and an add-on mode, and only the matching group box is shown. The
' shared cnAct field holds the text box that last had focus, so the variable-insert buttons know
' where to insert. Test sends the current, possibly unsaved, settings with the last scan table,
' either as an alveTro.WebRequest or as a file upload through solviLia.
Imports RALMETEC.RalmetecV8
Imports IWR_ALLG_WIN
Imports System.Net

Public Class uc_DS_Web
    Implements IConfigForm
    Dim logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    Dim logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' init_UC must run after InitializeComponent, because it sets up tooltips and docking on
        ' controls that the designer code creates.
        init_UC()
    End Sub

    ''' <summary>
    ''' Showing or hiding the panel through the interface simply maps onto the control's Visible
    ''' flag.
    ''' </summary>
    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Target text box for the variable-insert buttons. GotFocus handlers overwrite it, and
    ''' init_Form starts it at txtHtml1, so it is never empty once the control is built.
    ''' </summary>
    Private cnAct As TextBox
    ''' <summary>
    ''' Every validation pushes all control values into the profile, so the profile always reflects
    ''' the last edit once focus leaves the panel.
    ''' </summary>
    Private Sub uc_DS_Web_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Test()
    End Sub

    ''' <summary>
    ''' All three mode radios share this handler, so it fires for both the unchecked and the checked
    ''' button. Hiding everything first and then showing exactly one box keeps the final state
    ''' correct either way. Script is the fallback when neither request nor add-on is checked.
    ''' </summary>
    Private Sub rbScript_CheckedChanged(sender As Object, e As EventArgs) Handles rbRequest.CheckedChanged, rbScript.CheckedChanged, rbAddOn.CheckedChanged
        gbWebRequest.Visible = False
        gbScript.Visible = False
        gbAddOn.Visible = False
        If rbRequest.Checked Then
            gbWebRequest.Visible = True
        ElseIf rbAddOn.Checked Then
            gbAddOn.Visible = True
        Else
            gbScript.Visible = True
        End If
    End Sub

    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        ' Uses the control the context menu was opened on, so a right-click inserts into that box
        ' regardless of cnAct.
        Allg.insert_Variable(ContextMenuStrip1.SourceControl)
    End Sub

    Private Sub cmdV_Click(sender As Object, e As EventArgs) Handles cmdVarForm.Click, cmdVarFree.Click, cmdVarUrl.Click
        ' The helper's return value becomes the new target, so later clicks keep inserting into
        ' the same box.
        cnAct = Allg.insert_Variable(cnAct)
    End Sub

    Private Sub txtFree_GotFocus(sender As Object, e As EventArgs) Handles txtWrFreeFooter.GotFocus, txtWrFreeBody.GotFocus, txtWrFreeUrl.GotFocus, txtWrFreeHeader.GotFocus
        cnAct = sender
    End Sub

    ''' <summary>
    ''' Header, body and footer also appear in txtFree_GotFocus, so both handlers run for them. Each
    ''' only stores the sender, so the result is the same.
    ''' </summary>
    Private Sub txtForm_GotFocus(sender As Object, e As EventArgs) Handles txtWrFreeFooter.GotFocus, txtWrFreeBody.GotFocus, txtWrFreeHeader.GotFocus, txtFormname.GotFocus, txtHtml1.GotFocus, txtHtml2.GotFocus, txtHtml3.GotFocus, txtHtml4.GotFocus, txtHtml5.GotFocus, txtHtml6.GotFocus, txtValue1.GotFocus, txtValue2.GotFocus, txtValue3.GotFocus, txtValue4.GotFocus, txtValue5.GotFocus, txtValue6.GotFocus
        cnAct = sender
    End Sub
    ''' <summary>
    ''' Form and free panels are mutually exclusive. Any state other than "form checked" shows the
    ''' free panel.
    ''' </summary>
    Private Sub rbWr_CheckedChanged(sender As Object, e As EventArgs) Handles rbWrFree.CheckedChanged, rbWrForm.CheckedChanged
        If rbWrForm.Checked Then
            pnWebRequest_Form.Visible = True
            pnWebRequest_Free.Visible = False
        Else
            pnWebRequest_Form.Visible = False
            pnWebRequest_Free.Visible = True
        End If
    End Sub

    Private Sub txtUrl_GotFocus(sender As Object, e As EventArgs) Handles txtUrl.GotFocus
        cnAct = sender
    End Sub

    Private Sub init_UC()
        init_Form()
    End Sub

    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), "Startet")

            ' Delays are in milliseconds. ShowAlways lets the hints appear even when the
            ' containing form is not active.
            Dim toolTip1 As New ToolTip()
            toolTip1.AutoPopDelay = 5000
            toolTip1.InitialDelay = 100
            toolTip1.ReshowDelay = 500
            toolTip1.ShowAlways = True
            toolTip1.SetToolTip(Me.txtHtml1, translate.GetString("Allg_RightClick"))
            toolTip1.SetToolTip(Me.txtValue1, translate.GetString("Allg_RightClick"))
            toolTip1.SetToolTip(Me.txtUrl, translate.GetString("Allg_RightClick"))
            toolTip1.SetToolTip(Me.cmdVarForm, translate.GetString("Allg_InsertVar"))
            toolTip1.SetToolTip(Me.cmdVarFree, translate.GetString("Allg_InsertVar"))
            toolTip1.SetToolTip(Me.cmdVarUrl, translate.GetString("Allg_InsertVar"))

            ' All three group boxes fill the same area on top of each other. Only their Visible
            ' flags, set in rbScript_CheckedChanged, decide which one the user sees.
            gbAddOn.Dock = DockStyle.Fill
            gbWebRequest.Dock = DockStyle.Fill
            gbScript.Dock = DockStyle.Fill

            cnAct = txtHtml1

        Catch ex As Exception
            ' Errors are logged and shown but not rethrown, so construction continues and the
            ' "End" debug line is still written.
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), ex.Message)
            IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), "End")

    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            Me.txtUrl.Text = .WebUrl
            ' WebBrowserStart maps 0 to none, 1 to internal and 2 to external. Any other value
            ' sets all three radios to False, leaving none checked.
            Me.rbBrowserInt.Checked = CBool(.WebBrowserStart = 1)
            Me.rbBrowserExt.Checked = CBool(.WebBrowserStart = 2)
            Me.rbBrowserNone.Checked = CBool(.WebBrowserStart = 0)
            Me.rbScript.Checked = .WebScriptEnabled
            Me.rbRequest.Checked = .WebReqEnabled
            Me.rbAddOn.Checked = .WebAddOnEnabled
            Me.txtRet.Text = .WebRet
            Me.txtFormname.Text = .WebFormname
            ' Only "1.1" and "1.2" are matched exactly. Any other value, for example "1.0" or an
            ' empty string, selects the TLS 1.0 radio.
            Select Case .WebTls
                Case "1.1"
                    Me.Tls11RadioButton.Checked = True
                Case "1.2"
                    Me.Tls12RadioButton.Checked = True
                Case Else
                    Me.Tls1RadioButton.Checked = True
            End Select

            Me.txtHtml1.Text = .webReqHtml1
            Me.txtHtml2.Text = .webReqHtml2
            Me.txtHtml3.Text = .webReqHtml3
            Me.txtHtml4.Text = .webReqHtml4
            Me.txtHtml5.Text = .webReqHtml5
            Me.txtHtml6.Text = .webReqHtml6
            Me.txtValue1.Text = .webReqValue1
            Me.txtValue2.Text = .webReqValue2
            Me.txtValue3.Text = .webReqValue3
            Me.txtValue4.Text = .webReqValue4
            Me.txtValue5.Text = .webReqValue5
            Me.txtValue6.Text = .webReqValue6
            ' Setting both radios triggers rbWr_CheckedChanged, which shows the matching form or
            ' free panel.
            Me.rbWrFree.Checked = .webReqFree
            Me.rbWrForm.Checked = Not .webReqFree
            Me.txtWrFreeHeader.Text = .webReqFreeHeader
            Me.txtWrFreeBody.Text = .webReqFreeBody
            Me.txtWrFreeFooter.Text = .webReqFreeFooter
            Me.txtWrFreeUrl.Text = .webReqFreeUrl

            Me.AddOnDllTextBox.Text = .webAddOnDll
            Me.AddOnMainTextBox.Text = .webAddOnMain
            Me.AddOnItemsTextBox.Text = .webAddOnItems
        End With
    End Sub

    ''' <summary>
    ''' Counterpart of Init_Controls and must stay field-for-field in sync with it, or a setting
    ''' will not survive a load/save round trip.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .WebUrl = Me.txtUrl.Text
            ' These are independent Ifs. If no browser radio is checked, WebBrowserStart keeps its
            ' previous value.
            If Me.rbBrowserInt.Checked Then .WebBrowserStart = 1
            If Me.rbBrowserExt.Checked Then .WebBrowserStart = 2
            If Me.rbBrowserNone.Checked Then .WebBrowserStart = 0
            If Me.Tls1RadioButton.Checked Then .WebTls = "1.0"
            If Me.Tls11RadioButton.Checked Then .WebTls = "1.1"
            If Me.Tls12RadioButton.Checked Then .WebTls = "1.2"

            .WebScriptEnabled = Me.rbScript.Checked
            .WebReqEnabled = Me.rbRequest.Checked
            .WebAddOnEnabled = Me.rbAddOn.Checked
            .WebRet = Me.txtRet.Text
            .WebFormname = Me.txtFormname.Text
            .webReqHtml1 = Me.txtHtml1.Text
            .webReqHtml2 = Me.txtHtml2.Text
            .webReqHtml3 = Me.txtHtml3.Text
            .webReqHtml4 = Me.txtHtml4.Text
            .webReqHtml5 = Me.txtHtml5.Text
            .webReqHtml6 = Me.txtHtml6.Text
            .webReqValue1 = Me.txtValue1.Text
            .webReqValue2 = Me.txtValue2.Text
            .webReqValue3 = Me.txtValue3.Text
            .webReqValue4 = Me.txtValue4.Text
            .webReqValue5 = Me.txtValue5.Text
            .webReqValue6 = Me.txtValue6.Text
            .webReqFree = Me.rbWrFree.Checked
            .webReqFreeHeader = Me.txtWrFreeHeader.Text
            .webReqFreeBody = Me.txtWrFreeBody.Text
            .webReqFreeFooter = Me.txtWrFreeFooter.Text
            .webReqFreeUrl = Me.txtWrFreeUrl.Text

            .webAddOnDll = Me.AddOnDllTextBox.Text
            .webAddOnMain = Me.AddOnMainTextBox.Text
            .webAddOnItems = Me.AddOnItemsTextBox.Text

        End With
    End Sub

    ''' <summary>
    ''' Reads the controls directly rather than the profile, so it tests exactly what is on screen
    ''' even before validation saves it.
    ''' </summary>
    Public Sub Test()
        Dim MsgVal As Integer
        Dim Dat As DataTable
        Dim mrequest As alveTro.WebRequest
        Dim Html As String
        Dim Value As String
        Dim FreeBody As String
        Dim hc As Allg.HourGlass = New Allg.HourGlass
        hc.Enabled = False
        ' A test needs at least one scanned row to substitute variables from. Without it, only an
        ' error message is shown.
        If ralmetec.last_dtScans IsNot Nothing AndAlso ralmetec.last_dtScans.Rows.Count > 0 Then
            Try
                Show_WebLogin(False, True)

                ' hc is enabled only while work is in progress and is disabled again at the end on
                ' every path.
                hc.Enabled = True
                Dim FormIndex As Integer

                ' Same 0/1/2 browser mapping that write_changes stores in WebBrowserStart.
                MsgVal = 0
                If Me.rbBrowserInt.Checked Then MsgVal = 1
                If Me.rbBrowserExt.Checked Then MsgVal = 2
                If rbRequest.Checked Then
                    Dat = New DataTable
                    mrequest = New alveTro.WebRequest
                    Dat.NewRow()
                    Dat.Columns.Add("Name", GetType(System.String))
                    Dat.Columns.Add("Value", GetType(System.String))
                    If rbWrForm.Checked Then
                        mrequest.FinallyUrl = ""
                        ' Choose is 1-based, so FormIndex 1..6 selects txtHtmlN together with
                        ' txtValueN as a name/value pair.
                        For FormIndex = 1 To 6
                            Html = CStr(Choose(FormIndex, Me.txtHtml1.Text, Me.txtHtml2.Text, Me.txtHtml3.Text, Me.txtHtml4.Text, Me.txtHtml5.Text, Me.txtHtml6.Text))
                            Value = CStr(Choose(FormIndex, Me.txtValue1.Text, Me.txtValue2.Text, Me.txtValue3.Text, Me.txtValue4.Text, Me.txtValue5.Text, Me.txtValue6.Text))
                            Html = replace_Variable(ralmetec.last_dtScans, Html, 0)
                            Value = replace_Variable(ralmetec.last_dtScans, Value, 0)
                            ' A pair is sent only if both parts are non-empty after substitution.
                            ' For example, Html "user" with an empty Value is skipped.
                            If Not String.IsNullOrEmpty(Html) And Not String.IsNullOrEmpty(Value) Then
                                Dat.Rows.Add(Html, Value)
                            End If
                        Next
                    Else
                        ' In free mode the target URL comes from the free URL box, while form mode
                        ' leaves FinallyUrl empty.
                        mrequest.FinallyUrl = replace_Variable(ralmetec.last_dtScans, Me.txtWrFreeUrl.Text, 0)
                        FreeBody = Me.txtWrFreeHeader.Text
                        ' Header, body and footer are joined with no separator, and variables are
                        ' replaced once over the combined text.
                        FreeBody = FreeBody & Me.txtWrFreeBody.Text
                        FreeBody = FreeBody & Me.txtWrFreeFooter.Text
                        FreeBody = replace_Variable(ralmetec.last_dtScans, FreeBody, 0)
                    End If
                    Try

                        mrequest.FormURL = replace_Variable(ralmetec.last_dtScans, Me.txtUrl.Text, 0)
                        ' get_ProxySettings receives the request's proxy properties as arguments,
                        ' and its return value decides UseProxy.
                        mrequest.UseProxy = get_ProxySettings(mrequest.ProxyURL, mrequest.ProxyUser, mrequest.ProxyPassword, mrequest.ProxyDomain, mrequest.ProxyBypass)
                        mrequest.BrowserStart = MsgVal
                        ' Form mode sends the name/value table. Free mode sends the assembled body
                        ' string instead.
                        If rbWrForm.Checked Then
                            mrequest.sendData(Dat)
                        Else
                            mrequest.sendData(FreeBody)
                        End If
                        IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DS_Web1"), MsgBoxStyle.Information, "Meldung", "", "", False)
                    Catch exHw As System.Net.WebException
                        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), exHw.Message)
                        ' Only a protocol error carries an HTTP response, so the status
                        ' description is read from it. Otherwise the WebException status name is
                        ' logged.
                        If exHw.Status = WebExceptionStatus.ProtocolError Then
                            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), "STATUS:" & CType(exHw.Response, HttpWebResponse).StatusDescription)
                        Else
                            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), "STATUS:" & exHw.Status.ToString())
                        End If
                        IWR_WIN.Windows.Forms.Message_Box(exHw.Message, MsgBoxStyle.Critical, "Meldung", "", "", False)
                    Catch ex As Exception
                        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodInfo.GetCurrentMethod(), ex.Message)
                        IWR_WIN.Windows.Forms.Message_Box(ex.Message, MsgBoxStyle.Critical, "Meldung", "", "", False)
                    End Try
                Else
                    'Wenn Browser Skript
                    Dim web As solviLia.solviLia = New solviLia.solviLia
                    ' This branch handles every mode other than web request, so both script and
                    ' add-on send a chosen file. Cancelling the dialog sends nothing and shows no
                    ' message.
                    Me.OpenFileDialog1.CheckFileExists = True
                    Me.OpenFileDialog1.FileName = ""
                    If Me.OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                        hc.Enabled = True
                        Dim mfile As String
                        mfile = Me.OpenFileDialog1.FileName

                        With web
                            .UseProxy = get_ProxySettings(.ProxyURL, .ProxyUser, .ProxyPassword, .ProxyDomain, .ProxyBypass)
                            .pUrl = Me.txtUrl.Text
                            .pBrowserStart = MsgVal
                            .pFILEFORMNAME = Me.txtFormname.Text
                            .pRET_OK = Me.txtRet.Text
                            .pDatei = mfile
                            .SendFile()
                        End With
                        ' The busy state is turned off before the confirmation box so it does not
                        ' stay on while the message waits.
                        hc.Enabled = False
                        IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("uc_DS_Ftp1"), mfile), MsgBoxStyle.Information, "Meldung", "", "", False)
                    End If
                End If
            Catch ex As Exception
                IWR_WIN.Windows.Forms.Message_Box(ex.Message, MsgBoxStyle.Critical, "Meldung", "", "", False)
            End Try
            ' Runs after both success and caught failure, so stored web-shop credentials are
            ' cleared unless remembering them is enabled.
            If ralmetec.bWebShopLoginRemember = False Then
                ralmetec.sActWebShopUser = ""
                ralmetec.sActWebShopPWord = ""
            End If
        Else
            IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_Set_Allg1"), MsgBoxStyle.Critical, "Meldung", "", "", False)

        End If
        hc.Enabled = False
    End Sub

    ''' <summary>
    ''' Same behaviour as cmdV_Click, applied to the add-on text boxes.
    ''' </summary>
    Private Sub AddOnVarButton_Click(sender As Object, e As EventArgs) Handles AddOnVarButton.Click
        cnAct = insert_Variable(cnAct)
    End Sub

    Private Sub AddOnVarItemsButton_Click(sender As Object, e As EventArgs) Handles AddOnVarItemsButton.Click
        cnAct = insert_Variable(cnAct)
    End Sub

    ''' <summary>
    ''' Makes the add-on main and items boxes valid targets for variable insertion.
    ''' </summary>
    Private Sub AddOnMainTextBox_GotFocus(sender As Object, e As EventArgs) Handles AddOnMainTextBox.GotFocus, AddOnItemsTextBox.GotFocus
        cnAct = sender
    End Sub
End Class
