' Replaces the contents of an existing text file with the given lines. A line break separates each
' pair of lines, but none follows the last, so LineReader reads back the same lines as long as
' none is empty.
Imports System.IO

Namespace Utilities
Public Class LineWriter
    Private path As String
    Private ds As StreamWriter

    Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Overridable Sub Write(ByVal list As IList(Of String))
        ' The file must already exist; FileMode.Create then truncates it.
        If Not File.Exists(path) Then Throw New ArgumentException(String.Format("Die Datei {0} wurde nicht gefunden!", path))
        If Not ds Is Nothing Then ds.Close()
        ds = New StreamWriter(New FileStream(path, FileMode.Create))
        Try
            If list.Count > 1 Then
                For i As Integer = 0 To list.Count - 2 Step 1 'Alle ausgenommen der letzte schreiben
                    ds.WriteLine(list(i))
                Next
            End If
            ' An empty list leaves the file empty.
            If list.Count > 0 Then
                ds.Write(list(list.Count - 1))  'Letzte Zeile schreiben
            End If
        Finally
            If Not ds Is Nothing Then ds.Close()
        End Try
    End Sub
End Class
End Namespace
