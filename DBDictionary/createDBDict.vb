' Builds a string-keyed dictionary of fixed-capacity, single-type value containers sized by a line
' count. DBDictionaryFactory.getDictionary must be called first: it records the count, and each
' later getDataContainer call gives the new DataContainer that same count as its capacity.
' Containers reject elements whose runtime type differs from their declared type.
Option Explicit On
Imports System.Data.OleDb

Public Class DataContainer
    Private typ As Type
    Private elements As ArrayList
    ''' <summary>
    ''' Capacity fixed at construction; addElement and addRange refuse to grow the list past it, and
    ''' getElement checks indexes against it.
    ''' </summary>
    Private count As Integer
    ''' <summary>
    ''' Only stored and returned by getLimit; nothing here checks it.
    ''' </summary>
    Private limit As Integer

    Sub New(ByVal typ As Type, ByVal count As Integer, ByVal limit As Integer)
        Me.typ = typ
        Me.count = count
        Me.limit = limit
        elements = New ArrayList(count)
    End Sub

    Public Function getTyp() As Type
        Return typ
    End Function

    Public Function getElement(ByVal index As Integer) As Object
        If index >= 0 And index < count Then
            Return elements.Item(index)
        Else
            Throw New IndexOutOfRangeException("Der Index war ausserhalb des gültigen Bereichs")
        End If
    End Function

    Public Sub addElement(ByRef element As Object)
        If elements.Count < count Then
            ' Exact runtime type match, so an instance of a subclass of typ is rejected.
            If element.GetType().Equals(typ) Then
                elements.Add(element)
            Else
                Throw New InvalidOperationException("Der Typ von element entpricht nicht dem festgelegten Typ des Containers")
            End If
        Else
            Throw New IndexOutOfRangeException("Die Elementliste ist voll")
        End If
    End Sub

    Public Function getSize() As Integer
        Return count
    End Function

    Public Function getLimit() As Integer
        Return limit
    End Function

    Public Sub addRange(ByRef element As Array)
        If element Is Nothing Then
            Throw New ArgumentException("Das Elementen-Array ist Nothing.")
        End If
        ' Example: capacity 5 with 2 already stored accepts an array of length 3 (2 + 3 = 5) but
        ' not 4.
        If elements.Count + element.Length <= count Then
            Dim containsValue As Boolean = False
            Dim i As Integer
            For i = 0 To element.Length - 1
                If Not element(i) Is Nothing Then
                    containsValue = True
                    ' Nothing entries skip the type check; the first mismatch exits the loop
                    ' early, leaving i below element.Length.
                    If Not element(i).GetType().Equals(typ) Then Exit For
                End If
            Next
            ' i equals element.Length only if the loop completed; an array of only Nothing entries
            ' is also accepted and added.
            If (containsValue AndAlso i = element.Length) Or Not containsValue Then
                elements.AddRange(element)
            Else
                Throw New InvalidOperationException("Der Typ der Elemente entspricht nicht dem festgelegten Typ.")
            End If
        Else
            Throw New IndexOutOfRangeException("Das Array enthält zuviele Elemente.")
        End If
    End Sub
End Class

Public Class DBDictionary
    Inherits Dictionary(Of String, DataContainer)
    Private lineCount As Integer

    Sub New(ByVal lineCount As Integer)
        Me.lineCount = lineCount
    End Sub

    ReadOnly Property getLineCount() As Integer
        Get
            Return lineCount
        End Get
    End Property
End Class

Public Class DBDictionaryFactory
    Sub New()
        lastCount = -1
    End Sub

    Private lastCount As Integer

    Public Function getDictionary(ByVal count As Integer) As DBDictionary
        If count > 0 Then
            lastCount = count
            Return New DBDictionary(count)
        Else
            Throw New ArgumentException("Die Anzahl der Elemente muss > 0 sein")
        End If
    End Function

    Public Function getDataContainer(ByVal typ As Type, ByVal limit As Integer) As DataContainer
        ' -1 is the constructor's marker that getDictionary has not yet succeeded.
        If (lastCount = -1) Then
            Throw New InvalidOperationException("Es wurde keine Dictionary geholt, bevor ein DataContainer geholt wurde.")
        End If
        Return New DataContainer(typ, lastCount, limit)
    End Function

End Class
