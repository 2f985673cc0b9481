' Handles caught exceptions: each handleException call has the shared ErrorProcessor build both
' report texts. When dialogs are enabled, it optionally captures the screen and shows
' ErrorMessageDialog with the localized text. As the IDelegates implementation, it forwards email
' requests to ErrorProcessor.sendServiceEmail, passing itself, and shows the mail outcome reported
' back in message boxes.
Imports Logging
Public Class HandledExceptionManager
    Implements IDelegates

    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance

    ' Das Logger-Objekt fürs Application-Logging
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)

    ' Das Logger-Objekt fürs Error-Logging
    Private errorLogger As Logging.ILogAbstract = logmanager.getErrorLogger(Me.GetType)

    Private showDialog As Boolean
    Private takeScreenshot As Boolean
    Private sendDefaultLogfile As Boolean
    Private sendErrorLogfile As Boolean
    Private sendScreenshot As Boolean
    Private killAppOnException As Boolean

    ''' <summary>
    ''' Same instance that HandlerManager.init gives the unhandled manager, so its report texts and
    ''' screenshot path are shared between both.
    ''' </summary>
    Private errProcessor As ErrorProcessor

    'Konstruktor    
    Public Sub New(ByVal showDialog As Boolean, _
                   ByVal takeScreenshot As Boolean, _
                   ByVal sendDefaultLogfile As Boolean, _
                   ByVal sendErrorLogfile As Boolean, _
                   ByVal sendScreenshot As Boolean, _
                   ByVal killAppOnException As Boolean, _
                   ByRef errProcessor As ErrorProcessor)

        Me.showDialog = showDialog
        Me.takeScreenshot = takeScreenshot
        Me.sendScreenshot = sendScreenshot
        Me.sendDefaultLogfile = sendDefaultLogfile
        Me.sendErrorLogfile = sendErrorLogfile
        Me.errProcessor = errProcessor
        Me.killAppOnException = killAppOnException

    End Sub

    ''' <summary>
    ''' ParseException runs first so LocalizedException is ready for the dialog. TakeScreenshot
    ''' rethrows, so a failed capture ends the call before any dialog appears. With showDialog
    ''' False, the function falls through and returns the default DialogResult.
    ''' </summary>
    Public Overloads Function handleException(ByVal message As String, _
                                    ByVal meaning As String, _
                                    ByVal action As String, _
                                    ByRef exceptionObject As Exception, _
                                    ByVal buttons As ErrorMessageDialog.ErrorButtons) As DialogResult

        ' Process exceptions
        errProcessor.ParseException(exceptionObject, message)

        If Me.showDialog Then
            If Me.takeScreenshot Then errProcessor.TakeScreenshot()
            Dim errdlg As New ErrorMessageDialog(Me, ErrorMessageDialog.ErrorImage.Exclamation, buttons, message, meaning, action, errProcessor.LocalizedException, Logging.IWRLogManager.pProgrammname)
            Return errdlg.ShowDialog()

        End If

    End Function

    ''' <summary>
    ''' Passes Nothing as the exception, so the report holds no exception section; the Object
    ''' arguments are converted to String at run time.
    ''' </summary>
    Public Overloads Sub handleException(ByVal message As Object, ByVal meaning As Object, ByVal action As Object)
        handleException(message, meaning, action, Nothing, ErrorMessageDialog.ErrorButtons.OK)
    End Sub

    ''' <summary>
    ''' For calls from COM objects only!
    ''' </summary>
    ''' <param name="message"></param>
    ''' <param name="meaning"></param>
    ''' <param name="action"></param>
    ''' <param name="exceptionObject"></param>
    ''' <remarks></remarks>
    Public Overloads Sub handleException(ByVal message As Object, ByVal meaning As Object, ByVal action As Object, ByRef exceptionObject As Object)
        handleException(message, meaning, action, exceptionObject, ErrorMessageDialog.ErrorButtons.OK)
    End Sub

    ''' <summary>
    ''' Called back from ErrorProcessor.mailSendCompleted or from its Catch; logs the failure before
    ''' showing it.
    ''' </summary>
    Public Overloads Sub mailFailure(ByVal message As String) Implements IDelegates.mailFailure
        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), System.Reflection.MethodBase.GetCurrentMethod(), "Fehler beim Senden der ServiceMail: " + message)
        MsgBox(My.Resources.ErrorDetails.ErrorMailFailure & Environment.NewLine & message)
    End Sub

    Public Overloads Sub mailSend() Implements IDelegates.mailSend
        MsgBox(My.Resources.ErrorDetails.ErrorMailSuccessful)
    End Sub

    ''' <summary>
    ''' Uses the flags passed in, not the ones stored by the constructor.
    ''' </summary>
    Public Overloads Sub sendEmail(ByVal sendScreenshot As Boolean, ByVal sendDefaultLogfile As Boolean, ByVal sendErrorLogfile As Boolean) Implements IDelegates.sendEmail
        errProcessor.sendServiceEmail(sendScreenshot, sendDefaultLogfile, sendErrorLogfile, Me)
    End Sub

End Class
