' Shared helpers on the Allg class. They save scanner and polling settings to an INI file and
' supply the list of selectable scanner types. They copy an HTML form's fields to and from the
' SCANNER_CFG section of a profile INI, append scan logs, and convert delimited text into 2D
' arrays, DataTables and dictionaries and back. Most methods work on shared globals such as
' profile, scDevice, ralmetec and hshControls rather than on parameters. A child form must be
' registered with add_ToHashtable before open_Child can show it, and the browser read and write
' methods use the same field names as INI keys.
Imports RALMETEC.RalmetecV8.modDeclarations

Imports System.IO
Imports System.Net.Mail
Imports VB = Microsoft.VisualBasic

Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports IWR_ALLG_WIN.IWR_WIN

Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Environment
Imports IWR_ALLG_WIN.IWR_WIN.IO
Imports IWR_ALLG_WIN.IWR_WIN.Text
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
Imports System.Collections.Generic
Imports ErrorHandler2

Namespace RalmetecV8
Partial Public Class Allg

#Region "Funktionen"

#Region "Konfiguration"

	''' <summary>
	''' Writes the current scanner port settings from scDevice into the SCANNER section and the
	''' polling settings from ralmetec into the POLLING section of an INI file under the user's tmp
	''' folder.
	''' </summary>
	Public Shared Sub write_ConfigScanner()
		Dim sIni As String
		' The tmp folder is created first so the INI path built below points into an existing
		' directory.
		If Not System.IO.Directory.Exists(ralmetec.sPathMyDoc & "\tmp") Then System.IO.Directory.CreateDirectory(ralmetec.sPathMyDoc & "\tmp")

		With profile
			' The file is named after the profile's scanner key, so each scanner type gets its own
			' file, e.g. sScanner "OPN" gives tmp\OPN.ini.
			sIni = ralmetec.sPathMyDoc & "\tmp\" & .sScanner & ".ini"
		End With

		INIWrite(sIni, "SCANNER", "PORT", scDevice.sPort)
		INIWrite(sIni, "SCANNER", "PORTPARAMETER", scDevice.sPortParameter)
		INIWrite(sIni, "SCANNER", "PORTBAUD", scDevice.sPortBaud)
		INIWrite(sIni, "SCANNER", "PORTSUFFIX", scDevice.sPortSuffix)

		INIWrite(sIni, "POLLING", "PORTS", ralmetec.sPollPorts)
		INIWrite(sIni, "POLLING", "INTERVALL", ralmetec.lPollIntervall)
		INIWrite(sIni, "POLLING", "USEINTERVALL", ralmetec.bPollUseIntervall)

		INIWrite(sIni, "POLLING", "TIME1", ralmetec.sPollTime1)
		INIWrite(sIni, "POLLING", "TIME2", ralmetec.sPollTime2)
		INIWrite(sIni, "POLLING", "TIME3", ralmetec.sPollTime3)
		INIWrite(sIni, "POLLING", "TIME4", ralmetec.sPollTime4)
		INIWrite(sIni, "POLLING", "TIME5", ralmetec.sPollTime5)

		INIWrite(sIni, "POLLING", "STARTED", ralmetec.bPollMorePortsStarted)
		INIWrite(sIni, "POLLING", "MODE", ralmetec.bPollingBetrieb)

		INIWrite(sIni, "POLLING", "FILESTARTED", ralmetec.bPollFileStarted)
		INIWrite(sIni, "POLLING", "PATH", ralmetec.sPollPath)
		INIWrite(sIni, "POLLING", "FILE", ralmetec.sPollFile)

		INIWrite(sIni, "POLLING", "PORTTOPORT_WAIT", ralmetec.lPollPortToPortTime)
	End Sub

	''' <summary>
	''' Builds a new list on every call; the first argument of each entry is the key and the second
	''' the caption, and only the FILE entry's caption is translated.
	''' </summary>
	Public Shared Function getScannerNames() As ArrayList
		Return New ArrayList From {
			New Design.cComboBox("FILE", translate.GetString("uc_Set_Scanner1")),
			New Design.cComboBox("OPN", "Opticon OPN-2001"),
			New Design.cComboBox("OPN2002", "Opticon OPN-2002 Bluetooth"),
			New Design.cComboBox("OPNLAN", "OPN Lan Docking"),
			New Design.cComboBox("CS1504", "Motorola CS1504"),
			New Design.cComboBox("CS3000", "Motorola CS3000"),
			New Design.cComboBox("CS4070", "Motorola CS4070"),
			New Design.cComboBox("CLAB", "Cipherlab 8xxx"),
			New Design.cComboBox("CE", "CE Terminal"),
			New Design.cComboBox("SMARTSCANNDY", "smartSCANNDY"),
			New Design.cComboBox("PELNERO", "SCANNDY II"),
			New Design.cComboBox("COMDEVICE", "Serial Device"),
			New Design.cComboBox("ANDROID", "Android Terminal")
			}
	End Function


	''' <summary>
	''' Asks the user for a new profile name and returns it, or an empty string if a profile INI
	''' with that name already exists in the profile folder.
	''' </summary>
	Public Shared Function check_NewProfileName() As String
		Dim sMsg As String = translate.GetString("RALMETECFunctions3")
		Dim sTitle As String = ralmetec.sAppName
		Dim sDefault As String = ""
		Dim sComment As String = ""
		Dim bIcon As Boolean = False
		Dim bCheckBox As Boolean
		Dim testX As String = Input_Box(sMsg, sTitle, sDefault, sComment, bIcon, bCheckBox)

		' Folder and extension are stripped only for the existence check, while the raw input is
		' returned; input "x.txt" checks x.ini but returns "x.txt".
		If File.Exists(ralmetec.sPathProfile & Path.GetFileNameWithoutExtension(testX) & ".ini") Then
			Message_Box(translate.GetString("Err_FileExist2"), MsgBoxStyle.Critical, "Meldung")
			check_NewProfileName = ""
		Else
			check_NewProfileName = testX
		End If
	End Function


	' Unterroutine liest Profilbedingung zusammen
	Private Shared Function load_ProfileCondition(ByVal sCondition As String, ByRef profilCondition As profile_structure) As Boolean
		' A condition has the form "something=ProfileName"; a bare "=" or an empty right side
		' returns False without loading anything. With "a=b=c", only "b" is used. The named
		' profile is read into profilCondition by reference.
		If sCondition = "=" Then Return False
		Dim s() As String = sCondition.Split("=")
		If s.Length < 2 OrElse s(1) = "" Then Return False
		Return readConfigProfile(s(1), False, profilCondition)
	End Function


#Region "Konfiguration Scannerparameter"


	Public Shared Sub read_ConfigProfile_Scannerparameter_in_Browser(ByVal sIni As String, ByVal wb As System.Windows.Forms.WebBrowser)
		' Stops with a handled error message when no page is loaded or the page has no form,
		' because the loops below need the first form.
		If wb.Document Is Nothing OrElse wb.Document.GetElementsByTagName("form").Count = 0 Then
			show_HandledError(translate.GetString("Err_ScannerCfg1"), String.Format(translate.GetString("Err_ScannerCfg2"), ControlChars.NewLine))
			Exit Sub
		End If
		' The hourglass is switched back on in every loop pass because each per-field error
		' handler turns it off before reporting.
		Dim hg As New HourGlass
		hg.Enabled = True
		Try


			' A bare name without any folder is expanded to a profile file, e.g. "Std" becomes
			' sPathProfile & "Std.ini". A full path is used as given.
			If System.IO.Path.GetFileName(sIni) = sIni Then sIni = ralmetec.sPathProfile & sIni & ".ini"

			Dim hElement As System.Windows.Forms.HtmlElement = wb.Document.GetElementsByTagName("form")(0)

			' The lookup goes through hElement.Document, so it covers every input element on the
			' page, not only those inside the first form.
			For Each e As HtmlElement In hElement.Document.GetElementsByTagName("input")
				hg.Enabled = True
				Dim sName As String = e.GetAttribute("name")
				' Names starting with "_" are carrier fields that have no INI key.
				If sName.StartsWith("_") Then Continue For ' Trägerfeld
				Try
					Select Case e.GetAttribute("type")
						Case "checkbox"
							Dim sValue As String = INIRead(sIni, "SCANNER_CFG", sName, "")
							' Any stored value other than "true" in any letter case clears the
							' CHECKED attribute. A missing key reads as the empty default and
							' leaves the box unchecked.
							If sValue.ToLower <> "true" Then sValue = ""
							e.SetAttribute("CHECKED", sValue)
						Case "text"
							Dim sValue As String = INIRead(sIni, "SCANNER_CFG", sName)
							e.SetAttribute("value", sValue)
					End Select
				Catch ex As Exception
					' A failure on one field is logged and reported, and the loop carries on with
					' the next field.
					hg.Enabled = False
					errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
					exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
				End Try
			Next
			For Each e As HtmlElement In hElement.Document.GetElementsByTagName("select")
				hg.Enabled = True
				Dim sName As String = e.GetAttribute("name")
				If sName.StartsWith("_") Then Continue For ' Trägerfeld
				Try
					Dim sValue As String = INIRead(sIni, "SCANNER_CFG", sName)
					e.SetAttribute("value", sValue)
				Catch ex As Exception
					hg.Enabled = False
					errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
					exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
				End Try
			Next
			For Each e As HtmlElement In hElement.Document.GetElementsByTagName("textarea")
				hg.Enabled = True
				Dim sName As String = e.GetAttribute("name")
				If sName.StartsWith("_") Then Continue For ' Trägerfeld
				Try
					Dim sValue As String = INIRead(sIni, "SCANNER_CFG", sName)
					e.SetAttribute("value", sValue)
				Catch ex As Exception
					hg.Enabled = False
					errorLogger.Error(String.Format(translate.GetString("Err_Param1"), sName), ex)
					exManager.handleException(String.Format(translate.GetString("Err_Param1"), sName), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
				End Try
			Next
		Catch ex As Exception
			' Catches failures outside the per-field handlers, such as the form lookup, and
			' reports them without a field name.
			hg.Enabled = False
			errorLogger.Error(String.Format(translate.GetString("Err_Param1"), ""), ex)
			exManager.handleException(String.Format(translate.GetString("Err_Param1"), ""), translate.GetString("Err_Param2"), translate.GetString("Err_Param3"), ex)
		End Try
		hg.Enabled = False
	End Sub

	''' <summary>
	''' Counterpart to the reader above. It writes every named text, checkbox, select and textarea
	''' value into SCANNER_CFG, with no check that a page or form is loaded.
	''' </summary>
	Public Shared Sub write_ConfigProfile_Scannerparameter_From_Browser(ByVal sIni As String, ByVal wb As System.Windows.Forms.WebBrowser)
		Dim hg As New HourGlass
		hg.Enabled = True
		If System.IO.Path.GetFileName(sIni) = sIni Then sIni = ralmetec.sPathProfile & sIni & ".ini"

		Dim hElement As System.Windows.Forms.HtmlElement = wb.Document.GetElementsByTagName("form")(0)

		For Each e As HtmlElement In hElement.Document.GetElementsByTagName("input")
			hg.Enabled = True
			Dim sName As String = e.GetAttribute("name")
			Dim sType As String = e.GetAttribute("type")
			' Fields whose names start with "X" are skipped here as well as "_" fields, so
			' X-prefixed fields are filled on load but never saved.
			If sName.StartsWith("X") Or sName.StartsWith("_") Then Continue For ' Trägerfeld
			Select Case sType
				Case "text"
					Dim sValue As String = e.GetAttribute("value")
					INIWrite(sIni, "SCANNER_CFG", sName, sValue)
				Case "checkbox"
					' The checkbox state is saved as the CHECKED attribute text, which the reader
					' compares against "true".
					Dim sValue As String = e.GetAttribute("CHECKED")
					INIWrite(sIni, "SCANNER_CFG", sName, sValue)
			End Select
		Next
		For Each e As HtmlElement In hElement.Document.GetElementsByTagName("select")
			hg.Enabled = True
			Dim sName As String = e.GetAttribute("name")
			Dim sValue As String = e.GetAttribute("value")
			If sName.StartsWith("X") Or sName.StartsWith("_") Then Continue For ' Trägerfeld
			INIWrite(sIni, "SCANNER_CFG", sName, sValue)
		Next
		For Each e As HtmlElement In hElement.Document.GetElementsByTagName("textarea")
			hg.Enabled = True
			Dim sName As String = e.GetAttribute("name")
			If sName.StartsWith("X") Or sName.StartsWith("_") Then Continue For ' Trägerfeld
			Dim sValue As String = e.GetAttribute("value")
			INIWrite(sIni, "SCANNER_CFG", sName, sValue)
		Next

		hg.Enabled = False
	End Sub

#End Region

#End Region

	' Schreiben der Scan-Logdateien in den scans-Ordner
	Public Shared Sub WriteScanLog(ByVal sArr(,) As String)
		' One log per profile and day, opened in append mode, so repeated calls on the same day
		' add lines to ProfileName_scans_yyyyMMdd.log.
		Dim sPath As String = ralmetec.sPathMyDoc & "\scans\"
		Dim sFName As String = ralmetec.sProfile & "_scans_" & VB.Format(Now, "yyyyMMdd") & ".log"
		If Not System.IO.Directory.Exists(sPath) Then System.IO.Directory.CreateDirectory(sPath)
		Dim srw As New System.IO.StreamWriter(sPath & sFName, True)

		If Not sArr Is Nothing Then
			' The array is indexed (column, row), so dimension 1 counts rows. Each row becomes one
			' line of columns joined by "|", e.g. a 3×2 array gives two lines like "a|b|c".
			If sArr.GetUpperBound(1) >= 0 Then
				For row As Integer = 0 To sArr.GetUpperBound(1)
					For col As Integer = 0 To sArr.GetUpperBound(0)
						srw.Write(sArr(col, row))
						If col < sArr.GetUpperBound(0) Then srw.Write("|")
					Next col
					srw.WriteLine()
				Next row
			End If
		End If
		srw.Close()
	End Sub


	''' <summary>
	''' Reads a delimited text file into a (column, row) string array. Nothing is returned if the
	''' file is empty or its first line has fewer fields than profile.FieldCount.
	''' </summary>
	Public Shared Function get_2DArrayFromFile(ByVal sFile As String, _
																							ByVal cSpaltentrenner As Char) As String(,)
		Dim s2DArray(,) As String = Nothing
		Dim sRow() As String
		Dim sLine As String
		Dim iCountCols As Integer = -1
		Dim iCountRows As Integer = -1
		Dim objReader As System.IO.StreamReader = Nothing
		Try
			' The first line is read alone only to fix the column count. The file is then reopened
			' from the start, so that line also becomes row 0.
			objReader = New System.IO.StreamReader(sFile, System.Text.Encoding.Default)
			sLine = objReader.ReadLine
			objReader.Close()
			If sLine IsNot Nothing Then
				sRow = sLine.Split(cSpaltentrenner)
				iCountCols = sRow.Length
				If iCountCols < profile.FieldCount Then
					Message_Box(translate.GetString("RALMETECFunctions7"), MsgBoxStyle.Critical, "Meldung")
					Return Nothing
				End If
				' With iCountRows still -1, this allocates the column dimension with zero rows
				' before any data is read.
				ReDim Preserve s2DArray(iCountCols - 1, iCountRows)

				' Daten einlesen
				objReader = New System.IO.StreamReader(sFile, System.Text.Encoding.Default)
				Do
					sLine = objReader.ReadLine
					If sLine IsNot Nothing Then
						iCountRows += 1
						sRow = sLine.Split(cSpaltentrenner)
						' ReDim Preserve can only grow the last dimension, which is why rows are
						' the second index and the array is grown one row per line.
						ReDim Preserve s2DArray(iCountCols - 1, iCountRows)
						' Exactly iCountCols values are copied per row. Extra fields are dropped,
						' and a shorter line throws, which shows the message, closes the file and
						' returns the rows read so far.
						For i As Integer = 0 To iCountCols - 1
							s2DArray(i, iCountRows) = sRow(i)
						Next
					End If
				Loop Until sLine Is Nothing
				objReader.Close()
			End If
		Catch ex As Exception
			' Also reached when the file cannot be opened; in that case s2DArray is still Nothing
			' and Nothing is returned.
			Message_Box(translate.GetString("RALMETECFunctions7"), MsgBoxStyle.Critical, "Meldung")
		Finally
			If objReader IsNot Nothing Then objReader.Close()
		End Try
		Return s2DArray
	End Function

	''' <summary>
	''' Splits value into rows and each row into fields placed by position into columns named by the
	''' comma-separated columns list. Empty rows and rows without valueSplit are skipped. E.g.
	''' "a;1|b;2" with columns "Key,Val", rowSplit "|" and valueSplit ";" gives two rows.
	''' </summary>
	Public Shared Function GetDatatableFromString(ByVal value As String, columns As String, rowSplit As Char, valueSplit As Char) As DataTable
		Dim dt As New DataTable
		Dim rows = value.Split(rowSplit)
		Dim cols = columns.Split(",")
		For i As Integer = 0 To cols.Length - 1
			dt.Columns.Add(cols(i))
		Next

		For ir As Integer = 0 To rows.Length - 1
			If rows(ir) <> String.Empty AndAlso rows(ir).Contains(valueSplit) Then
				Dim values = rows(ir).Split(valueSplit)
				Dim dr = dt.NewRow
				' More fields in a row than named columns makes the indexer throw, because values
				' are assigned by position.
				For ic As Integer = 0 To values.Length - 1
					dr(ic) = values(ic)
				Next
				dt.Rows.Add(dr)
			End If
		Next

		Return dt
	End Function

	''' <summary>
	''' Umwandlung eines Strings in ein Dict.
	''' </summary>
	''' <param name="value">Der String mit den Werten, welche Umgewandelt werden sollen.</param>
	''' <param name="rowSplit">Das Trennzeichen für die Zeilenumbrüche</param>
	''' <param name="valueSplit">Das Trennzeichen für die Werte innerhalb einer Zeile</param>
	Public Shared Function GetDictonaryFromString(ByVal value As String, rowSplit As Char, valueSplit As Char) As IDictionary(Of String, String)
		Dim dict As New Dictionary(Of String, String)
		Dim rows = value.Split(rowSplit)
		For ir As Integer = 0 To rows.Length - 1
			' Empty rows and rows without the separator are skipped, so a trailing row separator
			' produces no entry.
			If rows(ir) <> String.Empty AndAlso rows(ir).Contains(valueSplit) Then
				Dim values = rows(ir).Split(valueSplit)
				' The key is the text before the first separator and the value is the next part
				' after formatTextToAscii; further parts are dropped. A repeated key makes
				' Dictionary.Add throw.
				dict.Add(values(0), formatTextToAscii(values(1)))
			End If
		Next

		Return dict
	End Function

	''' <summary>
	''' Umwandeln einer Datatable in einen String
	''' </summary>
	''' <param name="dt">Die zu wandelnde Datatable.</param>
	''' <param name="rowSplit">Der Trenner zwischen den Zeilen (Gleiches Trennzeichen wie bei Split(...))</param>
	''' <param name="valueSplit">Der Trenner zwischen den zwei Spalten (Immer nur 2 Spalten) (Gleiches Trennzeichen wie bei Split(...))</param>
	Public Shared Function GetStringFromDatatable(dt As DataTable, rowSplit As Char, valueSplit As Char) As String
		' Only the first two columns of each row are written. An empty table gives "".
		Dim value As String = ""
		For Each ROW As DataRow In dt.Rows
			value += ROW(0) + valueSplit + ROW(1) + rowSplit
		Next
		' TrimEnd removes every trailing rowSplit, including one that ended the last value itself,
		' not just the final separator.
		value = value.TrimEnd(rowSplit)

		Return value
	End Function

	' sonstige Funktionen
	Public Shared Function open_AppVar() As Boolean
		With profile
			' Returns False without opening the dialog when none of the ten application variables
			' is visible.
			If Not (.appVisible1 Or .appVisible2 Or .appVisible3 Or .appVisible4 Or .appVisible5 Or .appVisible6 Or .appVisible7 Or .appVisible8 Or .appVisible9 Or .appVisible10) Then Return False
		End With

		Dim _frmAppVar As New frmManuallyAppVar
		_frmAppVar.TopMost = True
		_frmAppVar.ShowDialog()

		' On confirm the profile is saved. On cancel the function reaches its end without a Return
		' and so yields False.
		If Not _frmAppVar.pCancel Then
			writeConfigProfile(ralmetec.sProfile)
			Return True
		End If
	End Function

	''' <summary>
	''' Registers a control under "_" plus its name and creates the table on first use. A duplicate
	''' name throws in Hashtable.Add, which is reported, and the first entry stays.
	''' </summary>
	Public Shared Sub add_ToHashtable(ByVal strName As String, ByVal cn As Object)
		Try
			If hshControls Is Nothing Then hshControls = New Hashtable

			hshControls.Add("_" & strName, cn)
		Catch ex As Exception
			errorLogger.Error(translate.GetString("Err_Hash1"), ex)
			exManager.handleException(translate.GetString("Err_Hash1"), translate.GetString("Err_Hash2"), translate.GetString("Err_Hash3"), ex)
		End Try
	End Sub

	''' <summary>
	''' Hides the current child, then shows and initialises the one registered under strName. The
	''' name must have been added with add_ToHashtable, because a missing key yields Nothing here.
	''' </summary>
	Public Shared Sub open_Child(ByVal strName As String)
		If Not fChildConfig Is Nothing Then fChildConfig.pView = False
		fChildConfig = hshControls.Item("_" & strName)
		fChildConfig.pView = True
		fChildConfig.Init_Controls()
	End Sub

	Public Shared Sub show_HandledError(ByVal sHead As String, ByVal sBody As String)
		Dim msg As New frmHandledErrorMessage
		msg.pMsgHead = sHead
		msg.pMsgBody = sBody
		msg.pAutoClose = 9
		msg.ShowDialog()
	End Sub

	Public Shared Function sort_DataTable(ByVal dt As DataTable, _
																					ByVal iSpalte As Integer) As DataTable
		' Setting Sort on DefaultView also changes the source table's default view. ToTable then
		' returns a new table in sorted order.
		Dim dv As DataView = dt.DefaultView
		dv.Sort = dt.Columns.Item(iSpalte).ColumnName
		sort_DataTable = dv.ToTable
	End Function

	Public Shared Function sort_DataTable(ByVal dt As DataTable, _
																					ByVal Spalten As String) As DataTable
		' Spalten is a DataView sort expression such as "Name ASC, Nr DESC".
		Dim dv As DataView = dt.DefaultView
		dv.Sort = Spalten
		sort_DataTable = dv.ToTable
	End Function

	' Achtung! Führende Nuller bei Value-Member gehen verloren => kann zu fehlern führen
	Public Shared Function get_cboSelectedValue(ByVal cbo As ComboBox) As String
		' Returns an empty string when nothing is selected.
		get_cboSelectedValue = ""
		If cbo.SelectedValue IsNot Nothing Then get_cboSelectedValue = cbo.SelectedValue.ToString
	End Function

	Public Shared Function check_Rights(ByVal sPath As String) As Boolean
		' The result is True only if the access rights allow writing and the file is not
		' read-only. If the rights check throws, the initial True is kept.
		check_Rights = True
		Try
			Dim userRights As New IWR_WIN.Allg.UserAccessRights(sPath)
			check_Rights = userRights.CanWrite
			If check_Rights Then
				Dim fi As FileInfo = New FileInfo(sPath)
				If (fi.Attributes And FileAttributes.ReadOnly) <> 0 Then
					check_Rights = False
				End If
			End If
		Catch ex As Exception
		End Try
	End Function

	' Hier darf nur ein Winbt-Benutzer ausgeführt werden
	Public Shared Function check_Guest() As Boolean
		' Returns False only when the current Windows identity is in the built-in Guest role. Any
		' exception leaves the result True.
		check_Guest = True
		Try
			Dim id As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
			Dim principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(id)
			If principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Guest) Then check_Guest = False
		Catch ex As Exception
		End Try
	End Function

#End Region

End Class
End Namespace
