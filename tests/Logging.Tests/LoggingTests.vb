Imports System.IO
Imports Xunit

Public Class LoggingTests
    <Fact>
    Public Sub LoggedLineLandsInTheDefaultLog()
        ' The logger and the default log path below both come from this manager, so the assertions
        ' read the same file the logger writes.
        Dim manager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance()
        Dim logger As Logging.ILogAbstract = manager.getLogger(GetType(LoggingTests))
        ' The whole file is read back, so a fresh GUID keeps lines left by earlier runs from
        ' satisfying the check.
        Dim marker As String = Guid.NewGuid().ToString()
        logger.InfoFormat("{0} {1} {2}", "test", marker, "")
        Dim path As String = manager.getDefaultLogPath("")
        Assert.NotEqual("", path)
        Assert.Contains(marker, File.ReadAllText(path))
    End Sub

    <Fact>
    Public Sub ErrorLoggerWritesTheErrorLogAtErrorLevel()
        Dim manager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance()
        Dim logger As Logging.ILogAbstract = manager.getErrorLogger(GetType(LoggingTests))
        ' The level is raised to error first: the Info line below must then be dropped while the
        ' Error line is written, and the two GUIDs tell them apart.
        manager.setLoggingLevel(logger, Logging.IWRLogManager.LOGLEVEL_ERROR)
        Dim hidden As String = Guid.NewGuid().ToString()
        Dim shown As String = Guid.NewGuid().ToString()
        logger.InfoFormat("{0}{1}{2}", hidden, "", "")
        logger.Error(shown, New InvalidOperationException("x"))
        Dim text As String = File.ReadAllText(manager.getErrorLogPath(""))
        Assert.Contains(shown, text)
        ' The hidden marker's absence proves the level filter works, not merely that the file
        ' exists.
        Assert.DoesNotContain(hidden, text)
    End Sub
End Class
