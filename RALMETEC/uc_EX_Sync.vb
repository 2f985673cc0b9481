Imports System.ServiceProcess

''' <summary>
''' Shows the state of the sync service DeviceCommunicator_Service (the same service uc_PollPort
''' checks) and starts or stops it. The state is the machine's, not the profile's, so nothing is
''' written back.
''' </summary>
Public Class uc_EX_Sync
    Implements IConfigForm

    Private Const SERVICE_NAME As String = "DeviceCommunicator_Service"

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    Public Property pView As Boolean Implements IConfigForm.pView
        Set(value As Boolean)
            Visible = value
        End Set
        Get
            Return Visible
        End Get
    End Property

    ''' <summary>
    ''' WinServiceStatus gives 0 when the service cannot be queried, which is shown as not
    ''' installed; then neither button is offered.
    ''' </summary>
    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        Dim status As ServiceControllerStatus = RalmetecV8.Allg.WinServiceStatus(SERVICE_NAME)
        Select Case status
            Case ServiceControllerStatus.Running
                lblState.Text = SERVICE_NAME & " " & translate.GetString("winService_Running")
            Case 0
                lblState.Text = SERVICE_NAME & " " & translate.GetString("winService_NotInstalled")
            Case Else
                lblState.Text = SERVICE_NAME & " " & status.ToString
        End Select
        cmdStart.Enabled = (status <> 0)
        cmdStop.Enabled = (status = ServiceControllerStatus.Running)
    End Sub

    Private Sub cmdStart_Click(sender As Object, e As EventArgs) Handles cmdStart.Click
        RalmetecV8.Allg.WinServiceStart(SERVICE_NAME)
        Init_Controls()
    End Sub

    Private Sub cmdStop_Click(sender As Object, e As EventArgs) Handles cmdStop.Click
        RalmetecV8.Allg.WinServiceStop(SERVICE_NAME)
        Init_Controls()
    End Sub
End Class
