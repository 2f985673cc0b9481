''' <summary>
''' Logger Interface
''' </summary>
''' <remarks></remarks>
Public Interface ILogAbstract
    ''' <summary>
    ''' Each format method takes exactly three arguments, matching the target, method and detail
    ''' parts that AutoLogger's aspects pass.
    ''' </summary>
    Sub DebugFormat(format As String, arg0 As Object, arg1 As Object, arg2 As Object)
    Sub ErrorFormat(format As String, arg0 As Object, arg1 As Object, arg2 As Object)
    Sub InfoFormat(format As String, arg0 As Object, arg1 As Object, arg2 As Object)
    Sub [Error](message As Object, exception As Exception)
    Sub setLogLevel(level As Short)
End Interface
