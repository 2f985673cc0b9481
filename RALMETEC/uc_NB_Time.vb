' A user control that shows the profile's soSetClock setting (0, 1 or 2) as three radio buttons
' and writes the chosen value back. Init_Controls loads the buttons from profile, and the
' Validated handler stores the selection through write_changes. pView shows or hides the control
' by its Visible flag.
Imports Logging
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

Public Class uc_NB_Time
    Implements IConfigForm
    Dim logmanager As IWRLogManager = IWRLogManager.getInstance
    ''' <summary>
    ''' The logger is requested for the control's runtime type, so log entries carry the concrete
    ''' class.
    ''' </summary>
    Dim logger As Logging.ILogAbstract = logmanager.getLogger(Me.GetType)

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        init_UC()
    End Sub

    Public Property pView() As Boolean Implements IConfigForm.pView
        Get
            Return Me.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.Visible = Value
        End Set
    End Property

#Region "Init form"
    Private Sub init_UC()
        init_Form()
    End Sub

    Private Sub init_Form()
        Try
            logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "Started")
        Catch ex As Exception
            logger.ErrorFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, ex.Message)
            Message_Box(String.Format(translate.GetString("Err_Allg"), ex.Message), vbOKOnly + vbCritical, "Meldung", "", "", False)
        End Try
        logger.DebugFormat("{0}:{1}: {2}", Me.GetType, System.Reflection.MethodBase.GetCurrentMethod, "End")
    End Sub

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        With profile
            ' A value outside 0–2, for example 3, leaves all three buttons unchecked.
            rbNone.Checked = (.soSetClock = 0)
            rbPc.Checked = (.soSetClock = 1)
            rbUtc.Checked = (.soSetClock = 2)
        End With
    End Sub


    Private Sub write_changes()
        With profile
            ' If no button is checked, soSetClock keeps its previous value.
            If (rbNone.Checked = True) Then .soSetClock = 0
            If (rbPc.Checked = True) Then .soSetClock = 1
            If (rbUtc.Checked = True) Then .soSetClock = 2
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Changes reach the profile only once the control passes validation, not on each button click.
    ''' </summary>
    Private Sub uc_NB_Time_Validated(sender As Object, e As EventArgs) Handles Me.Validated
        write_changes()
    End Sub

End Class
