' Lets the user enter or edit up to 16 field values defined by the active profile. For a new entry
' (pRow = -1) the values are appended to a barcode string; otherwise they are written back into a
' row of the supplied DataTable. The caller sets pRow, pDatensatz and pUpdate before showing the
' form, because Load runs frmInit, which lays out and prefills the fields from those values and
' the profile's field properties. Leaving a field that the lookup profile references reruns the
' lookup and refreshes other fields. OK or Enter go through do_Action, which validates with Check,
' writes with write_Row and clears pCancel; any other close leaves pCancel True.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports RALMETEC.RalmetecV8
Imports IWR_ALLG_WIN


Public Class frmManuallyBooking

    ''' <summary>
    ''' Set by any TextChanged and reset at the end of frmInit, so it is True only when text changed
    ''' after the prefill. do_Action skips checking and writing while it stays False.
    ''' </summary>
    Dim _ManInput As Boolean
    ''' <summary>
    ''' First field made visible by frmInit; it receives focus once the form is shown.
    ''' </summary>
    Dim _FirstControl As TextBox = Nothing

    ''' <summary>
    ''' Chooses what Enter does in the KeyDown handler: validate and finish while True, move to the
    ''' next control while False.
    ''' </summary>
    Dim _HidMode As Boolean = True

    Private mBarcode As String
    Private mUpdate As Boolean
    Private mDatensatz As DataTable
    Private mRow As Integer

    ''' <summary>
    ''' Set True on Load and cleared only by do_Action, so closing with Escape or Exit reports a
    ''' cancel to the caller.
    ''' </summary>
    Private mCancel As Boolean

    ''' <summary>
    ''' -1 selects new-entry mode, where values go into pBarcode. Any other value is a row index
    ''' into pDatensatz. The field defaults to 0, so a caller that never sets it edits row 0.
    ''' </summary>
    Public Property pRow As Integer
        Set(value As Integer)
            mRow = value
        End Set
        Get
            Return mRow
        End Get
    End Property
    Public Property pDatensatz As System.Data.DataTable
        Set(value As DataTable)
            mDatensatz = value
        End Set
        Get
            Return mDatensatz
        End Get
    End Property

    Public Property pBarcode As String
        Set(value As String)
            mBarcode = value
        End Set
        Get
            Return mBarcode
        End Get
    End Property

    Public Property pCancel As Boolean
        Get
            Return mCancel
        End Get
        Set(value As Boolean)

            mCancel = value
        End Set
    End Property
    Public Property pUpdate As Boolean
        Get
            Return mUpdate
        End Get
        Set(value As Boolean)
            mUpdate = value
        End Set
    End Property
    Private Sub frmManually_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mCancel = True

        frmInit()

    End Sub

    Private Sub frmManually_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then

            If _HidMode = True Then

                Me.Validate()
                do_Action()
            Else
                SendKeys.Send("{TAB}")
            End If
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        do_Action()
    End Sub

    ''' <summary>
    ''' Fires for programmatic Text assignments as well, which is why frmInit resets _ManInput after
    ''' prefilling.
    ''' </summary>
    Private Sub txtMan_TextChanged(sender As Object, e As EventArgs) Handles txtMan1.TextChanged, txtMan9.TextChanged, txtMan8.TextChanged, txtMan7.TextChanged, txtMan6.TextChanged, txtMan5.TextChanged, txtMan4.TextChanged, txtMan3.TextChanged, txtMan2.TextChanged, txtMan10.TextChanged, txtMan11.TextChanged, txtMan12.TextChanged, txtMan13.TextChanged, txtMan14.TextChanged, txtMan15.TextChanged, txtMan16.TextChanged
        _ManInput = True
    End Sub

    Private Sub frmManually_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If _FirstControl IsNot Nothing Then
            _FirstControl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reruns lookups when a field whose tag appears as "[col.&lt;tag&gt;]" in the lookup value or
    ''' catalog is left. It builds one key entry per slot and resolves the entries that contain
    ''' "[lookup." through the lookup database. It then copies the results back into the visible
    ''' fields.
    ''' </summary>
    Private Sub txtMan_Validated(sender As Object, e As EventArgs) Handles txtMan11.Validated, txtMan10.Validated, txtMan9.Validated, txtMan8.Validated, txtMan7.Validated, txtMan6.Validated, txtMan5.Validated, txtMan4.Validated, txtMan3.Validated, txtMan2.Validated, txtMan16.Validated, txtMan15.Validated, txtMan14.Validated, txtMan13.Validated, txtMan12.Validated, txtMan1.Validated


        Dim ctr As TextBox = CType(sender, TextBox)
        Dim _add_on As Boolean = True
        ' Sixteen rows, one per text box slot; row ix-1 belongs to txtMan<ix>.
        Dim _KeyArr(15, 0) As String
        Dim _lookup As Boolean

        ctr.Text = ctr.Text.Trim

        If profile.lkEnabled Then
            If profile.lkValue = "[col." & ctr.Tag & "]" Or (profile.lkCatalog.Contains("[col." & ctr.Tag & "]")) Then

                For ix As Integer = 1 To 16

                    Dim ctMan As TextBox = Choose(ix, txtMan1, txtMan2, txtMan3, txtMan4, txtMan5, txtMan6, txtMan7, txtMan8, txtMan9, txtMan10, txtMan11, txtMan12, txtMan13, txtMan14, txtMan15, txtMan16)
                    If ctMan.Visible Then

                        ' Fields sharing the edited field's tag take its current text; every other
                        ' visible field takes its configured template.
                        If ctMan.Tag = ctr.Tag Then

                            _KeyArr(ix - 1, 0) = ctMan.Text
                        Else
                            _KeyArr(ix - 1, 0) = Allg.get_FieldProperty(profile.FieldPropertyString, ix - 1, 0)

                            ' "nolookup" marks slots that must keep their current text in the
                            ' copy-back loop below.
                            If _KeyArr(ix - 1, 0).IndexOf("[lookup.") = -1 Then
                                _KeyArr(ix - 1, 0) = "nolookup"
                            End If
                        End If
                    Else

                        _KeyArr(ix - 1, 0) = ""
                    End If
                Next

                Dim rs_lookup As DBConnection = allg.init_LookupDB

                If rs_lookup.getErrorMessage <> "" Then
                    'end with error
                    IWR_WIN.Windows.Forms.Message_Box(rs_lookup.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
                Else
                    For i As Integer = 0 To _KeyArr.GetUpperBound(0)
                        If _KeyArr(i, 0).IndexOf("[lookup.") <> -1 Then
                            ' _add_on is passed as True only for the first resolved entry and
                            ' False for every later one.
                            _KeyArr(i, 0) = Allg.get_LookupVariable(rs_lookup, _KeyArr(i, 0), _KeyArr, 0, _add_on)
                            _add_on = False
                        End If
                    Next

                End If
                rs_lookup.closeConn()

                For ix As Integer = 1 To 16

                    Dim ctMan As TextBox = Choose(ix, txtMan1, txtMan2, txtMan3, txtMan4, txtMan5, txtMan6, txtMan7, txtMan8, txtMan9, txtMan10, txtMan11, txtMan12, txtMan13, txtMan14, txtMan15, txtMan16)
                    ' Hidden slots and "nolookup" slots are left untouched. Every other visible
                    ' slot is overwritten, including the edited field itself.
                    If ctMan.Visible = True And _KeyArr(ix - 1, 0) <> "nolookup" Then
                        ctMan.Text = _KeyArr(ix - 1, 0)
                    End If
                Next
            End If
        End If


    End Sub

    ''' <summary>
    ''' Works through the slots in order 1 to 16. Each slot is shown only if the profile has at
    ''' least that many fields and property 17 of the field is non-zero.
    ''' </summary>
    Sub frmInit()

        With profile
            Dim yPos As Integer = 10
            Dim _CountEnabled As Integer
            For ix As Integer = 1 To 16

                Dim lblMan As Label = Choose(ix, lblMan1, lblMan2, lblMan3, lblMan4, lblMan5, lblMan6, lblMan7, lblMan8, lblMan9, lblMan10, lblMan11, lblMan12, lblMan13, lblMan14, lblMan15, lblMan16)
                Dim ctMan As TextBox = Choose(ix, txtMan1, txtMan2, txtMan3, txtMan4, txtMan5, txtMan6, txtMan7, txtMan8, txtMan9, txtMan10, txtMan11, txtMan12, txtMan13, txtMan14, txtMan15, txtMan16)

                lblMan.Visible = False
                ctMan.Visible = False

                If .FieldCount >= ix Then
                    If Val(get_FieldProperty(.FieldPropertyString, ix - 1, 17)) <> 0 Then

                        lblMan.Text = get_FieldProperty(.FieldPropertyString, ix - 1, 1)
                        ctMan.Tag = get_FieldProperty(.FieldPropertyString, ix - 1, 1)

                        'Wert setzen
                        If mRow <> -1 Then
                            ' Edit mode shows the stored column value. New-entry mode shows
                            ' property 0 as a default only when it contains no "[" placeholder.
                            If mDatensatz IsNot Nothing AndAlso mDatensatz.Rows.Count > 0 Then
                                ctMan.Text = mDatensatz.Rows(mRow).Item(ix - 1).ToString
                            End If
                        Else
                            If get_FieldProperty(.FieldPropertyString, ix - 1, 0).IndexOf("[") = -1 Then
                                ctMan.Text = get_FieldProperty(.FieldPropertyString, ix - 1, 0)
                            End If
                        End If

                        ctMan.Enabled = If(Val(get_FieldProperty(.FieldPropertyString, ix - 1, 16)) <> 0, True, False)

                        ' In update mode the first field stays read-only, whatever property 16
                        ' says.
                        If mUpdate = True And ix = 1 Then ctMan.Enabled = False

                        If ctMan.Enabled = True Then
                            _CountEnabled += 1
                        End If


                        ' Each shown field moves 27 pixels down. With three fields yPos ends at 10
                        ' + 3 * 27 = 91, so the group box becomes 126 high and the form 276.
                        yPos += 27
                        lblMan.Top = yPos
                        ctMan.Top = yPos - 10

                        ' Only slot 1 is shifted up 6 pixels and framed by KeyPanel. If slot 1 is
                        ' hidden, the panel keeps its designer position.
                        If ix = 1 Then
                            With lblMan
                                .Top -= 6
                            End With
                            With ctMan
                                .Top -= 6
                            End With
                            KeyPanel.Top = ctMan.Top - 2
                            KeyPanel.Left = ctMan.Left - 3

                        End If
                        lblMan.Visible = True
                        ctMan.Visible = True
                        If _FirstControl Is Nothing Then

                            _FirstControl = ctMan

                        End If
                    End If
                End If
            Next
            'Form anpassen
            gbMan.Height = yPos + 35

            If mUpdate Then
                cmdOk.Image = My.Resources.check
                lblHead2.Text = translate.GetString("frmManually1")
            Else
                cmdOk.Image = My.Resources.goStart_24x24
                lblHead2.Text = translate.GetString("frmManually2")
            End If
            Me.Height = gbMan.Height + 150
            lblHead2.Visible = True
            ' Clears the flag that the prefill assignments above just set.
            _ManInput = False
        End With
    End Sub
    Private Sub do_Action()
        Dim retMsg As String

        ' Without manual edits the form closes as confirmed, but without writing the row or the
        ' barcode.
        If _ManInput Then

            If Check(retMsg) Then
                write_Row()
                mCancel = False
                Me.Close()
            Else
                ' retMsg is empty when the failing field has no message configured (property 25
                ' false), so the box then shows no text.
                Select Case retMsg
                    Case Else
                        IWR_WIN.Windows.Forms.Message_Box(retMsg, MsgBoxStyle.Critical, "Syntax check", "Syntax check", "", False)
                        Exit Sub
                End Select

            End If
        Else
            mCancel = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Tests every visible field whose property 18 is set against the regular expression in
    ''' property 19. It does not stop at the first failure, so retMsg holds the message of the last
    ''' failing field. Regex.Match succeeds on a match anywhere in the text unless the pattern is
    ''' anchored: "\d+" accepts "ab1".
    ''' </summary>
    Private Function Check(ByRef retMsg As String) As Boolean
        Check = True
        Dim _Liste As String = ""

        For ix As Integer = 0 To 15

            Dim ctr As TextBox = Choose(ix + 1, txtMan1, txtMan2, txtMan3, txtMan4, txtMan5, txtMan6, txtMan7, txtMan8, txtMan9, txtMan10, txtMan11, txtMan12, txtMan13, txtMan14, txtMan15, txtMan16)

            If ctr.Visible Then

                If get_FieldProperty(profile.FieldPropertyString, ix, 18) Then

                    _Liste = get_FieldProperty(profile.FieldPropertyString, ix, 19)
                    _Liste = demaskPipe(_Liste)


                    Dim PatternRegex As New Regex(_Liste)

                    Dim matchResults As Match = PatternRegex.Match(ctr.Text)

                    If Not matchResults.Success Then

                        Check = False

                        retMsg = ""
                        If CBool(get_FieldProperty(profile.FieldPropertyString, ix, 25)) Then
                            retMsg = get_FieldProperty(profile.FieldPropertyString, ix, 26)

                        End If

                    End If

                End If

            End If
        Next

    End Function

    ''' <summary>
    ''' Runs only after Check has passed, and only for visible fields.
    ''' </summary>
    Private Sub write_Row()

        For ix As Integer = 1 To 16

            Dim ctr As TextBox = Choose(ix, txtMan1, txtMan2, txtMan3, txtMan4, txtMan5, txtMan6, txtMan7, txtMan8, txtMan9, txtMan10, txtMan11, txtMan12, txtMan13, txtMan14, txtMan15, txtMan16)

            If ctr.Visible Then

                If mRow = -1 Then

                    ' Appends to whatever pBarcode already holds. A field with property 0 "X" and
                    ' text "12" adds "X={12/}".
                    mBarcode &= get_FieldProperty(profile.FieldPropertyString, ix - 1, 0)
                    mBarcode &= "=" & "{" & ctr.Text & "/}"
                Else
                    ' The column index equals the slot number minus one, the same mapping frmInit
                    ' uses when prefilling.
                    If mDatensatz IsNot Nothing AndAlso mDatensatz.Rows.Count >= mRow + 1 Then

                        mDatensatz.Rows(mRow).Item(ix - 1) = ctr.Text
                    End If
                End If
            End If
        Next
    End Sub


End Class
