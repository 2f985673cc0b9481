Imports System.IO
Imports log4net
Imports log4net.Appender
Imports log4net.Core
Imports log4net.Layout
Imports log4net.Repository.Hierarchy

''' <summary>
''' The central log manager: hands out the loggers of the program and the program information
''' that the loggers and the error handler write. The log files lie under the user's local
''' application data, in the program's own folder: the default log and a separate error log.
''' </summary>
Public Class IWRLogManager

    Public Shared ReadOnly LOGLEVEL_DEBUG As Short = 1
    Public Shared ReadOnly LOGLEVEL_INFO As Short = 2
    Public Shared ReadOnly LOGLEVEL_ERROR As Short = 3

    Public Shared Property pVersion As String = ""
    Public Shared Property pLicense As String = ""
    Public Shared Property pProgrammname As String = ""
    Public Shared Property pKundenname As String = ""
    Public Shared Property pKundenort As String = ""
    Public Shared Property pHaendlername As String = ""

    Private Const ERROR_LOGGER As String = "ErrorLog."
    Private Shared instance As IWRLogManager
    Private Shared ReadOnly lockObject As New Object
    Private ReadOnly defaultLogPath As String
    Private ReadOnly errorLogPath As String

    Public Shared Function getInstance() As IWRLogManager
        SyncLock lockObject
            If instance Is Nothing Then instance = New IWRLogManager()
            Return instance
        End SyncLock
    End Function

    Private Sub New()
        Dim name As String = pProgrammname
        If String.IsNullOrEmpty(name) Then
            Dim entry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
            name = If(entry Is Nothing, "Logging", entry.GetName().Name)
        End If
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), name)
        defaultLogPath = Path.Combine(folder, name & ".log")
        errorLogPath = Path.Combine(folder, name & "_error.log")

        ' The repository is the one tied to this class's assembly, and getLogger and
        ' getErrorLogger ask for loggers from that same assembly, so every logger handed out lands
        ' in this hierarchy and its appenders.
        Dim hierarchy As Hierarchy = CType(LogManager.GetRepository(GetType(IWRLogManager).Assembly), Hierarchy)
        Dim defaultAppender As IAppender = createAppender("default", defaultLogPath)
        ' The root appender receives events from every logger in the repository, including the
        ' error loggers, because log4net loggers are additive by default, so error entries appear
        ' in the default log as well.
        hierarchy.Root.AddAppender(defaultAppender)
        hierarchy.Root.Level = Level.Info
        ' A logger named "ErrorLog" is, by log4net's dot-separated naming, the parent of each
        ' "ErrorLog.<type>" logger from getErrorLogger, so only those loggers also reach the error
        ' file.
        Dim errorRoot As Logger = CType(hierarchy.GetLogger(ERROR_LOGGER.TrimEnd("."c)), Logger)
        errorRoot.AddAppender(createAppender("error", errorLogPath))
        errorRoot.Level = Level.Info
        ' No configuration file is loaded, so the repository is marked configured here by hand.
        hierarchy.Configured = True
    End Sub

    Private Shared Function createAppender(name As String, file As String) As IAppender
        ' ActivateOptions must run on the layout and the appender for their properties to take
        ' effect.
        Dim layout As New PatternLayout("%date [%thread] %-5level %logger - %message%newline%exception")
        layout.ActivateOptions()
        Dim appender As New RollingFileAppender()
        appender.Name = name
        appender.File = file
        appender.AppendToFile = True
        ' Rolling is by size: when the file passes 5MB it is renamed with a numbered suffix, up to
        ' five backups, and the oldest is dropped.
        appender.RollingStyle = RollingFileAppender.RollingMode.Size
        appender.MaxSizeRollBackups = 5
        appender.MaximumFileSize = "5MB"
        appender.StaticLogFileName = True
        ' MinimalLock holds the file only while writing, so other processes can open it between
        ' writes.
        appender.LockingModel = New FileAppender.MinimalLock()
        appender.Layout = layout
        appender.ActivateOptions()
        Return appender
    End Function

    Public Function getLogger(type As Type) As ILogAbstract
        ' The logger is named by the type's full name and inherits level Info from the root unless
        ' it is changed.
        Return New LoggerWrapper(LogManager.GetLogger(GetType(IWRLogManager).Assembly, type))
    End Function

    Public Function getErrorLogger(type As Type) As ILogAbstract
        ' A type named Demo.Main gets the logger "ErrorLog.Demo.Main".
        Return New LoggerWrapper(LogManager.GetLogger(GetType(IWRLogManager).Assembly, ERROR_LOGGER & type.FullName))
    End Function

    Public Sub setLoggingLevel(logger As ILogAbstract, level As Short)
        logger.setLogLevel(level)
    End Sub

    ''' <summary>The folder that holds the default log and the error log.</summary>
    Public ReadOnly Property LogFolder As String
        Get
            Return Path.GetDirectoryName(defaultLogPath)
        End Get
    End Property

    ''' <summary>The default log file, "" when none has been written.</summary>
    Public Function getDefaultLogPath(dummy As String) As String
        ' The argument is not read; the result is "" whenever the file does not exist.
        Return If(File.Exists(defaultLogPath), defaultLogPath, "")
    End Function

    ''' <summary>The error log file, "" when none has been written.</summary>
    Public Function getErrorLogPath(dummy As String) As String
        Return If(File.Exists(errorLogPath), errorLogPath, "")
    End Function
End Class
