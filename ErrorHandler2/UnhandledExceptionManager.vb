' Handles unhandled Windows Forms UI-thread exceptions: it logs them, optionally takes a
' screenshot, and hands them to an ErrorProcessor. It can then show an error dialog and optionally
' end the process. The constructor only stores the flags, and AddHandler must be called afterwards
' to register the handler. The class also implements IDelegates, so mail requests reach the shared
' ErrorProcessor through sendEmail and outcomes are reported to the user through mailSend and
' mailFailure.
Imports System
Imports System.Threading
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Reflection
Imports Logging

Public Class UnhandledExceptionManager
    Implements IDelegates

    ''' <summary>
    ''' The loggers are created when the object is constructed, before the constructor body runs.
    ''' </summary>
    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    Private errorLogger As ILogAbstract = logmanager.getErrorLogger(Me.GetType)

    Private showDialog As Boolean
    Private takeScreenshot As Boolean
    Private sendDefaultLogfile As Boolean
    Private sendErrorLogfile As Boolean
    Private sendScreenshot As Boolean
    Private ignoreDebugErrors As Boolean
    Private killAppOnException As Boolean
    Private errProcessor As ErrorProcessor

    Public Sub New(ByVal showDialog As Boolean, ByVal takeScreenshot As Boolean, ByVal sendDefaultLogfile As Boolean, ByVal sendErrorLogfile As Boolean, ByVal sendScreenshot As Boolean, ByVal ignoreDebugErrors As Boolean, ByVal killAppOnException As Boolean, ByRef errProcessor As ErrorProcessor)
        Me.showDialog = showDialog
        Me.takeScreenshot = takeScreenshot
        Me.sendScreenshot = sendScreenshot
        Me.sendDefaultLogfile = sendDefaultLogfile
        Me.sendErrorLogfile = sendErrorLogfile
        Me.errProcessor = errProcessor
        Me.ignoreDebugErrors = ignoreDebugErrors
        Me.killAppOnException = killAppOnException
    End Sub

    Public Sub [AddHandler]()
        ' This runs before the debugger check, so it happens even when registration is skipped.
        ErrorProcessor.getParentAssembly()

        ' With a debugger attached and ignoreDebugErrors set, no handler is registered, so
        ' exceptions keep their default handling.
        If ignoreDebugErrors Then
            If System.Diagnostics.Debugger.IsAttached Then
                Return
            End If
        End If
        ' Delegates for the same method on the same instance compare equal, so removing first
        ' keeps repeated AddHandler calls from registering twice.
        RemoveHandler Application.ThreadException, New Threading.ThreadExceptionEventHandler(AddressOf ThreadExceptionHandler)
        AddHandler Application.ThreadException, New Threading.ThreadExceptionEventHandler(AddressOf ThreadExceptionHandler)
    End Sub

    Public Sub ThreadExceptionHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        ' Logging or parsing failures are caught here so the dialog and kill steps below still
        ' run.
        Try
            errorLogger.Error("Ein Unbehandelter Fehler ist aufgetreten:", e.Exception)

            If takeScreenshot Then
                errProcessor.TakeScreenshot()
            End If

            ' The dialog below reads errProcessor.LocalizedException after this call.
            errProcessor.ParseException(e.Exception, Nothing)
        Catch ex As Exception
            errorLogger.Error("ExceptionHandling: beim Loggen der Exception ist ein Fehler aufgetreten", ex)
        End Try

        If showDialog Then
            Dim unhandledExceptionDialog As New ErrorMessageDialog(Me,
                                                                   ErrorMessageDialog.ErrorImage.StopSign,
                                                                   ErrorMessageDialog.ErrorButtons.OK,
                                                                   My.Resources.ErrorDetails.UnhandledExceptionMessage,
                                                                   My.Resources.ErrorDetails.UnhandledExceptionMeaning,
                                                                   My.Resources.ErrorDetails.UnhandledExceptionAction,
                                                                   errProcessor.LocalizedException,
                                                                   Logging.IWRLogManager.pProgrammname)
            ' The dialog is modal, so the kill step waits until the user closes it.
            unhandledExceptionDialog.ShowDialog()
        End If

        ' When the flag is false, the handler returns and the application's message loop keeps
        ' running.
        If killAppOnException Then
            Process.GetCurrentProcess.Kill()
            Application.Exit()
        End If
    End Sub


    Public Sub mailFailure(ByVal message As String) Implements IDelegates.mailFailure
        ' The error is logged with the type and method name as a prefix before the user sees the
        ' message box.
        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), MethodInfo.GetCurrentMethod(), "Fehler beim Senden der ServiceMail: " + message)
        MsgBox(My.Resources.ErrorDetails.ErrorMailFailure & Environment.NewLine & message)
    End Sub

    Public Sub mailSend() Implements IDelegates.mailSend
        MsgBox(My.Resources.ErrorDetails.ErrorMailSuccessful)
    End Sub

    ''' <summary>
    ''' The arguments shadow the same-named fields, so this uses the caller's choices, not the
    ''' constructor flags.
    ''' </summary>
    Public Sub sendEmail(sendScreenshot As Boolean, sendDefaultLogfile As Boolean, sendErrorLogfile As Boolean) Implements IDelegates.sendEmail
        errProcessor.sendServiceEmail(sendScreenshot, sendDefaultLogfile, sendErrorLogfile, Me)
    End Sub

End Class
