' Replaces the contents of an existing file with a list of strings, writing a line break after
' every entry except the last, so the file has no trailing newline.
Imports System.IO

Namespace Utilities
Public Class LineWriter

    Public Overridable Sub Write(ByVal list As IList(Of String))
        If File.Exists(path) = False Then
            Throw New ArgumentException(String.Format("Die Datei {0} wurde nicht gefunden!", path))
        End If

        If ds IsNot Nothing Then
            ds.Close()
        End If

        ' FileMode.Create truncates the file, and the writer is closed in Finally even when a
        ' write throws.
        ds = New StreamWriter(New FileStream(path, FileMode.Create))

        Try
            If list.Count > 1 Then
                For i As Integer = 0 To list.Count - 2
                    ds.WriteLine(list(i))
                Next
            End If

            If list.Count > 0 Then
                ds.Write(list(list.Count - 1))
            End If
        Finally
            If (Not ds Is Nothing) Then
                ds.Close()
            End If
        End Try
    End Sub

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Private path As String
    Private ds As StreamWriter
End Class
End Namespace
