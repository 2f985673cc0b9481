' Builds plain-text error reports for an exception, captures the primary screen, and mails a
' report with an optional screenshot and log files to a service address. ParseException fills two
' texts from getExceptionDetails, one under the current UI culture and one under German. The
' LocalizedException and DeveloperException properties and sendServiceEmail later read those
' texts. The report's assembly version and build date come from the shared parentAssembly, so
' getParentAssembly has to run before ParseException for those lines to hold values. Mail is sent
' asynchronously, and the outcome reaches the IDelegates object from the latest sendServiceEmail
' call through mailSendCompleted.
Imports System
Imports System.Text
Imports System.Net
Imports System.Net.Mail
Imports Logging

''' <summary>
''' Ver 1.0.0.2
''' </summary>

Public Class ErrorProcessor
    Const mailDefaultDomain As String = "service-desk.example"

    ''' <summary>
    ''' SMTP defaults for sendServiceEmail. Only host and port can be replaced from configuration;
    ''' the SSL flag, timeout and credentials are used exactly as these constants give them.
    ''' </summary>
    Const mailServer As String = "smtp.1und1.de"
    Const mailPort As Integer = 25
    Const mailSSLEnabled As Boolean = False
    ''' <summary>
    ''' Timeout in milliseconds: 1000 * 100 = 100,000 ms, i.e. 100 seconds.
    ''' </summary>
    Const mailResponseTimeMax As Integer = 1000 * 100
    Const mailUserName As String = "YOUR_SMTP_USER"
    Const mailUserPassword As String = "YOUR_SMTP_PASSWORD"

    ''' <summary>
    ''' Shared log manager instance; sendServiceEmail also asks it for the paths of the default and
    ''' error log files to attach.
    ''' </summary>
    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance

    ' Das Logger-Objekt fürs Application-Logging
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)

    ' Das Logger-Objekt fürs Error-Logging
    Private errorLogger As Logging.ILogAbstract = logmanager.getErrorLogger(Me.GetType)

    Private serviceEmailAdress As String
    ''' <summary>
    ''' Substring matched against each stack frame's declaring type full name; matching frames are
    ''' left out of the stack trace. Empty or Nothing keeps every frame.
    ''' </summary>
    Private ignoreStackFrames As String
    Private customerEmailAdress As String

    ''' <summary>
    ''' Nothing until TakeScreenshot saves an image, and reset to Nothing when a capture fails.
    ''' sendServiceEmail attaches the file only while it is set, and a successful capture stays set
    ''' for later emails too.
    ''' </summary>
    Private screenshotPath As String
    ''' <summary>
    ''' Both texts are set only by ParseException and stay Nothing before its first call; each call
    ''' replaces both.
    ''' </summary>
    Private localizedExceptionText As String
    Private developerExceptionText As String

    ''' <summary>
    ''' Callback target for the running mail send, read by mailSendCompleted.
    ''' </summary>
    Private delegates As IDelegates
    ''' <summary>
    ''' Created once and reused for every SmtpClient built in sendServiceEmail.
    ''' </summary>
    Private delegateMethod As SendCompletedEventHandler
    ''' <summary>
    ''' Shared by all instances; set by getParentAssembly and read for the version, build date and
    ''' frame file names in reports. While it is Nothing, those report parts hold the resulting
    ''' exception message instead.
    ''' </summary>
    Private Shared parentAssembly As Reflection.Assembly

    Public ReadOnly Property LocalizedException() As String
        Get
            Return localizedExceptionText
        End Get
    End Property

    Public ReadOnly Property DeveloperException() As String
        Get
            Return developerExceptionText
        End Get
    End Property

    'Konstruktor    
    Public Sub New(ByVal serviceEmail As String, _
                    ByVal ignoreStackFrames As String, _
                     ByVal customerEmail As String)

        ' Addresses are stored as given; nothing checks their format until MailAddress parses them
        ' when an email is built.
        serviceEmailAdress = serviceEmail
        customerEmailAdress = customerEmail
        Me.ignoreStackFrames = ignoreStackFrames
        screenshotPath = Nothing

    End Sub

    ''' <summary>
    ''' Copies the primary screen into a bitmap through the Win32 screen device context and saves it
    ''' as PNG in the application base directory, overwriting the previous capture. Any failure
    ''' clears screenshotPath and is rethrown to the caller.
    ''' </summary>
    Public Sub TakeScreenshot()
        Try
            Dim screenBounds As System.Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds

            ' Sized by Right and Bottom, which equal width and height when the primary screen
            ' starts at 0,0, e.g. 1920 x 1080.
            Using bitmap As New System.Drawing.Bitmap(screenBounds.Right, screenBounds.Bottom)
                Using bitmapGraphic As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bitmap)

                    ' GetDC with a zero window handle returns a device context for the whole
                    ' screen. The nested Try/Finally blocks release the bitmap's HDC first and the
                    ' screen DC second, even when BitBlt fails.
                    Dim winHDC As Integer = GetDC(0)
                    Try
                        Dim grHDC As System.IntPtr = bitmapGraphic.GetHdc
                        Try
                            BitBlt(grHDC.ToInt32, 0, 0, screenBounds.Right, screenBounds.Bottom, winHDC, 0, 0, 13369376)
                        Finally
                            ' The Graphics object cannot be drawn on while its HDC is held, so it
                            ' is released before the Using block disposes it.
                            bitmapGraphic.ReleaseHdc(grHDC)
                        End Try
                    Finally
                        ReleaseDC(0, winHDC)
                    End Try
                End Using

                ' The file name is the AppDomain friendly name plus .png, e.g. base directory
                ' C:\App\ and App.exe give C:\App\App.exe.png.
                screenshotPath = AppDomain.CurrentDomain.BaseDirectory & AppDomain.CurrentDomain.FriendlyName & ".png"
                bitmap.Save(screenshotPath, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Catch ex As Exception
            ' Clearing the path keeps sendServiceEmail from attaching a stale or half-written file
            ' after a failed capture.
            screenshotPath = Nothing
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stores the assembly the report describes. GetEntryAssembly is Nothing when the process was
    ''' started from unmanaged code, and then the assembly that called this method is used instead.
    ''' </summary>
    Public Shared Sub getParentAssembly()
        If Reflection.Assembly.GetEntryAssembly() Is Nothing Then
            parentAssembly = Reflection.Assembly.GetCallingAssembly()
        Else
            parentAssembly = Reflection.Assembly.GetEntryAssembly()
        End If
    End Sub

    ''' <summary>
    ''' The first pass uses the current UI culture. The second switches the UI culture to "de", so
    ''' resource labels resolved through it come out in German, and then restores the original
    ''' culture by name. Date formatting follows CurrentCulture, which is not changed, so the system
    ''' time reads the same in both texts.
    ''' </summary>
    Public Sub ParseException(ByRef ex As Exception, Optional ByVal message As String = Nothing)

        localizedExceptionText = Me.getExceptionDetails(ex, message)

        Dim culture As System.Globalization.CultureInfo = My.Application.UICulture()
        My.Application.ChangeUICulture("de")

        developerExceptionText = Me.getExceptionDetails(ex, message)

        My.Application.ChangeUICulture(culture.Name)

    End Sub

    ''' <summary>
    ''' Assembles the report as fixed blocks: customer and application data from IWRLogManager's
    ''' shared properties, then optional custom message, system time, domain, assembly version and
    ''' build date, then the exception and one level of inner exception. Each value that can throw
    ''' sits in its own Try whose Catch writes the caught message in place of the value, so one
    ''' failing read never stops the report.
    ''' </summary>
    Private Function getExceptionDetails(ByRef ex As Exception, Optional ByVal message As String = Nothing) As String

        Dim sb As New StringBuilder


        With sb

            ' Customer Information
            .Append(My.Resources.ErrorDetails.CustomerInformation)
            .Append(Environment.NewLine)
            .Append(Logging.IWRLogManager.pKundenname)
            .Append(Environment.NewLine)
            .Append(Logging.IWRLogManager.pKundenort)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.RetailerName)
            .Append(": ")
            .Append(Logging.IWRLogManager.pHaendlername)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.License)
            .Append(": ")
            .Append(Logging.IWRLogManager.pLicense)

            .Append(Environment.NewLine)
            .Append(Environment.NewLine)

            ' Application Information
            .Append(My.Resources.ErrorDetails.ApplicationInformation)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ApplicationName)
            .Append(": ")
            .Append(Logging.IWRLogManager.pProgrammname)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ApplicationVersion)
            .Append(": ")
            .Append(Logging.IWRLogManager.pVersion)

            ' Exceptions
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ExceptionInformation)
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)

            ' Custome Error Message
            If (message IsNot Nothing) Then
                .Append(My.Resources.ErrorDetails.ErrorMessage)
                .Append(": ")
                .Append(message)
            End If

            ' System Time
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.SystemTime)
            .Append(": ")
            .Append(System.DateTime.Now.ToLongDateString & " " & System.DateTime.Now.ToLongTimeString)

            ' Application Domain
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ApplicationDomain)
            .Append(": ")

            Try
                .Append(AppDomain.CurrentDomain.FriendlyName)
            Catch ex2 As Exception
                .Append(ex2.Message)
            End Try

            ' Parent Assembly Version
            .Append(Environment.NewLine)
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ApplicationAssemblyVersion)
            .Append(": ")

            Try
                ' With parentAssembly still Nothing this throws, and the NullReferenceException
                ' message is written instead of a version.
                .Append(parentAssembly.GetName().Version.ToString())
            Catch ex2 As Exception
                .Append(ex2.Message)
            End Try

            ' Parent Assembly Build Date
            .Append(Environment.NewLine)
            .Append(My.Resources.ErrorDetails.ApplicationAssemblyBuildDate)
            .Append(": ")

            Try
                .Append(Me.getAssemblyBuildDate())
            Catch ex2 As Exception
                .Append(ex2.Message)
            End Try

            .Append(Environment.NewLine)
            .Append(Environment.NewLine)

            ' Exception Source
            If ex IsNot Nothing Then
                .Append(My.Resources.ErrorDetails.ExceptionSource)
                .Append(": ")
                ' The Catch here is empty, so a failing Source read writes only the label.
                Try
                    .Append(ex.Source)
                Catch ex2 As Exception

                End Try

                ' Exception Type
                .Append(Environment.NewLine)
                .Append(My.Resources.ErrorDetails.ExceptionType)
                .Append(": ")
                Try
                    .Append(ex.[GetType]().FullName)
                Catch ex2 As Exception
                    .Append(ex2.Message)
                End Try

                ' Exception Message
                .Append(Environment.NewLine)
                .Append(My.Resources.ErrorDetails.ExceptionMessage)
                .Append(": ")
                Try
                    .Append(ex.Message)
                Catch ex2 As Exception
                    .Append(ex2.Message)
                End Try

                ' Exception Target Site
                .Append(Environment.NewLine)
                .Append(My.Resources.ErrorDetails.ExceptionTargetSite)
                .Append(": ")
                Try
                    ' If TargetSite is Nothing, the access throws and that exception's message
                    ' takes the method name's place.
                    .Append(ex.TargetSite.Name)
                Catch ex2 As Exception
                    .Append(ex2.Message)
                End Try

                ' Exception StackTrace
                .Append(Environment.NewLine)
                .Append(Environment.NewLine)
                Try
                    ' A failure anywhere in the frame formatting replaces the whole stack trace
                    ' with one message.
                    Dim stacktrace As String = Me.getEnhancedStackTrace(ex)
                    .Append(stacktrace)
                Catch ex2 As Exception
                    .Append(ex2.Message)
                End Try

                ' Innere Exception

                If ex.InnerException IsNot Nothing Then
                    .Append(Environment.NewLine)
                    .Append(Environment.NewLine)
                    .Append(My.Resources.ErrorDetails.ExceptionInnerException)
                    .Append(Environment.NewLine)
                    Dim iex As Exception = ex.InnerException

                    ' Exception Source
                    .Append(My.Resources.ErrorDetails.ExceptionSource)
                    .Append(": ")
                    Try
                        .Append(iex.Source)
                    Catch ex2 As Exception

                    End Try

                    ' Exception Type
                    .Append(Environment.NewLine)
                    .Append(My.Resources.ErrorDetails.ExceptionType)
                    .Append(": ")
                    Try
                        .Append(iex.[GetType]().FullName)
                    Catch ex2 As Exception
                        .Append(ex2.Message)
                    End Try

                    ' Exception Message
                    .Append(Environment.NewLine)
                    .Append(My.Resources.ErrorDetails.ExceptionMessage)
                    .Append(": ")
                    Try
                        .Append(iex.Message)
                    Catch ex2 As Exception
                        .Append(ex2.Message)
                    End Try

                    ' Exception Target Site
                    .Append(Environment.NewLine)
                    .Append(My.Resources.ErrorDetails.ExceptionTargetSite)
                    .Append(": ")
                    Try
                        .Append(iex.TargetSite.Name)
                    Catch ex2 As Exception
                        .Append(ex2.Message)
                    End Try

                    ' Exception StackTrace
                    .Append(Environment.NewLine)
                    .Append(Environment.NewLine)
                    Try
                        Dim stacktrace As String = Me.getEnhancedStackTrace(iex)
                        .Append(stacktrace)
                    Catch ex2 As Exception
                        .Append(ex2.Message)
                    End Try

                End If
            End If
        End With
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Reads the build date out of the version numbers: Build counts days from the base date and
    ''' Revision counts two-second steps since midnight, e.g. Revision 21600 adds 43,200 s, which is
    ''' noon of that day.
    ''' </summary>
    Private Function getAssemblyBuildDate() As DateTime
        Dim version As Version = parentAssembly.GetName.Version
        Dim buildDate As DateTime = CDate("01/01/2000").AddDays(version.Build).AddSeconds(version.Revision * 2)

        ' Adds one hour when daylight saving is in effect now; the check uses the current moment,
        ' not the build date.
        If TimeZone.IsDaylightSavingTime(DateTime.Now, TimeZone.CurrentTimeZone.GetDaylightChanges(DateTime.Now.Year)) Then
            buildDate = buildDate.AddHours(1)
        End If

        If buildDate > DateTime.Now Or version.Build < 730 Or version.Revision = 0 Then
            Try
                buildDate = System.IO.File.GetLastWriteTime(parentAssembly.Location)
            Catch ex As Exception
                buildDate = DateTime.MaxValue
            End Try
        End If

        Return buildDate
    End Function

    Private Function getStringOfStackFrame(ByVal sf As System.Diagnostics.StackFrame) As String

        Dim sb As New StringBuilder
        Dim mi As System.Reflection.MemberInfo = sf.GetMethod

        With sb
            .Append("   ")
            .Append(mi.DeclaringType.[Namespace])
            .Append(".")
            .Append(mi.DeclaringType.Name)
            .Append(".")
            .Append(mi.Name)

            ' Add parameters...
            Dim parameters As System.Reflection.ParameterInfo() = sf.GetMethod().GetParameters()
            .Append("(")
            Dim count As Integer = 0

            ' count keeps the separator off the first parameter, e.g. (a As Int32, b As String).
            For Each pi As System.Reflection.ParameterInfo In parameters
                count += 1

                If count > 1 Then
                    .Append(", ")
                End If

                .Append(pi.Name)
                .Append(" As ")
                .Append(pi.ParameterType.Name)
            Next

            .Append(")")
            .Append(Environment.NewLine)
            .Append("       ")

            ' Get Source File Name & Line Numbers
            If sf.GetFileName() Is Nothing OrElse sf.GetFileName().Length = 0 Then
                .Append(System.IO.Path.GetFileName(parentAssembly.CodeBase))
                .Append(": N ")
                .Append([String].Format("{0:#00000}", sf.GetNativeOffset()))
            Else
                .Append(System.IO.Path.GetFileName(sf.GetFileName()))
                .Append(": line ")
                ' The patterns pad the line to four digits and the column to two, e.g. 57 and 7
                ' give 0057 and 07; longer numbers print in full.
                .Append([String].Format("{0:#0000}", sf.GetFileLineNumber()))
                .Append(", col ")
                .Append([String].Format("{0:#00}", sf.GetFileColumnNumber()))

                ' The IL offset is added only when the runtime knows it.
                If sf.GetILOffset() <> System.Diagnostics.StackFrame.OFFSET_UNKNOWN Then
                    .Append(", IL ")
                    .Append([String].Format("{0:#0000}", sf.GetILOffset()))
                End If
            End If

            .Append(Environment.NewLine)
        End With
        Return sb.ToString
    End Function

    Private Function getEnhancedStackTrace(ByVal objException As Exception) As String
        ' True asks for file, line and column data, so getStringOfStackFrame can print source
        ' locations when they are available.
        Dim stackTrace As New System.Diagnostics.StackTrace(objException, True)
        Dim sb As New StringBuilder
        sb.Append(Environment.NewLine)
        sb.Append("----")
        sb.Append(My.Resources.ErrorDetails.StackTrace)
        sb.Append("----")
        sb.Append(Environment.NewLine)

        For i As Integer = 0 To stackTrace.FrameCount - 1
            Dim sf As System.Diagnostics.StackFrame = stackTrace.GetFrame(i)
            Dim mi As System.Reflection.MemberInfo = sf.GetMethod

            ' In VB a Nothing string equals "", so an unset filter also keeps every frame.
            ' Otherwise IndexOf is a case-sensitive substring test: a filter of Logging. drops any
            ' frame whose type full name contains it.
            If (Me.ignoreStackFrames = "") Then
                sb.Append(Me.getStringOfStackFrame(sf))
            ElseIf (mi.DeclaringType.FullName.IndexOf(Me.ignoreStackFrames) <= -1) Then
                sb.Append(Me.getStringOfStackFrame(sf))
            End If

        Next i

        sb.Append(Environment.NewLine)

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Sends the developer text, so ParseException must have run first, from the customer address
    ''' to the service address. Each attachment is added only when its flag is set and a path
    ''' exists; an empty path from the log manager skips that file. The SmtpClient and message are
    ''' disposed either in the Catch below or in mailSendCompleted.
    ''' </summary>
    Public Sub sendServiceEmail(ByVal sendScreenshot As Boolean, ByVal sendDefaultLogfile As Boolean, ByVal sendErrorLogfile As Boolean, ByRef delegates As IDelegates)

        Dim mailMessage As New MailMessage(New MailAddress(customerEmailAdress), New MailAddress(serviceEmailAdress))
        mailMessage.BodyEncoding = System.Text.Encoding.Default
        mailMessage.Subject = Logging.IWRLogManager.pKundenname & " meldet Exception in " & Logging.IWRLogManager.pProgrammname
        mailMessage.Priority = MailPriority.High
        mailMessage.IsBodyHtml = False
        mailMessage.Body = Me.developerExceptionText & Environment.NewLine

        'Screenshot hinzufügen
        If sendScreenshot Then
            If screenshotPath IsNot Nothing Then
                Dim screenshotAttachment As New Attachment(screenshotPath)
                mailMessage.Attachments.Add(screenshotAttachment)
            End If
        End If

        'Normales Logfile hinzufügen
        If sendDefaultLogfile Then
            Dim defaultLogfilePath As String = logmanager.getDefaultLogPath("")
            If defaultLogfilePath <> "" Then
                Dim defaultlogfileAttachment As New Attachment(defaultLogfilePath)
                mailMessage.Attachments.Add(defaultlogfileAttachment)
            End If
        End If

        'Custom Errorlogfile hinzufügen
        If sendErrorLogfile Then
            Dim errorlogfilePath As String = logmanager.getErrorLogPath("")
            If errorlogfilePath <> "" Then
                Dim errorlogfileAttachment As New Attachment(errorlogfilePath)
                mailMessage.Attachments.Add(errorlogfileAttachment)
            End If
        End If


        Dim smtp As New SmtpClient
        ' The keys MailServer and MailPort of the ExceptionManager/generalSettings section override the Consts.
        Dim generalSettings As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationManager.GetSection("ExceptionManager/generalSettings")
        smtp.Host = mailServer
        If generalSettings IsNot Nothing AndAlso generalSettings.Item("MailServer") <> "" Then smtp.Host = generalSettings.Item("MailServer")
        Dim basicAuthenticationInfo As New System.Net.NetworkCredential(mailUserName, mailUserPassword)
        smtp.Credentials = basicAuthenticationInfo
        smtp.Port = mailPort
        ' CInt throws on a non-numeric MailPort value, before any sending starts.
        If generalSettings IsNot Nothing AndAlso generalSettings.Item("MailPort") <> "" Then smtp.Port = CInt(generalSettings.Item("MailPort"))
        smtp.EnableSsl = mailSSLEnabled
        smtp.Timeout = mailResponseTimeMax


        Try
            ' Me.delegates is overwritten on each send, so results go to the most recent caller.
            Me.delegates = delegates
            ' The handler is built once and attached to each new client; since every call creates
            ' its own SmtpClient, it fires once per send.
            If (delegateMethod Is Nothing) Then
                delegateMethod = New SendCompletedEventHandler(AddressOf mailSendCompleted)
            End If
            ' The message itself goes in as user state below, so mailSendCompleted can find and
            ' dispose it.
            AddHandler smtp.SendCompleted, delegateMethod
            ' Returns at once; the outcome arrives through mailSendCompleted.
            smtp.SendAsync(mailMessage, mailMessage)
        Catch ex As Exception
            ' A synchronous failure never reaches mailSendCompleted, so both objects are disposed
            ' here and the caller is told through the passed delegates.
            mailMessage.Dispose()
            smtp.Dispose()
            delegates.mailFailure(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes message and client first, which also disposes the attachments and so closes the
    ''' screenshot and log files. It then reports the outcome to the IDelegates stored by the latest
    ''' send.
    ''' </summary>
    Private Sub mailSendCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        Dim sentMessage As MailMessage = TryCast(e.UserState, MailMessage)
        If sentMessage IsNot Nothing Then
            sentMessage.Dispose()
        End If
        Dim smtpClient As SmtpClient = TryCast(sender, SmtpClient)
        If smtpClient IsNot Nothing Then
            smtpClient.Dispose()
        End If
        If e.Error IsNot Nothing Then
            Me.delegates.mailFailure(e.Error.Message)
        Else
            Me.delegates.mailSend()
        End If
    End Sub

    'Beschaffende Maßnahmen OS Win API Calls
    Private Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Handles are declared as Integer, which is why TakeScreenshot narrows the bitmap HDC with
    ''' ToInt32.
    ''' </summary>
    Private Declare Function BitBlt Lib "gdi32" (ByVal hDestDC As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal dwRop As Integer) As Integer
    Private Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
End Class
