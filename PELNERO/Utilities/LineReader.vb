' Reads a text file into a list of lines, stopping at the first empty line or at end of file, so
' lines after a blank line are never returned.
Imports System.IO

Namespace Utilities
Public Class LineReader
    Private path As String
    Private ds As StreamReader

    Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Overridable Function Read() As IList(Of String)
        ' A missing file surfaces as ArgumentException.
        If Not File.Exists(path) Then Throw New ArgumentException(String.Format("Die Datei {0} wurde nicht gefunden!", path))
        If Not ds Is Nothing Then ds.Close()
        ds = New StreamReader(New FileStream(path, FileMode.Open))
        Try
            Dim lines As New List(Of String)
            Dim line As String = ds.ReadLine
            While Not String.IsNullOrEmpty(line)
                lines.Add(line)
                line = ds.ReadLine
            End While
            Return lines
        Finally
            ' The Finally block closes the stream even when reading throws.
            If Not ds Is Nothing Then ds.Close()
        End Try
    End Function
End Class

End Namespace
