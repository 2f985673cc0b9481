' Provides the database settings page of a configuration dialog. Init_Controls fills the type list
' and loads the shared profile into the controls, and choosing a type asks the DBConnection for a
' ConParams object whose Needs flags enable or disable the fields. set_ConParam copies the field
' values into that object before a connection test or a test write. The profile is written back
' only when the control raises Validated.
Imports System.ComponentModel
Imports RALMETEC.RalmetecV8.Allg
Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

Public Class uc_DS_DB
    Inherits UserControl

    Implements IConfigForm

#Region "Log4Net Deklaration"

    ''' <summary>
    ''' The logger is bound to the runtime type, so log lines name this control.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType)

#End Region

    'Datenbankverbindung
    Private dbCon As DBConnection
    ''' <summary>
    ''' Built by the type handler and by Init_Controls. The mode, auth and button handlers read its
    ''' Needs flags, so it must exist before those handlers run.
    ''' </summary>
    Private conParam As ConParams

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()

    End Sub

    ''' <summary>
    ''' Showing or hiding the page maps directly to the control's Visible flag.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property

    Private Sub init_UC()

        init_Form()

    End Sub

    Private Sub init_Form()
        Try

            ' Each log line carries the type and the current method, so start and end entries can
            ' be matched.
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod(), "Started")

            Dim ToolTip1 As New ToolTip
            ' Delays are in milliseconds. A tip appears after 100 ms, stays for 5 s, and reappears
            ' after 500 ms when moving between controls.
            ToolTip1.AutoPopDelay = 5000
            ToolTip1.InitialDelay = 100
            ToolTip1.ReshowDelay = 500
            ToolTip1.ShowAlways = True

            ToolTip1.SetToolTip(txtStoredProc, translate.GetString("uc_DS_DB1"))
            ToolTip1.SetToolTip(txtFile, translate.GetString("Allg_RightClick"))
            ToolTip1.SetToolTip(txtTable, translate.GetString("uc_DS_DB4"))
            ToolTip1.SetToolTip(cmdV1, translate.GetString("Allg_InsertVar"))
            ToolTip1.SetToolTip(cmdDropbox, "Dropbox")

        Catch ex As Exception

            ' Failures are logged and shown, not rethrown, so the control is still built without
            ' its tooltips.
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)

        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod(), "End")

    End Sub

    ''' <summary>
    ''' Must run before the user works with the page, because it creates dbCon and, through the type
    ''' handler, conParam.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls

        ' conFunc holds the step that last started, so the error log shows where loading failed.
        Dim conFunc As String = "Config_DB/Start"

        Try

            'Datenbankverbindung initialisieren
            dbCon = New DBConnection
            cboDB.Items.Clear()

            conFunc = "Config_Db/getConnections"
            cboDB.Items.AddRange(dbCon.getConnections)
            conFunc = "Config_Db/SelectIndex=0"
            ' Selecting index 0 raises the type handler, which builds conParam and sets field
            ' states before the profile values are applied.
            If cboDB.Items.Count > 0 Then cboDB.SelectedIndex = 0

            With profile
                rbServer.Checked = .dbServerMode
                rbFile.Checked = Not (.dbServerMode)
                rbSPall.Checked = .dbStoredProcSingleMode
                rbSProw.Checked = Not (.dbStoredProcSingleMode)
                cboDB.Text = .dbType
                ' A stored type other than the first runs the type handler again, which resets the
                ' mode buttons; where the type lets the user choose, the stored mode is set again.
                If Not (conParam.NeedsServerAdress Xor conParam.NeedsFilePath) Then
                    rbServer.Checked = .dbServerMode
                    rbFile.Checked = Not (.dbServerMode)
                End If
                cboAuth.Text = .dbAuth
                txtUser.Text = .dbUser
                txtFile.Text = .dbFile
                txtCatalog.Text = .dbName
                txtPword.Text = .dbPassword
                txtServer.Text = .dbServer
                txtPort.Text = .dbPort
                txtStoredProc.Text = .dbStoredProc
                ' The table name is set after cboDB.Text, so a stored name wins over the Excel
                ' default the type handler may have written.
                txtTable.Text = .dbCatalog
                cmdDropbox.Visible = ralmetec.bDropBoxExist
            End With

            conFunc = "Config_Db/getParamObject"
            ' conParam is rebuilt from the stored type name, replacing whatever object the type
            ' handler built.
            conParam = dbCon.getParamObject(profile.dbType)

        Catch ex As Exception

            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod(), conFunc & "." & ex.Message)
            ' The error is rethrown after logging, so the caller decides how a failed load is
            ' handled.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Copies every control back into the profile. The server/file mode comes from rbServer alone,
    ''' and the stored-procedure mode from rbSPall alone.
    ''' </summary>
    Private Sub write_changes()
        With profile
            .dbType = cboDB.Text
            .dbAuth = cboAuth.Text
            .dbServerMode = rbServer.Checked
            .dbFile = txtFile.Text
            .dbName = txtCatalog.Text
            .dbServer = txtServer.Text
            .dbPort = txtPort.Text
            .dbUser = txtUser.Text
            .dbPassword = txtPword.Text
            .dbStoredProc = txtStoredProc.Text
            .dbStoredProcSingleMode = rbSPall.Checked
            .dbCatalog = txtTable.Text
        End With
    End Sub

    ''' <summary>
    ''' The profile changes only when the control is validated, typically when focus leaves it, not
    ''' on each edit.
    ''' </summary>
    Private Sub uc_DS_DB_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    Private Sub ComboBoxDB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDB.SelectedIndexChanged

        ' Rebuilds conParam for the new type. Every Needs flag read below comes from this object.
        conParam = dbCon.getParamObject(cboDB.SelectedItem.ToString)
        txtUser.Enabled = conParam.NeedsUserName
        txtFile.Enabled = conParam.NeedsFilePath
        txtCatalog.Enabled = conParam.NeedsDatabaseName
        txtPword.Enabled = conParam.NeedsUserPassword
        txtServer.Enabled = conParam.NeedsServerAdress
        txtPort.Enabled = conParam.NeedsServerAdress
        txtStoredProc.Enabled = conParam.NeedsStoredProcedure
        ' For a type that needs both a server and a path, both buttons are set in turn, so the
        ' last assignment decides which ends up checked.
        rbServer.Checked = conParam.NeedsServerAdress
        rbFile.Checked = conParam.NeedsFilePath

        ' When exactly one of server or file applies, the mode is fixed and both buttons are
        ' locked. When both or neither apply, the user may switch.
        If (conParam.NeedsServerAdress Xor conParam.NeedsFilePath) Then
            rbServer.Enabled = False
            rbFile.Enabled = False
        Else
            rbServer.Enabled = True
            rbFile.Enabled = True
        End If

        lblUser.Enabled = conParam.NeedsUserName
        lblFile.Enabled = conParam.NeedsFilePath
        lblCatalog.Enabled = conParam.NeedsDatabaseName
        lblPword.Enabled = conParam.NeedsUserPassword
        lblServer.Enabled = conParam.NeedsServerAdress
        lblAuth.Enabled = conParam.NeedsIntergratedSecurity
        lblStoredProc.Enabled = conParam.NeedsStoredProcedure

        cboAuth.Enabled = conParam.NeedsIntergratedSecurity
        ' Types that support integrated security start on the first auth entry, which raises the
        ' auth handler.
        If conParam.NeedsIntergratedSecurity = True Then cboAuth.SelectedIndex = 0 'Windows

        ' Choosing Excel overwrites any table name with the default sheet reference.
        If cboDB.Text = "Excel" Then txtTable.Text = "[Tabelle1$]"

    End Sub

    Private Sub cmdCon_Click(sender As Object, e As EventArgs) Handles cmdCon.Click

        ' The hourglass is switched off in both branches before the message box, so the cursor is
        ' normal while the box is open.
        Dim H As New RalmetecV8.Allg.HourGlass
        H.Enabled = True

        set_ConParam()

        If dbCon.testConnection(conParam) Then
            H.Enabled = False
            Message_Box(translate.GetString("Allg_TestOk"), MsgBoxStyle.Information, "Meldung", "", "", False)
        Else
            H.Enabled = False
            Message_Box(dbCon.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
        End If

    End Sub

    ''' <summary>
    ''' Reacts only when the type uses a server and the button becomes checked. Unchecking changes
    ''' nothing.
    ''' </summary>
    Private Sub RadioButtonServer_CheckedChanged(sender As Object, e As EventArgs) Handles rbServer.CheckedChanged

        If conParam.NeedsServerAdress Then
            If rbServer.Checked Then
                txtServer.Enabled = True
                txtPort.Enabled = True
                txtFile.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the server handler: only a type that uses a file path, with the button checked,
    ''' enables the path field.
    ''' </summary>
    Private Sub RadioButtonDatei_CheckedChanged(sender As Object, e As EventArgs) Handles rbFile.CheckedChanged

        If conParam.NeedsFilePath Then
            If rbFile.Checked Then
                txtServer.Enabled = False
                txtPort.Enabled = False
                txtFile.Enabled = True
            End If
        End If

    End Sub

    Private Sub ComboBoxAuth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAuth.SelectedIndexChanged

        ' Matching is case-insensitive on a substring. Text with neither "windows" nor "standard"
        ' leaves the user fields unchanged.
        If (cboAuth.SelectedItem.ToString.ToLower.IndexOf("windows") <> -1) Then
            lblUser.Enabled = False
            lblPword.Enabled = False
            txtUser.Enabled = False
            txtPword.Enabled = False
        ElseIf (cboAuth.SelectedItem.ToString.ToLower.IndexOf("standard") <> -1) Then
            lblUser.Enabled = True
            lblPword.Enabled = True
            txtUser.Enabled = True
            txtPword.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Performs a test write. The user enters one value per configured field, and these values form
    ''' a single-row table that is written to the table named in txtTable.
    ''' </summary>
    Private Sub cmdWrite_Click(sender As Object, e As EventArgs) Handles cmdWrite.Click

        Dim dt As New DataTable
        Dim Ziel As String
        Dim nbVal As Object
        Dim H As New RalmetecV8.Allg.HourGlass
        H.Enabled = False

        set_ConParam()

        Try
            'neue Tabelle und Zeile hinzufügen
            Dim dr As DataRow = dt.NewRow

            'Spalten und Datensätze laden
            For iCount = 0 To profile.FieldCount - 1

                ' Fields with an empty property string are skipped and produce no column.
                If profile.FieldPropertyString(iCount) <> "" Then

                    'Spalte
                    Ziel = profile.FieldPropertyString(iCount).Split("|"c)(1).Trim
                    Dim vMSG As String = String.Format(translate.GetString("uc_DS_DB2"), Ziel)
                    Dim vTitle As String = translate.GetString("uc_DS_DB3")
                    Dim vDefault As String = ""
                    Dim vXPos As String = ""
                    Dim vYPos As Boolean = False
                    Dim bCancel As Boolean = False

                    nbVal = Input_Box(vMSG, vTitle, vDefault, vXPos, vYPos, bCancel)
                    ' A second field with the same column name makes Columns.Add throw a
                    ' duplicate-name error, which is caught below.
                    dt.Columns.Add(Ziel, GetType(String))
                    dr(Ziel) = nbVal

                End If
            Next

            dt.Rows.Add(dr)

            ' Variables in the stored-procedure text are resolved against the single entered row
            ' before the write.
            conParam.StoredProcedure = replace_Variable(dt, txtStoredProc.Text, -1)
            H.Enabled = True

            Dim errMSG As String = ""
            dbCon.writeData(txtTable.Text, dt, conParam)
            ' The write reports failure through getErrorMessage rather than an exception, so an
            ' empty message means success.
            errMSG = dbCon.getErrorMessage
            H.Enabled = False

            'Meldung prüfen
            If errMSG = String.Empty Then
                Message_Box(translate.GetString("Allg_TestOk"), MsgBoxStyle.Information, "Meldung", "", "", False)
            Else
                Beep()
                Message_Box(errMSG, MsgBoxStyle.Critical, "Meldung", "", "", False)
            End If

        Catch ex As Exception
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

    End Sub

    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        insert_Variable(ContextMenuStrip1.SourceControl)
    End Sub

    Private Sub set_ConParam()
        conParam.UserName = txtUser.Text
        ' The file path may contain variables, which are resolved against the current scan table
        ' before use.
        conParam.FilePath = replace_Variable(ralmetec.act_dtScans, txtFile.Text, -1)
        conParam.DatabaseName = txtCatalog.Text
        conParam.UserPassword = txtPword.Text
        conParam.ServerAdress = txtServer.Text
        conParam.ServerPort = txtPort.Text
        conParam.UseServerAdress = rbServer.Checked
        ' Integrated security is used only when the type supports it and the selected auth text
        ' contains "windows".
        If conParam.NeedsIntergratedSecurity Then
            If (cboAuth.SelectedItem.ToString.ToLower.IndexOf("windows") <> -1) Then
                conParam.UseIntergratedSec = True
            Else
                conParam.UseIntergratedSec = False
            End If
        Else
            conParam.UseIntergratedSec = False
        End If
    End Sub

    Private Sub cmdV1_Click(sender As Object, e As EventArgs) Handles cmdV1.Click

        txtFile = insert_Variable(txtFile)

    End Sub

    Private Sub cmdDsPath_Click(sender As Object, e As EventArgs) Handles cmdDsPath.Click

        With OpenFileDialog1
            ' The dialog opens in the folder of the resolved current path. When that path is
            ' blank, the dialog's own starting folder is kept.
            Dim sResolved As String = replace_Variable(ralmetec.act_dtScans, txtFile.Text, -1)
            If Not String.IsNullOrWhiteSpace(sResolved) Then .InitialDirectory = System.IO.Path.GetDirectoryName(sResolved)
            .CheckFileExists = True
            .FileName = ""
            .Filter = ""

            If .ShowDialog() = DialogResult.OK Then
                txtFile.Text = .FileName
            End If
        End With

    End Sub

    Private Sub cmdDropbox_Click(sender As Object, e As EventArgs) Handles cmdDropbox.Click
        'Dropboxverzeichnis eintragen
        txtFile.Text = "[system.dropbox]\"
    End Sub
End Class
