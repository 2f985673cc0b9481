' Writes a DataTable to a text file as "column=value" lines, one block per row, with a blank line
' between rows.
Imports System.Data
Imports System.IO

Public Class Utilities
    Public Sub WriteToFile(ByVal data As DataTable, ByVal file As String)
        ' StreamWriter(path) replaces any existing file.
        Dim stWriter As New StreamWriter(file)

        For row As Integer = 0 To data.Rows.Count - 1
            For col As Integer = 0 To data.Columns.Count - 1
                stWriter.WriteLine(data.Columns(col).ColumnName & "=" & data.Rows(row).Item(col).ToString)
            Next
            stWriter.WriteLine()
        Next

        stWriter.Close()
    End Sub
End Class
