' User control for choosing a date and time for the scanner given at construction; the send button
' raises Ev_DateSet with the picker value and that scanner, and the UTC button only fills the
' picker with the current UTC time.
Imports Logging

Public Class uc_set_Date

#Region "Init"

    Private _Scanner As Scanner

    Dim logmanager As IWRLogManager = IWRLogManager.getInstance()
    Dim logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Public Sub New(Scanner As Scanner)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _Scanner = Scanner
        init_UC()

    End Sub
#End Region

    Public Event Ev_DateSet(dDateTime As DateTime, _Scanner As Scanner)


    Private Sub init_UC()
        init_Controls()
    End Sub

    Public Sub init_Controls()

    End Sub


    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        RaiseEvent Ev_DateSet(dtPicker.Value, _Scanner)
    End Sub

    Private Sub Utc_Button_Click(sender As Object, e As EventArgs) Handles Utc_Button.Click
        dtPicker.Value = DateTime.UtcNow
    End Sub
End Class
