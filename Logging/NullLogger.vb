''' <summary>
''' defines the log behaviour if no proper logger
''' has been supplied
''' </summary>
''' <remarks></remarks>
Public Class NullLogger
    Implements ILogAbstract

    ''' <summary>
    ''' Every member does nothing: entries, exceptions passed to Error and level changes are all
    ''' dropped without error.
    ''' </summary>
    Public Sub DebugFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.DebugFormat
        'IWR_GESP-420 nullLogger kann gar nichts loggen
    End Sub

    Public Sub ErrorFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.ErrorFormat
        'IWR_GESP-420 nullLogger kann gar nichts loggen
    End Sub

    Public Sub InfoFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.InfoFormat
        'IWR_GESP-420 nullLogger kann gar nichts loggen
    End Sub

    Public Sub [Error](message As Object, exception As Exception) Implements ILogAbstract.[Error]
        'IWR_GESP-420 nullLogger kann gar nichts loggen
    End Sub

    Public Sub setLogLevel(level As Short) Implements ILogAbstract.setLogLevel
        'IWR_GESP-420 nullLogger kann gar nichts loggen
    End Sub
End Class
