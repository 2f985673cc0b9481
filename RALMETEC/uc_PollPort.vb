' This user control is a wizard page for the poll settings held in ralmetec. The user picks
' polling of one scanner, several ports or an import file, and for several ports either an
' interval or fixed times. init_Controls fills the controls from ralmetec and scDevice and reads
' the DeviceCommunicator_Service status once. The wizard's second and third buttons both run
' check_Eingabe, which calls write_changes only when validation succeeds; that copies the controls
' back into ralmetec and calls write_ConfigScanner.
Imports System.Timers
Imports Logging
Imports System.ServiceProcess
Imports IWR_ALLG_WIN
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
Imports RALMETEC.RalmetecV8.Allg
''' <summary>
''' Wizard page that loads the poll settings from ralmetec, validates them and writes them back.
''' </summary>
Public Class uc_PollPort
    Inherits System.Windows.Forms.UserControl
    Implements IAssistent

    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())
    '#####################################################
    '## Deklarationen für alle User-Controls ###
    Private bLoggedIn As Boolean

    Private appConf As AppData = AppData.getInstance
    ''' <summary>
    ''' Set once in init_Controls and read again in check_Eingabe without being refreshed.
    ''' </summary>
    Private wsStatus As ServiceControllerStatus
    '####################################################
    Public Sub New()
        MyBase.New()
        ' dieser Aufruf ist für den Designer erforderlich.
        Call InitializeComponent()
        ' Must follow InitializeComponent, because init_UC writes into the controls created there.
        Call init_UC()
    End Sub
    ''' <summary>
    ''' The wizard host reads these texts; init_Controls fills them from translations.
    ''' </summary>
    Public Property ScannerObject() As Scanner Implements IAssistent.ScannerObject
        Get
            Return _Scanner
        End Get
        Set(ByVal Value As Scanner)
            _Scanner = Value
        End Set
    End Property
    Public Property Info() As String Implements IAssistent.Info
        Get
            Return mInfo
        End Get
        Set(ByVal Value As String)
            mInfo = Value
        End Set
    End Property
    Public Property Title() As String Implements IAssistent.Title
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property
    Public Property Head1() As String Implements IAssistent.Head1
        Get
            Return mHead1
        End Get
        Set(ByVal Value As String)
            mHead1 = Value
        End Set
    End Property
    Public Property Head2() As String Implements IAssistent.Head2
        Get
            Return mHead2
        End Get
        Set(ByVal Value As String)
            mHead2 = Value
        End Set
    End Property
    Public Property Button1() As String Implements IAssistent.Button1
        Get
            Return mButton1
        End Get
        Set(ByVal Value As String)
            mButton1 = Value
        End Set
    End Property
    Public Property Button2() As String Implements IAssistent.Button2
        Get
            Return mButton2
        End Get
        Set(ByVal Value As String)
            mButton2 = Value
        End Set
    End Property
    Public Property Button3() As String Implements IAssistent.Button3
        Get
            Return mButton3
        End Get
        Set(ByVal Value As String)
            mButton3 = Value
        End Set
    End Property
    Private _Scanner As Scanner
    Private mTitle As String
    Private mHead1 As String
    Private mHead2 As String
    Private mButton1 As String
    Private mButton2 As String
    Private mButton3 As String
    Private mInfo As String
#Region "Interface Functions"

    ''' <summary>
    ''' The first button, labelled with the cancel text, passes without validating or saving
    ''' anything.
    ''' </summary>
    Public Function check_Button1() As Boolean Implements IAssistent.check_Button1
        Return True
    End Function
    ''' <summary>
    ''' Validation here also saves on success, so leaving by either button persists the settings.
    ''' </summary>
    Public Function check_Button2() As Boolean Implements IAssistent.check_Button2
        Return check_Eingabe()
    End Function
    Public Function check_Button3() As Boolean Implements IAssistent.check_Button3
        Return check_Eingabe()
    End Function
    Public Sub FormClosing() Implements IAssistent.FormClosing
    End Sub

#End Region

#Region "Init Controls"
    Private Sub init_UC()
        init_Controls()
    End Sub
    Private Sub init_Controls()

        mTitle = translate.GetString("uc_PollPort1")
        mHead1 = translate.GetString("uc_PollPort2")
        mHead2 = translate.GetString("uc_PollPort3")
        mButton1 = translate.GetString("Allg_Cancel")
        mButton2 = translate.GetString("uc_PollPort4")
        mButton3 = translate.GetString("uc_PollPort5")

        With ralmetec
            rbIntervall.Checked = .bPollUseIntervall
            ' Setting the two radio buttons as complements leaves exactly one scheduling mode
            ' checked.
            rbtime.Checked = Not .bPollUseIntervall

            txtTime1.Text = .sPollTime1
            txtTime2.Text = .sPollTime2
            txtTime3.Text = .sPollTime3
            txtTime4.Text = .sPollTime4
            txtTime5.Text = .sPollTime5

            txtPorts.Text = .sPollPorts
            txtPortWait.Text = .lPollPortToPortTime.ToString
            txtInterval.Text = .lPollIntervall.ToString

            txtPath.Text = .sPollPath
            txtFile.Text = .sPollFile

        End With

        ' Both group boxes share one position; the CheckedChanged handlers toggle which one is
        ' visible.
        gbImportFiles.Location = gbPortPolling.Location
        ' An empty first time defaults to 21:00, so check_time has at least one entry unless the
        ' user clears it.
        If txtTime1.Text = "" Then txtTime1.Text = "21:00"
        ' Any value other than "false" puts the port into the label; otherwise the model is shown
        ' and multi-port polling is disabled.
        If scDevice.sNeedPort <> "false" Then
            rbCheckOneScanner.Text = String.Format(translate.GetString("uc_PollPort6"), scDevice.sPort)
        Else
            rbCheckOneScanner.Text = String.Format(translate.GetString("uc_PollPort6"), scDevice.sScannerModel)
            rbChecknScanners.Enabled = False
        End If

        ' Import file takes priority over several ports, which takes priority over one scanner.
        ' Checking a button fires its CheckedChanged handler, which sets the matching group box's
        ' visibility.
        If ralmetec.bPollFileStarted Then
            rbCheckImportFile.Checked = True
        Else
            If ralmetec.bPollMorePortsStarted Then
                rbChecknScanners.Checked = True
            Else
                rbCheckOneScanner.Checked = True
            End If
        End If
        ' File communication forces the import-file option, whatever the saved flags say, and
        ' locks out the other two.
        If scDevice.sTypeOfCommunication = "file" Then
            rbChecknScanners.Enabled = False
            rbCheckOneScanner.Enabled = False
            rbCheckImportFile.Checked = True
        End If
        ' Event-driven devices hide the interval and time settings.
        rbIntervall.Visible = Not scDevice.bWithEvents
        rbtime.Visible = Not scDevice.bWithEvents
        gbIntervall.Visible = Not scDevice.bWithEvents
        gbTime.Visible = Not scDevice.bWithEvents

        wsStatus = WinServiceStatus("DeviceCommunicator_Service")
        Select Case wsStatus
            Case ServiceControllerStatus.Running
                WdStatusLabel.Text = "DeviceCommunicator_Service " & translate.GetString("winService_Running")
            ' A status of 0, which is not a defined ServiceControllerStatus value, is shown as not
            ' installed.
            Case 0
                WdStatusLabel.Text = "DeviceCommunicator_Service " & translate.GetString("winService_NotInstalled")
            Case Else
                ' Other states show the enum name, for example "Stopped".
                WdStatusLabel.Text = "DeviceCommunicator_Service " & wsStatus.ToString
        End Select


    End Sub
#End Region

#Region "Save Changes"
    Private Sub write_changes()
        With ralmetec
            .bPollFileStarted = rbCheckImportFile.Checked
            .bPollMorePortsStarted = rbChecknScanners.Checked

            .sPollPath = txtPath.Text
            ' Adds a trailing backslash: "C:\data" becomes "C:\data\"; an empty path becomes "\".
            If Not .sPollPath.EndsWith("\") Then .sPollPath &= "\"
            .sPollFile = txtFile.Text

            .sPollPorts = txtPorts.Text
            ' Val reads only leading digits: "1500ms" gives 1500, and "" gives 0.
            .lPollPortToPortTime = CLng(Val(txtPortWait.Text))
            ' Relies on implicit conversion; check_Eingabe has already reduced this text to a
            ' plain number through Val.
            .lPollIntervall = txtInterval.Text
            .bPollUseIntervall = rbIntervall.Checked
            .sPollTime1 = txtTime1.Text : .sPollTime2 = txtTime2.Text
            .sPollTime3 = txtTime3.Text : .sPollTime4 = txtTime4.Text
            .sPollTime5 = txtTime5.Text
        End With
        ' Persisting happens only after every ralmetec field has been updated.
        write_ConfigScanner()
    End Sub

#End Region

#Region "Check Input"

    ''' <summary>
    ''' Ports, interval and times are checked only when several scanners are selected. Import-file
    ''' mode is rejected while the service runs. On success the settings are saved as a side effect.
    ''' </summary>
    Public Function check_Eingabe() As Boolean
        Dim bOK As Boolean = True


        ' Normalises the interval text: "15 min" becomes "15", and "abc" becomes "0".
        txtInterval.Text = Val(txtInterval.Text).ToString

        If rbChecknScanners.Checked Then
            If txtPorts.Text.Trim = "" Then
                Message_Box(translate.GetString("uc_PollPort7"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                bOK = False
            End If

            If bOK Then
                If rbIntervall.Checked Then
                    ' A zero interval, including one produced from unreadable text, is refused.
                    If Val(txtInterval.Text) = 0 Then
                        Message_Box(translate.GetString("uc_PollPort8"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                        bOK = False
                    End If
                Else
                    bOK = check_time()
                End If
            End If
        End If

        ' VB evaluates this left to right, so the result is true only when validation still
        ' passes, import file is chosen and the service status read at startup was Running.
        If bOK AndAlso rbCheckImportFile.Checked = True And wsStatus = ServiceControllerStatus.Running Then
            Message_Box(translate.GetString("uc_PollPort11"), MsgBoxStyle.Critical, "Meldung", "", "", False)
            bOK = False
        End If

        If bOK Then
            write_changes()
        End If

        Return bOK
    End Function

    ''' <summary>
    ''' Every filled time box must convert with CDate. Failing boxes turn orange-red; boxes that
    ''' convert are reset to white. At least one box must be filled. For example, "21:00" passes and
    ''' "25:00" fails.
    ''' </summary>
    Private Function check_time() As Boolean
        Dim bOK As Boolean = True
        Dim bEmpty As Boolean = True
        For icnt As Integer = 1 To 5
            ' Choose is 1-based, so icnt 1 to 5 selects txtTime1 to txtTime5.
            Dim oTextb As TextBox = Choose(icnt, txtTime1, txtTime2, txtTime3, txtTime4, txtTime5)

            If oTextb.Text <> "" Then
                bEmpty = False
                ' Resetting the colour first clears a highlight left by an earlier failed check
                ' once the entry is corrected.
                oTextb.BackColor = Color.White
                Try
                    Dim dt As Date = CDate(oTextb.Text)
                Catch ex As Exception
                    oTextb.BackColor = Color.OrangeRed
                    bOK = False
                End Try
            End If
        Next
        ' Both messages can appear in one run, but only when every filled box failed and none were
        ' empty, which cannot happen together; an all-empty set gives only the second message.
        If bOK = False Then Message_Box(translate.GetString("uc_PollPort9"), MsgBoxStyle.Critical, "Meldung", "", "", False)
        If bEmpty Then
            Message_Box(translate.GetString("uc_PollPort10"), MsgBoxStyle.Critical, "Meldung", "", "", False)
            bOK = False
        End If

        Return bOK

    End Function

#End Region

#Region "Form Status"
    Private Sub rbChecknScanners_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbChecknScanners.CheckedChanged
        ' The port settings box is shown only while multi-port polling is selected.
        gbPortPolling.Visible = rbChecknScanners.Checked
    End Sub
    Private Sub rbCheckImportFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbCheckImportFile.CheckedChanged
        ' The import settings box is shown only while import file is selected.
        gbImportFiles.Visible = rbCheckImportFile.Checked
    End Sub

#End Region

    Private Sub txtPortWait_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPortWait.KeyPress
        ' Typed keys other than digits and control keys such as Backspace are swallowed, so typing
        ' "a" has no effect.
        If (e.KeyChar < "0" Or e.KeyChar > "9") And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub
End Class
