''' <summary>
''' Shows or collects a scanner serial number and records whether the user confirmed. A caller sets
''' iStrScannerID, calls frmInit to fill the labels and set the field's read-only state, shows the
''' form, and then reads iBPressed and iStrScannerID once it closes. OK or Enter sets iBPressed to
''' True, and cancel sets it to False. The developer-mode checkbox writes its state straight to a
''' shared flag.
''' </summary>
Public Class frmRegScanner

    Private mBPressed As Boolean
    Property iBPressed As Boolean
        Get
            Return mBPressed
        End Get
        Set(value As Boolean)
            mBPressed = value
        End Set
    End Property

    Private mStrScannerID As String
    Property iStrScannerID As String
        Get
            Return mStrScannerID
        End Get
        Set(value As String)
            ' A leading p or s in either case is dropped, then the value is left-padded with zeros
            ' to 16 characters, so "S1234" becomes twelve zeros followed by 1234; values longer
            ' than 16 are kept whole.
            If value.ToLower.StartsWith("p") Or value.ToLower.StartsWith("s") Then
                value = value.Substring(1)
            End If
            mStrScannerID = value.PadLeft(16, "0"c)
        End Set
    End Property

    Private Sub exit_form()
        Call Me.Close()
    End Sub

    Public Sub frmInit()

        If iStrScannerID = "new" Then
            iStrScannerID = ""
        End If

        ' With no ID, the field is editable and focused for entry; otherwise the given ID is shown
        ' read-only.
        If iStrScannerID = "" Then
            lblUntertitel.Text = translate.GetString("frmRegScanner1")
            lblBody.Text = String.Format(translate.GetString("frmRegScanner2"), vbNewLine)
            txtSNO.ReadOnly = False
            txtSNO.Focus()
        Else
            lblUntertitel.Text = String.Format(translate.GetString("frmRegScanner3"), iStrScannerID)
            lblBody.Text = String.Format(translate.GetString("frmRegScanner4"), vbNewLine)
            txtSNO.ReadOnly = True
        End If

        txtSNO.Text = iStrScannerID

        If System.Environment.MachineName.StartsWith("WELNOLIN") Then
            chkDeveloperMode.Visible = True
        End If
        ' The box always mirrors the shared flag, even where it stays hidden.
        chkDeveloperMode.Checked = modDeclarations.ralmetec.bDeveloperMode

    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        iBPressed = True
        exit_form()
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        iBPressed = False
        exit_form()
    End Sub

    Private Sub chkDeveloperMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkDeveloperMode.CheckedChanged
        modDeclarations.ralmetec.bDeveloperMode = chkDeveloperMode.Checked
    End Sub

    Private Sub frmRegScanner_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter confirms the dialog just as the OK button does.
        If e.KeyCode = Keys.Enter Then
            iBPressed = True
            exit_form()
        End If
    End Sub

    Private Sub txtSNO_Validated(sender As Object, e As EventArgs) Handles txtSNO.Validated
        ' Typed text goes back through the setter, so prefix stripping and zero padding also apply
        ' to manual entry.
        iStrScannerID = txtSNO.Text
    End Sub

    Private Sub txt1_TextChanged(sender As Object, e As EventArgs) Handles txt1.TextChanged
        ' Focus moves on when the caret reaches position 4, so the boxes act as one 16-character
        ' field.
        If txt1.SelectionStart = 4 Then
            txt2.Focus()
        End If
        ' Pasted text longer than four characters is spread across the four boxes. Appending 16
        ' spaces keeps every Substring in range, so a 6-character paste leaves two characters plus
        ' spaces in txt2 and blanks in txt3 and txt4. Characters past the sixteenth are dropped.
        If txt1.Text.Length > 4 Then
            Dim strTmp As String = txt1.Text & Space(16)
            txt1.Text = strTmp.Substring(0, 4)
            txt2.Text = strTmp.Substring(4, 4)
            txt3.Text = strTmp.Substring(8, 4)
            txt4.Text = strTmp.Substring(12, 4)
        End If
    End Sub

    Private Sub txt2_TextChanged(sender As Object, e As EventArgs) Handles txt2.TextChanged
        If txt2.SelectionStart = 4 Then
            txt3.Focus()
        End If
    End Sub

    Private Sub txt3_TextChanged(sender As Object, e As EventArgs) Handles txt3.TextChanged
        If txt3.SelectionStart = 4 Then
            txt4.Focus()
        End If
    End Sub

End Class
