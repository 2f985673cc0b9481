Imports System.Reflection

Imports RALMETEC.cImportUtilities
Imports RALMETEC.GlobalTools
Imports RALMETEC.cCloud

Partial Public Class fMain
    Inherits Form
    Implements IViewRefresh

    Private logmanager As Logging.IWRLogManager = Logging.IWRLogManager.getInstance()
    Private logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)
    Private errorLogger As Logging.ILogAbstract = logmanager.getErrorLogger(Me.GetType)
    Private exManager As ErrorHandler2.HandledExceptionManager = ErrorHandler2.HandlerManager.getHandledExceptionManager
    Private objReg As cReg = New cReg()

    Private bChanges As Boolean = False
    Private bStartError As Boolean = False
    Private pollDeviceList As List(Of Scanner) = New List(Of Scanner)
    ''' <summary>
    ''' Receiver and sender get this form during field initialization, before InitializeComponent
    ''' runs. Its controls are still Nothing at that point.
    ''' </summary>
    Private myReceiver As cReceiver = New cReceiver(Me)
    Private mySender As cSender = New cSender(Me)
    Private dVerarbeiteScanEvents As VerarbeiteScanEvents = New VerarbeiteScanEvents(AddressOf Scan_Event)

    'Add the handler for the thread exception event.
    'hier sollen mögliche Fehler in der MainFrom_load-Sub abgefangen werden, 
    'die aufgrund übergroßer logfiles abbrechen könnten
    Public Sub New()
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "Sub New")
        ' These handlers are added before InitializeComponent so that exceptions raised while the
        ' form is built or loaded are logged.
        AddHandler Application.ThreadException, AddressOf OnThreadException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionEventRaised
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only terminating exceptions are logged. The process ends once this handler returns, so this
    ''' is the last point at which the error can be recorded.
    ''' </summary>
    Public Sub UnhandledExceptionEventRaised(sender As Object, e As UnhandledExceptionEventArgs)
        If (e.IsTerminating) Then
            ' ExceptionObject is typed as Object and need not derive from Exception, so ToString
            ' is used rather than Message.
            Dim ex = e.ExceptionObject
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "Error in Sub New (UnhandledExceptionEventRaised):" & ex.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Handling this event suppresses the default Windows Forms error dialog, and the UI thread
    ''' keeps running. The full exception, including the stack trace, is logged.
    ''' </summary>
    Private Sub OnThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        logger.ErrorFormat("{0}:{1}: {2}", Me.GetType(), MethodBase.GetCurrentMethod(), "Error in Sub New (OnThreadException):" & e.Exception.ToString)
    End Sub

    ''' <summary>
    ''' Mono's Form calls this when the window closes and validates every child, also the hidden
    ''' configuration panels that were never opened (their Validated handlers write their empty
    ''' controls into the profile or fail). As on Windows, only what the user sees is validated.
    ''' </summary>
    Public Overrides Function ValidateChildren() As Boolean
        Return ValidateChildren(ValidationConstraints.Visible)
    End Function


#Region "Knöpfe"

#End Region

#Region "Events"

#End Region 'Events

End Class
