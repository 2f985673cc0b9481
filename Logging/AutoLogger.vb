' Wraps any object in a Spring.NET proxy that logs its method calls through two advices:
' AfterMethodCallAspect writes a trace line to the normal logger once a call returns, and
' ThrowsCallAspect writes the failed call and its exception to the error logger. addAutoLogging
' reads the logging type and level when it builds the proxy. Set TheLoggingType and TheLogLevel
' before calling it, because changing them later leaves existing proxies unchanged. All three
' logging types write after the call has returned and differ only in which details the message
' carries.
Imports System.Reflection
Imports System.Text
Imports Spring.Aop.Framework


''' <summary>
''' Proxy factory to wrap non-spring aware object instances within Aspect
''' of concern
''' </summary>
''' <typeparam name="t">contract</typeparam>
''' <remarks>Kniffliges C#-Pattern in VB zu übersetzen 
''' siehe http://stackoverflow.com/questions/5182467/how-do-i-translate-this-c-sharp-generic-to-vb-generic-code
''' </remarks>
''' <example>Calling the automatic logging facility for average developers
''' <code>
''' Dim instance2 As IDataBaseService = AutoLoggerFactory(Of IDataBaseService).getAutoLogger(GetType(IDataBaseService)).addAutoLogging(instance)
''' </code> 
Public Class AutoLogger( Of t )
    Private logger As ILogAbstract
    Private errorLogger As ILogAbstract
    ''' <summary>
    ''' Defaults to AROUND mode, which logs the argument list and the return value.
    ''' </summary>
    Private loggingType As Short = SCANNER_LOG_AROUND
    Private loglevel As Short = IWRLogManager.LOGLEVEL_DEBUG
    ''' <summary>
    ''' These values are compared in AfterReturning. A loggingType that matches none of them makes
    ''' successful calls log nothing.
    ''' </summary>
    Public Shared SCANNER_LOG_BEFORE As Short = 0
    Public Shared SCANNER_LOG_AROUND As Short = 1
    Public Shared SCANNER_LOG_AFTER As Short = 2

    ''' <summary>
    ''' Es stehen SCANNER_LOG_BEFORE und SCANNER_LOG_AFTER zur Verfügung
    ''' </summary>
    ''' <value>type of logging</value>
    ''' <remarks></remarks>
    Public Property TheLoggingType() As Object
        Get
            Return loggingType
        End Get
        Set(value As Object)
            ' The Object value is implicitly converted to Short, so a value that cannot be
            ' converted throws here rather than later when logging.
            loggingType = value
        End Set
    End Property
    ''' <summary>
    ''' Loglevel = [debug|info|error]
    ''' </summary>
    ''' <value>IWRLogManager.LOGLEVEL_DEBUG</value>
    ''' <remarks></remarks>
    Public Property TheLogLevel() As Object
        Get
            Return loglevel
        End Get
        Set(value As Object)
            loglevel = value
        End Set
    End Property

    ''' <summary>
    ''' logger receives trace lines for calls that return, and errorLogger receives calls that
    ''' throw, together with their exception.
    ''' </summary>
    Public Sub New(ByRef logger As ILogAbstract, ByRef errorLogger As ILogAbstract)
        Me.logger = logger
        Me.errorLogger = errorLogger
    End Sub

    ''' <summary>
    ''' Add aspect to provided lObjekt
    ''' </summary>
    ''' <param name="lobject"></param>
    ''' <returns>lobject t</returns>
    Public Function addAutoLogging(ByVal lobject As t) As t

        ' The proxy forwards each call to lobject and runs both advices around it.
        Dim pf As ProxyFactory = New ProxyFactory(lobject)
        pf.AddAdvice(New AfterMethodCallAspect(logger, loglevel, loggingType))
        pf.AddAdvice(New ThrowsCallAspect(errorLogger))

        ' Spring.NET's proxy implements the target's interfaces, so t should be an interface that
        ' lobject implements, as in the example; casting to a type the proxy does not implement
        ' throws InvalidCastException.
        Return CType(pf.GetProxy(), t)
    End Function

    ''' <summary>
    ''' Böse Aspect-Falle
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ThrowsCallAspect
        Implements Spring.Aop.IThrowsAdvice

        ''' <summary>
        ''' Holds the error logger only; the trace logger is never used here.
        ''' </summary>
        Private errorLogger As ILogAbstract

        Sub New(ByRef errorLogger As ILogAbstract)
            Me.errorLogger = errorLogger
        End Sub

        ''' <summary>
        ''' Spring calls this when the proxied method throws, and the exception still reaches the
        ''' caller afterwards. For example, target text Svc, method Load and args (5, Nothing) give
        ''' the message "Svc.Load(5 As System.Int32 ,(leer))".
        ''' </summary>
        Public Sub AfterThrowing(method As MethodInfo, args As Object(), target As Object, except As Exception) Implements Spring.Aop.IThrowsAdvice.AfterThrowing
            Dim argumentStrBuilder As New StringBuilder
            If Not args Is Nothing Then
                For i As Integer = 0 To args.Length - 1
                    If args(i) Is Nothing Then
                        argumentStrBuilder.Append("(leer)")
                    Else
                        argumentStrBuilder.Append(args(i).ToString())
                        argumentStrBuilder.Append(" As ")
                        argumentStrBuilder.Append(args(i).GetType().ToString())
                    End If
                    ' The separator goes only between arguments, not after the last one. A Nothing
                    ' or empty args array gives empty parentheses.
                    If (i < args.Length - 1) Then
                        argumentStrBuilder.Append(" ,")
                    End If
                Next
            End If
            errorLogger.Error(target.ToString() + "." + method.Name + "(" + argumentStrBuilder.ToString() + ")", except)
        End Sub
    End Class

    ''' <summary>
    ''' Aspect of interest 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AfterMethodCallAspect
        Implements Spring.Aop.IAfterReturningAdvice

        Private logger As ILogAbstract
        Private loglevel As Short
        Private loggingType As Short

        Sub New(ByRef logger As ILogAbstract, ByVal loglevel As Short, ByVal loggingType As Short)
            Me.logger = logger
            Me.loglevel = loglevel
            Me.loggingType = loggingType
        End Sub
        ''' <summary>
        ''' Aspect implementation
        ''' </summary>
        ''' <param name="returnValue">methods return value</param>
        ''' <param name="method">fgreader methode</param>
        ''' <param name="args">methods argument</param>
        ''' <param name="target">calling instance of methods owner</param>
        ''' <remarks></remarks>
        Public Sub AfterReturning(returnValue As Object, method As MethodInfo, args As Object(), target As Object) Implements Spring.Aop.IAfterReturningAdvice.AfterReturning
            Dim argumentStrBuilder As New StringBuilder()
            ' Replaced so the ToString calls below cannot fail on Nothing; a Nothing result
            ' therefore shows as (leer).
            If returnValue Is Nothing Then
                returnValue = "(leer)"
            End If

            ' AFTER mode logs only the target, the method name and the return value, with (...) in
            ' place of the arguments, so argumentStrBuilder stays empty.
            If (loggingType = SCANNER_LOG_AFTER) Then
                ' The level picks the logger method. A loglevel that matches none of the three
                ' constants writes nothing.
                If (loglevel = IWRLogManager.LOGLEVEL_DEBUG) Then
                    logger.DebugFormat("{0}.{1}(...) {2}", target.ToString(), method.Name, "hat " & returnValue.ToString() & " geliefert")
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_ERROR) Then
                    logger.ErrorFormat("{0}.{1}(...) {2}", target.ToString(), method.Name, "hat " & returnValue.ToString() & " geliefert")
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_INFO) Then
                    logger.InfoFormat("{0}.{1}(...) {2}", target.ToString(), method.Name, "hat " & returnValue.ToString() & " geliefert")
                End If
            ElseIf (loggingType = SCANNER_LOG_AROUND) Then
                ' Uses the same argument formatting as ThrowsCallAspect: each value is written as
                ' "value As type", Nothing becomes (leer), and entries are joined by " ,".
                If Not args Is Nothing Then
                    For i As Integer = 0 To args.Length - 1
                        If args(i) Is Nothing Then
                            argumentStrBuilder.Append("(leer)")
                        Else
                            argumentStrBuilder.Append(args(i).ToString())
                            argumentStrBuilder.Append(" As ")
                            argumentStrBuilder.Append(args(i).GetType().ToString())
                        End If
                        If (i < args.Length - 1) Then
                            argumentStrBuilder.Append(" ,")
                        End If
                    Next
                End If
                If (loglevel = IWRLogManager.LOGLEVEL_DEBUG) Then
                    ' With target text Svc, method Load, args ("a") and a Nothing result, this
                    ' writes "Svc.Load(a As System.String) aufgerufen, mit Rückgabewert: (leer)".
                    logger.DebugFormat("{0}.{1} {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen, mit Rückgabewert: " & returnValue.ToString())
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_ERROR) Then
                    logger.ErrorFormat("{0}.{1} {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen, mit Rückgabewert: " & returnValue.ToString())
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_INFO) Then
                    logger.InfoFormat("{0}.{1} {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen, mit Rückgabewert: " & returnValue.ToString())
                End If
            ElseIf (loggingType = SCANNER_LOG_BEFORE) Then

                ' BEFORE mode lists the arguments but not the return value. The line is still
                ' written after the call has returned, and a call that throws produces only
                ' ThrowsCallAspect's entry.
                If Not args Is Nothing Then
                    For i As Integer = 0 To args.Length - 1
                        If args(i) Is Nothing Then
                            argumentStrBuilder.Append("(leer)")
                        Else
                            argumentStrBuilder.Append(args(i).ToString())
                            argumentStrBuilder.Append(" As ")
                            argumentStrBuilder.Append(args(i).GetType().ToString())
                        End If
                        If (i < args.Length - 1) Then
                            argumentStrBuilder.Append(" ,")
                        End If
                    Next
                End If
                If (loglevel = IWRLogManager.LOGLEVEL_DEBUG) Then
                    logger.DebugFormat("{0}.{1}: {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen")
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_ERROR) Then
                    logger.ErrorFormat("{0}.{1}: {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen")
                ElseIf (loglevel = IWRLogManager.LOGLEVEL_INFO) Then
                    logger.InfoFormat("{0}.{1}: {2}", target.ToString(), method.Name & "(" & argumentStrBuilder.ToString() & ")", "aufgerufen")
                End If
            End If

        End Sub
    End Class
End Class
