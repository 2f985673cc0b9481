''' <summary>
''' Edits one field definition held as a 31-part "|"-separated string. The caller sets
''' FieldProperties, Load runs init_Controls to split it into the controls, and FormClosed rebuilds
''' it through writeChanges when blnChanges is set. Almost every edit runs test_entries, which sets
''' blnChanges and previews the substring and format rules on the sample text in txtTestWert.
''' set_TestWert chooses that sample to suit the chosen format or substring mode. Cancel clears
''' blnChanges so the string the caller passed in survives, and the five "then" combos list the .ini
''' profile names found in the profile folder.
''' </summary>
Public Class frmFieldProperties

    ''' <summary>
    ''' Dirty flag read only in FormClosed. test_entries and the variable pickers set it, and
    ''' cmdExit clears it.
    ''' </summary>
    Private blnChanges As Boolean = False
    Public Property pChanges() As Boolean
		Get
			Return blnChanges
		End Get
		Set(ByVal Value As Boolean)
			blnChanges = Value
		End Set
	End Property

	''' <summary>
	''' Serves as both input and result. When it is empty the controls keep their designer defaults,
	''' and after closing it holds the rebuilt string only if blnChanges was set.
	''' </summary>
	Private mFieldProperties As String
	Public Property FieldProperties() As String
		Get
			Return mFieldProperties
		End Get
		Set(ByVal Value As String)
			mFieldProperties = Value
		End Set
	End Property

	''' <summary>
	''' Activated fires each time the form regains focus, so focus returns to the header box every
	''' time, not only on first show.
	''' </summary>
	Private Sub frmFieldProperties_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		Me.txtDeHeader.Focus()
	End Sub

	Private Sub frmFieldProperties_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		' The caller reads FieldProperties after the form has closed, so the string must be
		' rebuilt here and not in cmdOk_Click.
		If blnChanges Then writeChanges()
	End Sub

	''' <summary>
	''' Any key release re-runs the preview, which also sets blnChanges.
	''' </summary>
	Private Sub frmFieldProperties_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
		Call test_entries()
	End Sub

	Private Sub frmFieldProperties_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Call init_Controls()
	End Sub

	Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
		Me.Close()
	End Sub

	Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
		' Clearing the flag before Close makes FormClosed skip writeChanges, so FieldProperties
		' keeps the value it had on entry.
		Me.blnChanges = False
		Me.Close()
	End Sub

	''' <summary>
	''' Because the form sets these boxes while loading, this handler already runs during
	''' init_Controls and sets blnChanges there.
	''' </summary>
	Private Sub chkBoxes_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeSubstring.CheckedChanged, chkDeFormat.CheckedChanged, chkDeFormatLeftAlign.CheckedChanged, chkDeGroup.CheckedChanged, chkDeSummarise.CheckedChanged, chkDeEnabled.CheckedChanged, chkDeAnzeige.CheckedChanged, chkDeCheck.CheckedChanged, chkDeCheckOk_Message.CheckedChanged, chkDeCheckOk_Column.CheckedChanged, chkDeCheckNotOk_Message.CheckedChanged, chkDeCheckNotOk_Column.CheckedChanged
        Call test_entries()
	End Sub

	''' <summary>
	''' Group and summarise exclude each other. Click is raised only by the user, so setting the
	''' other box in code does not trigger its Click handler in turn.
	''' </summary>
	Private Sub chkDeSummarise_Click(sender As Object, e As EventArgs) Handles chkDeSummarise.Click
		If chkDeSummarise.Checked Then chkDeGroup.Checked = False
	End Sub

	Private Sub chkDeGroup_Click(sender As Object, e As EventArgs) Handles chkDeGroup.Click
		If chkDeGroup.Checked Then chkDeSummarise.Checked = False
	End Sub

    ''' <summary>
    ''' Uses Click rather than a selection event, so picking an item with the keyboard reaches the
    ''' preview only through the form's KeyUp.
    ''' </summary>
    Private Sub cboDeThen_Click(sender As Object, e As EventArgs) Handles cboDeThen1.Click, cboDeThen2.Click, cboDeThen3.Click, cboDeThen4.Click, cboDeThen5.Click
        Call test_entries()
    End Sub

    Private Sub cmdDeVar_Click(sender As Object, e As EventArgs) Handles cmdDeVar.Click
		' Picker pattern used by every variable button: iSection chooses the list, and iItem is
		' taken only when iOkPressed is set.
		Dim frmVariable As New frmVariables()
		frmVariable.iSection = "FIELDS"
		frmVariable.ShowDialog()
		If frmVariable.iOkPressed Then
			Me.txtDeVariable.Text = frmVariable.iItem
			blnChanges = True
		End If
		frmVariable.Dispose()
	End Sub

	Private Sub cmdDeFormat_Click(sender As Object, e As EventArgs) Handles cmdDeFormat.Click
		Dim frmVariable As New frmVariables()
		frmVariable.iSection = "FORMAT"
		frmVariable.ShowDialog()
		If frmVariable.iOkPressed Then
			Me.txtDeFormatString.Text = frmVariable.iItem

			' A new format string can change the input kind, so the sample is reset first and then
			' previewed. test_entries also sets blnChanges.
			Call set_TestWert()
			Call test_entries()
		End If
		frmVariable.Dispose()
	End Sub

    Private Sub txtDeVariable_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDeVariable.KeyPress
        ' The variable name is stored unmasked as field 0, so a typed "|" would split it into an
        ' extra field and shift every later field.
        If e.KeyChar = "|" Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtDeSubstring_TextChanged(sender As Object, e As EventArgs) Handles txtDeSubstringLen.TextChanged, txtDeSubstringVon.TextChanged, txtDeSubstringChar.TextChanged, txtDeSubstringEnd.TextChanged, txtDeSubstringField.TextChanged, txtDeSubstringSep.TextChanged
        ' Typing into any substring parameter switches substring handling on.
        chkDeSubstring.Checked = True
        Call test_entries()
    End Sub


    Private Sub txtTestWert_TextChanged(sender As Object, e As EventArgs) Handles txtTestWert.TextChanged
        Call test_entries()
    End Sub
	''' <summary>
	''' Switching radio buttons raises this once for the button being cleared and once for the one
	''' being set, so the preview runs twice.
	''' </summary>
	Private Sub rb_CheckedChanged(sender As Object, e As EventArgs) Handles rbDeSubstringPos.CheckedChanged, rbDeSubstringChar.CheckedChanged, rbDeSubstringField.CheckedChanged
		Call set_TestWert()
		Call test_entries()
	End Sub

	Private Sub cmdDeCheckVar_Click(sender As Object, e As EventArgs) Handles cmdDeCheckVar.Click
		Dim frmVariable As New frmVariables()
		frmVariable.iSection = "FIELDS"
		frmVariable.ShowDialog()
		If frmVariable.iOkPressed Then
			Me.txtDeCheck.Text = frmVariable.iItem
			blnChanges = True
		End If
		frmVariable.Dispose()
	End Sub
	Private Sub cmdDeCheckVar2_Click(sender As Object, e As EventArgs) Handles cmdDeCheckVar2.Click
		Dim frmVariable As New frmVariables()
		' "SPALTEN" lists the columns that can receive a check result.
		frmVariable.iSection = "SPALTEN"
		frmVariable.ShowDialog()
		If frmVariable.iOkPressed Then
			Me.txtDeCheckOk_Column.Text = frmVariable.iItem
			blnChanges = True
		End If
		frmVariable.Dispose()
	End Sub
	Private Sub cmdDeCheckVar3_Click(sender As Object, e As EventArgs) Handles cmdDeCheckVar3.Click
		Dim frmVariable As New frmVariables()
		frmVariable.iSection = "SPALTEN"
		frmVariable.ShowDialog()
		If frmVariable.iOkPressed Then
			Me.txtDeCheckNotOk_Column.Text = frmVariable.iItem
			blnChanges = True
		End If
		frmVariable.Dispose()
	End Sub

	''' <summary>
	''' The profile combos are filled before the stored values are applied. A SelectedValue assigned
	''' to an empty combo finds no match and selects nothing.
	''' </summary>
	Private Sub init_Controls()
		Me.lblHelpDE1.Text = translate.GetString("frmFieldProperties_Tooltip1")
		Me.lblHelpDE2.Text = translate.GetString("frmFieldProperties_Tooltip2")
		Me.lblHelpDE3.Text = translate.GetString("frmFieldProperties_Tooltip3")
		Me.lblHelpDE4.Text = translate.GetString("frmFieldProperties_Tooltip4")
		Me.lblHelpDE5.Text = translate.GetString("frmFieldProperties_Tooltip5")
		Me.lblHelpDE6.Text = translate.GetString("frmFieldProperties_Tooltip6")
		Me.lblHelpDE7.Text = translate.GetString("frmFieldProperties_Tooltip7")

		Dim ToolTip1 As New System.Windows.Forms.ToolTip()
		' The delays are in milliseconds.
		ToolTip1.AutoPopDelay = 5000
		ToolTip1.InitialDelay = 100
		ToolTip1.ReshowDelay = 500
		ToolTip1.ShowAlways = True

		ToolTip1.SetToolTip(Me.cmdDeVar, translate.GetString("Allg_InsertVar"))
		ToolTip1.SetToolTip(Me.cmdDeFormat, translate.GetString("frmFieldProperties_Tooltip9"))
		ToolTip1.SetToolTip(Me.txtDeHeader, translate.GetString("frmFieldProperties_Tooltip10"))
		ToolTip1.SetToolTip(Me.txtDeVariable, translate.GetString("frmFieldProperties_Tooltip11"))
		ToolTip1.SetToolTip(Me.txtDEWenn1, translate.GetString("frmFieldProperties_Tooltip12"))
		ToolTip1.SetToolTip(Me.cboDeThen1, translate.GetString("frmFieldProperties_Tooltip13"))
		ToolTip1.SetToolTip(Me.txtDeCheck, translate.GetString("frmFieldProperties_Tooltip14"))
		ToolTip1.SetToolTip(Me.txtDeCheckOk_Message, translate.GetString("frmFieldProperties_Tooltip15"))
		ToolTip1.SetToolTip(Me.txtDeCheckNotOk_Message, translate.GetString("frmFieldProperties_Tooltip15"))
		ToolTip1.SetToolTip(Me.txtDeCheckOk_Column, translate.GetString("frmFieldProperties_Tooltip16"))
		ToolTip1.SetToolTip(Me.txtDeCheckNotOk_Column, translate.GetString("frmFieldProperties_Tooltip16"))
		ToolTip1.SetToolTip(Me.txtDeCheckOk_Value, translate.GetString("frmFieldProperties_Tooltip17"))
		ToolTip1.SetToolTip(Me.txtDeCheckNotOk_Value, translate.GetString("frmFieldProperties_Tooltip17"))

		Call load_ProfileCombo()

		' An empty string means a new field, so the controls keep their defaults.
		If mFieldProperties <> "" Then
			' Any failure ends loading at that point and is swallowed. This covers fewer than 31
			' parts, a flag that is not Boolean, or a condition without "=". Controls set before
			' the failure keep their values and the rest keep their defaults.
			Try

				Dim arFieldProperties() As String = mFieldProperties.Split("|"c)

				txtDeVariable.Text = arFieldProperties(0)
				txtDeHeader.Text = arFieldProperties(1)

				' The box is checked before the parameter boxes are cleared, and the Select may
				' uncheck it again. Clearing the boxes fires txtDeSubstring_TextChanged, which
				' re-checks it.
				chkDeSubstring.Checked = True
				txtDeSubstringVon.Text = ""
				txtDeSubstringLen.Text = ""
				txtDeSubstringChar.Text = ""
				txtDeSubstringEnd.Text = ""
				txtDeSubstringField.Text = ""
				txtDeSubstringSep.Text = ""

				Dim arTemp() As String

				Select Case arFieldProperties(2)
                    Case "-1"
                        rbDeSubstringPos.Checked = True
                        txtDeSubstringVon.Text = arFieldProperties(3)
                        ' The preview subtracts 1 from the start, so a stored 0 is shown as 1. For
                        ' example "-1|0|0" loads as start 1 with an empty length, meaning the rest
                        ' of the text.
                        If txtDeSubstringVon.Text = "0" Then txtDeSubstringVon.Text = "1"
                        txtDeSubstringLen.Text = arFieldProperties(4)
                        If txtDeSubstringLen.Text = "0" Then txtDeSubstringLen.Text = ""
                    Case "-2"
                        rbDeSubstringChar.Checked = True
                        txtDeSubstringChar.Text = arFieldProperties(3)
                        txtDeSubstringEnd.Text = arFieldProperties(4)
                    Case "-3"
                        rbDeSubstringField.Checked = True
                        txtDeSubstringField.Text = arFieldProperties(3)
                        txtDeSubstringSep.Text = arFieldProperties(4)
                    Case Else
                        chkDeSubstring.Checked = False
                End Select

				' Flags are stored as CInt of a Boolean, so "-1" converts back to True and "0" to
				' False.
				chkDeFormat.Checked = arFieldProperties(5)
				txtDeFormatFix.Text = arFieldProperties(6)
				chkDeFormatLeftAlign.Checked = arFieldProperties(7)
				txtDeFormatString.Text = arFieldProperties(8)
				chkDeGroup.Checked = arFieldProperties(9)
				chkDeSummarise.Checked = arFieldProperties(10)
				' Fields 11 to 15 hold "condition=profile". A condition that itself contains "="
				' loads only up to that sign, and the next part is taken as the profile name.
				arTemp = arFieldProperties(11).Split("="c)
				txtDEWenn1.Text = arTemp(0)
				cboDeThen1.SelectedValue = arTemp(1)
				arTemp = arFieldProperties(12).Split("="c)
				txtDEWenn2.Text = arTemp(0)
				cboDeThen2.SelectedValue = arTemp(1)
				arTemp = arFieldProperties(13).Split("="c)
				txtDEWenn3.Text = arTemp(0)
				cboDeThen3.SelectedValue = arTemp(1)
				arTemp = arFieldProperties(14).Split("="c)
				txtDEWenn4.Text = arTemp(0)
				cboDeThen4.SelectedValue = arTemp(1)
				arTemp = arFieldProperties(15).Split("="c)
				txtDEWenn5.Text = arTemp(0)
				cboDeThen5.SelectedValue = arTemp(1)

				' An empty enabled or display flag loads as checked.
				If arFieldProperties(16) = String.Empty Then arFieldProperties(16) = "1"
				If arFieldProperties(17) = String.Empty Then arFieldProperties(17) = "1"

				chkDeEnabled.Checked = arFieldProperties(16)
				chkDeAnzeige.Checked = arFieldProperties(17)

				' An empty check flag loads unchecked, and an empty pattern gets the default
				' "[0-9]+".
				If arFieldProperties(18) = String.Empty Then arFieldProperties(18) = "0"
				If arFieldProperties(19) = String.Empty Then arFieldProperties(19) = "[0-9]+"

				chkDeCheck.Checked = arFieldProperties(18)
				' demaskPipe reverses the maskPipe that writeChanges applies to this pattern.
				txtDeCheck.Text = RalmetecV8.Allg.demaskPipe(arFieldProperties(19))

				chkDeCheckOk_Message.Checked = arFieldProperties(20)
				txtDeCheckOk_Message.Text = arFieldProperties(21)
				chkDeCheckOk_Column.Checked = arFieldProperties(22)
				txtDeCheckOk_Column.Text = arFieldProperties(23)
				txtDeCheckOk_Value.Text = arFieldProperties(24)
				chkDeCheckNotOk_Message.Checked = arFieldProperties(25)
				txtDeCheckNotOk_Message.Text = arFieldProperties(26)
				chkDeCheckNotOk_Column.Checked = arFieldProperties(27)
				txtDeCheckNotOk_Column.Text = arFieldProperties(28)
				txtDeCheckNotOk_Value.Text = arFieldProperties(29)
				chkDeCheckNotOk_Send.Checked = arFieldProperties(30)

				' The sample is set last, once the format and substring settings it depends on are
				' in place.
				Call set_TestWert()

			Catch ex As Exception
			End Try
		End If
	End Sub

	''' <summary>
	''' Builds the 31 fields that init_Controls reads back by index, joined by "|" with no trailing
	''' separator. Any change to the order or count here must be matched there.
	''' A "|" typed in the header or a message is stored masked as "%", so it cannot shift the
	''' later fields.
	''' </summary>
	Private Sub writeChanges()
		mFieldProperties = ""

		mFieldProperties += Me.txtDeVariable.Text + "|"
		mFieldProperties += RalmetecV8.Allg.maskPipe(Me.txtDeHeader.Text) + "|"

		' "0" is written when substring handling is off or no radio button is checked.
		' init_Controls reads that as unchecked.
		Dim strOption As String = "0"

		Dim strtxtDeSubstring1 As String = ""
		Dim strtxtDeSubstring2 As String = ""

		If chkDeSubstring.Checked Then
			If rbDeSubstringField.Checked Then
				strOption = "-3"
				strtxtDeSubstring1 = txtDeSubstringField.Text
				strtxtDeSubstring2 = txtDeSubstringSep.Text
            ElseIf rbDeSubstringChar.Checked Then
                strOption = "-2"
                strtxtDeSubstring1 = txtDeSubstringChar.Text
                strtxtDeSubstring2 = txtDeSubstringEnd.Text
            ElseIf rbDeSubstringPos.Checked Then
                strOption = "-1"
                strtxtDeSubstring1 = txtDeSubstringVon.Text
                strtxtDeSubstring2 = txtDeSubstringLen.Text
            End If
        End If
        mFieldProperties += strOption + "|"
        mFieldProperties += strtxtDeSubstring1 + "|"
        mFieldProperties += strtxtDeSubstring2 + "|"

		' CInt(True) is -1, so the flags are stored as "-1" or "0".
		mFieldProperties += CInt(chkDeFormat.Checked).ToString() + "|"
		mFieldProperties += txtDeFormatFix.Text + "|"
		mFieldProperties += CInt(chkDeFormatLeftAlign.Checked).ToString() + "|"
		mFieldProperties += txtDeFormatString.Text + "|"
		mFieldProperties += CInt(chkDeGroup.Checked).ToString() + "|"
		mFieldProperties += CInt(chkDeSummarise.Checked).ToString() + "|"
		' The condition text is not masked, so a "|" typed in a condition adds a field.
		mFieldProperties += txtDEWenn1.Text + "=" + RalmetecV8.Allg.get_cboSelectedValue(cboDeThen1) + "|"
		mFieldProperties += txtDEWenn2.Text + "=" + RalmetecV8.Allg.get_cboSelectedValue(cboDeThen2) + "|"
		mFieldProperties += txtDEWenn3.Text + "=" + RalmetecV8.Allg.get_cboSelectedValue(cboDeThen3) + "|"
		mFieldProperties += txtDEWenn4.Text + "=" + RalmetecV8.Allg.get_cboSelectedValue(cboDeThen4) + "|"
		mFieldProperties += txtDEWenn5.Text + "=" + RalmetecV8.Allg.get_cboSelectedValue(cboDeThen5) + "|"
		mFieldProperties += CInt(chkDeEnabled.Checked).ToString() + "|"
		mFieldProperties += CInt(chkDeAnzeige.Checked).ToString() + "|"
		mFieldProperties += CInt(chkDeCheck.Checked).ToString() + "|"
        mFieldProperties += RalmetecV8.Allg.maskPipe(txtDeCheck.Text) + "|"
		mFieldProperties += CInt(chkDeCheckOk_Message.Checked).ToString() + "|"
		mFieldProperties += RalmetecV8.Allg.maskPipe(txtDeCheckOk_Message.Text) + "|"
		mFieldProperties += CInt(chkDeCheckOk_Column.Checked).ToString() + "|"
		mFieldProperties += txtDeCheckOk_Column.Text + "|"
		mFieldProperties += txtDeCheckOk_Value.Text + "|"
		mFieldProperties += CInt(chkDeCheckNotOk_Message.Checked).ToString() + "|"
		mFieldProperties += RalmetecV8.Allg.maskPipe(txtDeCheckNotOk_Message.Text) + "|"
		mFieldProperties += CInt(chkDeCheckNotOk_Column.Checked).ToString() + "|"
		mFieldProperties += txtDeCheckNotOk_Column.Text + "|"
		mFieldProperties += txtDeCheckNotOk_Value.Text + "|"
		mFieldProperties += CInt(chkDeCheckNotOk_Send.Checked).ToString()

	End Sub

    ''' <summary>
    ''' Copies the sample, applies the substring rule and then the format rule, and shows the
    ''' result. The text turns green on success. On any exception the partly processed value is
    ''' shown in red with the error label.
    ''' </summary>
    Private Sub test_entries()

		blnChanges = True

		Dim strTestWert As String = txtTestWert.Text

		Me.lblError.Visible = False

		Try

			' An enabled field is always displayed.
			If chkDeEnabled.Checked _
			Then chkDeAnzeige.Checked = True

			'Substring
			If chkDeSubstring.Checked Then
				If rbDeSubstringPos.Checked Then

                    Dim myLength As Integer
                    ' With an empty length, myLength is the full sample length, so the start plus
                    ' length exceeds the length and the first branch returns the rest. Sample
                    ' "ABCDEFGH": start 3 and length 4 gives "CDEF", start 3 and empty length
                    ' gives "CDEFGH", and start 6 and length 4 is clipped to "FGH".
                    If txtDeSubstringLen.Text = "" Then myLength = strTestWert.Length Else myLength = CInt(txtDeSubstringLen.Text)

                    If strTestWert.Length < CInt(txtDeSubstringVon.Text) + myLength Then

                        strTestWert = strTestWert.Substring(CInt(txtDeSubstringVon.Text) - 1)

                    Else

                        strTestWert = strTestWert.Substring(CInt(txtDeSubstringVon.Text) - 1, CInt(txtDeSubstringLen.Text))

                    End If

                End If

				If rbDeSubstringChar.Checked Then
					Dim sSearch As String = txtDeSubstringChar.Text
					Dim sEnde As String = txtDeSubstringEnd.Text
					' With no end text, the same marker is used as the end text and appended to
					' the sample, so extraction can run to the end of the value.
					If sEnde = String.Empty Then
						sEnde = "<ENDE>"
						strTestWert += "<ENDE>"
					End If
                    strTestWert = IWR_ALLG_WIN.IWR_WIN.Text.get_WertAusString(strTestWert, sSearch, sEnde, False, "")
                End If

				If rbDeSubstringField.Checked Then
					' The field number is 1-based. Val returns 0 for text that is not a number,
					' which gives index -1 and an exception, shown as an error. CChar uses only
					' the first character of the separator.
					Dim iField As Integer = Val(txtDeSubstringField.Text) - 1
					Dim sSep As String = txtDeSubstringSep.Text
					strTestWert = strTestWert.Split(CChar(sSep))(iField)
				End If
			End If

			'Format
			If chkDeFormat.Checked Then

				' Builds a composite format "{0,width:format}", where a leading "-" makes the
				' width left-aligned. For example width 10, left-aligned, format "0.00" gives
				' "{0,-10:0.00}".
				Dim strFormatString As String = (IIf(chkDeFormatLeftAlign.Checked, "-", "").ToString) + txtDeFormatFix.Text
				strFormatString = "{0," + strFormatString + ":" + txtDeFormatString.Text + "}"

				Dim iFormat As Integer = 0

				'Inputformat number
				If txtDeFormatString.Text.IndexOf("#") <> -1 Then iFormat = 1
				' Later tests override earlier ones, so a format containing both "#" and "D"
				' counts as a date. Any other format formats the raw text. set_TestWert repeats
				' these rules, and the two must match.
				If txtDeFormatString.Text.IndexOf("D") <> -1 Then iFormat = 2
				If txtDeFormatString.Text.IndexOf("dd") <> -1 Then iFormat = 2
				If txtDeFormatString.Text.IndexOf(":") <> -1 Then iFormat = 2
				If txtDeFormatString.Text.ToUpper.StartsWith("HHMM") Then iFormat = 2

				Select Case iFormat
					Case 0 'Text
						strTestWert = String.Format(strFormatString, strTestWert)
					Case 1 'Numbers
						Dim iExp As Integer
						' "[.]" marks an implied decimal point: the digits after it set how far
						' the number is scaled before formatting as an integer. "{0,0:#[.]00}"
						' splits into "{0,0:#" and "00}", giving iExp 2 and format "{0,0:#00}". A
						' value of 3.14159 becomes 314.159, converts to 314 and prints "314".
						If strFormatString.Contains("[.]") Then
							Dim arFormatString() As String = strFormatString.Split("["c)
							arFormatString(1) = arFormatString(1).Substring(2)
							iExp = arFormatString(1).Length - 1
							Dim lngNumber As Integer = CDbl(strTestWert) * (10 ^ iExp)
							strFormatString = arFormatString(0) + arFormatString(1)
							strTestWert = String.Format(strFormatString, lngNumber)
						Else
							strTestWert = String.Format(strFormatString, CDbl(strTestWert))
						End If
					Case 2 'Date
						' These formats are compared with the whole composite string, so they
						' apply only with width "0" and no left alignment. At 08:45:30, "Dec
						' HH.mm" gives 8.75, "Dec mm" gives 875, and "Dec ss" gives 87583.33,
						' shown as 87583.
						If strFormatString = "{0,0:Dec HH.mm}" Then
							Dim dblVariable As Double = CDate(strTestWert).Hour + Math.Round(CDate(strTestWert).Minute / 60, 2)
							strTestWert = dblVariable.ToString()
						ElseIf strFormatString = "{0,0:Dec mm}" Then
							Dim lngVariable As ULong = CULng(((CDate(strTestWert).Hour + CDate(strTestWert).Minute / 60) * 100))
							strTestWert = lngVariable.ToString()
						ElseIf strFormatString = "{0,0:Dec ss}" Then
							Dim lngVariable As ULong = CULng(((CDate(strTestWert).Hour + CDate(strTestWert).Minute / 60 + CDate(strTestWert).Second / 3600) * 10000))
							strTestWert = lngVariable.ToString()
						Else
							strTestWert = String.Format(strFormatString, CDate(strTestWert))
						End If
				End Select

			End If

			Me.txtCheckResult.ForeColor = Color.DarkGreen

		Catch ex As Exception
			Me.txtCheckResult.ForeColor = Color.Red
			Me.lblError.Visible = True
		End Try

		' Runs even after an error, showing the value as far as it got.
		Me.txtCheckResult.Text = strTestWert

	End Sub

	''' <summary>
	''' Each combo gets its own list. Combos bound to the same list share one binding position and
	''' would all show the same selection.
	''' </summary>
	Private Sub load_ProfileCombo()

		Dim myListThen1 As New ArrayList()
		Dim myListThen2 As New ArrayList()
		Dim myListThen3 As New ArrayList()
		Dim myListThen4 As New ArrayList()
		Dim myListThen5 As New ArrayList()
		Dim cDir As New IO.DirectoryInfo(modDeclarations.ralmetec.sPathProfile)

		For Each FileName As IO.FileInfo In cDir.GetFiles("*.ini")
			If cDir.GetFiles(FileName.Name).Length > 0 Then
				' Each entry uses the file name without ".ini" both as the shown text and as the
				' value stored in the definition string.
				myListThen1.Add(New RalmetecV8.Design.cComboBox(IO.Path.GetFileNameWithoutExtension(FileName.Name), IO.Path.GetFileNameWithoutExtension(FileName.Name)))
				myListThen2.Add(New RalmetecV8.Design.cComboBox(IO.Path.GetFileNameWithoutExtension(FileName.Name), IO.Path.GetFileNameWithoutExtension(FileName.Name)))
				myListThen3.Add(New RalmetecV8.Design.cComboBox(IO.Path.GetFileNameWithoutExtension(FileName.Name), IO.Path.GetFileNameWithoutExtension(FileName.Name)))
				myListThen4.Add(New RalmetecV8.Design.cComboBox(IO.Path.GetFileNameWithoutExtension(FileName.Name), IO.Path.GetFileNameWithoutExtension(FileName.Name)))
				myListThen5.Add(New RalmetecV8.Design.cComboBox(IO.Path.GetFileNameWithoutExtension(FileName.Name), IO.Path.GetFileNameWithoutExtension(FileName.Name)))
			End If
		Next

		Me.cboDeThen1.DataSource = myListThen1
		Me.cboDeThen1.DisplayMember = "Name"
		Me.cboDeThen1.ValueMember = "ID"

		Me.cboDeThen2.DataSource = myListThen2
		Me.cboDeThen2.DisplayMember = "Name"
		Me.cboDeThen2.ValueMember = "ID"

		Me.cboDeThen3.DataSource = myListThen3
		Me.cboDeThen3.DisplayMember = "Name"
		Me.cboDeThen3.ValueMember = "ID"

		Me.cboDeThen4.DataSource = myListThen4
		Me.cboDeThen4.DisplayMember = "Name"
		Me.cboDeThen4.ValueMember = "ID"

		Me.cboDeThen5.DataSource = myListThen5
		Me.cboDeThen5.DisplayMember = "Name"
		Me.cboDeThen5.ValueMember = "ID"

	End Sub

	''' <summary>
	''' Fills txtTestWert with a sample suited to the current settings, which in turn triggers the
	''' preview. The substring modes are handled last, so a field or search-text sample replaces a
	''' format sample. Position mode keeps whichever sample is there.
	''' </summary>
	Private Sub set_TestWert()

		If chkDeFormat.Checked Then

			Dim iFormat As Integer = 0

			'Inputformat number
			If txtDeFormatString.Text.IndexOf("#") <> -1 Then iFormat = 1
			If txtDeFormatString.Text.IndexOf("D") <> -1 Then iFormat = 2
			If txtDeFormatString.Text.IndexOf("dd") <> -1 Then iFormat = 2
			If txtDeFormatString.Text.IndexOf(":") <> -1 Then iFormat = 2
			If txtDeFormatString.Text.ToUpper.StartsWith("HHMM") Then iFormat = 2

			Select Case iFormat
				' No "#" still uses the numeric sample, although test_entries formats that case as
				' plain text.
				Case 0, 1 'Numbers
					txtTestWert.Text = "3,14159265359"
				Case 2 'Date
					txtTestWert.Text = "31.12.2013 08:45:30"
			End Select

		End If

		If chkDeSubstring.Checked Then
			If rbDeSubstringField.Checked Then
				' The sample is built with the separator currently entered, so field splitting can
				' be seen at once.
				txtTestWert.Text = "100000" + txtDeSubstringSep.Text + "200000" + txtDeSubstringSep.Text + "300000"
			End If
			If rbDeSubstringChar.Checked Then
				' Sample for search-text mode, with text between parenthesised markers.
				txtTestWert.Text = "(01)123(02)345(30)33333"
			End If
		End If
	End Sub
End Class
