'!------------------------------------------------------------------------------
'! Module    : Demozeit
'!
'! DateCreated: 22.09.15
'!------------------------------------------------------------------------------
Public Class Demozeit

    Const SUBKEY As String = "Software\Microsoft\windows\currentversion"
    Const SUBENTRY As String = "2749060726495910"

    '*****************************************************************************************************
    'set_Demozeit: schreibt den Demozeitpunkt als Schlüssel in licence.sLicenceDemo
    '*****************************************************************************************************
    Public Function set_Demozeit(sDatum As String, sApp As String) As Boolean

        Dim demoKeyStr As String

        Try
            demoKeyStr = get_SchluesselDatum(sDatum) ' zu schreibender Schlüssel als String
            licence.sLicenceDemo = demoKeyStr

            Return True

        Catch oExc As Exception
            MsgBox(oExc.Message, MsgBoxStyle.Critical)
            Return False

        End Try

    End Function

    '*****************************************************************************************************
    'check_Demozeit: lesen von Demoschlüssel aus licence.sLicenceDemo
    '                ermittelt die noch verbleibenden Tage bis der Demozeitraum von 30 Tage erreicht ist
    '*****************************************************************************************************

    Public Function check_Demozeit(sApp As String) As Integer

        Dim demoKeyStr As String ' gelesene Einträge
        Dim eingabeaufforderungStr As String ' gelesene Einträge
        Dim verblebendeTage As Integer
        Dim differenz As TimeSpan

        ' set the date time format provider
        Dim provider As New System.Globalization.CultureInfo("en-US", True)

        Try

            If licence.sLicenceDemo = String.Empty Then
                If set_Demozeit(Format(Now(), "yyyyMMdd"), sApp) = False Then Exit Function
                Return 30 'Zeitraum bis 30 Tage bei Neuinstallation

            Else
                demoKeyStr = get_DatumAusSchluessel(licence.sLicenceDemo)
                eingabeaufforderungStr = demoKeyStr.Substring(4, 2) & "/" & demoKeyStr.Substring(6, 2) & "/" & demoKeyStr.Substring(0, 4)

                ' Convert the string to a DateTime, add 30 days and subtract today from it
                differenz = DateTime.Parse(eingabeaufforderungStr, provider, System.Globalization.DateTimeStyles.NoCurrentDateDefault).AddDays(30.0) - Now.Date
                verblebendeTage = CType(differenz.TotalDays, Integer)

                Return verblebendeTage

            End If

        Catch oExc As Exception
            Return 0 'Fehlercode
        End Try

    End Function

    Private Function get_Key(strInhalt As String) As String
        'Mit dieser Funktion wird die Int64-Prüfzahl für den übergebenen
        'Klartext zurückgegeben. Dabei werden die ASCII-Codes der einzelnen
        'Zeichen addiert.

        On Error Resume Next

        Dim n As Integer
        Dim lKey As Long

        For n = 1 To Len(strInhalt)
            lKey = lKey + Asc(Mid(strInhalt, n, 1))
        Next n

        Return lKey.ToString.Trim

    End Function

    Private Function get_SchluesselDatum(strDatum As String) As String
        'Mit dieser Funktion kann ein 16-stelliger Wert für den übergebenen
        'Schlüsseltext oder das Month- bzw. Daysex-Datum berechnet werden.

        On Error Resume Next

        Dim strKey As String = strDatum
        Dim strDatum2 As String = Format(Now(), "hhmmss") & "99"

        Dim n As Integer
        Dim strErgebnis As String
        strErgebnis = Space(16)

        For n = 1 To 8
            Mid(strErgebnis, (n - 1) * 2 + 1, 1) = Mid(strDatum2, n, 1)
            Mid(strErgebnis, (n - 1) * 2 + 2, 1) = Mid(strKey, n, 1)
        Next n

        Return strErgebnis

    End Function

    Private Function get_DatumAusSchluessel(strKey As String) As String
        'Die Funktion extrahiert aus einem 16-stelligen
        'Schlüssel das Tagesdatum als Zeichenkette.

        On Error Resume Next

        Dim n As Integer
        Dim strErgebnis As String = ""

        For n = 2 To 16 Step 2
            strErgebnis = strErgebnis & Mid(strKey, n, 1)
        Next n

        Return strErgebnis

    End Function


End Class
