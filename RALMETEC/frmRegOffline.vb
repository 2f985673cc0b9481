''' <summary>
''' Offline registration dialog that turns a code typed by the user, plus company and city, into a
''' licence for the serial number in Sno and stores it with the workstation's other licences. The
''' caller sets Sno and then calls frmInit so the labels show it. Both the Enter key and the OK
''' button go through writeLicence, and the form closes only when it returns True.
''' </summary>
Public Class frmRegOffline
    Dim objReg As New cReg
    Public Enum buttonPress
        cancel
        ok
        mail
    End Enum


    ' ** Property Pressed 
    Public Property Pressed() As buttonPress
        Get
            Return _Pressed
        End Get
        Set(ByVal value As buttonPress)
            _Pressed = value
        End Set
    End Property
    Private _Pressed As buttonPress
    Public Property Sno() As String
        Get
            Return _Sno
        End Get
        Set(ByVal value As String)
            _Sno = value
        End Set
    End Property
    Private _Sno As String
    Private Sub frm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Pressed = buttonPress.ok
            ' Enter confirms like the OK button: the licence is written before the form closes.
            If writeLicence() Then exit_form()
        End If


    End Sub
    ''' <summary>
    ''' Sno must already be set, because its value is copied into the label here.
    ''' </summary>
    Public Sub frmInit()

        AppVer_Label.Text = ralmetec.sAppName & " " & ralmetec.sVersion
        SNO_Label.Text = _Sno
        Fingerprint_Label.Text = ralmetec.sFingerprint

    End Sub
    Private Sub exit_form()
        ' ** exit the form
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        If writeLicence() Then Me.Close()
    End Sub
    ''' <summary>
    ''' When getLicFromFsc returns Nothing, a translated error is shown and the Boolean's default
    ''' False comes back, so the form stays open for another try.
    ''' </summary>
    Private Function writeLicence() As Boolean
        Dim li = objReg.getLicFromFsc(FSC_TextBox.Text, _Sno, Company_TextBox.Text, City_TextBox.Text)
        If li Is Nothing Then
            IWR_ALLG_WIN.IWR_WIN.Windows.Forms.Message_Box(String.Format(translate.GetString("Err_Liz1"), vbCrLf), MsgBoxStyle.Critical, "Meldung", "", "", False)
        Else
            Dim Licences = objReg.getWorkstationLicences()
            ' At most one stored licence with the same serial number is removed, so the new one
            ' replaces it rather than duplicating it. Exit For stops the enumeration straight
            ' after the Remove.
            For Each l In Licences
                If l.Sno = li.Sno Then
                    Licences.Remove(l)
                    Exit For
                End If
            Next

            ' The whole list is written back, not only the new licence.
            Licences.Add(li)
            objReg.writeWorkstationLicences(Licences)
            Return True
        End If
    End Function

 
End Class
