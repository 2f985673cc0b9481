' Lists, inserts and expands the bracketed placeholder variables used in the program's text
' templates. get_Variables builds a two-column table of placeholders and descriptions for one
' section, based on the active profile, the scanner configuration and shared ralmetec flags.
' insert_Variable splices a placeholder chosen in frmVariables into a TextBox at the cursor.
' replace_Variable turns a template into final text: it fills in the columns of one DataTable row,
' custom date formats, system and application values, counters, characters and the licence code.
' Counter placeholders call get_Counter, which reads a persisted value from a user or global INI
' file, advances it and writes it back, so each expansion moves the counter on.
Imports System.Configuration
Imports System.Collections.Specialized
Imports IWR_ALLG_WIN

Namespace RalmetecV8
Partial Public Class Allg

    ''' <summary>
    ''' Returns a two-column table of variable and description for the given section. Heading rows
    ''' have an empty description. On error it sets ralmetec.sLastError, logs, and returns Nothing.
    ''' </summary>
    Public Shared Function get_Variables(ByVal sSection As String) As DataTable
        ' Rows are stored along the second dimension because ReDim Preserve can only resize the
        ' last dimension of an array; index 0 holds the placeholder and index 1 holds its
        ' description.
        Dim varListe(,) As String = Nothing
        ' Starts at -1, so the first ReDim Preserve to (1, varIndex + 1) creates one row at index
        ' 0; varIndex always holds the index of the last filled row.
        Dim varIndex As Integer = -1
        Dim i As Integer
        Dim item As String
        Dim desc As String
        ' Only the FORMAT section clears this flag, so the SYSTEM and APPLIKATION blocks are added
        ' for every other section name, including unknown ones.
        Dim bformat As Boolean = True
        Try
            If sSection = "SPALTEN" Or sSection = "KEYBOARD" Or sSection = "STANDARD" Then
                ' Every single-row addition follows the same pattern: take the next free index,
                ' grow the array by one, then fill both cells of the new row.
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = translate.GetString("RALMETECFunctions9") & ":"
                varListe(1, i) = ""
                For i = 0 To profile.FieldCount - 1
                    If profile.FieldPropertyString(i) <> "" Then
                        ' Each profile field property is a pipe-separated string whose second part
                        ' becomes the column placeholder. A string with fewer than two parts makes
                        ' propFields(1) throw, which the Catch below turns into a Nothing result.
                        Dim propFields() As String = profile.FieldPropertyString(i).Split("|"c)
                        varIndex = varIndex + 1
                        ReDim Preserve varListe(1, varIndex)
                        varListe(0, varIndex) = "[col." & propFields(1).Trim & "]"
                        varListe(1, varIndex) = translate.GetString("RALMETECFunctions10")
                    End If
                Next
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "[col.row]"
                varListe(1, i) = translate.GetString("RALMETECFunctions11")
            End If
            ' Every section except FORMAT gets this row. FORMAT fills its own block, so varListe
            ' always holds at least one row by the time the table is built.
            If sSection <> "FORMAT" Then
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = translate.GetString("RALMETECFunctions55")
                varListe(1, i) = translate.GetString("RALMETECFunctions8")
            End If
            ' Key
            If sSection = "KEYBOARD" Then
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = translate.GetString("RALMETECFunctions12") & ":"
                varListe(1, i) = ""
                For i = 1 To 7
                    ' Choose is 1-based and returns Object, so i from 1 to 7 picks one
                    ' SendKeys-style key code per pass; in that notation + is Shift, ^ is Ctrl and
                    ' % is Alt.
                    Dim data0 As String = Choose(i, "{ENTER}", "{TAB}", "{ESC}", "{F1}", "+{F1}", "^{F1}", "%{F1}").ToString
                    ' This list runs in parallel with the one above: the same index i gives the
                    ' description for each key code.
                    Dim data1 As String = Choose(i, translate.GetString("RALMETECFunctions13") & " ENTER", translate.GetString("RALMETECFunctions13") & " TAB", translate.GetString("RALMETECFunctions13") & " ESC", translate.GetString("RALMETECFunctions13") & " F1", translate.GetString("RALMETECFunctions14") & " Shift+F1", translate.GetString("RALMETECFunctions14") & " CTRL+F1", translate.GetString("RALMETECFunctions14") & "  ALT+F1").ToString
                    varIndex = varIndex + 1
                    ReDim Preserve varListe(1, varIndex)
                    varListe(0, varIndex) = data0
                    varListe(1, varIndex) = data1
                Next
            End If
            If sSection = "FIELDS" Then
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "SCANNER:"
                varListe(1, i) = ""
                ' Reads the configuration section scanner/<profile scanner name in lower case> as
                ' name/value pairs. When that section is missing, only the SCANNER heading row is
                ' added.
                Dim section As NameValueCollection = DirectCast(ConfigurationManager.GetSection("scanner/" & profile.sScanner.ToLower()), NameValueCollection)
                If Not section Is Nothing Then
                    For i = 0 To section.Count - 1
                        ' Appending "|" lets the last key=value pair in the entry end with the
                        ' same delimiter that the WertAusString calls below use as their end
                        ' marker.
                        Dim zeile As String = section(i) & "|"
                        Dim typei As String = IWR_WIN.Text.WertAusString(zeile, "type=", "|", False, "")
                        ' Only entries whose type is field become placeholders; entries of any
                        ' other type are skipped.
                        If typei = "field" Then
                            item = IWR_WIN.Text.WertAusString(zeile, "name=", "|", False, "")
                            desc = IWR_WIN.Text.WertAusString(zeile, "desc=", "|", False, "")
                            ' The configured description is not shown as written. It is used as a
                            ' translation key, with spaces replaced by underscores.
                            desc = translate.GetString(desc.Replace(" ", "_"))
                            varIndex = varIndex + 1
                            ReDim Preserve varListe(1, varIndex)
                            varListe(0, varIndex) = "[scan." & item & "]"
                            varListe(1, varIndex) = desc
                        End If
                    Next
                End If
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "LOOKUP:"
                varListe(1, i) = ""
                ' lkViewFields is a comma-separated list. An empty string still splits into one
                ' empty element and yields the row "[lookup.]".
                Dim lkFeld() As String = profile.lkViewFields.Split(","c)
                For i = 0 To lkFeld.Length - 1
                    varIndex = varIndex + 1
                    ReDim Preserve varListe(1, varIndex)
                    varListe(0, varIndex) = "[lookup." & lkFeld(i).Trim() & "]"
                    varListe(1, varIndex) = translate.GetString("RALMETECFunctions15")
                Next
                'Den Feldvariablen der Lookup - Group zuordnen
                If profile.ImportFields <> "" Then
                    i = varIndex + 1
                    varIndex = varIndex + 1
                    ReDim Preserve varListe(1, varIndex)
                    varListe(0, i) = translate.GetString("RALMETECFunctions16") & ":"
                    varListe(1, i) = ""
                    lkFeld = profile.ImportFields.Split(","c)
                    For i = 0 To lkFeld.Length - 1
                        varIndex = varIndex + 1
                        ReDim Preserve varListe(1, varIndex)
                        varListe(0, varIndex) = "[import." & lkFeld(i).Trim() & "]"
                        varListe(1, varIndex) = translate.GetString("RALMETECFunctions17")
                    Next
                End If
            End If
            ' File
            If sSection = "FILE" Then
                i = varIndex + 1
                ' Grows by three at once and fills rows i, i+1 and i+2 directly. For example, with
                ' varIndex = 5 the rows are 6, 7 and 8 and varIndex ends at 8; each fixed-size
                ' block below uses this pattern with its own count.
                varIndex = varIndex + 3
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = translate.GetString("RALMETECFunctions18") & ":"
                varListe(1, i) = ""
                varListe(0, i + 1) = "[file.path]"
                varListe(1, i + 1) = translate.GetString("RALMETECFunctions19")
                varListe(0, i + 2) = "[file.name]"
                varListe(1, i + 2) = translate.GetString("RALMETECFunctions20")
            End If
            ' HTML
            If sSection = "HTML" Then
                i = varIndex + 1
                varIndex = varIndex + 2
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = translate.GetString("RALMETECFunctions21")
                varListe(1, i) = ""
                varListe(0, i + 1) = "[col.row]"
                varListe(1, i + 1) = translate.GetString("RALMETECFunctions22")
            End If
            ' FORMAT
            If sSection = "FORMAT" Then
                i = varIndex + 1
                ' Ten rows are added: the FORMAT heading plus nine format examples at offsets 1 to
                ' 9.
                varIndex = varIndex + 10
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "FORMAT"
                varListe(1, i) = ""
                varListe(0, i + 1) = "##,##0.00"
                varListe(1, i + 1) = translate.GetString("RALMETECFunctions23")
                varListe(0, i + 2) = "0000#.000"
                varListe(1, i + 2) = translate.GetString("RALMETECFunctions52")
                varListe(0, i + 3) = "00#[.]000"
                varListe(1, i + 3) = translate.GetString("RALMETECFunctions53")
                varListe(0, i + 4) = "D"
                varListe(1, i + 4) = translate.GetString("RALMETECFunctions24")
                varListe(0, i + 5) = "d"
                varListe(1, i + 5) = translate.GetString("RALMETECFunctions25")
                varListe(0, i + 6) = "yyyy.MM.dd HH:mm:ss"
                varListe(1, i + 6) = translate.GetString("RALMETECFunctions26")

                varListe(0, i + 7) = "Dec HH.mm"
                varListe(1, i + 7) = translate.GetString("RALMETECFunctions49")
                varListe(0, i + 8) = "Dec mm"
                varListe(1, i + 8) = translate.GetString("RALMETECFunctions50")
                varListe(0, i + 9) = "Dec ss"
                varListe(1, i + 9) = translate.GetString("RALMETECFunctions51")
                bformat = False
            End If
            ' SYSTEM
            If bformat Then
                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "SYSTEM:"
                varListe(1, i) = ""

                i = varIndex + 1
                ' Twenty-one rows, at offsets 0 to 20, follow the SYSTEM heading that was added
                ' just above.
                varIndex = varIndex + 21
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "[system.pathwindows]"
                varListe(1, i) = translate.GetString("RALMETECFunctions27")
                varListe(0, i + 1) = "[system.pathapplication_data]"
                varListe(1, i + 1) = translate.GetString("RALMETECFunctions28")
                varListe(0, i + 2) = "[system.pathapplication]"
                varListe(1, i + 2) = translate.GetString("RALMETECFunctions29")
                varListe(0, i + 3) = "[system.date_yyyymmdd]"
                varListe(1, i + 3) = translate.GetString("RALMETECFunctions30")
                varListe(0, i + 4) = "[system.date_yyyymmdd_hhmmss]"
                varListe(1, i + 4) = translate.GetString("RALMETECFunctions31")
                varListe(0, i + 5) = "[system.date_yyyy]"
                varListe(1, i + 5) = translate.GetString("RALMETECFunctions57")
                varListe(0, i + 6) = "[system.date_mm]"
                varListe(1, i + 6) = translate.GetString("RALMETECFunctions58")
                varListe(0, i + 7) = "[system.date_mmmm]"
                varListe(1, i + 7) = translate.GetString("RALMETECFunctions59")

                varListe(0, i + 8) = "[system.username]"
                varListe(1, i + 8) = translate.GetString("RALMETECFunctions32")
                varListe(0, i + 9) = "[system.machinename]"
                varListe(1, i + 9) = translate.GetString("RALMETECFunctions33")
                varListe(0, i + 10) = "[system.userdomainname]"
                varListe(1, i + 10) = translate.GetString("RALMETECFunctions34")
                varListe(0, i + 11) = "[system.date]"
                varListe(1, i + 11) = translate.GetString("RALMETECFunctions35")
                varListe(0, i + 12) = "[system.datetime]"
                varListe(1, i + 12) = translate.GetString("RALMETECFunctions36")
                varListe(0, i + 13) = "[system.time]"
                varListe(1, i + 13) = translate.GetString("RALMETECFunctions37")

                varListe(0, i + 14) = "[system.uploadstarttime]"
                varListe(1, i + 14) = translate.GetString("RALMETECFunctions44")

                varListe(0, i + 15) = "[system.usercounter_daily]"
                varListe(1, i + 15) = translate.GetString("RALMETECFunctions45")
                varListe(0, i + 16) = "[system.usercounter_eternally]"
                varListe(1, i + 16) = translate.GetString("RALMETECFunctions46")

                varListe(0, i + 17) = "[system.globalcounter_daily]"
                varListe(1, i + 17) = translate.GetString("RALMETECFunctions47")

                varListe(0, i + 18) = "[system.globalcounter_eternally]"
                varListe(1, i + 18) = translate.GetString("RALMETECFunctions48")

                varListe(0, i + 19) = "[system.character(0169)]"
                varListe(1, i + 19) = translate.GetString("RALMETECFunctions54")
                varListe(0, i + 20) = "[system.licencecode]"
                varListe(1, i + 20) = translate.GetString("RALMETECFunctions56")

                ' The Dropbox placeholder is listed only when the shared flag
                ' ralmetec.bDropBoxExist is set.
                If ralmetec.bDropBoxExist Then
                    i = varIndex + 1
                    varIndex = varIndex + 1
                    ReDim Preserve varListe(1, varIndex)
                    varListe(0, i) = "[system.dropbox]"
                    varListe(1, i) = "Dropbox"
                End If

                i = varIndex + 1
                varIndex = varIndex + 1
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "APPLIKATION:"
                varListe(1, i) = ""
                i = varIndex + 1
                ' Twelve rows: ten numbered application variables that share one description, then
                ' the web shop user and password placeholders.
                varIndex = varIndex + 12
                ReDim Preserve varListe(1, varIndex)
                varListe(0, i) = "[app.variable1]"
                varListe(1, i) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 1) = "[app.variable2]"
                varListe(1, i + 1) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 2) = "[app.variable3]"
                varListe(1, i + 2) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 3) = "[app.variable4]"
                varListe(1, i + 3) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 4) = "[app.variable5]"
                varListe(1, i + 4) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 5) = "[app.variable6]"
                varListe(1, i + 5) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 6) = "[app.variable7]"
                varListe(1, i + 6) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 7) = "[app.variable8]"
                varListe(1, i + 7) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 8) = "[app.variable9]"
                varListe(1, i + 8) = translate.GetString("RALMETECFunctions38")
                varListe(0, i + 9) = "[app.variable10]"
                varListe(1, i + 9) = translate.GetString("RALMETECFunctions38")

                varListe(0, i + 10) = "[app.webshopuser]"
                varListe(1, i + 10) = translate.GetString("RALMETECFunctions39")
                varListe(0, i + 11) = "[app.webshoppassword]"
                varListe(1, i + 11) = translate.GetString("RALMETECFunctions40")
            End If
            ' Variablen in Liste eintragen
            Dim listVar As DataTable = New DataTable()
            ' Column headers come from translated strings, so callers should read the table by
            ' column index, not by a fixed name.
            listVar.Columns.Add(translate.GetString("RALMETECFunctions41"), GetType(String))
            listVar.Columns.Add(translate.GetString("RALMETECFunctions42"), GetType(String))
            For recNum As Integer = 0 To varListe.GetUpperBound(1)
                Dim newRow As DataRow = listVar.NewRow
                ' GetUpperBound(0) is 1, so each array row fills exactly the two table columns.
                For fldNum As Integer = 0 To varListe.GetUpperBound(0)
                    newRow(fldNum) = varListe(fldNum, recNum)
                Next
                listVar.Rows.Add(newRow)
            Next
            Return listVar

        Catch ex As Exception
            ' Any failure while building the list is reported through the shared sLastError text
            ' and the error log. The caller then receives Nothing instead of a partial table.
            ralmetec.sLastError = translate.GetString("RALMETECFunctions43") & ex.Message
            errorLogger.Error(translate.GetString("RALMETECFunctions43"), ex)
            Return Nothing
        End Try
    End Function

    ' Aufruf: addInsert_Click 
    ' Funktion: Einfügen von Variablen im Textfeld an die Cursorposition
    Public Shared Function insert_Variable(ByVal cn As TextBox) As TextBox
        Dim pos As Integer = 0
        Dim st1 As String = ""
        Dim st2 As String = ""
        ' aktuelle Cursorposition herausfinden
        pos = cn.SelectionStart
        If (pos > 0) Then st1 = cn.Text.Substring(0, pos)
        If (pos < cn.Text.Length) Then st2 = cn.Text.Substring(pos)
        Dim fSel As New frmVariables
        ' The TextBox Tag carries the section name that frmVariables receives as iSection.
        If Not IsDBNull(cn.Tag) Then
            fSel.iSection = cn.Tag.ToString
        Else
            fSel.iSection = ""
        End If
        fSel.ShowDialog()
        ' The text changes only when the dialog reports OK. In that case any selected text is kept
        ' and the item is inserted at the caret; otherwise the TextBox is returned unchanged.
        If fSel.iOkPressed Then
            cn.Text = st1 & fSel.iItem & st2
        End If
        fSel.Dispose()
        insert_Variable = cn
    End Function
    ''' <summary>
    ''' Placeholders are replaced in a fixed order: row columns, custom date formats, system and
    ''' application values, counters, characters, then the licence code. Any placeholder text the
    ''' method does not recognise stays in the result as written.
    ''' </summary>
    Public Shared Function replace_Variable(ByVal dt As DataTable, ByVal sInhalt As String, ByVal iRow As Integer) As String
        Dim appData As AppData = appData.getInstance()
        ' Feldvariablen als Wert in Texteditor eintragen
        If dt IsNot Nothing And iRow > -1 Then
            If dt.Rows.Count >= iRow + 1 Then
                For x As Integer = 0 To dt.Columns.Count - 1
                    ' Each [col.<column name>] is matched exactly by the column name, case
                    ' included, and receives that cell's ToString value. DBNull becomes an empty
                    ' string.
                    sInhalt = sInhalt.Replace("[col." & dt.Columns(x).ColumnName & "]", dt.Rows(iRow).Item(x).ToString)
                Next
            End If
            ' Row Variable als Wert in Texteditor eintragen
            sInhalt = sInhalt.Replace("[col.row]", (iRow + 1).ToString)
        End If
        ' hier werden die generellen Variablen mit Werten belegt
        Dim [cDate] As String
        ' Repeats until no [system.datetime(...)] token is left. For example,
        ' [system.datetime(yyyy)] becomes the current year, and every copy of a token with the
        ' same format is replaced in the same pass.
        Do
            ' verschiedene Formate für Datum/Zeitanzeige parsen
            [cDate] = IWR_WIN.Text.WertAusString(sInhalt, "[system.datetime(", ")]", False, "")
            If [cDate] <> String.Empty Then
                Try
                    ' The format text is applied to the current time before the token is removed.
                    ' If Format throws, the loop ends and that token and any later ones stay in
                    ' the text.
                    Dim cDate1 As String = Format(Now, [cDate])   ' hier kommt es zu Fehlern
                    ' The second extraction, with True, supplies the search text that Replace
                    ' swaps for the formatted value.
                    [cDate] = IWR_WIN.Text.WertAusString(sInhalt, "[system.datetime(", ")]", True, "")
                    sInhalt = sInhalt.Replace([cDate], cDate1)
                Catch
                    Exit Do
                End Try
            End If
        Loop Until [cDate] = String.Empty
        sInhalt = sInhalt.Replace("[system.pathwindows]", Environment.ExpandEnvironmentVariables("%WinDir%"))
        sInhalt = sInhalt.Replace("[system.pathapplication]", ralmetec.sPathProg)
        sInhalt = sInhalt.Replace("[system.pathapplication_data]", ralmetec.sPathApp)
        sInhalt = sInhalt.Replace("[system.date_yyyymmdd]", Format(Now, "yyyyMMdd"))
        sInhalt = sInhalt.Replace("[system.date_yyyymmdd_hhmmss]", Format(Now, "yyyyMMdd_HHmmss"))
        ' "Long Date" and "Long Time" are named formats of the VB Format function, so the output
        ' follows the current culture.
        sInhalt = sInhalt.Replace("[system.date]", Format(Now, "Long Date"))
        sInhalt = sInhalt.Replace("[system.time]", Format(Now, "Long Time"))
        sInhalt = sInhalt.Replace("[system.date_yyyy]", Format(Now, "yyyy"))
        sInhalt = sInhalt.Replace("[system.date_mm]", Format(Now, "MM"))
        sInhalt = sInhalt.Replace("[system.date_mmmm]", Format(Now, "MMMM"))
        sInhalt = sInhalt.Replace("[system.datetime]", Now.ToString)
        sInhalt = sInhalt.Replace("[system.username]", ralmetec.envUserName)
        sInhalt = sInhalt.Replace("[system.machinename]", ralmetec.envMachineName)
        sInhalt = sInhalt.Replace("[system.userdomainname]", ralmetec.envUserDomainName)
        sInhalt = sInhalt.Replace("[system.uploadstarttime]", ralmetec.sUploadStartTime)

        sInhalt = sInhalt.Replace("[app.variable1]", ralmetec.appVar1)
        sInhalt = sInhalt.Replace("[app.variable2]", ralmetec.appVar2)
        sInhalt = sInhalt.Replace("[app.variable3]", ralmetec.appVar3)
        sInhalt = sInhalt.Replace("[app.variable4]", ralmetec.appVar4)
        sInhalt = sInhalt.Replace("[app.variable5]", ralmetec.appVar5)
        sInhalt = sInhalt.Replace("[app.variable6]", ralmetec.appVar6)
        sInhalt = sInhalt.Replace("[app.variable7]", ralmetec.appVar7)
        sInhalt = sInhalt.Replace("[app.variable8]", ralmetec.appVar8)
        sInhalt = sInhalt.Replace("[app.variable9]", ralmetec.appVar9)
        sInhalt = sInhalt.Replace("[app.variable10]", ralmetec.appVar10)
        sInhalt = sInhalt.Replace("[app.webshopuser]", ralmetec.sActWebShopUser)
        sInhalt = sInhalt.Replace("[app.webshoppassword]", ralmetec.sActWebShopPWord)
        sInhalt = sInhalt.Replace("[system.dropbox]", ralmetec.sDropBoxPath)

        ' get_Counter advances and saves a counter on every call, so each counter is called only
        ' when its placeholder occurs. All copies of the placeholder in one text receive the same
        ' number.
        If sInhalt.IndexOf("[system.usercounter_daily]") <> -1 Then sInhalt = sInhalt.Replace("[system.usercounter_daily]", get_Counter(Counters.UserDaily))
        If sInhalt.IndexOf("[system.usercounter_eternally]") <> -1 Then sInhalt = sInhalt.Replace("[system.usercounter_eternally]", get_Counter(Counters.UserEternally))
        If sInhalt.IndexOf("[system.globalcounter_daily]") <> -1 Then sInhalt = sInhalt.Replace("[system.globalcounter_daily]", get_Counter(Counters.GlobalDaily))
        If sInhalt.IndexOf("[system.globalcounter_eternally]") <> -1 Then sInhalt = sInhalt.Replace("[system.globalcounter_eternally]", get_Counter(Counters.GlobalEternally))

        ' Each "[system.character(" code is replaced in turn, in all its copies. "0169" parses as
        ' decimal 169 for ChrW. Non-numeric text makes CInt throw, and nothing here catches it.
        Do While sInhalt.IndexOf("[system.character") <> -1
            Dim sC As String = IWR_WIN.Text.WertAusString(sInhalt, "[system.character(", ")]", False, "")
            Dim sVorher As String = sInhalt
            sInhalt = sInhalt.Replace("[system.character(" & sC & ")]", ChrW(CInt(sC)))
            ' Ends the loop when a pass changed nothing; otherwise the While test would stay true
            ' forever.
            If sInhalt = sVorher Then Exit Do
        Loop

        ' Licence-Variable abarbeiten
        Dim sLicence As String = licence.sSno
        ' When licence.sSno is empty, the fixed text DemoLicence is used instead.
        If sLicence = String.Empty Then
            sLicence = "DemoLicence"
        End If
        sInhalt = sInhalt.Replace("[system.licencecode]", sLicence)
        Return sInhalt
    End Function
    ''' <summary>
    ''' Returns the next value of the chosen counter and saves it right away, so the next call
    ''' returns a higher number or, for daily counters on a new day, starts again at 1.
    ''' </summary>
    Private Shared Function get_Counter(ByVal Counters As Counters) As Long
        Dim CounterIniFile As String = String.Empty
        Dim iWert As Long = 0

        Select Case Counters
            Case Counters.UserDaily
                ' User counters are kept in user.ini under sPathMyDoc, and global counters in
                ' global.ini under sPathApp; both use the COUNTER section.
                CounterIniFile = ralmetec.sPathMyDoc & "\user.ini"
                ' The daily counter continues only while the saved DATE equals today's dd.MM.yyyy.
                ' For example, DATE of today with DAILY 4 returns 5, while any other or missing
                ' date restarts at 1.
                If IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "DATE", "") = Format(Now, "dd.MM.yyyy") Then
                    ' The INI value is read as text. With Option Strict off, + 1 converts it to a
                    ' number before CLng, so "4" becomes 5.
                    iWert = CLng(IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "DAILY", "0") + 1)
                Else
                    iWert = 1
                End If
                ' Both the new count and today's date are written, so the next call on the same
                ' day continues from this value.
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "DAILY", iWert.ToString)
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "DATE", Format(Now, "dd.MM.yyyy"))
            Case Counters.UserEternally
                CounterIniFile = ralmetec.sPathMyDoc & "\user.ini"
                ' The eternal counter has no date check and is never reset; a missing key starts
                ' from the default "0", so the first call returns 1.
                iWert = CLng(IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "ETERNALLY", "0") + 1)
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "ETERNALLY", iWert.ToString)
            Case Counters.GlobalDaily
                CounterIniFile = ralmetec.sPathApp & "\global.ini"
                If IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "DATE", "") = Format(Now, "dd.MM.yyyy") Then
                    iWert = CLng(IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "DAILY", "0") + 1)
                Else
                    iWert = 1
                End If
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "DAILY", iWert.ToString)
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "DATE", Format(Now, "dd.MM.yyyy"))
            Case Counters.GlobalEternally
                CounterIniFile = ralmetec.sPathApp & "\global.ini"
                iWert = CLng(IWR_WIN.IO.INIRead(CounterIniFile, "COUNTER", "ETERNALLY", "0") + 1)
                IWR_WIN.IO.INIWrite(CounterIniFile, "COUNTER", "ETERNALLY", iWert.ToString)
        End Select
        ' Access to the INI file is checked only after the value has been written. If check_Rights
        ' reports false, a critical message naming the file is shown, but the computed value is
        ' still returned.
        If Not check_Rights(CounterIniFile) Then
            IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Rechte1"), CounterIniFile) + vbNewLine +
                       String.Format(translate.GetString("Err_Rechte2")) + vbNewLine + vbNewLine +
                       String.Format(translate.GetString("Err_Rechte3")), MsgBoxStyle.Critical, "Meldung", "", "", False)
        End If
        ' The Long result is inserted by replace_Variable as its decimal string.
        get_Counter = iWert
    End Function
End Class
End Namespace
