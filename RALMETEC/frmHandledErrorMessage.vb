''' <summary>
''' Shows a dialog for a handled error or notice, together with the current profile name, scanner,
''' port and scanner picture. Callers set the head, body, error flag and auto-close seconds through
''' the properties before the form loads. Load copies these values into the controls and starts
''' Timer1. Each tick counts down on the OK button and closes the form when time runs out, while OK
''' closes it at once.
''' </summary>
Public Class frmHandledErrorMessage
    Private _MsgHead As String
    Private _MsgBody As String
    ''' <summary>
    ''' Given in seconds; Timer1_Tick converts it to milliseconds.
    ''' </summary>
    Private _AutoClose As Integer
    Private _isError As Boolean
    Public Property pIsError() As Boolean
        Get
            Return _isError
        End Get
        Set(ByVal value As Boolean)
            _isError = value
        End Set
    End Property
    Public Property pMsgHead() As String
        Get
            Return _MsgHead
        End Get
        Set(ByVal value As String)
            _MsgHead = value
        End Set
    End Property
    Public Property pMsgBody() As String
        Get
            Return _MsgBody
        End Get
        Set(ByVal value As String)
            _MsgBody = value
        End Set
    End Property
    Public Property pAutoClose() As Integer
        Get
            Return _AutoClose
        End Get
        Set(ByVal value As Integer)
            _AutoClose = value
        End Set
    End Property

    Private Sub frmHandledErrorMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Beep()

        Me.Text = _MsgHead
        lblHead.Text = _MsgHead
        lblBody.Text = _MsgBody
        lblProfile.Text = profile.sProfileName
        lblScanner.Text = profile.sScanner
        Me.pbError.Visible = _isError
        If _isError = False Then
            Me.lblHead.ForeColor = Color.White
        Else
            Me.lblHead.ForeColor = Color.OrangeRed
        End If

        ' When there is no port, the port label keeps its designer text.
        If scDevice.sPort <> String.Empty Then
            lblPort.Text = "Port:" & scDevice.sPort
        End If

        RalmetecV8.Allg.set_ScannerImage(Me.picScanner, profile.sScanner)

        Timer1.Enabled = True

    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The Static value is set once per form instance, on the first tick. For example, 10
        ' seconds with a 1000 ms interval gives 9000 after that tick, and the button shows "OK
        ' (9)".
        Static millisecondsLeft As Integer = _AutoClose * 1000
        millisecondsLeft -= Timer1.Interval
        If millisecondsLeft <= 5000 Then
            cmdOk.ForeColor = System.Drawing.Color.Red
        End If
        ' CInt rounds halves to even, so 2500 ms shows "OK (2)".
        cmdOk.Text = "OK (" & CInt(millisecondsLeft / 1000).ToString & ")"
        ' An auto-close of zero or less closes the form on the first tick.
        If millisecondsLeft <= 0 Then
            Me.Close()
        End If

    End Sub
End Class
