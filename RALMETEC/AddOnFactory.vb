Imports AddOnInterface
Imports System.Reflection

Public Class AddOnFactory
    ' Singleton Pattern
    Private Shared instance As AddOnFactory
    Private Sub New()

    End Sub
    ''' <summary>
    ''' Created on the first call. Every later call returns the same instance.
    ''' </summary>
    Public Shared Function getInstance() As AddOnFactory
        If AddOnFactory.instance Is Nothing Then
            AddOnFactory.instance = New AddOnFactory()
        End If

        Return AddOnFactory.instance
    End Function

    ' Reflection
    Public Function getAddOn(path As String) As IAddOn
        ' Assembly.LoadFile needs an absolute path. The result stays Nothing if no public type
        ' implements an interface named IAddOn.
        Dim a As IAddOn = Nothing

        ' Alle Klassen eines Assemblies
        Dim assembly As Assembly = System.Reflection.Assembly.LoadFile(path)
        Dim types As Type() = assembly.GetExportedTypes()

        For Each exportedType As Type In types
            ' Suche alle Schnittstellen der Klasse
            Dim interfaces As Type() = exportedType.GetInterfaces()
            ' Matched by name, but abstract types and instances that are not this IAddOn are
            ' skipped. The first matching type wins.
            For Each interfaceType As Type In interfaces
                ' Suche die Schnittstelle für Addon ....
                If interfaceType.Name = "IAddOn" AndAlso Not exportedType.IsAbstract Then
                    ' Klasse von IAddOn ableiten und instanzieren ..
                    a = TryCast(assembly.CreateInstance(exportedType.FullName), IAddOn)
                    Exit For
                End If
            Next
            If a IsNot Nothing Then
                ' Suche abbrechen
                Exit For
            End If
        Next

        Return a
    End Function


End Class
