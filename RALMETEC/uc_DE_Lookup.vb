' Edits the settings of a database lookup that are kept on the shared profile object, and lets the
' user test them. Init_Controls must run first: it creates the DBConnection, fills the type list
' from it and copies profile values into the controls. The cboDB selection handler then fetches a
' ConParams object for the chosen type and enables only the fields and labels that object says the
' type needs. Before a connection test or a test read, set_ConParam copies the current box
' contents into that ConParams object. When the control is validated, write_changes copies the
' boxes back to the profile, using the same field mapping as Init_Controls.
Imports System.ComponentModel
Imports IWR_ALLG_WIN


Public Class uc_DE_Lookup
    Implements IConfigForm

    '########################################################################
    '# INIT Member
    '# ---------------------------------------------------------------------#
    Dim logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance
    ''' <summary>
    ''' The logger is requested for the runtime type, so messages from a subclass are filed under
    ''' that subclass's name.
    ''' </summary>
    Dim logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType())

    '########################################################################
    '# Properties/Member
    '# ---------------------------------------------------------------------#
    Dim dbCon As DBConnection
    ''' <summary>
    ''' Parameter object for the type currently selected in cboDB; each selection change replaces
    ''' it, and set_ConParam fills it from the boxes just before it is handed to dbCon.
    ''' </summary>
    Dim conParam As ConParams
    ''' <summary>
    ''' Re-entry flag for the txtValue GotFocus handler, set while insert_Variable runs so that a
    ''' second GotFocus during that call does nothing.
    ''' </summary>
    Dim q As Boolean
    ''' <summary>
    ''' Showing or hiding the configuration page is simply the control's Visible state.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property

    '########################################################################
    '# Sub/Function
    '# ---------------------------------------------------------------------#
    Public Sub New()
        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()
    End Sub

    ' UserControl initialisieren
    Private Sub init_UC()

        init_Form()
    End Sub

    ' Form initialisieren
    Private Sub init_Form()

        ' Tooltip failures are logged and shown to the user but not rethrown, so construction of
        ' the control still completes.
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "Started")

            ' ToolTips und Zuweisung
            '#######################
            Dim ttDescription As New ToolTip With {.AutoPopDelay = 5000, .InitialDelay = 100, .ReshowDelay = 500, .ShowAlways = True}
            ttDescription.SetToolTip(Me.txtValue, translate.GetString("uc_DE_Lookup1"))
            ttDescription.SetToolTip(Me.txtView, translate.GetString("uc_DE_Lookup2"))
            ttDescription.SetToolTip(Me.txtKey, translate.GetString("uc_DE_Lookup3"))
            ttDescription.SetToolTip(Me.txtFile, translate.GetString("uc_DE_Lookup4"))
            ttDescription.SetToolTip(Me.cmdV1, translate.GetString("Allg_InsertVar"))
            ttDescription.SetToolTip(Me.cmdV2, translate.GetString("Allg_InsertVar"))
            ttDescription.SetToolTip(Me.cmdDsPath, translate.GetString("Allg_InsertVar"))
            ttDescription.SetToolTip(Me.cmdDropbox, "Dropbox")

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, ex.Message)
            IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        ' Written outside the Try, so the end entry is logged after a failure too.
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "End")
    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        ' A new DBConnection is made on each call; the selection, test and read handlers all use
        ' dbCon, so they need this call to have run first.
        dbCon = New DBConnection()
        cboDB.Items.Clear()

        Dim conType As String()
        conType = dbCon.getConnections()
        cboDB.Items.AddRange(conType)

        ' Default Wert setzen
        If cboDB.Items.Count > 0 Then
            ' Selecting the first entry runs the cboDB selection handler, which sets conParam; the
            ' radio button handlers and the Xor check below read conParam, so this has to happen
            ' before them.
            cboDB.SelectedIndex = 0
        End If

        With profile
            rbServer.Checked = .lkServerMode
            rbFile.Checked = Not .lkServerMode
            ' If the stored type selects a different item, the type handler runs again and resets
            ' rbServer/rbFile from that type's needs. The stored mode is set again below when the
            ' type lets the user choose.
            cboDB.Text = .lkType
            If Not (conParam.NeedsServerAdress Xor conParam.NeedsFilePath) Then
                rbServer.Checked = .lkServerMode
                rbFile.Checked = Not .lkServerMode
            End If
            cboAuth.Text = .lkAuth
            txtUser.Text = .lkUser
            txtFile.Text = .lkFile
            txtCatalog.Text = .lkName
            txtPword.Text = .lkPassword
            txtServer.Text = .lkServer
            txtPort.Text = .lkPort
            ' Setting cboDB.Text above may have put the Excel default into txtTable; assigning the
            ' stored value here afterwards keeps the saved table name. Note that txtCatalog is
            ' loaded from lkName and txtTable from lkCatalog, the same crossing used in
            ' write_changes.
            txtTable.Text = .lkCatalog
            txtKey.Text = .lkKey
            txtValue.Text = .lkValue
            txtView.Text = .lkViewFields
            cmdDropbox.Visible = ralmetec.bDropBoxExist
            ' conParam is fetched again for the stored type name, so it matches that name even
            ' when setting cboDB.Text did not change the selection.
            conParam = dbCon.getParamObject(.lkType)
        End With

    End Sub

    ' Mit Variablen belegen
    Private Sub txtField_GotFocus(sender As Object, e As System.EventArgs) Handles txtValue.GotFocus
        ' The box is cleared and then filled through insert_Variable each time it gets focus, so
        ' any typed value is replaced; q stops a nested GotFocus during that call from starting
        ' the same work again.
        If q = False Then
            q = True
            txtValue.Text = ""
            txtValue = RalmetecV8.Allg.insert_Variable(txtValue)
            q = False
        End If
    End Sub

    ' Server IP aktivieren
    Private Sub RadioButtonServer_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbServer.CheckedChanged
        ' Only acts when the type uses a server address and this button became checked; unchecking
        ' does nothing here, because the other radio button's handler sets the fields when it
        ' becomes checked.
        If conParam.NeedsServerAdress = True Then
            If rbServer.Checked = True Then
                txtServer.Enabled = True
                txtPort.Enabled = True
                txtFile.Enabled = False
            End If
        End If
    End Sub

    ' Datei aktivieren
    Private Sub RadioButtonDatei_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbFile.CheckedChanged
        ' Counterpart of the server handler: it only acts when the type uses a file path and this
        ' button became checked.
        If conParam.NeedsFilePath = True Then
            If rbFile.Checked = True Then
                txtServer.Enabled = False
                txtPort.Enabled = False
                txtFile.Enabled = True
            End If
        End If
    End Sub

    ' Sicherheit auswählen
    Private Sub ComboBoxAuth_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAuth.SelectedIndexChanged
        ' The selected text is matched case-insensitively by substring: an entry containing
        ' "windows" turns the user and password fields off, one containing "standard" turns them
        ' on, and any other entry leaves them as they are.
        If cboAuth.SelectedItem.ToString.ToLower.IndexOf("windows") <> -1 Then
            lblUser.Enabled = False
            lblPword.Enabled = False
            txtUser.Enabled = False
            txtPword.Enabled = False
        ElseIf cboAuth.SelectedItem.ToString.ToLower.IndexOf("standard") <> -1 Then
            lblUser.Enabled = True
            lblPword.Enabled = True
            txtUser.Enabled = True
            txtPword.Enabled = True
        End If
    End Sub

    ' Auswahl Datenbank
    Private Sub ComboBoxDB_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboDB.SelectedIndexChanged

        ' Every enabled state below comes from the Needs flags of the parameter object for the
        ' selected type name.
        conParam = dbCon.getParamObject(cboDB.SelectedItem.ToString)
        txtUser.Enabled = conParam.NeedsUserName
        txtFile.Enabled = conParam.NeedsFilePath
        txtCatalog.Enabled = conParam.NeedsDatabaseName
        txtPword.Enabled = conParam.NeedsUserPassword
        txtServer.Enabled = conParam.NeedsServerAdress
        txtPort.Enabled = conParam.NeedsServerAdress
        rbServer.Checked = conParam.NeedsServerAdress
        rbFile.Checked = conParam.NeedsFilePath

        ' Xor is true when exactly one of server and file is needed; the mode is then fixed and
        ' both buttons are locked. For example, server needed and file not gives rbServer checked
        ' and both buttons disabled. When both or neither are needed, the user may switch.
        If conParam.NeedsServerAdress Xor conParam.NeedsFilePath Then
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
        cboAuth.Enabled = conParam.NeedsIntergratedSecurity
        ' Selecting the first entry runs the auth handler, which sets the user and password fields
        ' from that entry's text.
        If conParam.NeedsIntergratedSecurity = True Then cboAuth.SelectedIndex = 0

        ' For Excel, the table box is reset to a default sheet name each time that type is
        ' selected, overwriting what was there.
        If cboDB.Text = "Excel" Then
            txtTable.Text = "[Tabelle1$]"
        End If
    End Sub

    ' Testen der Datenbankdaten
    Private Sub cmdCon_Click(sender As System.Object, e As System.EventArgs) Handles cmdCon.Click
        ' The hourglass is turned off on both branches before the message box, so it is not shown
        ' while the user reads the result.
        Dim myCursor As New RalmetecV8.Allg.HourGlass
        myCursor.Enabled = True
        set_ConParam()
        If dbCon.testConnection(conParam) = True Then
            myCursor.Enabled = False
            IWR_WIN.Windows.Forms.Message_Box(translate.GetString("Allg_TestOk"), MsgBoxStyle.Information, "Meldung", "", "", False)
        Else
            myCursor.Enabled = False
            IWR_WIN.Windows.Forms.Message_Box(dbCon.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
        End If
    End Sub

    ' Testen lesen
    Private Sub cmdRead_Click(sender As System.Object, e As System.EventArgs) Handles cmdRead.Click
        Dim myCursor As New RalmetecV8.Allg.HourGlass
        Dim dataT As DataTable
        Dim keyvalue As String
        Dim connOpened As Boolean = False
        myCursor.Enabled = False

        If txtView.Text = "" Then
            IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DE_Lookup5"), MsgBoxStyle.Critical, "Meldung", "", "", False)
            Exit Sub
        End If

        Try
            ' A key value is asked for only when a key column is named; otherwise keyvalue stays
            ' Nothing and is passed to readData that way.
            If txtKey.Text <> String.Empty Then keyvalue = IWR_WIN.Windows.Forms.Input_Box(String.Format(translate.GetString("uc_DE_Lookup6"), txtKey.Text), translate.GetString("uc_DE_Lookup7"), "", "", False, False)
            myCursor.Enabled = True
            set_ConParam()
            ' connOpened records whether a connection was opened, so the Finally block closes only
            ' one that exists.
            connOpened = dbCon.openConn(conParam)
            If connOpened = True Then dataT = dbCon.readData(txtTable.Text, txtKey.Text, keyvalue, txtView.Text)
            myCursor.Enabled = False
            ' The error text from dbCon is checked before the table, so a failed open or read is
            ' reported with the connection's own message.
            If dbCon.getErrorMessage <> "" Then
                Beep()
                IWR_WIN.Windows.Forms.Message_Box(dbCon.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
                Exit Sub
            End If

            ' A missing table and an empty one lead to the same not-found message.
            If dataT Is Nothing Then
                IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DE_Lookup8"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                Exit Sub
            End If
            If dataT.Rows.Count <= 0 Then
                IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DE_Lookup8"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                Exit Sub
            End If

            ' Only the first row is shown, as name=value pairs each followed by a comma. Values
            ' are URL-encoded, so a row with Name "A B" and City "X" shows as Name=A+B,City=X,.
            Dim sb As New Text.StringBuilder
            Dim i As Integer
            For i = 0 To dataT.Columns.Count - 1
                sb.Append(dataT.Columns(i).ColumnName)
                sb.Append("=")
                sb.Append(Web.HttpUtility.UrlEncode(dataT.Rows(0)(i).ToString))
                sb.Append(",")
            Next
            IWR_WIN.Windows.Forms.Message_Box(sb.ToString, MsgBoxStyle.Information, "Meldung", "", "", False)
        Catch ex As Exception
            myCursor.Enabled = False
            IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        Finally
            ' Finally also runs after the early Exit Sub calls above, so an opened connection is
            ' closed on every path out of the Try.
            If connOpened = True Then dbCon.closeConn()
        End Try
    End Sub

    ' Speichern & Variablen einfügen
    Private Sub uc_DE_Lookup_Validated(sender As Object, e As System.EventArgs) Handles Me.Validated
        ' An empty view field only produces a warning; the values are saved anyway.
        If txtView.Text = "" Then
            IWR_WIN.Windows.Forms.Message_Box(translate.GetString("uc_DE_Lookup5"), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End If
        write_changes()
    End Sub

    ' Speichern Veränderungen der Datenbankdaten
    Private Sub write_changes()
        ' Each control is written to the profile field it was loaded from in Init_Controls. Keep
        ' the two lists in step, or a value will be saved to one field and reloaded from another.
        With profile
            .lkType = cboDB.Text
            .lkAuth = cboAuth.Text
            .lkServerMode = rbServer.Checked
            .lkFile = txtFile.Text
            .lkName = txtCatalog.Text
            .lkServer = txtServer.Text
            .lkPort = txtPort.Text
            .lkUser = txtUser.Text
            .lkPassword = txtPword.Text
            .lkCatalog = txtTable.Text
            .lkKey = txtKey.Text
            .lkValue = txtValue.Text
            .lkViewFields = txtView.Text
        End With
    End Sub

    ' Setzen der Datank Parameter-Objekte
    Private Sub set_ConParam()
        conParam.UserName = txtUser.Text
        ' Only the file path has its variables replaced, using the current scan data; every other
        ' field is passed on exactly as typed.
        conParam.FilePath = RalmetecV8.Allg.replace_Variable(ralmetec.act_dtScans, txtFile.Text, -1)
        conParam.DatabaseName = txtCatalog.Text
        conParam.UserPassword = txtPword.Text
        conParam.ServerAdress = txtServer.Text
        conParam.ServerPort = txtPort.Text
        conParam.UseServerAdress = rbServer.Checked

        ' Integrated security is turned on only when the type supports it and the selected auth
        ' entry contains "windows".
        If conParam.NeedsIntergratedSecurity = True Then
            If cboAuth.SelectedItem.ToString.ToLower.IndexOf("windows") <> -1 Then
                conParam.UseIntergratedSec = True
            Else
                conParam.UseIntergratedSec = False
            End If
        Else
            conParam.UseIntergratedSec = False
        End If
    End Sub

    ' Variablen einfügen
    Private Sub miInsertVariable_Click(sender As Object, e As System.EventArgs) Handles miInsertVariable.Click
        ' Works for whichever text box opened the context menu, by taking the menu's
        ' SourceControl.
        Call RalmetecV8.Allg.insert_Variable(CType(ContextMenuStrip1.SourceControl, TextBox))
    End Sub

    Private Sub cmdV1_Click(sender As System.Object, e As System.EventArgs) Handles cmdV1.Click
        txtFile = RalmetecV8.Allg.insert_Variable(txtFile)
    End Sub

    Private Sub cmdV2_Click(sender As System.Object, e As System.EventArgs) Handles cmdV2.Click
        txtValue = RalmetecV8.Allg.insert_Variable(txtValue)
    End Sub

    Private Sub cmdDsPath_Click(sender As System.Object, e As System.EventArgs) Handles cmdDsPath.Click
        With Me.OpenFileDialog1
            ' The dialog starts in the folder of the resolved path. The chosen file is stored as a
            ' plain path, replacing any variables that were in the box.
            Dim resolvedPath As String = RalmetecV8.Allg.replace_Variable(ralmetec.act_dtScans, txtFile.Text, -1)
            If Not String.IsNullOrEmpty(resolvedPath) Then .InitialDirectory = System.IO.Path.GetDirectoryName(resolvedPath)
            .CheckFileExists = True
            .FileName = ""
            ' An empty filter shows every file type.
            .Filter = ""
            If .ShowDialog() = DialogResult.OK Then
                txtFile.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' For Excel, a sheet name not starting with "[" is wrapped as a sheet reference, so Sheet1
    ''' becomes [Sheet1$]; a name already starting with "[" is left unchanged.
    ''' </summary>
    Private Sub txtTable_Validating(sender As System.Object, e As CancelEventArgs) Handles txtTable.Validating
        If cboDB.Text = "Excel" Then
            If Not txtTable.Text.StartsWith("[") Then
                txtTable.Text = "[" & txtTable.Text & "$" & "]"
            End If
        End If
    End Sub

    ' Pfad Dropbox
    Private Sub cmdDropbox_Click(sender As System.Object, e As System.EventArgs) Handles cmdDropbox.Click
        ' The box gets a placeholder token rather than a real path; set_ConParam passes it through
        ' replace_Variable like any other file entry.
        txtFile.Text = "[system.dropbox]\"
    End Sub

    ' Testen ist erst nach Tbl/View möglich
    Private Sub txtKey_TextChanged(sender As Object, e As EventArgs) Handles txtKey.TextChanged
        ' The read test button is enabled only while a key column is named. Setting txtKey in
        ' Init_Controls raises this event too, whenever the stored key differs from the box's
        ' current text.
        If txtKey.Text = String.Empty Then
            cmdRead.Enabled = False
        Else
            cmdRead.Enabled = True
        End If
    End Sub
End Class
