' Loads scanner implementations from assembly files at run time through one lazily created shared
' instance; getScanner returns an instance of the first exported type implementing an interface
' named IScanner.
Imports Logging
Imports ScannerInterface
Imports System.Reflection

Public Class ScannerFactory

    Private Shared instance As ScannerFactory

    Private Sub New()
    End Sub

    Public Shared Function getInstance() As ScannerFactory
        If instance Is Nothing Then
            instance = New ScannerFactory()
        End If
        Return instance
    End Function

    Public Function getScanner(path As String) As IScanner
        Dim scriptTap As IScanner = Nothing
        Dim asm = Assembly.LoadFile(path)
        For Each exportedType In asm.GetExportedTypes()
            For Each iface In exportedType.GetInterfaces()
                ' Matches by interface name only; Nothing is returned when no type qualifies.
                If iface.Name = "IScanner" Then
                    scriptTap = CType(asm.CreateInstance(exportedType.FullName), IScanner)
                    Exit For
                End If
            Next
            If scriptTap IsNot Nothing Then
                Exit For
            End If
        Next

        Return scriptTap
    End Function

End Class
