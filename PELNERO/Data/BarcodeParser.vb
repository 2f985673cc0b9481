' Turns the lines of a scanner export into rows of a DataTable. A LineReader supplies the lines,
' and each one is split on the separator. Depending on the flags set in the constructor, leading
' date, time and code-identifier tokens are checked and consumed in that fixed order, and the
' remaining tokens are joined back into the barcode. A line whose leading tokens fail their
' pattern is skipped. Parse reuses one table, so each call clears the rows of the previous one.
Imports PELNERO.Utilities
Imports System.Text.RegularExpressions

Namespace Data
Public Class BarcodeParser
    ''' <summary>
    ''' Number of generic scan.fieldN columns; they occupy column indices 3 to 102, after barcode,
    ''' code type and timestamp.
    ''' </summary>
    Private Const ANZAHL_FELDER As Integer = 100

    Private code As Boolean
    Private time As Boolean
    Private [date] As Boolean
    Private separator As Char
    Private timeformat As String
    Private dateformat As String
    Private bc As DataTable
    Private reader As LineReader
    ''' <summary>
    ''' Anchored only at the start, so a token must begin with a YYYY-MM-DD hh:mm:ss layout; this
    ''' guarantees the 19 characters ParseDate reads by position.
    ''' </summary>
    Private datestamp As New Regex("^[1-2][0-9][0-9][0-9]\-[0-1][0-9]\-[0-3][0-9] [0-2][0-9]:[0-9][0-9]:[0-9][0-9]")
    ''' <summary>
    ''' The whole token must be hh:mm:ss, optionally followed by am or pm, so ParseTime always
    ''' splits it into exactly three parts.
    ''' </summary>
    Private timestamp As New Regex("^\d{2}:\d{2}:\d{2}(am|pm)?$")
    Private codeIdRegex As New Regex("^\w{2}$")

    Public Sub New(ByVal codeId As Boolean, ByVal timestamp As Boolean, ByVal timeformat As String, ByVal datestamp As Boolean, ByVal dateformat As String, ByVal separator As Char, ByVal reader As LineReader)
        Me.reader = reader
        code = codeId
        time = timestamp
        [date] = datestamp
        Me.separator = separator
        Me.timeformat = timeformat
        Me.dateformat = dateformat
        bc = New DataTable
        bc.Columns.Add("scan.barcode", GetType(String))
        bc.Columns.Add("scan.codetype", GetType(String))
        bc.Columns.Add("scan.timestamp", GetType(DateTime))
        ' The timestamp stays DBNull when neither date nor time is parsed, or when ParseTime
        ' yields no value.
        bc.Columns(2).AllowDBNull = True
        For i As Integer = 1 To ANZAHL_FELDER
            bc.Columns.Add("scan.field" & i.ToString, GetType(String))
        Next
    End Sub

    Public Function Parse() As DataTable
        ' The same table object is returned on every call, so rows handed out by an earlier call
        ' are removed here.
        bc.Clear()
        Dim tstamp As DateTime?
        Dim tsymb As String
        Dim tokens As String()
        Dim offset As Integer
        Dim tscanner As TimeSpan?
        Dim row As Integer = 0
        For Each line As String In reader.Read
            tokens = line.Split(separator)
            ' offset counts the leading stamp tokens consumed; everything from offset onward is
            ' the barcode.
            offset = 0
            If [date] Then 'Offset um Datumsfeld weiter nach hinten versetzen
                ' A line that doesn't start with a date is dropped entirely rather than stored
                ' without one.
                If Not datestamp.Match(tokens(offset)).Success Then Continue For
                tstamp = ParseDate(tokens(offset), dateformat)
                offset += 1
            End If
            If time Then  '"hh:mm:ss" Barcode[weight1][weight2][weight3]
                If Not timestamp.Match(tokens(offset)).Success Then Continue For
                tscanner = ParseTime(tokens(offset), timeformat)
                If Not [date] Then
                    ' Without a date, the time becomes that many ticks after DateTime.MinValue,
                    ' e.g. 08:15:30 gives MinValue plus 8h 15m 30s.
                    tstamp = If(tscanner.HasValue, New DateTime(tscanner.Value.Ticks), CType(Nothing, DateTime?))
                Else
                    ' The date token carries a time of day too; the time token replaces it.
                    tstamp = If(tscanner.HasValue, tstamp.Value.Date.Add(tscanner.Value), tstamp)
                End If
                offset += 1
            End If
            If code Then 'Nur den CodeIdentifier parsen
                If Not codeIdRegex.Match(tokens(offset)).Success Then Continue For
                tsymb = ParseSymbology(tokens(offset))
                offset += 1
            End If
            bc.Rows.Add(bc.NewRow)
            bc.Rows(row)(2) = IIf(tstamp.HasValue, tstamp, DBNull.Value)
            bc.Rows(row)(1) = tsymb
            ' CombineTokens throws if the stamps used up every token, i.e. the line carries no
            ' barcode.
            bc.Rows(row)(0) = CombineTokens(tokens, offset)
            ' Example with the time and code flags and separator ';': "08:15:30;E3;4012345;17"
            ' gives offset 2, barcode "4012345;17" and code type "E3", while field1 to field3 get
            ' "E3", "4012345" and "17", since the fields are filled from token 1 regardless of
            ' offset.
            For i As Integer = 1 To tokens.Length - 1
                bc.Rows(row)(i + 2) = tokens(i)
            Next
            row += 1
        Next
        Return bc
    End Function

    ''' <summary>
    ''' Returns the two-character identifier unchanged.
    ''' </summary>
    Private Function ParseSymbology(ByVal token As String) As String
        Return token
    End Function

    Private Function ParseDate(ByVal token As String, ByVal format As String) As Nullable(Of DateTime) 'YYYY-MM-dd hh:nn:ss
        If String.IsNullOrEmpty(token) Then Return Nothing
        ' The positions below rely on the layout enforced by the datestamp pattern; characters
        ' after the seconds are ignored.
        If token.Length < 19 Then Throw New ArgumentException("Das Datum hat ein falsches Format!")
        Dim d As DateTime
        Dim year As Integer = CInt(token.Substring(0, 4))
        Dim month As Integer = CInt(token.Substring(5, 2))
        Dim day As Integer = CInt(token.Substring(8, 2))
        Dim hour As Integer = CInt(token.Substring(11, 2))
        Dim minute As Integer = CInt(token.Substring(14, 2))
        Dim second As Integer = CInt(token.Substring(17, 2))
        d = New DateTime(year, month, day, hour, minute, second)
        Return d
    End Function

    Private Function ParseTime(ByVal token As String, ByVal format As String) As Nullable(Of TimeSpan)
        If String.IsNullOrEmpty(token) Then Return Nothing
        Dim t As Nullable(Of TimeSpan)
        Dim tokens As String() = token.Split(":"c)
        ' In 12h format the seconds must be followed by am or pm. The hour is taken mod 12 and pm
        ' adds 12 hours, so "03:15:20pm" gives 15:15:20 and "12:30:00am" gives 0:30:00.
        If format = "12h" And tokens(2).Substring(2) = String.Empty Then Throw New ArgumentException("Falsches Zeitformat!")  '12h > SSam/pm
        If format = "12h" Then
            Dim incr As Integer = 0
            If tokens(2).Substring(2) = "pm" Then incr = 12
            t = New TimeSpan(Integer.Parse(tokens(0)) Mod 12 + incr, Integer.Parse(tokens(1)), Integer.Parse(tokens(2).Substring(0, 2)))
        ElseIf format = "24h" Then  '24H > SS
            t = New TimeSpan(Integer.Parse(tokens(0)), Integer.Parse(tokens(1)), Integer.Parse(tokens(2)))
        End If
        ' For any format other than "12h" or "24h", t is still Nothing here, which Parse treats as
        ' no time.
        Return t
    End Function

    Private Function CombineTokens(ByVal tokens As String(), ByVal offset As Integer) As String
        If tokens.Length = 0 Then Return String.Empty
        ' An offset equal to the token count would leave nothing for the barcode.
        If offset < 0 Or offset >= tokens.Length Then Throw New ArgumentException("Das offset muss zwischen 0 und der Anzahl der tokens sein!")
        ' Here offset can only be 0, so the lone token is returned directly.
        If tokens.Length = 1 Then Return tokens(0)
        Dim sb As New Text.StringBuilder
        ' Rejoins the remaining tokens with the separator so a barcode containing that character
        ' survives the split, e.g. tokens a, b, c from offset 1 with ';' give "b;c".
        For i As Integer = offset To tokens.Length - 1
            sb.Append(tokens(i))
            If i < tokens.Length - 1 Then sb.Append(separator)
        Next
        Return sb.ToString
    End Function
End Class
End Namespace
