''' <summary>
''' Dialog that collects a serial number and reports which way it was accepted. Online and the Enter
''' key set Pressed to ok, Offline sets it to offline, and any other close leaves it at cancel.
''' frmInit sets the hint label from the global licence type; after the dialog closes, Pressed and
''' Sno hold the outcome. Both accepting paths go through check_Form, which refuses to close while
''' the serial box is empty. While no licence is installed, typing a serial re-derives the type from
''' its first two letters and refreshes the hint.
''' </summary>
Public Class frmRegOnline
    ''' <summary>
    ''' Starts as cancel because an enum field defaults to 0, and only the two accepting paths
    ''' change it.
    ''' </summary>
    Private _Pressed As frmRegOnline.buttonPress
    Private _Sno As String
    Private _LicType As String

    Enum buttonPress
        cancel = 0
        ok = 1
        offline = 2
    End Enum

    Public Property Pressed() As frmRegOnline.buttonPress
        Get
            Return _Pressed
        End Get
        Set(ByVal value As frmRegOnline.buttonPress)
            _Pressed = value
        End Set
    End Property

    Public Property Sno() As String
        Get
            Return _Sno
        End Get
        Set(ByVal value As String)
            _Sno = value
        End Set
    End Property

    Public Property LicType() As String
        Get
            Return _LicType
        End Get
        Set(ByVal value As String)
            _LicType = value
        End Set
    End Property

    Private Sub frm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            activateLic()
        End If
    End Sub

    Private Sub SNO_TextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SNO_TextBox.Validating
        Dim tb As TextBox = CType(sender, System.Windows.Forms.TextBox)
        ' IIf evaluates both branches, so the translation lookup runs even when text is present,
        ' and CStr is needed because IIf returns Object. An empty error clears the icon, which
        ' check_Form reads as valid, so whitespace-only input such as " " passes.
        Me.ErrorProvider1.SetError(tb, CStr(IIf(tb.Text = String.Empty, translate.GetString("uc_DE_HID10"), "")))
    End Sub

    Private Sub Order_TextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim tb As TextBox = CType(sender, System.Windows.Forms.TextBox)
        Me.ErrorProvider1.SetError(tb, CStr(IIf(tb.Text = String.Empty, translate.GetString("uc_DE_HID10"), "")))
    End Sub

    Private Sub Offline_Button_Click(sender As Object, e As EventArgs) Handles Offline_Button.Click
        If check_Form() = True Then
            Me.Pressed = buttonPress.offline
            ' Stores the raw text untrimmed, exactly as typed.
            Me._Sno = SNO_TextBox.Text
            exit_form()
        End If
    End Sub

    Private Sub Online_Button_Click(sender As Object, e As EventArgs) Handles Online_Button.Click
        activateLic()
    End Sub

    Public Sub frmInit()
        Me._LicType = licence.sLicenceType
        refreshForm()
    End Sub

    Private Sub refreshForm()
        ' "workstation" and "company" show the same hint text, while "scanner", "none" and any
        ' other value fall through to the scanner text.
        Select Case Me._LicType
            Case "workstation"
                SnoInfo_Label.Text = translate.GetString("frmRegOnline_ws")
            Case "company"
                SnoInfo_Label.Text = translate.GetString("frmRegOnline_ws")
            Case "scanner"
                SnoInfo_Label.Text = translate.GetString("frmRegOnline_scanner")
            Case Else
                SnoInfo_Label.Text = translate.GetString("frmRegOnline_scanner")
        End Select
    End Sub

    Private Sub exit_form()
        Me.Close()
    End Sub

    Private Sub activateLic()
        If check_Form() = True Then
            Me.Pressed = buttonPress.ok
            Me._Sno = SNO_TextBox.Text
            exit_form()
        End If
    End Sub

    Private Function check_Form() As Boolean
        Dim ret As Boolean = True
        ' Clearing first and then calling ValidateChildren re-fires the Validating handlers, so
        ' the serial box's error reflects its current text; only that box's error decides the
        ' result.
        ErrorProvider1.Clear()
        Me.ValidateChildren()
        If ErrorProvider1.GetError(SNO_TextBox) <> String.Empty Then
            ret = False
        End If

        Return ret

    End Function

    Private Sub SNO_TextBox_TextChanged(sender As Object, e As EventArgs) Handles SNO_TextBox.TextChanged
        ' Runs only while the global type is "none" and the text has at least 2 characters, which
        ' keeps Substring(0, 2) in range. For example, "CO-1234" gives company, while "ws12" gives
        ' scanner because the match is case-sensitive. Only the form's _LicType changes, not
        ' licence.sLicenceType.
        If licence.sLicenceType = "none" AndAlso SNO_TextBox.Text.Length > 1 Then
            Dim snotyp As String = SNO_TextBox.Text.Substring(0, 2)
            Select Case snotyp
                Case "WS", "DE"
                    _LicType = "workstation"
                Case "CO"
                    _LicType = "company"
                Case Else
                    _LicType = "scanner"
            End Select
            refreshForm()
        End If
    End Sub
End Class
