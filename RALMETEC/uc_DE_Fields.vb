' Edits the list of active fields held in the shared profile. Fields picked from the list view of
' available variables are added to the active list box, where they can be reordered, removed or
' opened in a properties dialog. Each active entry is a ListBoxItem carrying a pipe-delimited
' property string, whose second segment is the displayed column name. Each add, delete, move or
' property change calls write_changes, so the list box order becomes the profile field order,
' while show_activeListbox rebuilds the list box from the profile. Column names are kept unique,
' ignoring case, by appending a counter.
Imports Logging
Imports System.Reflection
Imports IWR_ALLG_WIN

Public Class uc_DE_Fields
	Implements IConfigForm

#Region "Deklarationen"
	Private logmanager As IWRLogManager = IWRLogManager.getInstance
	''' <summary>
	''' Logger keyed to the runtime type, used below for Started/End debug traces and for error
	''' messages.
	''' </summary>
	Private logger As ILogAbstract = logmanager.getLogger(Me.GetType)

#End Region

#Region "Initialisierung - Waehrend der Entwicklung nichts veraendern"
	''' <summary>
	''' The shared translate resource manager must be set before construction, because init_Form
	''' looks up every tooltip text from it.
	''' </summary>
	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		init_UC()
	End Sub

	Private Sub init_UC()
		init_Form()
	End Sub


	Private Sub init_Form()
		Try
			logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "Started")

			' Delays are in milliseconds; ShowAlways lets the tips appear even when the parent
			' form is not active.
			Dim ttInfo As New ToolTip With {
				.AutoPopDelay = 5000,
				.InitialDelay = 100,
				.ReshowDelay = 500,
				.ShowAlways = True
			}

			ttInfo.SetToolTip(Me.lvFelderVfg, translate.GetString("uc_DE_Fields1"))
			ttInfo.SetToolTip(Me.lstFelderAktiv, translate.GetString("uc_DE_Fields2"))
			ttInfo.SetToolTip(Me.cmdFeldAb, translate.GetString("uc_DE_Fields3"))
			ttInfo.SetToolTip(Me.cmdFeldAuf, translate.GetString("uc_DE_Fields4"))
			ttInfo.SetToolTip(Me.cmdFeldHinzu, translate.GetString("uc_DE_Fields5"))
			ttInfo.SetToolTip(Me.cmdFeldWeg, translate.GetString("uc_DE_Fields6"))
			ttInfo.SetToolTip(Me.cmdFieldProperties, translate.GetString("uc_DE_Fields7"))

		Catch ex As Exception
			'Fehlerbehandlung
			logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, ex.Message())
			IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
		End Try

		logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "End")
	End Sub

	''' <summary>
	''' Called through IConfigForm after the profile is loaded, and rebuilds the active list from
	''' it. Errors are logged and shown to the user rather than passed to the caller.
	''' </summary>
	Public Sub Init_Controls() Implements IConfigForm.Init_Controls
		Try
			'Felder aktiv
			show_activeListbox()

		Catch ex As Exception
			logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, ex.Message)
			IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), MsgBoxStyle.Critical, "Meldung", "", "", False)
			Exit Sub
		End Try

	End Sub

	''' <summary>
	''' Maps directly to the control's visibility, so changing it raises VisibleChanged, which
	''' reloads the available fields.
	''' </summary>
	Public Property pView As Boolean Implements IConfigForm.pView
		Get
			Return Visible
		End Get
		Set(value As Boolean)
			Visible = value
		End Set
	End Property

	''' <summary>
	''' Rebuilds profile.FieldPropertyString in list box display order, so moves and deletions in
	''' the list decide the stored field order.
	''' </summary>
	Private Sub write_changes()
		'--------------------------------------------------------------------------
		'Aenderungen in die Konfiguration zurueckschreiben
		'--------------------------------------------------------------------------

		Dim item As ListBoxItem
		With profile

			' VB ReDim takes an upper bound, so 3 items give slots 0 to 3; the last slot stays
			' unset and FieldCount, not the array length, marks how many entries are valid.
			ReDim .FieldPropertyString(lstFelderAktiv.Items.Count)
			.FieldCount = 0
			.bGroup = False

			For i As Integer = 0 To (lstFelderAktiv.Items.Count - 1)

				item = CType(lstFelderAktiv.Items(i), ListBoxItem)
				.FieldPropertyString(i) = item.properties
				.FieldCount = i + 1

				' Reads back the entry just stored at index i; grouping is switched on for the
				' whole profile if any field's Group property is "-1".
				If RalmetecV8.Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Group) = "-1" Then
					'Gruppierung aktiv
					.bGroup = True
				End If

			Next
		End With

	End Sub

	''' <summary>
	''' Refills the active list from the first FieldCount profile entries, skipping empty strings
	''' and strings without a pipe. For "X|Menge|..." the item shows "Menge". Names already seen are
	''' collected as "[name]" markers in s; a repeat is remembered in sDoppelt, so only the last
	''' duplicate found is reported. This comparison is case-sensitive, unlike check_DoubleField.
	''' </summary>
	Private Sub show_activeListbox()
		'--------------------------------------------------------------------------
		'Listbox "Felder Aktiv" fuellen
		'--------------------------------------------------------------------------
		Dim Arr() As String
		Dim item As ListBoxItem
		Dim s As String = ""
		Dim sDoppelt As String = ""

		' Layout is suspended so the list is not laid out again for each added item.
		lstFelderAktiv.SuspendLayout()
		lstFelderAktiv.Items.Clear()

		For i As Integer = 0 To (profile.FieldCount - 1)
			Dim Field As String = profile.FieldPropertyString(i)

			If Field <> "" Then
				Arr = Field.Split("|"c)

				If Arr.Length > 1 Then
					item = New ListBoxItem(Arr(1), lstFelderAktiv, Field)
					lstFelderAktiv.Items.Add(item)

					If s.IndexOf("[" + Arr(1) + "]") <> -1 Then
						sDoppelt = Arr(1)
					Else
						s = s + "[" + Arr(1) + "]"
					End If
				End If
			End If
		Next

		lstFelderAktiv.ResumeLayout()

		If sDoppelt <> "" Then IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("uc_DE_Fields8"), sDoppelt, vbCr & vbLf), MsgBoxStyle.Critical, "Meldung", "", "", False)

	End Sub

#End Region

#Region "Aktionen"

	''' <summary>
	''' Opens the properties dialog modally with the selected item's string. Only when the dialog
	''' reports changes is the header made unique, written into the item, stored in the profile and
	''' the list rebuilt. With nothing selected, nothing happens.
	''' </summary>
	Private Sub show_subForm()
		'--------------------------------------------------------------------------
		'Untermenue Feldeigenschaft anzeigen und ggfs aktualisieren
		'--------------------------------------------------------------------------
		Dim item As ListBoxItem
		Dim s As String

		item = CType(lstFelderAktiv.SelectedItem, ListBoxItem)
		If Not item Is Nothing Then

			Dim fForm As New frmFieldProperties

			fForm.FieldProperties = item.properties
			fForm.ShowDialog()
			If fForm.pChanges Then

				'--- Spaltenname (immer pruefen auf Eindeutigkeit)
				s = RalmetecV8.Allg.get_FieldProperty(fForm.FieldProperties, FeldProperty.Header)
				' A header left at its current name tolerates one matching entry (the item itself);
				' a changed header must not match any entry.
				s = check_DoppelterFeldname(s, s.ToLower <> item.text.ToLower)
				item.properties = RalmetecV8.Allg.set_FieldProperty(fForm.FieldProperties, FeldProperty.Header, s)

				write_changes()
				' The rebuild is needed because item.text still holds the old header; the fresh
				' items take their text from the stored strings.
				show_activeListbox()

			End If
			' A form shown with ShowDialog is not disposed when it closes, so it is released here.
			fForm.Dispose()

		End If

	End Sub

	Private Sub cmdFeldHinzu_Click(sender As Object, e As EventArgs) Handles cmdFeldHinzu.Click
		'--------------------------------------------------------------------------
		'Feld in Actives Array uebernehmen und anzeigen
		'--------------------------------------------------------------------------

		add_ActiveField()

	End Sub

	Private Sub cmdFeldWeg_Click(sender As Object, e As EventArgs) Handles cmdFeldWeg.Click
		'--------------------------------------------------------------------------
		'Aktuelles Feld aus Array entfernen 
		'--------------------------------------------------------------------------

		delete_ActiveField()

	End Sub

	''' <summary>
	''' Moves the selected field one place up by removing it and inserting it again, keeps it
	''' selected and stores the new order.
	''' </summary>
	Private Sub cmdFeldAuf_Click(sender As Object, e As EventArgs) Handles cmdFeldAuf.Click
		'--------------------------------------------------------------------------
		'Position Feld Aktiv in Array aendern
		'--------------------------------------------------------------------------
		Dim list As ListBox = lstFelderAktiv
		Dim item As Object = list.SelectedItem
		Dim pos As Integer

		If item Is Nothing Then Exit Sub

		pos = lstFelderAktiv.Items.IndexOf(item)
		' The first item cannot move further up.
		If pos = 0 Then Exit Sub

		list.Items.RemoveAt(pos)
		pos -= 1

		list.Items.Insert(pos, item)
		list.SelectedIndex = pos

		write_changes()

	End Sub

	Private Sub cmdFeldAb_Click(sender As Object, e As EventArgs) Handles cmdFeldAb.Click
		'--------------------------------------------------------------------------
		'Position Feld Aktiv in Array aendern
		'--------------------------------------------------------------------------
		Dim list As ListBox = lstFelderAktiv
		Dim item As Object = list.SelectedItem
		Dim pos As Integer

		If item Is Nothing Then Exit Sub

		pos = list.Items.IndexOf(item)
		' The last item cannot move further down, and stays in place.
		If pos >= (list.Items.Count - 1) Then Exit Sub

		list.Items.RemoveAt(pos)
		pos += 1

		list.Items.Insert(pos, item)
		list.SelectedIndex = pos

		write_changes()

	End Sub

	Private Sub cmdFieldProperties_Click(sender As Object, e As EventArgs) Handles cmdFieldProperties.Click
		'--------------------------------------------------------------------------
		'Spalte formatieren (Untermenue)
		'--------------------------------------------------------------------------

		show_subForm()

	End Sub

	Private Sub lstFelderAktiv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFelderAktiv.DoubleClick
		'--------------------------------------------------------------------------
		'Spalte formatieren (Untermenue)
		'--------------------------------------------------------------------------

		show_subForm()

	End Sub

	''' <summary>
	''' Fires both when shown and when hidden, and each time reloads the "FIELDS" variables into the
	''' list view, replacing the control reference with the one FillListview returns.
	''' </summary>
	Private Sub uc_DE_Fields_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
		Dim dt As DataTable = RalmetecV8.Allg.get_Variables("FIELDS")
		lvFelderVfg = RalmetecV8.Design.FillListview(lvFelderVfg, dt, 0, True, False)
		lvFelderVfg.FullRowSelect = True
	End Sub

	Private Sub lstFelderAktiv_KeyDown(sender As Object, e As KeyEventArgs) Handles lstFelderAktiv.KeyDown
		If e.KeyCode = Keys.Delete Then
			delete_ActiveField()
		End If
	End Sub

	Private Sub lvFelderVfg_DoubleClick(sender As Object, e As EventArgs) Handles lvFelderVfg.DoubleClick
		'--------------------------------------------------------------------------
		'Verfuegbares Feld in Aktives Feld und anzeigen
		'--------------------------------------------------------------------------

		add_ActiveField()

	End Sub


	''' <summary>
	''' Appends 1, 2, 3 and so on to the original name, not to the previous try, until
	''' check_DoubleField finds no conflict. If "Menge" and "Menge1" exist, a new "Menge" becomes
	''' "Menge2". Each try is checked with the same isNewField flag.
	''' </summary>
	Private Function check_DoppelterFeldname(ByVal sField As String, ByVal isNewField As Boolean) As String
		'prueft ob Feld bereits existiert und erzeugt ggfs neuen Namen
		Dim nr As Integer
		Dim bNew As Boolean
		Dim ret As String = sField

		'< Check double FieldName
		Do
			bNew = check_DoubleField(ret, isNewField)
			If bNew Then
				nr += 1
				ret = sField & nr.ToString
			End If
		Loop Until bNew = False

		Return ret

	End Function

	''' <summary>
	''' Compares displayed names ignoring case. With isNewField set, any match is a conflict;
	''' otherwise the first match is taken as the item itself and only a second one counts. For
	''' example, with [Menge, menge], isNewField False and "MENGE", the first match raises the
	''' counter and the second returns True.
	''' </summary>
	Private Function check_DoubleField(ByVal sField As String, ByVal isNewField As Boolean) As Boolean
		'--------------------------------------------------------------------------
		'prueft ob Feld bereits in Listbox "Felder Aktiv" existiert
		'--------------------------------------------------------------------------
		Dim bRet As Boolean = False
		Dim FeldCounter As Integer

		For i As Integer = 0 To (lstFelderAktiv.Items.Count - 1)

			If CType(lstFelderAktiv.Items(i), uc_DE_Fields.ListBoxItem).text.ToLower = sField.ToLower Then
				If isNewField Or FeldCounter > 0 Then
					bRet = True
					Exit For
				Else
					FeldCounter += 1
				End If
			End If
		Next

		Return bRet

	End Function

	''' <summary>
	''' Takes only the first selected list view entry; entries whose text ends with a colon are not
	''' added.
	''' </summary>
	Private Sub add_ActiveField()
		'--------------------------------------------------------------------------
		'Verfuegbares Feld in Aktives Feld uebernehmen/einfuegen
		'--------------------------------------------------------------------------
		Dim Feldname As String
		Dim item As ListBoxItem
		Dim item_neu As ListBoxItem, s As String, Aligned As String
		Dim lvItem As ListViewItem

		If Me.lvFelderVfg.SelectedItems.Count <= 0 Then
			Exit Sub
		Else
			lvItem = Me.lvFelderVfg.SelectedItems.Item(0)
		End If

		If lvItem Is Nothing Then Exit Sub

		If Not lvItem.Text.EndsWith(":") Then

			'--- Spaltenname (immer pruefen auf Eindeutigkeit)
			Feldname = lvItem.Text.Replace("[", "")
			' Brackets are removed and dots become underscores, so "[col.barcode]" yields the
			' column name "col_barcode" before it is made unique.
			Feldname = Feldname.Replace("]", "")
			Feldname = Feldname.Replace(".", "_")
			Feldname = check_DoppelterFeldname(Feldname, True)

			' The segments follow FeldProperty order: the original variable text first, then the
			' header name that show_activeListbox displays, then default values for the remaining
			' properties.
			s = lvItem.Text & "|" &
					 Feldname & "|" &
					  "0|0|0|0|0|0||0|0|" &
					 "=|=|=|=|=|" &
					 "1|1|0|[0-9]+|0||0|" &
					  "[col.barcode]|OK|1|Falscher Feldinhalt|1|[col.barcode]|ERROR|0"

			item_neu = New ListBoxItem(Feldname, lstFelderAktiv, s)
			lstFelderAktiv.Items.Add(item_neu)

			write_changes()


		End If

	End Sub

	''' <summary>
	''' Removes the selected field and stores the shortened list; with no selection nothing changes.
	''' </summary>
	Private Sub delete_ActiveField()
		'--------------------------------------------------------------------------
		' Feld aus Listbox entfernen 
		'--------------------------------------------------------------------------
		Dim item As ListBoxItem
		item = CType(lstFelderAktiv.SelectedItem, ListBoxItem)
		If Not item Is Nothing Then
			lstFelderAktiv.Items.Remove(item)
			write_changes()
		End If
	End Sub
#End Region

#Region "Listbox"

	''' <summary>
	''' ToString returns text, so the ListBox shows the column name while properties keeps the full
	''' pipe-delimited string for the profile.
	''' </summary>
	Private Class ListBoxItem
		'--------------------------------------------------------------------------
		'Datencontainer fuer das Feld (wird in der ListBox angezeigt)
		'--------------------------------------------------------------------------
		Public text As String
		Public owner As ListBox
		Public properties As String

		Public Overrides Function ToString() As String
			Return text
		End Function

		Public Sub New(ByVal name As String, ByVal owner As ListBox, ByVal eigenschaften As String)
			Me.text = name
			Me.owner = owner
			Me.properties = eigenschaften
		End Sub

	End Class

#End Region

	Private Sub lstFelderAktiv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFelderAktiv.SelectedIndexChanged

	End Sub
End Class
