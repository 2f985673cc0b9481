' Lets the user edit cloud storage settings on the shared profile object: connection string,
' container, blob path, media link, media path and two Field/Value tables. Init_Controls copies
' the profile into the text boxes and parses the index and meta strings into DataTables bound to
' the two grids. When the control's Validated event fires, write_changes writes everything back,
' re-serializing the tables with the same "|" and "=" separators. The Validating handlers only
' show ErrorProvider messages and never set e.Cancel. The variable buttons insert placeholders
' into a text box or into the grid that last received focus.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports RALMETEC.RalmetecV8
Imports Logging

Public Class uc_DS_IdentCloud
    Implements IConfigForm

    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        init_UC()

    End Sub

    ''' <summary>
    ''' Maps directly onto the control's Visible property, so setting it shows or hides the whole
    ''' page.
    ''' </summary>
    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.Visible = Value
        End Set
    End Property

    Private Sub uc_DS_IdentCloud_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

    Private Sub linkToMediaFileTextBox_Validating(sender As Object, e As CancelEventArgs) Handles linkToMediaFileTextBox.Validating
        Dim regex As System.Text.RegularExpressions.Regex
        Dim match As System.Text.RegularExpressions.Match
        Dim tb As TextBox

        tb = DirectCast(sender, TextBox)

        ' This passes when there is a dot followed by a letter or digit anywhere in the text, so
        ' "scan.pdf" passes and "scan" gets the format error.
        regex = New System.Text.RegularExpressions.Regex("\.[a-zA-Z0-9]")
        match = regex.Match(tb.Text)
        ErrorProvider1.SetError(tb, IIf(Not match.Success, translate.GetString("Format_BZP"), ""))
    End Sub

    Private Sub ContainerTextbox_Validating(sender As Object, e As CancelEventArgs) Handles ContainerTextbox.Validating
        Dim regex As Regex
        Dim match As Match
        Dim tb As TextBox

        tb = DirectCast(sender, TextBox)

        ' The name must be 3 to 63 characters of lowercase letters, digits and hyphens, start and
        ' end with a letter or digit, and contain no "--". For example "scan-archive" passes,
        ' while "Scans", "ab" and "a--b" are flagged.
        regex = New Regex("^[a-z0-9](?!.*--)[a-z0-9-]{1,61}[a-z0-9]$")
        match = regex.Match(tb.Text)
        ErrorProvider1.SetError(tb, IIf(Not match.Success, translate.GetString("Format_CloudContainer"), ""))
    End Sub

    Private Sub init_UC()

        init_Form()

    End Sub

    Private Sub init_Form()

    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls

        With profile

            ConnectionTextbox.Text = .cloudConnectionString
            ContainerTextbox.Text = .cloudContainer
            blobPathTextBox.Text = .cloudBlobPath
            linkToMediaFileTextBox.Text = .cloudMediaLink
            mediaPathTextBox.Text = .cloudMediaPath

            'Den Grid füllen
            indexDt = GetDatatableFromString(.cloudMediaIndex, "Field,Value", "|"c, "="c)
            ' Each "|"-separated entry is split at "=" into the Field and Value columns, and
            ' write_changes rebuilds the string with the same separators.
            metaDt = GetDatatableFromString(.cloudMediaMeta, "Field,Value", "|"c, "="c)
            ' Mono's DataGridView fails to bind while the columns size to all cells, so the
            ' sizing is set again after binding.
            indexGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            metaGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            indexGridView.DataSource = indexDt
            metaGridView.DataSource = metaDt
            indexGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            metaGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        End With

    End Sub

    ''' <summary>
    ''' Depends on Init_Controls having already created indexDt and metaDt, because those tables are
    ''' serialized back into the profile.
    ''' </summary>
    Private Sub write_changes()

        With profile

            'dokument ablage
            .cloudConnectionString = ConnectionTextbox.Text
            .cloudContainer = ContainerTextbox.Text
            .cloudMediaLink = linkToMediaFileTextBox.Text
            .cloudBlobPath = blobPathTextBox.Text
            .cloudMediaPath = mediaPathTextBox.Text

            'den Grid wieder speichern
            .cloudMediaIndex = GetStringFromDatatable(indexDt, "|"c, "="c)
            .cloudMediaMeta = GetStringFromDatatable(metaDt, "|"c, "="c)

        End With

    End Sub

    ''' <summary>
    ''' This is set by GridView_Enter and stays Nothing until one of the grids has received focus.
    ''' </summary>
    Private actGrid As DataGridView
    Private indexDt As DataTable
    Private metaDt As DataTable

    Private Sub varFileButton_Click(sender As Object, e As EventArgs) Handles varFileButton.Click
        setVar(linkToMediaFileTextBox)
    End Sub
    Private Sub varContainerButton_Click(sender As Object, e As EventArgs) Handles varContainerButton.Click
        setVar(ContainerTextbox)
    End Sub
    Private Sub varDateButton_Click(sender As Object, e As EventArgs) Handles varDateButton.Click
        setVar(blobPathTextBox)
    End Sub
    Private Sub varGridButton_Click(sender As Object, e As EventArgs) Handles varGridButton.Click
        setVar(actGrid)
    End Sub

    Private Sub setVar(cn As TextBox)
        insert_Variable(cn)
    End Sub

    ''' <summary>
    ''' Opens the variable picker on the STANDARD section and, on OK, writes the chosen item into
    ''' the grid's current cell. Any exception is caught, which leaves the cell unchanged.
    ''' </summary>
    Private Sub setVar(cn As DataGridView)
        Try
            Using oform As New frmVariables
                oform.iSection = "STANDARD" 'Section selectien
                oform.ShowDialog()
                If oform.iOkPressed Then
                    cn.CurrentCell.Value = oform.iItem
                End If
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both grids share this handler, so varGridButton targets whichever grid was entered last.
    ''' </summary>
    Private Sub GridView_Enter(sender As Object, e As EventArgs) Handles metaGridView.Enter, indexGridView.Enter
        Dim lgrid As DataGridView

        lgrid = DirectCast(sender, DataGridView)
        actGrid = lgrid
    End Sub

    Private Sub cmdDsPath_Click(sender As Object, e As EventArgs) Handles cmdDsPath.Click
        With FolderBrowserDialog1
            ' Variables in the stored path are resolved first so the dialog can open in the real
            ' folder.
            Dim sResolved As String = replace_Variable(modDeclarations.ralmetec.act_dtScans, mediaPathTextBox.Text, -1)
            ' GetDirectoryName strips the file mask, so "C:\scans\*.*" starts the dialog in
            ' "C:\scans".
            If Not String.IsNullOrWhiteSpace(sResolved) Then .SelectedPath = System.IO.Path.GetDirectoryName(sResolved)
            If .ShowDialog = DialogResult.OK Then
                mediaPathTextBox.Text = .SelectedPath
                ' A trailing backslash and "*.*" are added: "C:\scans" becomes "C:\scans\*.*",
                ' while "C:\" only gains "*.*".
                If mediaPathTextBox.Text <> "" Then
                    If Not mediaPathTextBox.Text.EndsWith("\") Then
                        mediaPathTextBox.Text &= "\"
                    End If
                    mediaPathTextBox.Text &= "*.*"
                End If
            End If
        End With
    End Sub

    Private Sub showConButton_Click(sender As Object, e As EventArgs) Handles showConButton.Click
        With ConnectionTextbox
            ' Toggles masking: vbNullChar shows the connection string as plain text and "*" hides
            ' it.
            .PasswordChar = CChar(IIf(.PasswordChar = vbNullChar, "*"c, vbNullChar))
        End With
    End Sub
End Class
