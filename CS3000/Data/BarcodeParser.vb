' Turns scanner export lines into a table of barcode, symbology name, timestamp and raw text. Each
' line from the LineReader is split on the separator and read from left to right: an optional date
' token, an optional time token, an optional two-character code id, and the rest of the line is
' the barcode. Flags passed to the constructor decide which leading fields are expected, and an
' offset steps past each field that is consumed. When an expected field fails its pattern, the
' line from that point on goes to the raw column and the barcode column stays empty.
Imports System.Text
Imports System.Text.RegularExpressions
Imports CS3000.Utilities

Namespace Data
Public Class BarcodeParser

    ''' <summary>
    ''' Flags that say which leading fields each line carries; Parse always consumes them in the
    ''' order date, time, code id.
    ''' </summary>
    Private code As Boolean
    Private time As Boolean
    Private [date] As Boolean
    Private separator As Char
    Private timeformat As String
    Private dateformat As String
    ''' <summary>
    ''' Result table, created once and cleared at the start of every Parse call, so a table that was
    ''' returned earlier is emptied and refilled by the next call.
    ''' </summary>
    Private bc As DataTable

    Private reader As LineReader

    ''' <summary>
    ''' Accepts a two- or four-digit year; which part is the day and which is the month is left to
    ''' ParseDate and the date format.
    ''' </summary>
    Private datestamp As New Regex("^\d{2}/\d{2}/\d{2}(\d{2})?$")
    Private timestamp As New Regex("^\d{2}:\d{2}:\d{2}(am|pm)?$")
    Private codeidRegex As New Regex("^\w{2}$")

    Public Sub New(ByVal codeId As Boolean, ByVal timestamp As Boolean, ByVal timeformat As String, ByVal datestamp As Boolean, ByVal dateformat As String, ByVal separator As Char, ByVal reader As LineReader)
        Me.reader = reader

        code = codeId
        time = timestamp
        [date] = datestamp
        Me.separator = separator
        Me.timeformat = timeformat
        Me.dateformat = dateformat

        bc = New DataTable()

        ' Parse writes cells by index, so this column order is relied on: 0 barcode, 1 code type,
        ' 2 timestamp, 3 raw.
        bc.Columns.Add("scan.barcode", GetType(String))
        bc.Columns.Add("scan.codetype", GetType(String))
        bc.Columns.Add("scan.timestamp", GetType(DateTime))
        bc.Columns.Add("scan.raw", GetType(String))
        bc.Columns(2).AllowDBNull = True
    End Sub

    Public Function Parse() As DataTable
        bc.Clear()

        Dim dt As DateTime?
        Dim offset As Integer
        Dim row As Integer = -1

        Dim m As Match
        Dim symbology As String
        Dim ts As TimeSpan?
        Dim tokens As String()

        ' row always matches the index of the row just added, because the table was emptied and
        ' one row is added per line.
        For Each line As String In reader.Read()
            tokens = line.Split(separator)
            offset = 0
            row += 1
            ' The row is added before any parsing, so a line rejected partway through still leaves
            ' a row that holds its raw text.
            bc.Rows.Add(bc.NewRow())

            'parse date
            If [date] Then
                ' Each enabled field reads tokens(offset), so a line with too few tokens for the
                ' enabled fields throws here or in CombineTokens.
                m = datestamp.Match(tokens(offset))
                If m.Success Then
                    dt = ParseDate(tokens(offset), dateformat)
                Else
                    bc.Rows(row)(3) = CombineTokens(tokens, offset)
                    GoTo CONTINUE_FOR
                End If
                offset += 1
            End If

            'parse time
            If time Then
                m = timestamp.Match(tokens(offset))
                If m.Success Then
                    ts = ParseTime(tokens(offset), timeformat)

                    ' With no date, the time alone becomes a DateTime on the first day of year 1,
                    ' because DateTime ticks count from that point.
                    If [date] = False Then
                        'there is no date
                        dt = If(ts.HasValue, New DateTime(ts.Value.Ticks), CType(Nothing, DateTime?))
                    Else
                        'there is a date and a time
                        dt = If(ts.HasValue, dt.Value.Add(ts.Value), dt)
                    End If
                Else
                    If [date] Then
                        ' Keeps the date that was already parsed, even though the time token
                        ' failed.
                        bc.Rows(row)(2) = dt
                    End If
                    bc.Rows(row)(3) = CombineTokens(tokens, offset)
                    GoTo CONTINUE_FOR
                End If
                offset += 1
            End If

            'parse code id
            If code Then
                m = codeidRegex.Match(tokens(offset))
                If m.Success Then
                    symbology = ParseSymbology(tokens(offset))
                Else
                    If [date] Or time Then
                        bc.Rows(row)(2) = dt
                    End If
                    bc.Rows(row)(3) = CombineTokens(tokens, offset)
                    GoTo CONTINUE_FOR
                End If
                offset += 1
            End If

            'now we have 4 vars
            '- dt
            '- symbology
            '- (the) barcode
            '- and the raw input

            bc.Rows(row)(2) = IIf(dt.HasValue, dt, DBNull.Value)
            bc.Rows(row)(1) = symbology
            ' The barcode is every token after the consumed fields, joined again with the
            ' separator so that separators inside the barcode survive; with ',' and tokens 'A','B'
            ' left over, the result is 'A,B'.
            bc.Rows(row)(0) = CombineTokens(tokens, offset)

CONTINUE_FOR:
        Next

        Return bc
    End Function

    ''' <summary>
    ''' Maps a two-character code id to a symbology name; any id not in the list gives "Unknown"
    ''' rather than an error.
    ''' </summary>
    Private Function ParseSymbology(ByVal token As String) As String
        Select Case token
            Case "01"
                Return "Code 39"
            Case "02"
                Return "Codabar"
            Case "03"
                Return "Code 128"
            Case "0C"
                Return "Code 11"
            Case "72"
                Return "Chinese25"
            Case "04"
                Return "D25"
            Case "05"
                Return "IATA"
            Case "06"
                Return "I25"
            Case "07"
                Return "Code 93"
            Case "08"
                Return "UPCA"
            Case "48"
                Return "UPCA+2"
            Case "88"
                Return "UPCA+5"
            Case "09"
                Return "UPCE"
            Case "49"
                Return "UPCE+2"
            Case "89"
                Return "UPCE+5"
            Case "0A"
                Return "EAN-8"
            Case "4A"
                Return "EAN-8+2"
            Case "8A"
                Return "EAN-8+5"
            Case "0B"
                Return "EAN-13"
            Case "4B"
                Return "EAN-13+2"
            Case "8B"
                Return "EAN-13+5"
            Case "0E"
                Return "MSI"
            Case "0F"
                Return "EAN-128"
            Case "10"
                Return "UPCE1"
            Case "50"
                Return "UPCE1+2"
            Case "90"
                Return "UPCE1+5"
            Case "15"
                Return "Trioptic Code 39"
            Case "16"
                Return "Bookland"
            Case "17"
                Return "Coupon"
            Case "23"
                Return "RSS limited"
            Case "24"
                Return "RSS-14"
            Case "25"
                Return "RSS Expanded"
            Case Else
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Reads the three slash-separated parts in the order the format string gives. A two-digit year
    ''' goes into the current century: the current year minus its last two digits, plus the token,
    ''' so a current year ending in 37 and a token of 05 gives the century start plus 5.
    ''' </summary>
    Private Function ParseDate(ByVal token As String, ByVal format As String) As DateTime?
        If String.IsNullOrEmpty(token) Then Return Nothing

        Dim parts() As String = token.Split("/"c)

        If parts.Length <> 3 Then
            Throw New ArgumentException("Das Datum hat ein falsches Format!")
        End If

        Dim d As DateTime

        If format = "MM/DD/YY" Then
            With DateTime.Now
                d = New DateTime(.Year - .Year Mod 100 + Int32.Parse(parts(2)), Int32.Parse(parts(0)), Int32.Parse(parts(1)))
            End With
        ElseIf format = "DD/MM/YY" Then
            With DateTime.Now
                d = New DateTime(.Year - .Year Mod 100 + Int32.Parse(parts(2)), Int32.Parse(parts(1)), Int32.Parse(parts(0)))
            End With
        ElseIf format = "MM/DD/YYYY" Then
            d = New DateTime(Int32.Parse(parts(2)), Int32.Parse(parts(0)), Int32.Parse(parts(1)))
        ElseIf format = "DD/MM/YYYY" Then
            d = New DateTime(Int32.Parse(parts(2)), Int32.Parse(parts(1)), Int32.Parse(parts(0)))
        End If

        Return d
    End Function

    ''' <summary>
    ''' For 12h the seconds part carries the am/pm suffix. For example, '01:30:15pm' has seconds
    ''' part '15pm', and 1 Mod 12 + 12 gives hour 13, while '12:05:00am' gives hour 0.
    ''' </summary>
    Private Function ParseTime(ByVal token As String, ByVal format As String) As TimeSpan?
        If String.IsNullOrEmpty(token) Then Return Nothing

        Dim parts() As String = token.Split(":"c)

        If format = "12h" And parts(2).Substring(2) = String.Empty Then
            Throw New ArgumentException("Falsches Zeitformat!")
        End If

        If format = "12h" Then
            Dim offset As Integer = 0
            If parts(2).Substring(2) = "pm" Then
                offset = 12
            End If

            Return New TimeSpan(Int32.Parse(parts(0)) Mod 12 + offset, Int32.Parse(parts(1)), Int32.Parse(parts(2).Substring(0, 2)))
        ElseIf format = "24h" Then
            Return New TimeSpan(Int32.Parse(parts(0)), Int32.Parse(parts(1)), Int32.Parse(parts(2)))
        End If
    End Function

    ''' <summary>
    ''' offset must point inside the array. A line with a single token returns that token whole, and
    ''' otherwise the separator is put back only between tokens.
    ''' </summary>
    Private Function CombineTokens(ByVal tokens As String(), ByVal offset As Integer) As String
        If tokens.Length = 0 Then Return String.Empty
        If offset < 0 Or offset >= tokens.Length Then Throw New ArgumentException("Das offset muss zwischen 0 und der Anzahl der tokens sein!")
        If tokens.Length = 1 Then Return tokens(0)

        Dim sb As New StringBuilder()
        For i As Integer = offset To tokens.Length - 1
            sb.Append(tokens(i))
            If i < tokens.Length - 1 Then sb.Append(separator)
        Next

        Return sb.ToString()
    End Function


End Class
End Namespace
