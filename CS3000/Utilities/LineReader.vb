Imports System.IO

Namespace Utilities
Public Class LineReader

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    Public Overridable Function Read() As IList(Of String)
        ' The file must exist; an ArgumentException is thrown otherwise.
        If File.Exists(path) = False Then
            Throw New ArgumentException(String.Format("Die Datei {0} wurde nicht gefunden!", path))
        End If

        If ds IsNot Nothing Then
            ds.Close()
        End If

        ds = New StreamReader(New FileStream(path, FileMode.Open))

        Try
            Dim result As New List(Of String)
            Dim line As String
            line = ds.ReadLine()

            ' Empty lines are skipped; reading goes on to the end of the file.
            While line IsNot Nothing
                If line <> "" Then result.Add(line)
                line = ds.ReadLine()
            End While

            Return result
        Finally
            If ds IsNot Nothing Then
                ds.Close()
            End If
        End Try
    End Function

    Private path As String
    Private ds As StreamReader
End Class
End Namespace
