' Resolves the placeholders used in scanner and import processing: [import.N] from import rows,
' [lookup.x] from a lookup database row and [col.name] from scan arrays. It also reads and writes
' the pipe-delimited field-property strings that drive how each column's value is cut out and
' formatted, and handles setup work: the profile list, UI language, scanner pictures, branding,
' proxy credentials, the web login dialog and loading scanner DLLs. A column value passes through
' getColValue, then ExtractField for the configured substring, then get_ValueFormated, and each
' step reads the current profile's FieldPropertyString through get_FieldProperty. init_LookupDB
' supplies the connection that get_LookupVariable queries, and the query result is kept in the
' shared field j so later calls can reuse it without querying again.
Imports System.Data.SqlClient
Imports cDs_Sys
Imports System.Globalization
Imports System.Threading
Imports System.IO
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports RALMETEC.Modul_Global
Imports System.Net
Imports System.Management
Imports Logging
Imports ErrorHandler2
Imports AddOnInterface
Imports ScannerInterface
Imports IWR_ALLG_WIN

Namespace RalmetecV8
Partial Public Class Allg

    ''' <summary>
    ''' Holds the DataTable from the most recent lookup query, shared by all callers. It stays
    ''' Nothing until the first query, and get_LookupVariable reads it again whenever it is called
    ''' without running a new query.
    ''' </summary>
    Private Shared j As DataTable

    'set error-logging
#Region "error handling"

#End Region
    ''' <summary>
    ''' Repeatedly takes the next bracketed token out of sValue and replaces every occurrence of it
    ''' with a cell from row iRow of dt. A numeric tag is a 1-based column index; otherwise the tag
    ''' is used as a column name. Example: "A[import.2]B" with row ("x","y") gives "AyB". The loop
    ''' ends only when no bracketed token is left, so every token must be replaced by text without
    ''' square brackets.
    ''' </summary>
    Public Shared Function get_DateiImportVariable(ByVal sValue As String, ByVal dt As DataTable, iRow As Integer, iCol As Integer) As String
        Dim sVar As String
        Dim sField As String
        Dim iTagPos As Integer
        Dim sReturnValue As String = String.Empty
        Dim bDbCheck As Boolean
        Do
            '[import.1]
            sVar = IWR_WIN.Text.WertAusString(sValue, "[", "]", True, "")
            If sVar <> "" Then
                bDbCheck = False
                ' The tag is lower-cased here, so column names are matched in their lower-case
                ' form.
                sField = sVar.Replace("[import.", "").ToLower
                sField = sField.Replace("]", "")
                ' Val reads leading digits only, so "2" gives 2 and "name" gives 0, which sends
                ' the lookup down the column-name branch.
                iTagPos = Val(sField)
                sReturnValue = String.Empty
                If Not dt Is Nothing Then
                    If iRow < dt.Rows.Count Then
                        ' A numeric tag beyond the column count falls through to a name lookup,
                        ' where only a column actually named with that number would match.
                        If iTagPos > 0 And dt.Columns.Count >= iTagPos Then
                            sReturnValue = dt.Rows(iRow).Item(iTagPos - 1).ToString
                            bDbCheck = True
                        Else
                            If dt.Columns.Contains(sField) Then
                                sReturnValue = dt.Rows(iRow).Item(sField).ToString
                                bDbCheck = True
                            End If
                        End If
                    End If
                End If

                ' An unresolved token is parked as {tag} so the next loop pass does not find it
                ' again; without this the loop would never end. "[import.foo]" with no foo column
                ' becomes "{foo}" and finally "[foo]".
                If Not bDbCheck Then
                    sReturnValue = String.Concat("{", sField, "}")
                End If
                sValue = sValue.Replace(sVar, sReturnValue)

            End If
        Loop Until sVar = ""

        ' Turns parked tokens back into brackets. Any braces that were already in the input are
        ' converted to brackets as well.
        sValue = sValue.Replace("{", "[")
        sValue = sValue.Replace("}", "]")

        Return sValue
    End Function
    ''' <summary>
    ''' Treats the import as having a header row when any comma-separated field entry is not a
    ''' number. "1,2,3" gives False and "1,Name" gives True. An empty entry or "0" also counts as a
    ''' header because Val returns 0 for both.
    ''' </summary>
    Public Shared Function get_isImportFileWithHeader(importFields As String) As Boolean
        Dim importFieldsArr() As String
        Dim bWithHeader As Boolean = False 'values are strings like Google..
        importFieldsArr = importFields.Split(CChar(","))
        For i As Integer = 0 To importFieldsArr.Length - 1
            ' One non-numeric entry is enough. The flag is never reset, so later numeric entries
            ' cannot undo it.
            If Val(importFieldsArr(i)) = 0 Then
                bWithHeader = True
            End If
        Next
        Return bWithHeader
    End Function

    ''' <summary>
    ''' Builds a DBConnection from the profile's lookup settings and opens it. If opening fails, the
    ''' error is shown and the same object is still returned, so callers must check getErrorMessage
    ''' before querying.
    ''' </summary>
    Public Shared Function init_LookupDB() As DBConnection

        Dim DbCon As New DBConnection

        ' Verbindungsliste öffnen
        DbCon.getConnections()
        'verbindungsparameter der profileinstellungen abrufen
        Dim obj = DbCon.getParamObject(profile.lkType)
        'gewünschte Parameter setzen
        obj.UserName = profile.lkUser
        ' The file path may hold variables, which are resolved against row 0 of the current scan
        ' table.
        obj.FilePath = Allg.replace_Variable(ralmetec.act_dtScans, profile.lkFile, 0)
        obj.DatabaseName = profile.lkName
        obj.UserPassword = profile.lkPassword

        obj.ServerAdress = profile.lkServer
        obj.ServerPort = profile.lkPort
        obj.UseServerAdress = profile.lkServerMode

        'authentizierung
        If obj.NeedsIntergratedSecurity Then
            ' Windows authentication is used only when the parameter object needs integrated
            ' security and lkAuth contains "windows" in any letter case. Every other combination
            ' uses login credentials.
            If profile.lkAuth.ToLower.IndexOf("windows") <> -1 Then
                obj.UseIntergratedSec = True
            Else
                obj.UseIntergratedSec = False
            End If
        Else
            obj.UseIntergratedSec = False
        End If
        'obj an die klasse übergeben
        DbCon.openConn(obj)
        ' Both branches return the connection. The only difference is the message box shown on
        ' error.
        If DbCon.getErrorMessage <> "" Then
            IWR_WIN.Windows.Forms.Message_Box(DbCon.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
            Return DbCon

        Else
            Return DbCon
        End If

    End Function

    ''' <summary>
    ''' Returns sValue unchanged when lookup is disabled. When lookup is enabled, the result is the
    ''' value of the [lookup.x] column from the first row of j, or empty when there are no rows or
    ''' no such column. Passing bAbfrageAusfuehren False skips the query and reuses j, so one query
    ''' per scan row can serve several lookup variables.
    ''' </summary>
    Public Shared Function get_LookupVariable(ByVal DbCon As DBConnection, sValue As String, sArr As String(,), iRow As Integer, bAbfrageAusfuehren As Boolean) As String
        Dim sReplaceValue As String = sValue

        With profile
            'Lookup Setting
            If .lkEnabled Then
                'Query ausführen, soweit not = ""
                If bAbfrageAusfuehren Then
                    ' Catalog and search value may contain a [col.name] placeholder, which is
                    ' filled with the formatted value from scan row iRow.
                    Dim _catalog As String = Allg.getColValue(profile.lkCatalog, sArr, iRow)
                    Dim _value As String = Allg.getColValue(profile.lkValue, sArr, iRow)
                    j = DbCon.readData(_catalog, .lkKey, _value, .lkViewFields)
                    ' A query error is only displayed, and processing goes on with whatever
                    ' readData put into j.
                    If DbCon.getErrorMessage <> "" Then
                        IWR_WIN.Windows.Forms.Message_Box(DbCon.getErrorMessage, MsgBoxStyle.Critical, "Meldung", "", "", False)
                    End If
                End If

                'Check: bei Abfrageproblemen evtl.
                sReplaceValue = ""
                ' After a failed or skipped query, j may be Nothing or empty. Both cases yield an
                ' empty string rather than the original placeholder.
                If Not j Is Nothing Then
                    If j.Rows.Count > 0 Then
                        'welche lookup-Variable wurde übergeben
                        Dim sVar As String = IWR_WIN.Text.WertAusString(sValue, "[lookup.", "]", False, "").ToLower
                        ' The column name taken from the token is lower-cased before matching.
                        If j.Columns.Contains(sVar) Then
                            sReplaceValue = j.Rows(0).Item(sVar).ToString
                        End If
                    End If
                End If
            End If

        End With
        Return sReplaceValue
    End Function

    ''' <summary>
    ''' Resolves one [col.name] token in _var. It finds the column whose Header property matches the
    ''' name in any letter case, takes sArr(column, iRow), then applies the column's substring rule
    ''' and format. All occurrences of that token are replaced with the result.
    ''' </summary>
    Private Shared Function getColValue(_var As String, sArr As String(,), iRow As Integer) As String
        Dim sReplace As String = _var
        If _var.ToLower.IndexOf("[col.") <> -1 Then
            'get array-index of the column-name
            Dim _replace As String = IWR_WIN.Text.WertAusString(_var, "[col.", "]", True, "")
            Dim _fieldName As String = IWR_WIN.Text.WertAusString(_var, "[col.", "]", False, "").ToLower

            ' Walks the profile columns in order and stops at the first header that matches.
            For i As Integer = 0 To (profile.FieldCount - 1)
                If Allg.get_FieldProperty(profile.FieldPropertyString, i, FeldProperty.Header).ToLower = _fieldName Then
                    ' sArr is indexed as (column, row).
                    _var = sArr(i, iRow)
                    'translate value
                    _var = ExtractField(_var, i, iRow)
                    _var = Allg.get_ValueFormated(i, _var)
                    Exit For
                End If
            Next

            ' The token with its brackets is replaced, which leaves any text around it in place.
            sReplace = sReplace.Replace(_replace, _var)
        End If
        Return sReplace
    End Function

    ''' <summary>
    ''' Cuts part of a raw value according to the column's SubStringEnabled property: "-1" takes a
    ''' 1-based position and length, "-2" takes the text between a start and an end marker, and "-3"
    ''' splits on a separator and takes the 1-based element. Any other setting returns the value
    ''' unchanged. Exceptions are swallowed and the value reached so far is returned.
    ''' </summary>
    Public Shared Function ExtractField(ByVal sValue As String, ByVal actCol As Integer, ByVal actRow As Integer) As String
        Dim s As String
        Dim iStart As Integer
        Dim iLen As Integer
        Dim sStart As String
        Dim sEnde As String

        Try
            s = Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringEnabled)
            ' Example for "-1" with "ABCDEFG": start 3 and length 2 give "CD". Start 3 and length
            ' 10 run past the end, so the result is the tail "CDEFG". Start 9 gives an empty
            ' string.
            Select Case s
                Case "-1"
                    'Position und Länge
                    'Feldreferenz
                    iStart = Val(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringStartPos))
                    iLen = Val(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringLen))
                    ' A length of 0 means "up to the end". Setting it to the full length makes the
                    ' range overrun whenever start is above 1, which takes the tail branch below.
                    If iLen = 0 Then iLen = sValue.Length

                    'first get out the part
                    If sValue.Length < (iStart + iLen - 1) Then
                        ' The start position lies inside the text, so everything from it onwards
                        ' is returned.
                        If sValue.Length >= iStart Then
                            'start position doesn´t exceed text length
                            sValue = sValue.Substring(iStart - 1)
                        Else
                            'start position exceed text length -> return emptyString (no value)
                            sValue = String.Empty
                        End If
                    Else
                        ' The range fits completely, so exactly iLen characters are taken.
                        sValue = sValue.Substring(iStart - 1, iLen)
                    End If
                Case "-2"
                    'Zeichen
                    'aus dem Wort [ Kennung ]
                    'soll Kennung werden

                    'Feldreferenz
                    sStart = Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringStartPos)
                    sEnde = Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringLen)
                    ' With no end marker, a sentinel is appended to the value and used as the end
                    ' marker, so the text from the start marker to the end of the value is taken.
                    If sEnde = String.Empty Then
                        sEnde = "<ENDE>"
                        sValue = sValue & "<ENDE>"
                    End If
                    'first get out the part

                    sValue = IWR_WIN.Text.WertAusString(sValue, sStart, sEnde, False, "")
                Case "-3"
                    Dim iPosTab As Integer
                    Dim TabArr() As String
                    'Tab
                    iPosTab = Val(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringStartPos)) - 1

                    ' For "-3", the SubStringLen property holds the separator; only its first
                    ' character is used by the split.
                    sEnde = Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.SubStringLen)
                    TabArr = sValue.Split(CType(sEnde, Char))
                    ' Example: "a;b;c" with position 2 and separator ";" gives "b". An index
                    ' outside the parts throws, which the Catch turns into returning the unsplit
                    ' value.
                    sValue = TabArr(iPosTab)
            End Select
        Catch ex As Exception
            ' The error is shown only in debugging mode; otherwise it is silently ignored.
            If ralmetec.bDebugging Then
                MessageBox.Show(ex.Message)
            End If
        End Try

        Return sValue
    End Function

    ''' <summary>
    ''' sFile may be a wildcard pattern. The result is the full path of the first match in the order
    ''' the file system lists them, or "" when nothing matches.
    ''' </summary>
    Public Shared Function check_ImportFile(ByVal sPath As String, ByVal sFile As String) As String
        ' überprüfen, ob die ImportDatei vorhanden ist
        Dim FileArr() As String = System.IO.Directory.GetFiles(sPath, sFile)

        If FileArr.Length > 0 Then
            Return FileArr(0)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Each array entry holds one column's properties joined by "|", in FeldProperty order.
    ''' Example: entry "a|b|c" with property 1 gives "b".
    ''' </summary>
    Public Shared Function get_FieldProperty(ByVal FieldPropertyString() As String, ByVal actCol As Integer, ByVal iProperty As Integer) As String
        'bei Add-ons kann es sein, dass die Anzahl der Spalten nicht mehr mt den Anzahl der FieldProperties übereinstimmt
        'dann Überprüfung ob es <> ist und vermeidung des overflow-Fehlers
        Dim strArr() As String

        Try
            ' A column with no property entry gives "". This happens when add-ons add columns
            ' beyond the stored properties.
            If actCol < FieldPropertyString.Length Then
                strArr = FieldPropertyString(actCol).Split(CChar("|"))
                If strArr.Length - 1 >= iProperty Then
                    Dim returnstring As String = strArr(iProperty)

                    Return returnstring
                Else
                    ' An entry with too few properties gives the marker "ComState" instead of an
                    ' empty value. Example: "a|b|c" with property 5.
                    Return "ComState" ' in FeldEigenschaften gibt es den Trigger "ComState" 
                End If
            End If
        Catch ex As Exception
            ' Exceptions such as a negative index are logged, and the method returns "".
            errorLogger.Error("Error in get_FieldProperty.", ex)
            'return empty value
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Single-entry form: an index beyond the entry's parts throws inside the Try and gives ""
    ''' after logging.
    ''' </summary>
    Public Shared Function get_FieldProperty(ByVal FieldPropertyString As String, ByVal iProperty As Integer) As String
        'bei Add-ons kann es sein, dass die Anzahl der Spalten nicht mehr mt den Anzahl der FieldProperties übereinstimmt
        'dann Überprüfung ob es <> ist und vermeidung des overflow-Fehlers
        Dim strArr() As String

        Try
            strArr = FieldPropertyString.Split(CChar("|"))
            Return strArr(iProperty)
        Catch ex As Exception
            errorLogger.Error("Error in get_FieldProperty.", ex)
            'return empty value
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Replaces one property of a pipe-delimited entry and joins the parts again. Example: "a|b|c"
    ''' with index 1 and "x" gives "a|x|c". An index beyond the existing parts throws to the caller,
    ''' because there is no Try here.
    ''' </summary>
    Public Shared Function set_FieldProperty(ByVal FieldPropertyString As String, ByVal fp As FeldProperty, value As String) As String
        Dim sReturn As String = String.Empty
        Dim strArr() As String
        strArr = FieldPropertyString.Split(CChar("|"))
        'set value
        strArr(fp) = value

        ' Adds a leading "|" before every part and strips the first one on return, which equals
        ' joining with "|".
        For i As Integer = 0 To strArr.Length - 1
            sReturn &= "|" & strArr(i)
        Next
        Return sReturn.Substring(1)
    End Function

    ''' <summary>
    ''' Replaces "|" with "%" so a value can be stored inside a pipe-delimited property entry
    ''' without creating extra parts. demaskPipe below reverses this.
    ''' </summary>
    Public Shared Function maskPipe(value As String) As String
        value = value.Replace("|", "%")

        Return value
    End Function
    Public Shared Function demaskPipe(value As String) As String
        value = value.Replace("%", "|")

        Return value
    End Function

    ''' <summary>
    ''' Fills the combo with every *.ini file in the profile folder. Display text and value are both
    ''' the file name without its extension.
    ''' </summary>
    Public Shared Sub load_ProfileCombo(ByVal cbo As ComboBox)
        Dim arr As New ArrayList()

        'use the directory info object to get all the files with a *.ini extension
        Dim FileDir As New IO.DirectoryInfo(ralmetec.sPathProfile)
        ' GetFiles here takes a file-name pattern and returns a FileInfo for each match.
        For Each D As IO.FileInfo In FileDir.GetFiles("*.ini")

            'when the file is returned, we need to make sure there is a path to it
            If FileDir.GetFiles(D.Name).Length > 0 Then
                ' Before adding a name, the directory is queried again for it, so a file removed
                ' between the two listings is skipped.
                arr.Add(New Design.cComboBox(IO.Path.GetFileNameWithoutExtension(D.Name), IO.Path.GetFileNameWithoutExtension(D.Name)))
            End If

        Next
        ' The combo binds to the Name and ID members of the added items.
        cbo.DataSource = arr
        cbo.DisplayMember = "Name"
        cbo.ValueMember = "ID"

    End Sub

    ''' <summary>
    ''' Formats a value only when the column's FormatEnabled property is non-zero. The composite
    ''' format is built from alignment, width and format string; for example, left align, width 10
    ''' and "0.00" give "{0,-10:0.00}". The format string then picks plain, numeric or date
    ''' handling. On any conversion error the value is logged and returned in whatever state it had
    ''' reached.
    ''' </summary>
    Public Shared Function get_ValueFormated(ByVal actCol As Integer, ByVal sValue As String) As String
        Try
            If Val(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.FormatEnabled)) <> 0 Then 'Formatierungs
                ' A "-" prefix makes String.Format left-align the value in the field width.
                Dim s As String = IIf(CBool(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.FormatLeftAlign)), "-", "").ToString & CType(Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.FormatFix), String)
                s = "{0," & s & ":" & Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.FormatString) & "}"

                Dim iTypeWarenIdent As Integer = 0

                ' Later checks override earlier ones, so a format containing both "#" and ":" is
                ' treated as date/time.
                Dim _wertDatum As String = Allg.get_FieldProperty(profile.FieldPropertyString, actCol, FeldProperty.FormatString)

                ' Wenn 1 dann handelt es sich um den Typ WarenIdent, bei dem nach dem Komma dezimalstellen
                ' angegeben werden, die dann als Kommastellen in den aktuellen Steller eingehen
                If _wertDatum.IndexOf("#") <> -1 Then
                    iTypeWarenIdent = 1
                End If

                ' An upper-case "D" also matches the "Dec ..." pseudo formats handled in the date
                ' branch.
                If _wertDatum.IndexOf("D") <> -1 Then
                    iTypeWarenIdent = 2
                End If

                If _wertDatum.IndexOf("dd") <> -1 Then
                    iTypeWarenIdent = 2
                End If

                If _wertDatum.IndexOf(":") <> -1 Then
                    iTypeWarenIdent = 2
                End If
                If _wertDatum.ToUpper.StartsWith("HHMM") Then
                    iTypeWarenIdent = 2
                End If

                ' Type 0 inserts the raw string into the format. Type 1 converts the value to a
                ' number first, and type 2 converts it to a date.
                Select Case iTypeWarenIdent
                    Case 0
                        sValue = String.Format(s, sValue)
                    Case 1
                        Dim newValue As Double
                        Dim KommaAnzahl As Integer
                        'virtuellen leeren Wert beachten
                        If sValue = String.Empty Then
                            ' An empty value is treated as zero, so a missing quantity still
                            ' formats.
                            sValue = "0"
                        End If
                        ' The decimal separator is the currency decimal separator of the
                        ' current culture.
                        Dim strSeperator As String = NumberFormatInfo.CurrentInfo.CurrencyDecimalSeparator

                        'Dezimaltrennzeichen prüfen
                        Dim idxComma As Integer = sValue.LastIndexOf(",")
                        ' When both "," and "." occur, the one that comes last is taken as the
                        ' decimal mark and the other is removed as a thousands separator;
                        ' "1.234,5" becomes "1234,5". Either mark is then converted to the
                        ' culture's currency decimal separator, so a lone "," or "." always counts
                        ' as the decimal mark.
                        Dim idxPeriod As Integer = sValue.LastIndexOf(".")
                        If Not idxComma = -1 And Not idxPeriod = -1 Then
                            If idxComma > idxPeriod Then
                                'remove ggf. tausendertrennzeichen
                                sValue = sValue.Replace(".", "")
                            End If
                            If idxComma < idxPeriod Then
                                'remove ggf. tausendertrennzeichen
                                sValue = sValue.Replace(",", "")
                            End If
                        End If
                        'set to userprofil
                        sValue = sValue.Replace(".", strSeperator)
                        sValue = sValue.Replace(",", strSeperator)

                        ' Nur Durchzuführen bei Artikelnummer, Menge und Chargen
                        If s.Contains("[.]") Then
                            ' A "[.]" marker in the format means implied decimals. With
                            ' "{0,0:000[.]00}" the split gives "{0,0:000" and ".]00}". Dropping
                            ' ".]" leaves "00}", so there are 2 decimals. 12.34 then becomes 1234
                            ' and is formatted with "{0,0:00000}" as "01234".
                            Dim arr() As String

                            'Format-String in 2 Teile aufteilen
                            arr = s.Split(CChar("["))
                            arr(1) = arr(1).Substring(2)

                            ' KommaAnzahl ermitteln
                            KommaAnzahl = arr(1).Length - 1

                            ' The "}" at the end of the second part is not a digit, which is why
                            ' the count above subtracts 1.
                            newValue = CDbl(sValue) * (10 ^ KommaAnzahl)
                            s = arr(0) & arr(1)

                            ' CInt rounds, which absorbs floating-point error such as 1233.9999
                            ' coming from 12.34 × 100.
                            sValue = String.Format(s, CInt(newValue))
                        Else
                            newValue = CDbl(sValue)
                            sValue = String.Format(s, newValue)
                        End If

                    Case 2
                        ' The pseudo formats are compared against the whole built string, so they
                        ' only take effect when left align is off and the width is "0".
                        If s = "{0,0:Dec HH.mm}" Then
                            Dim deg As Double
                            ' Hours plus minutes as a fraction: 14:30 gives 14.5, written with the
                            ' current culture's decimal separator.
                            deg = CType(sValue, Date).Hour + Math.Round(CType(sValue, Date).Minute / 60, 2)
                            sValue = deg.ToString
                        ElseIf s = "{0,0:Dec mm}" Then
                            ' Hundredths of an hour as a whole number: 14:30 gives 1450.
                            sValue = CULng(Math.Round((CType(sValue, Date).Hour + (CType(sValue, Date).Minute / 60)) * 100, 0)).ToString
                        ElseIf s = "{0,0:Dec ss}" Then
                            ' Ten-thousandths of an hour: 14:30:36 gives (14 + 0.5 + 0.01) × 10000
                            ' = 145100.
                            sValue = CULng(Math.Round((CType(sValue, Date).Hour + (CType(sValue, Date).Minute / 60) + (CType(sValue, Date).Second / 3600)) * 10000, 0)).ToString
                        Else
                            ' Any other date format string is applied directly to the parsed date.
                            sValue = String.Format(s, CType(sValue, Date))
                        End If
                End Select
            End If
        Catch ex As Exception
            ' The value is logged together with the error; the caller gets no exception.
            errorLogger.Error(translate.GetString("Err_bei") & " get_ValueFormated; " & sValue, ex)
        End Try

        Return sValue
    End Function

    ''' <summary>
    ''' Changes the UI culture only for the current thread and replaces the shared translate
    ''' resource manager. An unknown culture name throws to the caller.
    ''' </summary>
    Public Shared Sub set_language(sLanguage As String)
        'verwendet beim scanner/import die im Profile gewählte Sprache
        ' die Globale Langauge kann nur bei neustart der Software ändern
        Thread.CurrentThread.CurrentUICulture() = New CultureInfo(sLanguage)
        ' Resources are taken from the assembly that called this method, which must contain
        ' RALMETEC.Resources.
        translate = New Resources.ResourceManager("RALMETEC.Resources", System.Reflection.Assembly.GetCallingAssembly)
    End Sub

    ''' <summary>
    ''' Maps a scanner type code to its embedded picture. Because the picture is cleared first, an
    ''' unknown code leaves it empty. "NULL" and "FILE" share the folder picture, matching
    ''' loadScanner's treatment of "NULL" as "FILE". Resource errors are ignored.
    ''' </summary>
    Public Shared Sub set_ScannerImage(ByRef picScanner As PictureBox, ByVal sScanner As String)
        picScanner.Image = Nothing

        Try
            Select Case sScanner
                Case "CS1504"
                    picScanner.Image = My.Resources.cs1504
                Case "CS3000"
                    picScanner.Image = My.Resources.CS3000
                Case "CS4070"
                    picScanner.Image = My.Resources.CS4070
                Case "OPN"
                    picScanner.Image = My.Resources.opn
                Case "OPN2002"
                    picScanner.Image = My.Resources.Opn2002
                Case "CLAB"
                    picScanner.Image = My.Resources.Clab
                Case "CE"
                    picScanner.Image = My.Resources.CE
                Case "SMARTSCANNDY"
                    picScanner.Image = My.Resources.smartScanndy
                Case "PELNERO"
                    picScanner.Image = My.Resources.PELNERO
                Case "COMDEVICE"
                    picScanner.Image = My.Resources.usb
                Case "OPNLAN"
                    picScanner.Image = My.Resources.Dock100x100

                Case "ANDROID"
                    picScanner.Image = My.Resources.android

                Case "NULL"
                    picScanner.Image = My.Resources.folder

                Case "FILE"
                    picScanner.Image = My.Resources.folder
                Case Else

            End Select
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Branding applies only when brand.ini in the program's brand folder has a KEY that
    ''' cReg.IsKeyOK accepts. The key is checked against company, city and fixed text. Key, company
    ''' and city are stored in licence even when the check fails. Returns True only when the key is
    ''' accepted.
    ''' </summary>
    Public Shared Function check_branding() As Boolean
        Dim IniDatei As String = ralmetec.sPathProg & "\brand\brand.ini"

        ' Kundenabhängigen LicenceKey aus der brand.ini lesen
        licence.sBrandKey = IWR_WIN.IO.INIRead(IniDatei, "LICENCE", "KEY", "")
        ' An empty key means no branding, so the company and city settings are not read.
        If licence.sBrandKey <> String.Empty Then
            ' Kundenabhängige Felder aus der INI-Datei lesen
            licence.sBrandCompany = IWR_WIN.IO.INIRead(IniDatei, "LICENCE", "COMPANY", "")
            licence.sBrandCity = IWR_WIN.IO.INIRead(IniDatei, "LICENCE", "CITY", "")
            Dim registry As New cReg
            If registry.IsKeyOK(licence.sBrandKey, "", licence.sBrandCompany & licence.sBrandCity & "081507264959104711" & "IDCfull" & "BRANDING") Then

                ' check_branding über KEY für die Branding steuerung
                licence.sBrandImageHeader = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "IMAGE_HEADER", "")
                licence.sBrandImageInfo = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "IMAGE_INFO", "")
                licence.sBrandText = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "TEXT", "")
                licence.sBrandText2 = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "TEXT2", "")
                licence.sBrandColor = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "COLOR", "orangered")
                licence.sBrandImageIcon = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "ICON", "")
                licence.sBrandGoButton = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "GOBUTTON", "")
                ' Only the exact upper-case "TRUE" turns this on; "true" gives False.
                licence.bBrandGoButtonLeft = (IWR_WIN.IO.INIRead(IniDatei, "BRAND", "GOBUTTONLEFT", "FALSE") = "TRUE")
                licence.sBrandImageLogo = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "IMAGE_LOGO", "")
                ' The support and help links keep their current values when the ini file has no
                ' entry for them.
                ralmetec.remoteSupportLink = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "REMOTESUPPORT_LINK", ralmetec.remoteSupportLink)
                ralmetec.helpLink = IWR_WIN.IO.INIRead(IniDatei, "BRAND", "HELP_LINK", ralmetec.helpLink)
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sets only the credentials of the default web proxy; the URL and bypass values are not used
    ''' here. When the settings give no valid mode or an error occurs, the credentials are cleared.
    ''' </summary>
    Public Shared Sub set_Proxy()
        Dim ProxyURL As String = String.Empty
        Dim ProxyUserName As String = String.Empty
        Dim ProxyPassword As String = String.Empty
        Dim ProxyUseDefaultCredentials As Boolean
        Dim ProxyDomain As String = String.Empty

        'set_Proxy
        If get_ProxySettings(ProxyURL, ProxyUserName, ProxyPassword, ProxyDomain, ProxyUseDefaultCredentials) = True Then
            ' The domain-qualified credential is used only when a domain is configured.
            If ProxyDomain = String.Empty Then
                System.Net.WebRequest.DefaultWebProxy.Credentials = New Net.NetworkCredential(ProxyUserName, ProxyPassword)
            Else
                System.Net.WebRequest.DefaultWebProxy.Credentials = New Net.NetworkCredential(ProxyUserName, ProxyPassword, ProxyDomain)
            End If
        Else
            System.Net.WebRequest.DefaultWebProxy.Credentials = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Resets every output first, so callers never see values left over from an earlier call. Mode
    ''' 1 asks the system proxy, mode 2 uses the manually stored values, and any other mode returns
    ''' False. In mode 1, ProxyBypass is True when no proxy is used; in mode 2 it is the stored
    ''' setting.
    ''' </summary>
    Public Shared Function get_ProxySettings(ByRef ProxyURL As String, ByRef ProxyUser As String, ByRef ProxyPassword As String, ByRef ProxyDomain As String, ByRef ProxyBypass As Boolean) As Boolean
        Dim result As Boolean = True
        Dim appSettings As AppData = AppData.getInstance

        ProxyURL = String.Empty
        ProxyUser = String.Empty
        ProxyPassword = String.Empty
        ProxyBypass = False
        ProxyDomain = String.Empty

        ' User and password come from the settings only when the Windows user is not used. Both
        ' may contain variables, which are resolved against scan row 0.
        If appSettings.pProxyUserWin = False Then
            ProxyUser = Allg.replace_Variable(ralmetec.act_dtScans, appSettings.pProxyUser, 0)
            ProxyPassword = Allg.replace_Variable(ralmetec.act_dtScans, appSettings.pProxyPassword, 0)
        End If
        Try
            With appSettings
                ' Errors in either mode are logged with any inner message appended, and the method
                ' returns False.
                Select Case .pProxyMode
                    Case 1
                        Dim info As System.Net.IWebProxy = System.Net.WebRequest.DefaultWebProxy
                        ' The probe address only serves to ask the system proxy how it would route
                        ' an outside HTTPS request.
                        Dim MyUri As New Uri("https://www.ixsania.example")
                        Dim uri As System.Uri
                        'if no proxy returns true
                        ProxyBypass = info.IsBypassed(MyUri)
                        If ProxyBypass = False Then
                            uri = info.GetProxy(MyUri)
                            'check if uri is null
                            If Not uri Is Nothing Then
                                ProxyURL = uri.AbsoluteUri

                            End If
                        End If
                        ' Mode 1 also sets the default proxy credentials as a side effect, before
                        ' set_Proxy sets them again.
                        System.Net.WebRequest.DefaultWebProxy.Credentials = New Net.NetworkCredential(ProxyUser, ProxyPassword)

                    Case 2
                        'manuell
                        ProxyURL = .pProxyUrl
                        ProxyBypass = .pProxyBypass
                        ProxyDomain = .pProxyDomain

                    Case Else
                        result = False

                End Select
            End With
        Catch ex As Exception
            Dim msg As String = ex.Message

            If ex.InnerException IsNot Nothing Then
                msg &= ex.InnerException.Message
            End If

            errorLogger.Error(msg, ex)

            result = False
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Reads the whole ini file and searches for the web shop user section in any letter case. A
    ''' missing file throws to the caller.
    ''' </summary>
    Private Shared Function check_WebLoginUsed(ByVal sIni As String) As Boolean
        'Haben wir ein Projekt mit weblogin
        Dim bHasLogin As Boolean = File.ReadAllText(sIni).ToLower.Contains("[app.webshopuser]")
        Return bHasLogin
    End Function

    ''' <summary>
    ''' With bOnlyIfNotLoggedIn False, the dialog is always shown. With True, it is shown only when
    ''' the project uses a web login and no web shop user is logged in yet.
    ''' </summary>
    Public Shared Sub Show_WebLogin(bOnlyIfNotLoggedIn As Boolean, bHasLogin As Boolean)
        'Handelt es sich um ein Projekt mit weblogin
        'Wenn ja nur anmelden wenn noch nicht erfolgt
        Dim bShow = True
        If bOnlyIfNotLoggedIn Then
            'wenn bisher nicht angemeldet darf angemeldet werden
            If ralmetec.sActWebShopUser <> String.Empty Then bShow = False
            'wenn projekt keinen login erfordert nicht anmelden
            If Not bHasLogin Then bShow = False
        End If
        If bShow Then
            'Uebergabe der daten
            Dim c As New frmContainer()
            ' The modal container hosts the web shop settings control at a fixed size of 500 by
            ' 300.
            c.pSubForm = New uc_Set_Webshop
            c.Width = 500
            c.Height = 300
            c.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Loads the scanner DLL named by the scanner code through scFactory. The device is registered
    ''' with setScannerDevice before loading, so it stays set even when the load fails.
    ''' </summary>
    Public Shared Function loadScanner(ByVal sScanner As String) As IScanner
        Dim scanner As ScannerInterface.IScanner
        Dim sPfadScanner As String


        ' "NULL" is handled as "FILE". File mode returns Nothing just like a failed load, so
        ' callers tell the two apart by ralmetec.sLastError.
        If sScanner = "NULL" Then sScanner = "FILE"

        If sScanner = "FILE" Then
            setScannerDevice(sScanner)
        Else
            ' Example: code ABC loads <program folder>\scanner\ABC\scannerABC.dll.
            sPfadScanner = ralmetec.sPathProg & "\scanner\" & sScanner & "\scanner" & sScanner & ".dll"
            Try
                setScannerDevice(sScanner)
                scanner = scFactory.getScanner(sPfadScanner)
                Return scanner
            Catch ex As Exception
                If ex.InnerException IsNot Nothing Then
                    errorLogger.Error(ex.InnerException.Message, ex)
                Else
                    errorLogger.Error(String.Format(translate.GetString("Err_ScannerInit"), sScanner), ex)
                End If

                ' sLastError is set only on this failure path; this method never clears it.
                ralmetec.sLastError = String.Format(translate.GetString("Err_ScannerInit"), sScanner)

                If ex.InnerException IsNot Nothing Then
                    exManager.handleException(String.Concat(translate.GetString("Err_ScannerCommu"), vbNewLine, ex.InnerException.Message), _
                                              String.Format(translate.GetString("Err_ScannerInit"), sScanner), _
                                              String.Format(translate.GetString("Err_ScannerCheckInit"), sPfadScanner), _
                                              ex, _
                                              CType(0, ErrorHandler2.ErrorMessageDialog.ErrorButtons))
                Else
                    exManager.handleException(translate.GetString("Err_ScannerCommu"), _
                                              String.Format(translate.GetString("Err_ScannerInit"), sScanner), _
                                              String.Format(translate.GetString("Err_ScannerCheckInit"), sPfadScanner), _
                                              ex, _
                                              CType(0, ErrorHandler2.ErrorMessageDialog.ErrorButtons))
                End If

                ' After logging and showing the error dialog, the failure is reported to the
                ' caller as Nothing.
                Return Nothing
            End Try

        End If
        ' Reached only in file mode, where no scanner object is created.
        Return Nothing
    End Function


End Class

End Namespace
