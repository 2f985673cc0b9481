' Declares the callbacks a mail-sending error dialog uses to request and report mail.
Imports Logging

Public Interface IDelegates
    Sub mailSend()
    Sub mailFailure(message As String)
    Sub sendEmail(sendScreenshot As Boolean, sendDefaultLogfile As Boolean, sendErrorLogfile As Boolean)
End Interface
