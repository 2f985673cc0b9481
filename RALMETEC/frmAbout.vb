' Fills an about window from ralmetec, profile and licence values and, when licence branding is
' on, swaps in the brand icon, logo, texts and body colour. iSekunden must be set before the form
' loads. Above zero, a timer closes the form after that many seconds. Otherwise the timer stays
' off and the exit button and info link are hidden. The timer, the exit button and any key press
' close through exit_form, while the info link opens frmAboutDetails and closes this form.
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms

Public Class frmAbout

    ''' <summary>
    ''' Read only in Load, so a change after the form is shown has no effect.
    ''' </summary>
    Property iSekunden() As Integer
        Get
            iSekunden = mSekunden
        End Get
        Set(ByVal newSekunden As Integer)
            mSekunden = newSekunden
        End Set
    End Property

    Private mSekunden As Integer

    Private Sub exit_form()
        ' Stops the timer first so Tick cannot call Close again while the form is closing.
        Timer1.Enabled = False
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        exit_form()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        exit_form()
    End Sub

    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sRT As String = ""
        If (ralmetec.bVersionRuntime = True) Then
            sRT = "  Runtime"
        End If
        Dim sProfile As String = ""
        If (profile.sProfileName <> "") Then
            sProfile = "   (Profile:" & profile.sProfileName & ")"
        End If
        Me.TopMost = True
        Me.lblProduct.Text = "Universal Device Communicator"
        Me.lblProgramm.Text = ralmetec.sAppName & sRT & sProfile
        Me.lblVersion.Text = ralmetec.sVersion & " (" & ralmetec.sVersionDate & ")"
        Me.lblCopy.Text = "©  2022 " & Application.CompanyName

        If (iSekunden > 0) Then
            Me.Timer1.Enabled = True
            ' Interval is in milliseconds, so iSekunden = 5 gives 5000.
            Me.Timer1.Interval = iSekunden * 1000
        Else
            Me.Timer1.Enabled = False
            Me.cmdExit.Visible = False
            Me.llInfo.Visible = False
        End If

        If (licence.bBranding) Then
            If (licence.sBrandImageIcon <> String.Empty And IO.File.Exists(ralmetec.sPathProg & "\brand\" & licence.sBrandImageIcon)) Then
                Me.Icon = New Drawing.Icon(ralmetec.sPathProg & "\brand\" & licence.sBrandImageIcon)
                ' The brand icon is also stored in ralmetec.Icon.
                ralmetec.Icon = Me.Icon
            End If
            If (IO.File.Exists(ralmetec.sPathProg & "\brand\" & licence.sBrandImageInfo)) Then
                Me.pbLogo.Image = Drawing.Image.FromFile(ralmetec.sPathProg & "\brand\" & licence.sBrandImageInfo)
            End If

            Me.lblProduct.Text = licence.sBrandText
            ' Each "[CR]" in the brand text becomes a line break.
            Me.lblProduct2.Text = licence.sBrandText2.Replace("[CR]", vbCrLf)

            ' A dotted value such as "0.128.255" is read as red, green and blue, and each part
            ' must fit in a Byte. Any other value goes to GetColor.
            If (licence.sBrandColor.IndexOf(".") <> -1) Then
                Dim teile() As String = licence.sBrandColor.Split("."c)
                Me.pnBody.BackColor = Drawing.Color.FromArgb(CType(teile(0), Byte), CType(teile(1), Byte), CType(teile(2), Byte))
            Else
                Me.pnBody.BackColor = IWR_ALLG_WIN.IWR_WIN.Windows.Forms.GetColor(licence.sBrandColor)
            End If
        End If

    End Sub

    Private Sub frmAbout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the key as handled before the form closes.
        e.Handled = True
        exit_form()
    End Sub

    Private Sub llInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llInfo.LinkClicked
        frmAboutDetails.Show()
        Me.Close()
    End Sub
End Class
