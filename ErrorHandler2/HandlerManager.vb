' Lazily builds one HandledExceptionManager and one UnhandledExceptionManager that share a single
' ErrorProcessor. Settings come from three sections of the application configuration, with the
' constants below used for any section that is absent. Either getter calls init when its own field
' is Nothing, and init always replaces both fields and creates a new ErrorProcessor.
Imports System.Configuration
Imports System.Collections.Specialized
Public Class HandlerManager
    Private Shared handled As HandledExceptionManager
    Private Shared unhandled As UnhandledExceptionManager

    Const GEN_CUSTOMERMAIL As String = "service@service-desk.example"
    Const GEN_SERVICEMAIL As String = "service@service-desk.example"
    ''' <summary>
    ''' An empty filter keeps every stack frame in reports.
    ''' </summary>
    Const GEN_IGNORESTACKFRAMES As String = ""

    ''' <summary>
    ''' Defaults used only when the unhandledExManager section is missing.
    ''' </summary>
    Const UH_SHOWDIALOG As Boolean = True
    Const UH_SENDSCREENSHOT As Boolean = True
    Const UH_TAKESCREENSHOT As Boolean = True
    Const UH_SENDDEFAULTLOGFILE As Boolean = True
    Const UH_SENDERRORLOGFILE As Boolean = True
    Const UH_INGOREDEBUGERRORS As Boolean = True
    Const UH_KILLAPPONEXCEPTION As Boolean = True

    ''' <summary>
    ''' Defaults used only when the handledExManager section is missing.
    ''' </summary>
    Const H_SHOWDIALOG As Boolean = True
    Const H_SENDSCREENSHOT As Boolean = False
    Const H_TAKESCREENSHOT As Boolean = False
    Const H_SENDDEFAULTLOGFILE As Boolean = False
    Const H_SENDERRORLOGFILE As Boolean = True
    Const H_KILLAPPONEXCEPTION As Boolean = False

    ''' <summary>
    ''' The first call builds both managers; later calls return the cached instance.
    ''' </summary>
    Public Shared Function getHandledExceptionManager() As HandledExceptionManager

        If handled Is Nothing Then
            init()
        End If

        Return handled
    End Function

    Public Shared Function getUnhandledExceptionManager() As UnhandledExceptionManager

        If unhandled Is Nothing Then
            init()
        End If
        Return unhandled
    End Function

    Private Shared Sub init()
        ' GetSection returns Object, and the implicit conversion to NameValueCollection fails at
        ' run time if a section's handler returns another type. Within a present section, a
        ' missing key gives Nothing.
        Dim generalSettings As NameValueCollection = ConfigurationManager.GetSection("ExceptionManager/generalSettings")
        Dim unhandledSettings As NameValueCollection = ConfigurationManager.GetSection("ExceptionManager/unhandledExManager")
        Dim handledSettings As NameValueCollection = ConfigurationManager.GetSection("ExceptionManager/handledExManager")
        Dim errProcessor As ErrorProcessor

        If generalSettings Is Nothing Then
            errProcessor = New ErrorProcessor(GEN_SERVICEMAIL, GEN_IGNORESTACKFRAMES, GEN_CUSTOMERMAIL)
        Else
            ' A present general section with missing keys passes Nothing, which the stack trace
            ' filter treats as empty.
            errProcessor = New ErrorProcessor(generalSettings.Item("ServiceEmailAdress"), _
                                              generalSettings.Item("StacktraceIgnoreFrames"), _
                                              generalSettings.Item("CustomerEmailAdress"))
        End If

        If unhandledSettings Is Nothing Then
            unhandled = New UnhandledExceptionManager(UH_SHOWDIALOG, _
                                                      UH_SENDSCREENSHOT, _
                                                      UH_TAKESCREENSHOT, _
                                                      UH_SENDDEFAULTLOGFILE, _
                                                      UH_SENDERRORLOGFILE, _
                                                      UH_INGOREDEBUGERRORS, _
                                                      UH_KILLAPPONEXCEPTION, _
                                                      errProcessor)
        Else
            ' Config items are strings, each converted to Boolean as it is passed.
            unhandled = New UnhandledExceptionManager(unhandledSettings.Item("showDialog"), _
                                                      unhandledSettings.Item("takeScreenshot"), _
                                                      unhandledSettings.Item("sendDefaultLogfile"), _
                                                      unhandledSettings.Item("sendErrorLogfile"), _
                                                      unhandledSettings.Item("sendScreenshot"), _
                                                      unhandledSettings.Item("ignoreDebugErrors"), _
                                                      unhandledSettings.Item("killAppOnException"), _
                                                      errProcessor)
        End If

        If handledSettings Is Nothing Then
            handled = New HandledExceptionManager(H_SHOWDIALOG, _
                                                  H_TAKESCREENSHOT, _
                                                  H_SENDDEFAULTLOGFILE, _
                                                  H_SENDERRORLOGFILE, _
                                                  H_SENDSCREENSHOT, _
                                                  H_KILLAPPONEXCEPTION, _
                                                  errProcessor)
        Else
            ' The constructor order here is showDialog, takeScreenshot, sendDefaultLogfile,
            ' sendErrorLogfile, sendScreenshot, killAppOnException.
            handled = New HandledExceptionManager(handledSettings.Item("showDialog"), _
                                                  handledSettings.Item("takeScreenshot"), _
                                                  handledSettings.Item("sendDefaultLogfile"), _
                                                  handledSettings.Item("sendErrorLogfile"), _
                                                  handledSettings.Item("sendScreenshot"), _
                                                  handledSettings.Item("killAppOnException"), _
                                                  errProcessor)
        End If


    End Sub


End Class
