Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

''' <summary>
''' Settings panel of the import file (read mode FromImportFile and file polling): folder, file
''' pattern, separator and the fields taken from each line. Edits reach the profile on Validated.
''' </summary>
Public Class uc_DE_Import
    Implements IConfigForm

    ''' <summary>
    ''' The logger is taken per concrete type, so its entries name this panel.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    ''' <summary>
    ''' init_UC runs after InitializeComponent because the tooltips it sets need the text boxes and
    ''' buttons to exist.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    ''' <summary>
    ''' The panel is shown and hidden only through Visible, and fMain.ValidateChildren validates
    ''' only visible controls, so a hidden panel's Validated handler, and with it write_changes, is
    ''' not run from there.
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
    ''' A failure while setting the tooltips is logged and shown in a message box, but the
    ''' constructor still finishes and the panel stays usable without tooltips.
    ''' </summary>
    Private Sub init_UC()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")
            Dim tTip = New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 100, .ReshowDelay = 500, .ShowAlways = True}
            tTip.SetToolTip(txtPath, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(txtFile, translate.GetString("Allg_RightClick"))
            tTip.SetToolTip(cmdV1, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdV2, translate.GetString("Allg_InsertVar"))
            tTip.SetToolTip(cmdPath, translate.GetString("uc_DE_Import4"))
        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the four import settings from the profile into the boxes; write_changes writes the
    ''' same four back, so the two must stay in step when a setting is added.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            txtPath.Text = .ImportPath
            txtFile.Text = .ImportFile
            txtSeparator.Text = .ImportTrenner
            txtFields.Text = .ImportFields
        End With
    End Sub

    ''' <summary>
    ''' Each box is copied as typed with no checks, so an empty box stores an empty value in the
    ''' profile.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .ImportPath = txtPath.Text
            .ImportFile = txtFile.Text
            .ImportTrenner = txtSeparator.Text
            .ImportFields = txtFields.Text
        End With
    End Sub

    ''' <summary>
    ''' Validated fires once focus has left the panel and validation passed, so the profile is only
    ''' updated then, not on each keystroke.
    ''' </summary>
    Private Sub uc_DE_Import_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    ''' <summary>
    ''' The polling path is joined to sub folder names by concatenation, so it ends with "\".
    ''' </summary>
    Private Sub txtPath_Validated(sender As Object, e As EventArgs) Handles txtPath.Validated
        ' For example, "C:\in" becomes "C:\in\" and "C:\in\" stays as it is; an empty box stays
        ' empty, so no lone "\" is stored.
        If txtPath.Text <> "" And Not txtPath.Text.EndsWith("\") Then txtPath.Text += "\"
    End Sub

    Private Sub cmdPath_Click(sender As Object, e As EventArgs) Handles cmdPath.Click
        With FolderBrowserDialog1
            ' Cancelling the dialog leaves the current path untouched.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            txtPath.Text = .SelectedPath
            ' The same trailing "\" rule is applied here, because setting Text from code does not
            ' raise txtPath's Validated event.
            If txtPath.Text <> "" And Not txtPath.Text.EndsWith("\") Then txtPath.Text += "\"
        End With
    End Sub

    ''' <summary>
    ''' The context menu is shared by both text boxes; SourceControl is the box the menu was opened
    ''' on, so the variable goes into that box.
    ''' </summary>
    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        RalmetecV8.Allg.insert_Variable(CType(Me.ContextMenuStrip1.SourceControl, TextBox))
    End Sub

    ''' <summary>
    ''' Unlike the context menu, each of these buttons is tied to one fixed box: cmdV1 to the path
    ''' and cmdV2 to the file pattern.
    ''' </summary>
    Private Sub cmdV1_Click(sender As Object, e As EventArgs) Handles cmdV1.Click
        txtPath = RalmetecV8.Allg.insert_Variable(txtPath)
    End Sub

    Private Sub cmdV2_Click(sender As Object, e As EventArgs) Handles cmdV2.Click
        txtFile = RalmetecV8.Allg.insert_Variable(txtFile)
    End Sub
End Class
