Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

''' <summary>
''' Settings panel of the actions after sending (Allg.doAction_AfterSend): a message and a program
''' each for a successful and a failed send, and the seconds after which the message closes. The
''' tree's check box switches the actions on. Edits reach the profile on Validated.
''' </summary>
Public Class uc_NB_Action
    Implements IConfigForm

    ''' <summary>
    ''' The logger is taken per concrete type, so its entries name this panel.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    ''' <summary>
    ''' init_UC runs after InitializeComponent because it sets tooltips on controls that the
    ''' designer creates.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    ''' <summary>
    ''' Visibility alone carries pView, so only a visible panel takes part in fMain's visible-only
    ''' ValidateChildren.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Set(value As Boolean)
            Visible = value
        End Set
        Get
            Return Visible
        End Get
    End Property

    ''' <summary>
    ''' The same tooltip text is set in loops over the four program and parameter boxes and the four
    ''' variable buttons; the two browse buttons reuse the import panel's text. Errors are logged
    ''' and shown, and construction goes on.
    ''' </summary>
    Private Sub init_UC()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")
            Dim tTip = New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 100, .ReshowDelay = 500, .ShowAlways = True}
            For Each t As TextBox In {txtOkProg, txtOkParam, txtNOkProg, txtNOkParam}
                tTip.SetToolTip(t, translate.GetString("Allg_RightClick"))
            Next
            For Each b As Button In {cmdOkV1, cmdOkV2, cmdNOkV1, cmdNOkV2}
                tTip.SetToolTip(b, translate.GetString("Allg_InsertVar"))
            Next
            tTip.SetToolTip(cmdOkProg, translate.GetString("uc_DE_Import5"))
            tTip.SetToolTip(cmdNOkProg, translate.GetString("uc_DE_Import5"))
        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads all eleven action settings; write_changes writes the same eleven back in the same
    ''' order, so a new setting must be added to both.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            ' Assigning a NumericUpDown a Value outside Minimum to Maximum throws, so the stored
            ' seconds are clamped first; for example, with a range of 0 to 60, a stored 90 shows
            ' as 60 and a stored -5 as 0.
            nudAutoClose.Value = Math.Max(nudAutoClose.Minimum, Math.Min(nudAutoClose.Maximum, .nbActionAutoClose))
            chkOkMsg.Checked = .nbActionOkMsgEnabled
            txtOkMsg.Text = .nbActionOkMsg
            chkOkApp.Checked = .nbActionOkAppEnabled
            txtOkProg.Text = .nbActionOkExProg
            txtOkParam.Text = .nbActionOkExProgParam
            chkNOkMsg.Checked = .nbActionNOkMsgEnabled
            txtNOkMsg.Text = .nbActionNOkMsg
            chkNOkApp.Checked = .nbActionNOkAppEnabled
            txtNOkProg.Text = .nbActionNOkExProg
            txtNOkParam.Text = .nbActionNOkExProgParam
        End With
    End Sub

    ''' <summary>
    ''' The clamped seconds are what get saved, so an out-of-range stored value is replaced by the
    ''' clamped one the next time this panel is validated.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .nbActionAutoClose = CInt(nudAutoClose.Value)
            .nbActionOkMsgEnabled = chkOkMsg.Checked
            .nbActionOkMsg = txtOkMsg.Text
            .nbActionOkAppEnabled = chkOkApp.Checked
            .nbActionOkExProg = txtOkProg.Text
            .nbActionOkExProgParam = txtOkParam.Text
            .nbActionNOkMsgEnabled = chkNOkMsg.Checked
            .nbActionNOkMsg = txtNOkMsg.Text
            .nbActionNOkAppEnabled = chkNOkApp.Checked
            .nbActionNOkExProg = txtNOkProg.Text
            .nbActionNOkExProgParam = txtNOkParam.Text
        End With
    End Sub

    ''' <summary>
    ''' The profile is written only when validation of the panel succeeds, not on each edit.
    ''' </summary>
    Private Sub uc_NB_Action_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    ''' <summary>
    ''' One handler serves both browse buttons; cancelling the dialog changes neither box, and the
    ''' second filter entry lets any file be picked.
    ''' </summary>
    Private Sub cmdProg_Click(sender As Object, e As EventArgs) Handles cmdOkProg.Click, cmdNOkProg.Click
        With OpenFileDialog1
            .CheckFileExists = True
            .FileName = ""
            .Filter = "Program files(*.exe;*.com;*.bat)|*.exe;*.com;*.bat|*.*|*.*"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            ' The sender decides the target: cmdOkProg fills the program for a successful send,
            ' any other sender fills the program for a failed send.
            If sender Is cmdOkProg Then txtOkProg.Text = .FileName Else txtNOkProg.Text = .FileName
        End With
    End Sub

    ''' <summary>
    ''' SourceControl is whichever text box the shared context menu was opened on.
    ''' </summary>
    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        RalmetecV8.Allg.insert_Variable(CType(Me.ContextMenuStrip1.SourceControl, TextBox))
    End Sub

    ''' <summary>
    ''' Each button matches exactly one of the four tests: the V1 buttons target the program boxes
    ''' and the V2 buttons the parameter boxes, for the successful and the failed send.
    ''' </summary>
    Private Sub cmdV_Click(sender As Object, e As EventArgs) Handles cmdOkV1.Click, cmdOkV2.Click, cmdNOkV1.Click, cmdNOkV2.Click
        If sender Is cmdOkV1 Then txtOkProg = RalmetecV8.Allg.insert_Variable(txtOkProg)
        If sender Is cmdOkV2 Then txtOkParam = RalmetecV8.Allg.insert_Variable(txtOkParam)
        If sender Is cmdNOkV1 Then txtNOkProg = RalmetecV8.Allg.insert_Variable(txtNOkProg)
        If sender Is cmdNOkV2 Then txtNOkParam = RalmetecV8.Allg.insert_Variable(txtNOkParam)
    End Sub
End Class
