' A user control for editing a shared profile's file-output settings: target folder and file name,
' write mode, separator or template format, and an optional program with parameters. Init_Controls
' copies profile values into the controls, and write_changes copies them back when the control's
' Validated event fires. The template button opens a modal dialog that writes the top, body and
' bottom template text straight to profile, but only when the dialog reports changes. Variable
' buttons and the context menu insert placeholders through RalmetecV8.Allg.insert_Variable. The
' Dropbox buttons put a "[system.dropbox]\" placeholder into a field.
Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

Public Class uc_DS_File
	Implements IConfigForm

    ''' <summary>
    ''' The logger is requested with the runtime type, so each log line is tagged with this
    ''' control's class.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub
    ''' <summary>
    ''' Showing or hiding the page through IConfigForm only toggles the control's own Visible flag.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Set(value As Boolean)
            Visible = value
        End Set
        Get
            Return Visible
        End Get
    End Property
    Private Sub init_UC()

        init_Form()

    End Sub
    ''' <summary>
    ''' Any exception is logged and shown to the user instead of being rethrown, so construction
    ''' still finishes.
    ''' </summary>
    Private Sub init_Form()
        Try

            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")

            Dim tTip = New ToolTip With {
                .AutoPopDelay = 5000,
                .InitialDelay = 100,
                .ReshowDelay = 500,
                .ShowAlways = True
            }

            tTip.SetToolTip(cmdDSVorlage, "Mit einer Formatvorlage können Sie noch flexibler den Aufbau der Datei bestimmen.")
            tTip.SetToolTip(txtDatei, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(txtPfad, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(txtDsExProgramm, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(txtDsExParameter, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(cmdV1, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdV2, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdV3, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdV4, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdDsExProgramm, translate.GetString("uc_DE_Import5"))
            tTip.SetToolTip(cmdDsPath, translate.GetString("uc_DE_Import4"))
            tTip.SetToolTip(cmdDsDropbox, "Dropbox")
            tTip.SetToolTip(cmdDsExDropBox, "Dropbox")

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
        ' This runs after the Try block, so "End" is logged on both the success and failure paths.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "End")
    End Sub
    ''' <summary>
    ''' Reads the shared profile object, so profile must be set before a host calls this.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls

        With profile

            txtPfad.Text = .FilePath
            txtDatei.Text = .FileName
            ' Two radio buttons mirror one boolean, and only rbSchreibMode is read back in
            ' write_changes.
            rbSchreibMode.Checked = .FileMode
            rbSchreibMode2.Checked = Not .FileMode
            rbDsTrennzeichen.Checked = .FileFormat_T
            rbDsFormatVorlage.Checked = .FileFormat_V
            txtDsTrennzeichen.Text = .FileFormat_T_Char
            chkDsEx.Checked = .FileExEnabled
            txtDsExProgramm.Text = .FileExProg
            txtDsExParameter.Text = .FileExParam
            ' The Dropbox shortcuts appear only when ralmetec.bDropBoxExist is set.
            cmdDsDropbox.Visible = ralmetec.bDropBoxExist
            cmdDsExDropBox.Visible = ralmetec.bDropBoxExist

        End With

    End Sub
    ''' <summary>
    ''' Called only from the Validated handler, so edits made in the controls reach profile when
    ''' focus leaves the control after validation.
    ''' </summary>
    Private Sub write_changes()

        With profile
            .FilePath = txtPfad.Text
            .FileName = txtDatei.Text
            .FileMode = rbSchreibMode.Checked
            .FileFormat_T = rbDsTrennzeichen.Checked
            .FileFormat_V = rbDsFormatVorlage.Checked
            .FileFormat_T_Char = txtDsTrennzeichen.Text
            .FileExEnabled = chkDsEx.Checked
            .FileExProg = txtDsExProgramm.Text
            .FileExParam = txtDsExParameter.Text
        End With

    End Sub
    ''' <summary>
    ''' The Using block disposes the dialog after its text boxes have been read.
    ''' </summary>
    Private Sub show_subForm()
        Using frm As New frmFileTemplate

            frm.TextBox1.Text = profile.FileFormat_V_top
            frm.TextBox2.Text = profile.FileFormat_V_body
            frm.TextBox3.Text = profile.FileFormat_V_bottom
            frm.ShowDialog()

            ' If the dialog closes without changes, profile keeps its old template text.
            If Not frm.pChanges Then Return

            With profile
                .FileFormat_V_top = frm.TextBox1.Text
                .FileFormat_V_body = frm.TextBox2.Text
                .FileFormat_V_bottom = frm.TextBox3.Text
            End With
        End Using

    End Sub
    Private Sub cmdDSVorlage_Click(sender As Object, e As EventArgs) Handles cmdDSVorlage.Click
        show_subForm()
    End Sub
    ''' <summary>
    ''' Validated fires after validation succeeds, so profile is only updated with values that
    ''' passed validation.
    ''' </summary>
    Private Sub uc_DS_Datei_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub
    Private Sub cmdDsPath_Click(sender As Object, e As EventArgs) Handles cmdDsPath.Click

        With FolderBrowserDialog1
            ' If the user cancels, the current path is left unchanged.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            txtPfad.Text = .SelectedPath
            ' Adds a trailing backslash so a file name can be appended directly, for example
            ' "C:\Out" becomes "C:\Out\". An empty path stays empty rather than becoming "\".
            If txtPfad.Text <> "" And Not txtPfad.Text.EndsWith("\") Then txtPfad.Text += "\"
        End With

    End Sub
    Private Sub cmdDsExProgramm_Click(sender As Object, e As EventArgs) Handles cmdDsExProgramm.Click

        With OpenFileDialog1
            .CheckFileExists = True
            .FileName = ""
            ' Only .exe, .com and .bat files are offered, and CheckFileExists rejects names that
            ' don't exist.
            .Filter = "Program files(*.exe;*.com;*.bat)|*.exe;*.com;*.bat"

            If .ShowDialog <> DialogResult.OK Then Exit Sub
            txtDsExProgramm.Text = .FileName

        End With


    End Sub
    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click

        ' SourceControl is the control that opened the context menu. CType throws if that control
        ' is not a TextBox.
        Dim tCtl As TextBox = CType(Me.ContextMenuStrip1.SourceControl, TextBox)
        RalmetecV8.Allg.insert_Variable(tCtl)

    End Sub
    ''' <summary>
    ''' Applies the same trailing-backslash rule to paths the user typed in.
    ''' </summary>
    Private Sub txtPfad_Validated(sender As Object, e As EventArgs) Handles txtPfad.Validated
        If txtPfad.Text <> "" And Not txtPfad.Text.EndsWith("\") Then txtPfad.Text += "\"
    End Sub
    Private Sub cmdV1_Click(sender As Object, e As EventArgs) Handles cmdV1.Click
        ' The TextBox returned by insert_Variable is assigned back to the field.
        txtPfad = RalmetecV8.Allg.insert_Variable(txtPfad)
    End Sub
    Private Sub cmdV2_Click(sender As Object, e As EventArgs) Handles cmdV2.Click
        txtDatei = RalmetecV8.Allg.insert_Variable(txtDatei)
    End Sub
    Private Sub cmdV3_Click(sender As Object, e As EventArgs) Handles cmdV3.Click
        txtDsExProgramm = RalmetecV8.Allg.insert_Variable(txtDsExProgramm)
    End Sub
    Private Sub cmdV4_Click(sender As Object, e As EventArgs) Handles cmdV4.Click
        txtDsExParameter = RalmetecV8.Allg.insert_Variable(txtDsExParameter)
    End Sub

    Private Sub cmdDsDropbox_Click(sender As Object, e As EventArgs) Handles cmdDsDropbox.Click
        ' This replaces the whole path with the Dropbox placeholder instead of inserting it at the
        ' cursor.
        txtPfad.Text = "[system.dropbox]\"
    End Sub

    Private Sub cmdDsExDropBox_Click(sender As Object, e As EventArgs) Handles cmdDsExDropBox.Click
        txtDsExParameter.Text = "[system.dropbox]\"
    End Sub
End Class
