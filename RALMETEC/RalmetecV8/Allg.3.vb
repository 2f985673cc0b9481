Namespace RalmetecV8
Partial Public Class Allg

    Private Shared Function Check_Kompatible(FieldPropertyString As String) As String
        Dim ret As String
        ret = ""
        Dim x As Integer = FieldPropertyString.Split(CChar("|")).Length
        If x < 31 Then
            ' Appending 31 - x pipes brings the list to exactly 31 entries, so indexes up to 30
            ' exist below. Only the last new entry gets the zeros: with 29 entries, "||00" adds ""
            ' and "00".
            FieldPropertyString = FieldPropertyString + New String("|"c, 31 - x) + New String("0"c, 31 - x)
        End If


        Dim aFieldProperty() As String = FieldPropertyString.Split(CChar("|"))

        ' Hier die Kompatibilität
        If aFieldProperty(9) = String.Empty Then aFieldProperty(9) = "0"
        If aFieldProperty(10) = String.Empty Then aFieldProperty(10) = "0"
        If aFieldProperty(16) = String.Empty Then aFieldProperty(16) = "1"       ' Default: Eingabewert soll geprüft werden!
        If aFieldProperty(17) = String.Empty Then aFieldProperty(17) = "1"       ' StoreIn ist standardmäßig Client aktiv
        If aFieldProperty(18) = String.Empty Then aFieldProperty(18) = "0"       ' Die Spalte Rechtsbündig ist standardmäßig auf False um Kompatibilität mit alten Laufzettel-Versionen zu gewährleisten.
        If aFieldProperty(22) = String.Empty Then aFieldProperty(22) = "0"       ' Die Spalte ZusatzIntelligenceText
        If aFieldProperty(20) = String.Empty Then aFieldProperty(20) = "0"       ' RefreshAfterEdit
        If aFieldProperty(27) = String.Empty Then aFieldProperty(27) = "0"       ' NoAutoFormat
        If aFieldProperty(25) = String.Empty Then aFieldProperty(25) = "0"       ' GUID spalte immer 0


        For i As Integer = 0 To aFieldProperty.Length - 1
            ret = ret & "|" & aFieldProperty(i)
        Next
        ' Every entry is joined back, including any beyond 31. Substring(1) drops the pipe placed
        ' before the first entry.
        Return ret.Substring(1)
    End Function
End Class
End Namespace
