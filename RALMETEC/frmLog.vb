''' <summary>
''' Log window that is hidden rather than closed when the user closes it, so the same instance can
''' be shown again. The constructor gets a type-specific logger before InitializeComponent. Load and
''' FormClosing each write a debug line naming the type and the handler, and FormClosing logs "End"
''' for every close reason, including a user close it cancels.
''' </summary>
Public Class frmLog
    Private logmanager As Logging.IWRLogManager
    Private logger As Logging.ILogAbstract

    Public Sub New()
        logmanager = Logging.IWRLogManager.getInstance
        logger = logmanager.getLogger(Me.GetType)
        InitializeComponent()
    End Sub

    Private Sub frmLog_FormClosing(sender As Object,
                                   e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
        End If
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "End")
    End Sub

    Private Sub frmLog_Load(sender As Object,
                            e As EventArgs) Handles MyBase.Load
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "Started")
    End Sub
End Class
