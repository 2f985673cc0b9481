' Lets the user edit the Excel output settings held in the shared profile object: the file name,
' the folder, the write mode and whether Excel starts. Init_Controls copies the profile values
' into the controls. write_changes copies them back, and it runs only when the whole control
' raises Validated. The folder text is kept ending in a backslash. Helpers can insert variables
' into the folder or file name, or set a Dropbox placeholder.
Imports System.ComponentModel
Imports combit.ListLabel23
Imports RALMETEC.RalmetecV8
Imports IWR_ALLG_WIN.IWR_WIN.Windows
Imports Logging

Public Class uc_DS_Excel
    Implements IConfigForm

    Dim logmanager As IWRLogManager = IWRLogManager.getInstance()
    ''' <summary>
    ''' The logger is created per instance and named after the runtime type.
    ''' </summary>
    Dim logger As ILogAbstract = logmanager.getLogger([GetType]())

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init_UC()
    End Sub

    ''' <summary>
    ''' Visibility in the configuration host is simply the control's own Visible flag.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Visible
        End Get
        Set(ByVal value As Boolean)
            Visible = value
        End Set
    End Property

    Private Sub init_UC()
        init_Form()
    End Sub

    ''' <summary>
    ''' Sets up the tooltips. Any exception is logged and shown in a message box, and the "End"
    ''' debug entry is written whether or not an exception occurred.
    ''' </summary>
    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", [GetType](), System.Reflection.MethodBase.GetCurrentMethod(), "Started")

            Dim tp = New ToolTip With {
                    .AutoPopDelay = 5000,
                    .InitialDelay = 100,
                    .ReshowDelay = 500,
                    .ShowAlways = True
                }
            ' Set up the ToolTip text for the Control.
            tp.SetToolTip(txtDatei, translate.GetString("Allg_RightClick"))
            tp.SetToolTip(txtPfad, translate.GetString("Allg_RightClick"))
            tp.SetToolTip(cmdDsPath, translate.GetString("uc_DE_Import5"))
            tp.SetToolTip(cmdV1, translate.GetString("Allg_InsertVar"))
            tp.SetToolTip(cmdDropbox, "Dropbox")

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", [GetType](), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try
        logger.DebugFormat("{0}:{1}: {2}", [GetType](), System.Reflection.MethodBase.GetCurrentMethod(), "End")
    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            txtDatei.Text = .ExcelFile
            txtPfad.Text = .ExcelPath
            ' The single Boolean ExcelMode drives both radio buttons: True checks rbSchreibMode,
            ' and False checks rbSchreibMode2.
            rbSchreibMode.Checked = .ExcelMode
            rbSchreibMode2.Checked = Not .ExcelMode

            chkExcelStart.Checked = .ExcelStart
            cmdDropbox.Visible = ralmetec.bDropBoxExist
        End With


    End Sub

    Private Sub write_changes()
        With profile
            .ExcelFile = txtDatei.Text
            .ExcelPath = txtPfad.Text
            ' Only rbSchreibMode is stored, so the state of rbSchreibMode2 is implied as its
            ' opposite.
            .ExcelMode = rbSchreibMode.Checked

            .ExcelStart = chkExcelStart.Checked
        End With

    End Sub

    Private Sub uc_DS_Excel_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        ' Edits reach the profile only here, so leaving the control without validating discards
        ' them.
        write_changes()
    End Sub

    Private Sub cmdDsPath_Click(sender As Object, e As EventArgs) Handles cmdDsPath.Click
        With FolderBrowserDialog1
            ' Variables in the path are resolved before it is used as the starting folder. For a
            ' resolved "C:\a\b\", GetDirectoryName gives "C:\a\b", so that folder is preselected.
            Dim sResolved As String = replace_Variable(ralmetec.act_dtScans, txtPfad.Text, -1)
            If Not String.IsNullOrWhiteSpace(sResolved) Then .SelectedPath = IO.Path.GetDirectoryName(sResolved)

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtPfad.Text = .SelectedPath

                If txtPfad.Text <> "" Then
                    ' Applies the same trailing-backslash rule as txtPfad_Validated, because
                    ' setting Text here does not raise Validated.
                    If Not txtPfad.Text.EndsWith("\") Then txtPfad.Text += "\"
                End If
            End If
        End With

    End Sub

    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        insert_Variable(ContextMenuStrip1.SourceControl)
    End Sub

    Private Sub txtPfad_Validated(sender As Object, e As EventArgs) Handles txtPfad.Validated
        'Letzten \ eintragen
        If txtPfad.Text <> "" Then
            If Not txtPfad.Text.EndsWith("\") Then txtPfad.Text += "\"
        End If
    End Sub

    Private Sub cmdV1_Click(sender As Object, e As EventArgs) Handles cmdV1.Click
        ' insert_Variable returns a text box, and that result is assigned back to the field.
        txtPfad = insert_Variable(txtPfad)
    End Sub

    Private Sub cmdV2_Click(sender As Object, e As EventArgs) Handles cmdV2.Click
        txtDatei = insert_Variable(txtDatei)
    End Sub

    Private Sub txtDatei_Validated(sender As Object, e As EventArgs) Handles txtDatei.Validated
        ' The extension check ignores case and only warns; the text is kept. An empty name also
        ' triggers the warning.
        If Not txtDatei.Text.ToLower.EndsWith(".xls") And Not txtDatei.Text.ToLower.EndsWith(".xlsx") Then Message_Box(translate.GetString("Err_Excel2"), MsgBoxStyle.Critical, translate.GetString("Err_Excel1"), "", "", False)
    End Sub

    Private Sub cmdDropbox_Click(sender As Object, e As EventArgs) Handles cmdDropbox.Click
        ' A placeholder path that ends in a backslash, matching the rule applied to typed paths.
        txtPfad.Text = "[system.dropbox]\"
    End Sub
End Class
