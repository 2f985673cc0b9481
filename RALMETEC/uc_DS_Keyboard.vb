' Edits the keyboard-output settings held in the shared profile object: a target application text,
' an action after output (none, Enter or wait), a wait time in seconds and three ordered field
' lists for body, header and footer, which are stored as pipe-joined strings. Init_Controls loads
' the profile into the controls, and show_activeListbox splits each string into ListBoxItem
' entries. actListbox remembers which of the three lists last had focus, and the add, delete and
' move actions work on that list. After each edit write_changes joins the lists again and writes
' every value back to profile, so profile follows the screen.
Imports RALMETEC.RalmetecV8.Design
Imports RALMETEC.RalmetecV8.Allg
Imports Logging

Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms


Partial Public Class uc_DS_Keyboard
    Implements IConfigForm
    ''' <summary>
    ''' Each instance gets a logger named after its runtime type, used by init_Form for its start,
    ''' end and error entries.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance()
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    ''' <summary>
    ''' Stays Nothing until Init_Controls runs or one of the three lists gets focus; focus on the
    ''' combo or text boxes leaves it unchanged.
    ''' </summary>
    Private actListbox As ListBox ' letzten Listchanger speichern

    ''' <summary>
    ''' Wraps one field name for the three lists; ToString returns text, which drives both the list
    ''' display and the strings that write_changes builds. Every construction in this file passes an
    ''' empty properties string.
    ''' </summary>
    Private Class ListBoxItem
        Public text As String
        Public owner As ListBox
        Public properties As String

        Public Overrides Function ToString() As String
            Return Me.text
        End Function

        Sub New(ByVal name As String, ByVal owner As ListBox, ByVal eigenschaften As String)
            Me.text = name
            Me.owner = owner
            Me.properties = eigenschaften
        End Sub

    End Class

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Call init_UC()
    End Sub

#Region "'** Control-Deklaration"

#End Region

    ''' <summary>
    ''' Showing or hiding the settings page maps directly to the control's Visible flag.
    ''' </summary>
    Public Property pView As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get

        Set(value As Boolean)
            Me.Visible = value
        End Set
    End Property

#Region "'** Control-Buttons"

    ''' <summary>
    ''' The four buttons only delegate, so each of them acts on actListbox.
    ''' </summary>
    Private Sub cmdFeldHinzu_Click(sender As Object, e As EventArgs) Handles cmdFeldHinzu.Click
        Call add_ActiveField()

    End Sub
    Private Sub cmdFeldWeg_Click(sender As Object, e As EventArgs) Handles cmdFeldWeg.Click
        Call delete_ActiveField()

    End Sub
    Private Sub cmdFeldAuf_Click(sender As Object, e As EventArgs) Handles cmdFeldAuf.Click
        Call moveUp_ActiveField()

    End Sub

    Private Sub cmdFeldAb_Click(sender As Object, e As EventArgs) Handles cmdFeldAb.Click
        Call moveDown_ActiveField()

    End Sub

#End Region

#Region "'** Option-Controls"

    Private Sub cboAction_GotFocus(sender As Object, e As EventArgs) Handles cboAction.GotFocus
        Call set_ActControl(sender)

    End Sub
    Private Sub cboAction_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboAction.SelectedIndexChanged
        ' SelectedValue is the ID of a cComboBox entry built in init_Form, and only "WAIT" shows
        ' the wait-time label and box.
        If Me.cboAction.SelectedValue.ToString = "WAIT" Then
            Me.lblWait.Visible = True
            Me.txtWait.Visible = True
        Else
            Me.lblWait.Visible = False
            Me.txtWait.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' One handler serves all three lists; moving Button_Panel to the focused list's Top keeps the
    ''' buttons beside the list they will act on.
    ''' </summary>
    Private Sub lst_GotFocus(sender As Object, e As EventArgs) Handles lstFelderAktiv.GotFocus, lstFelderAktivFoot.GotFocus, lstFelderAktivHead.GotFocus
        Dim lst As ListBox

        lst = CType(sender, ListBox)
        Me.Button_Panel.Top = lst.Top

        Call set_ActControl(lst)

        With Me.lvFelderVfg
            ' When no row is selected and lvFelderVfg holds at least three rows, the third row
            ' becomes selected and focused, so the add button and a double-click then act on
            ' that row. A row the user already chose stays selected.
            If .SelectedItems.Count = 0 AndAlso .Items.Count > 2 Then
                .Items(2).Selected = True
                .Items(2).Focused = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Leaving the whole control writes every current value to profile.
    ''' </summary>
    Private Sub uc_DS_Keyboard_Validated(sender As Object, e As EventArgs) Handles MyBase.Validated
        Call write_changes()
    End Sub

    Private Sub txtWait_GotFocus(sender As Object, e As EventArgs) Handles txtWait.GotFocus
        Call set_ActControl(sender)

    End Sub
    Private Sub txtWait_Validated(sender As Object, e As EventArgs) Handles txtWait.Validated
        ' Parsing uses the current culture, and points are turned into commas before it runs,
        ' e.g. "2.5" becomes "2,5". Text that is not numeric is rejected like an out-of-range value.
        Dim wert As Double
        Me.txtWait.Text = Me.txtWait.Text.Replace(".", ",")
        If Me.txtWait.Text.Trim = "" Then
            Me.txtWait.Text = "0"
        End If

        ' Accepted range is greater than 0 up to 60. A blank entry becomes "0" and fails, as does
        ' "75", and both are reset to "1"; "2,5" passes.
        If Not Double.TryParse(Me.txtWait.Text, wert) OrElse wert <= 0 OrElse wert > 60 Then
            Call Message_Box(translate.GetString("uc_DS_Keyboard8"), MsgBoxStyle.Critical, "Meldung", "", "", False)
            Me.txtWait.Text = "1"
        End If

        ' Runs on both paths, so a reset value is stored as well.
        Call write_changes()

    End Sub
    Private Sub txtTask_GotFocus(sender As Object, e As EventArgs) Handles txtTask.GotFocus
        Call set_ActControl(sender)

    End Sub

#End Region

#Region "'** Maus-Sequenzen"

    ''' <summary>
    ''' A double-click on an available row works like the add button.
    ''' </summary>
    Private Sub lvFelderVfg_DoubleClick(sender As Object, e As EventArgs) Handles lvFelderVfg.DoubleClick
        Call add_ActiveField()
    End Sub

#End Region

#Region "'** Tasten-Sequenzen"

    ''' <summary>
    ''' Focus on this list has already made it actListbox through lst_GotFocus, so Delete removes
    ''' its selected entry.
    ''' </summary>
    Private Sub lstFelderAktivHead_KeyDown(sender As Object, e As KeyEventArgs) Handles lstFelderAktivHead.KeyDown
        If e.KeyCode = Keys.Delete Then
            Call delete_ActiveField()
        End If

    End Sub

    Private Sub lstFelderAktivFoot_KeyDown(sender As Object, e As KeyEventArgs) Handles lstFelderAktivFoot.KeyDown
        If e.KeyCode = Keys.Delete Then
            Call delete_ActiveField()
        End If

    End Sub

    Private Sub lstFelderAktiv_KeyDown(sender As Object, e As KeyEventArgs) Handles lstFelderAktiv.KeyDown
        If e.KeyCode = Keys.Delete Then
            Call delete_ActiveField()
        End If

    End Sub
#End Region

#Region "'** allg Routinen"

    Private Sub init_UC()
        Call init_Form()
    End Sub

    ''' <summary>
    ''' Builds the tooltips and the action choices. Any exception is logged and shown in a message
    ''' box, and the End debug entry is written either way.
    ''' </summary>
    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Started")

            Dim toolTip1 As New ToolTip()

            ' Zeiteinstellungen für das ToolTip
            toolTip1.AutoPopDelay = 5000
            toolTip1.InitialDelay = 100
            toolTip1.ReshowDelay = 500
            toolTip1.ShowAlways = True

            ' Anmeldung des ToolTip am Ziel-Control
            toolTip1.SetToolTip(lvFelderVfg, translate.GetString("uc_DE_Fields1"))
            toolTip1.SetToolTip(lstFelderAktiv, translate.GetString("uc_DS_Keyboard1"))
            toolTip1.SetToolTip(lstFelderAktivHead, translate.GetString("uc_DS_Keyboard1"))
            toolTip1.SetToolTip(lstFelderAktivFoot, translate.GetString("uc_DS_Keyboard1"))

            toolTip1.SetToolTip(cmdFeldAb, translate.GetString("uc_DE_Fields3"))
            toolTip1.SetToolTip(cmdFeldAuf, translate.GetString("uc_DE_Fields4"))
            toolTip1.SetToolTip(cmdFeldHinzu, translate.GetString("uc_DE_Fields5"))
            toolTip1.SetToolTip(cmdFeldWeg, translate.GetString("uc_DE_Fields6"))
            toolTip1.SetToolTip(txtTask, translate.GetString("uc_DS_Keyboard2"))

            ' ID is the value stored in profile.KeyboardAction and compared against in
            ' cboAction_SelectedIndexChanged; Name is the text the user sees.
            Dim comboSource As New Collections.ArrayList()
            comboSource.Add(New RalmetecV8.Design.cComboBox("NONE", translate.GetString("uc_DS_Keyboard3")))
            comboSource.Add(New RalmetecV8.Design.cComboBox("ENTER", translate.GetString("uc_DS_Keyboard4")))
            comboSource.Add(New RalmetecV8.Design.cComboBox("WAIT", translate.GetString("uc_DS_Keyboard5")))
            Me.cboAction.DataSource = comboSource
            Me.cboAction.DisplayMember = "Name"
            Me.cboAction.ValueMember = "ID"

        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), ex.Message)
            Call Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End Try

        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "End")
    End Sub

    ''' <summary>
    ''' Lists are rebuilt from profile first, then the variable rows for "KEYBOARD" and the text
    ''' fields are loaded. Setting SelectedValue raises SelectedIndexChanged, which sets whether the
    ''' wait controls are visible. The body list then becomes the default target.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        Call show_activeListbox()

        Dim tab_felder As DataTable
        tab_felder = get_Variables("KEYBOARD")
        Me.lvFelderVfg = FillListview(Me.lvFelderVfg, tab_felder, 0, True, False)
        Me.lvFelderVfg.FullRowSelect = True

        Me.txtTask.Text = profile.KeyboardApplication
        Me.txtWait.Text = profile.KeyboardWaitSec.ToString
        Me.cboAction.SelectedValue = profile.KeyboardAction

        Me.actListbox = Me.lstFelderAktiv
        Me.lstFelderAktiv.Focus()
    End Sub

    Private Sub show_activeListbox()
        Dim eigenschaften As String()

        Me.lstFelderAktiv.Items.Clear()
        Me.lstFelderAktivHead.Items.Clear()
        Me.lstFelderAktivFoot.Items.Clear()

        ' Split always yields at least one element, so "A|B" gives two entries and an empty stored
        ' string gives one blank entry.
        eigenschaften = profile.KeyboardFields.Split("|"c)
        For i As Integer = 0 To eigenschaften.Length - 1
            Call lstFelderAktiv.Items.Add(New ListBoxItem(eigenschaften(i), Me.lstFelderAktiv, ""))
        Next

        eigenschaften = profile.KeyboardHeader.Split("|"c)
        For i As Integer = 0 To eigenschaften.Length - 1
            Call lstFelderAktivHead.Items.Add(New ListBoxItem(eigenschaften(i), Me.lstFelderAktivHead, ""))
        Next

        eigenschaften = profile.KeyboardFooter.Split("|"c)
        For i As Integer = 0 To eigenschaften.Length - 1
            Call lstFelderAktivFoot.Items.Add(New ListBoxItem(eigenschaften(i), Me.lstFelderAktivFoot, ""))
        Next

    End Sub

    ''' <summary>
    ''' Each list is built with a leading "|" that is then cut off: items A and B give "|A|B", which
    ''' becomes "A|B", and an empty list stays "".
    ''' </summary>
    Private Sub write_changes()

        With profile
            .KeyboardApplication = txtTask.Text
            .KeyboardAction = cboAction.SelectedValue.ToString
            ' CDbl follows the current culture, which matches the comma form that
            ' txtWait_Validated leaves in the box.
            .KeyboardWaitSec = CDbl(txtWait.Text)

            .KeyboardFields = ""
            Dim ef As ListBoxItem
            For i As Integer = 0 To Me.lstFelderAktiv.Items.Count - 1
                ef = CType(Me.lstFelderAktiv.Items(i), ListBoxItem)
                .KeyboardFields &= "|" & ef.ToString()
            Next
            If .KeyboardFields <> "" Then
                .KeyboardFields = .KeyboardFields.Substring(1)
            End If

            .KeyboardHeader = ""
            For i As Integer = 0 To Me.lstFelderAktivHead.Items.Count - 1
                ef = CType(Me.lstFelderAktivHead.Items(i), ListBoxItem)
                .KeyboardHeader &= "|" & ef.ToString()
            Next
            If .KeyboardHeader <> "" Then
                .KeyboardHeader = .KeyboardHeader.Substring(1)
            End If

            .KeyboardFooter = ""
            For i As Integer = 0 To Me.lstFelderAktivFoot.Items.Count - 1
                ef = CType(Me.lstFelderAktivFoot.Items(i), ListBoxItem)
                .KeyboardFooter &= "|" & ef.ToString()
            Next
            If .KeyboardFooter <> "" Then
                .KeyboardFooter = .KeyboardFooter.Substring(1)
            End If


        End With
    End Sub
    ''' <summary>
    ''' Works only when a row is selected, and rows whose text ends with ":" are never added. Text
    ''' without "[", text containing "(", or exactly "..." is first offered in an input box for
    ''' editing; "[Kunde]" would be added as it is. The entry goes to the end of actListbox and is
    ''' written straight away.
    ''' </summary>
    Private Sub add_ActiveField()
        If Me.lvFelderVfg.SelectedItems.Count > 0 Then
            Dim lstItem As ListViewItem = CType(Me.lvFelderVfg.SelectedItems(0), ListViewItem)
            If Not lstItem Is Nothing Then
                If Not lstItem.Text.EndsWith(":") Then
                    Dim name As String = lstItem.Text
                    If name.IndexOf("[") = -1 Or name = "..." Or name.IndexOf("(") <> -1 Then
                        name = Input_Box(String.Format(translate.GetString("uc_DS_Keyboard6"), vbNewLine), translate.GetString("uc_DS_Keyboard7"), name, "", False, False)
                    End If
                    Dim eigenschaften As String = ""

                    Call actListbox.Items.Add(New ListBoxItem(name, actListbox, eigenschaften))
                    Call write_changes()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' All three lists are reset to white and only a ListBox is highlighted and stored. A combo or
    ''' text box clears the highlight but keeps the previous actListbox, so a later add still
    ''' targets the last list used.
    ''' </summary>
    Private Sub set_ActControl(ByVal cn As Object)
        lstFelderAktiv.BackColor = Color.White
        lstFelderAktivFoot.BackColor = Color.White
        lstFelderAktivHead.BackColor = Color.White

        If TypeOf cn Is ListBox Then
            Me.actListbox = CType(cn, ListBox)
            Me.actListbox.BackColor = Color.LightYellow
        End If

    End Sub

    ''' <summary>
    ''' With nothing selected in actListbox, nothing changes and nothing is written.
    ''' </summary>
    Private Sub delete_ActiveField()
        Dim eigenschaften As ListBoxItem

        eigenschaften = CType(Me.actListbox.SelectedItem, ListBoxItem)
        If Not eigenschaften Is Nothing Then
            Me.actListbox.Items.Remove(eigenschaften)
            Call write_changes()
        End If

    End Sub

    ''' <summary>
    ''' The top item is not moved. Otherwise it is removed and inserted one place earlier, for
    ''' example from 2 to 1, and selected again so repeated clicks keep moving the same entry.
    ''' </summary>
    Private Sub moveUp_ActiveField()
        With Me.actListbox
            Dim index As Integer

            Dim selObj As Object = .SelectedItem
            If Not selObj Is Nothing Then
                index = .Items.IndexOf(selObj)
                If index <> 0 Then
                    .Items.RemoveAt(index)
                    index -= 1
                    .Items.Insert(index, selObj)
                    .SelectedIndex = index
                    Call write_changes()
                End If
            End If
        End With

    End Sub
    ''' <summary>
    ''' Mirrors moveUp_ActiveField: the last item stays, and any other item moves one place later
    ''' and stays selected.
    ''' </summary>
    Private Sub moveDown_ActiveField()
        With Me.actListbox
            Dim index As Integer

            Dim selObj As Object = .SelectedItem
            If Not selObj Is Nothing Then
                index = .Items.IndexOf(selObj)
                If index < .Items.Count - 1 Then
                    .Items.RemoveAt(index)
                    index += 1
                    .Items.Insert(index, selObj)
                    .SelectedIndex = index
                    Call write_changes()
                End If
            End If
        End With

    End Sub

#End Region

End Class
