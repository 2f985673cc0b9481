Imports log4net
Imports log4net.Core
Imports log4net.Repository.Hierarchy

''' <summary>
''' wraps an original log4b.ILoggClass. May manipulate the underlying
''' logger heerarchy to disable log-levels of lesser importance.
''' </summary>
''' <remarks></remarks>
Public Class LoggerWrapper
    Implements ILogAbstract

    Private logger As ILog
    ''' <summary>
    ''' The flag belongs to each wrapper instance, so each wrapper writes the version line on
    ''' its own first entry.
    ''' </summary>
    Private licenseInfo As Boolean = False

    Sub New(ByRef logger As ILog)
        Me.logger = logger
    End Sub

    Public Sub DebugFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.DebugFormat
        ' The flag takes the result of logLicenseInfo, so debug calls keep retrying until
        ' pVersion is set.
        If (Not licenseInfo) Then
            licenseInfo = logLicenseInfo()
        End If
        logger.DebugFormat(format, arg0, arg1, arg2)
    End Sub

    Public Sub ErrorFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.ErrorFormat
        If (Not licenseInfo) Then
            ' The flag is set before the attempt, so no later call retries, even when nothing
            ' was written.
            licenseInfo = True
            logLicenseInfo()
        End If
        logger.ErrorFormat(format, arg0, arg1, arg2)
    End Sub

    Public Sub InfoFormat(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object) Implements ILogAbstract.InfoFormat
        If (Not licenseInfo) Then
            licenseInfo = True
            logLicenseInfo()
        End If
        logger.InfoFormat(format, arg0, arg1, arg2)
    End Sub
    ''' <summary>
    ''' Writes an error specifying an exception
    ''' </summary>
    ''' <param name="message">to be printed</param>
    ''' <param name="exception">responsible</param>
    ''' <remarks></remarks>
    Public Sub [Error](message As Object, exception As Exception) Implements ILogAbstract.[Error]
        If (Not licenseInfo) Then
            licenseInfo = True
            logLicenseInfo()
        End If

        logger.Error(message, exception)
    End Sub

    ''' <summary>
    ''' Sets the level of the underlying logger
    ''' </summary>
    ''' <param name="level"></param>
    ''' <remarks></remarks>
    Public Sub setLogLevel(ByVal level As Short) Implements ILogAbstract.setLogLevel
        ' This assumes the log4net repository is a Hierarchy. The level set here overrides one
        ' inherited from parent loggers, and any other level value leaves it unchanged.
        Dim log As Logger = CType(logger.Logger, Logger)

        If (level = IWRLogManager.LOGLEVEL_DEBUG) Then
            log.Level() = log4net.Core.Level.Debug
        ElseIf (level = IWRLogManager.LOGLEVEL_ERROR) Then
            log.Level() = log4net.Core.Level.[Error]
        ElseIf (level = IWRLogManager.LOGLEVEL_INFO) Then
            log.Level() = log4net.Core.Level.Info
        End If
    End Sub

    ''' <summary>
    ''' set logging level to info and print license info then
    ''' </summary>
    ''' <returns>true, if license info has been logged, false otherwise</returns>
    ''' <remarks></remarks>
    Private Function logLicenseInfo() As Boolean

        If (IWRLogManager.pVersion = String.Empty) Then
            ' no IWRLogManager infrastructure used for logging, set pVersion in IWRLogManager or configure spring accordingly.
            Return False
        Else
            Dim logger2 As Logger = CType(logger.Logger, Logger)
            ' The level is set to Info for this one entry so that the version line is written
            ' even when the logger is set to Error, then restored. Restoring Nothing makes the
            ' logger inherit its level again.
            Dim origLevel As Level = logger2.Level()
            logger2.Level() = Level.Info
            logger.Info("version: " + IWRLogManager.pVersion + " licence: " + IWRLogManager.pLicense)
            logger2.Level() = origLevel
            Return True
        End If

    End Function
End Class
