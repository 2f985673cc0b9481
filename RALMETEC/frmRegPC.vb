''' <summary>
''' Start dialog that shows the remaining demo time for a scanner and records which button the user
''' chose. The caller sets iStrScanner, calls frmInit to fill the labels, image and default flags,
''' shows the form, then reads iWeiterPressed, iLizPressed and iCancelPressed after it closes. The
''' flags are set independently, so more than one can be True; each close path sets its own
''' combination before calling exit_form.
''' </summary>
Public Class frmRegPC
    Public Property iWeiterPressed As Boolean
        Get
            iWeiterPressed = mWeiterPressed
        End Get
        Set(value As Boolean)
            mWeiterPressed = value
        End Set
    End Property

    Public Property iLizPressed As Boolean
        Get
            iLizPressed = mLizPressed
        End Get
        Set(value As Boolean)
            mLizPressed = value
        End Set
    End Property

    Public Property iCancelPressed() As Boolean
        Get
            iCancelPressed = mCancelPressed
        End Get
        Set(ByVal value As Boolean)
            mCancelPressed = value
        End Set
    End Property

    Public Property iStrScanner() As String
        Get
            iStrScanner = mStrScanner
        End Get
        Set(ByVal value As String)
            mStrScanner = value
        End Set
    End Property
    Private mWeiterPressed As Boolean
    Private mLizPressed As Boolean
    Private mCancelPressed As Boolean
    Private mStrScanner As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub exit_form()

        Me.Close()

    End Sub

    Public Sub frmInit()
        Dim rest As Integer
        Dim cDemo As New Demozeit
        ' The trial key is "RALMETEC_V7" plus the profile scanner, so each scanner has its own count;
        ' rest is the remaining demo days.
        rest = cDemo.check_Demozeit("RALMETEC_V7" & profile.sScanner)
        ' An expired trial hides the continue button and presets cancel, so closing the window
        ' without a choice counts as cancel; with days left, continue is preset instead.
        If rest <= 0 Then
            cmdWeiter.Visible = False
            iCancelPressed = True
            lblBody.Text = String.Format(translate.GetString("frmRegPc1"), vbCrLf)
        Else
            cmdWeiter.Visible = True
            iWeiterPressed = True
            lblBody.Text = String.Format(translate.GetString("frmRegPc2"), vbCrLf, rest.ToString)
        End If
        lblUntertitel.Text = String.Format(translate.GetString("frmRegPc3"), iStrScanner)

        ' The developer-mode checkbox is made visible only on machines whose name starts with this
        ' prefix; otherwise its visibility is left as it is.
        If Environment.MachineName.StartsWith("WELNOLIN") Then
            chkDeveloperMode.Visible = True
        End If
        chkDeveloperMode.Checked = ralmetec.bDeveloperMode

        RalmetecV8.Allg.set_ScannerImage(pbScanner, iStrScanner)
        lblScanner.Text = String.Format(translate.GetString("frmRegPc4"), iStrScanner)
    End Sub

    Private Sub cmdLiz_Click(sender As System.Object, e As System.EventArgs) Handles cmdLiz.Click
        iCancelPressed = False
        iLizPressed = True
        exit_form()
    End Sub


    Private Sub cmdExit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        ' In developer mode the cancel flag is not touched here, so it keeps the value frmInit
        ' preset.
        If Not ralmetec.bDeveloperMode Then
            iCancelPressed = True
        End If
        exit_form()
    End Sub

    Private Sub chkDeveloperMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeveloperMode.CheckedChanged
        ralmetec.bDeveloperMode = chkDeveloperMode.Checked
        ' Turning developer mode on counts as continue and closes the dialog at once; turning it
        ' off only updates the global setting.
        If ralmetec.bDeveloperMode Then
            iCancelPressed = False
            iWeiterPressed = True
            exit_form()
        End If
    End Sub

    Private Sub cmdWeiter_Click(sender As Object, e As EventArgs) Handles cmdWeiter.Click
        iCancelPressed = False
        iWeiterPressed = True
        exit_form()
    End Sub

    Private Sub frmRegPC_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter acts as the continue button, but only while that button is visible, that is while
        ' demo days remain.
        If (e.KeyCode = Keys.Enter) Then
            If cmdWeiter.Visible Then
                iCancelPressed = False
                iWeiterPressed = True
                exit_form()
            End If
        End If
    End Sub
End Class
