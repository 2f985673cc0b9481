''' <summary>
''' Simple Factory to get Singletons for AutoLogger<of t>
''' </summary>
''' <typeparam name="t"></typeparam>
''' <remarks>
''' Auto-Scanner-Factory
''' </remarks>
Public Class AutoLoggerFactory(Of t)

    ''' <summary>
    ''' Shared fields of a generic class exist once per type argument, so there is one
    ''' AutoLogger per t.
    ''' </summary>
    Private Shared instance As AutoLogger(Of t) = Nothing

    'method to get singleton instance
    Public Shared Function getAutoLogger(ByVal name As Type) As AutoLogger(Of t)
        ' name is used only on the first call; later calls return the first instance whatever
        ' name they pass.
        If instance Is Nothing Then
            instance = New AutoLogger(Of t)(IWRLogManager.getInstance.getLogger(name), IWRLogManager.getInstance.getErrorLogger(name))
        End If
        Return instance
    End Function
End Class
