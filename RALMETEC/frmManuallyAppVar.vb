''' <summary>
''' Lets the user view and edit up to ten application values in a dialog and writes them back on
''' confirmation. On load, frmInit takes labels, visibility and editability from profile and the
''' current values from ralmetec, then clears the change flag that its own text assignments raised.
''' Typing in a box sets that flag and shows or hides that box's folder button. OK or Enter runs
''' do_Action, which checks required boxes through ErrorProvider1 and, when all pass, copies values
''' to ralmetec and selectively to profile before closing. mCancel is set True on load and cleared
''' only by a successful do_Action, so Exit, Escape or closing the window leave it True.
''' </summary>
Public Class frmManuallyAppVar

    ''' <summary>
    ''' Set True by any value box's TextChanged and reset to False at the end of frmInit, so after
    ''' loading it is True only when a box's text changed after initialisation; do_Action writes
    ''' back only then.
    ''' </summary>
    Private _AppInput As Boolean

    Private mUpdate As Boolean
    ''' <summary>
    ''' Starts True in Load; do_Action sets it False just before closing, so after the form closes
    ''' it tells a confirmed OK apart from every other way of leaving.
    ''' </summary>
    Private mCancel As Boolean

    ''' <summary>
    ''' Read after the dialog closes: True means Exit, Escape, closing the window, or an OK/Enter
    ''' whose validation failed and was then abandoned.
    ''' </summary>
    Public Property pCancel() As Boolean
        Get
            Return mCancel
        End Get
        Set(ByVal _input As Boolean)
            mCancel = _input
        End Set
    End Property

    ''' <summary>
    ''' mUpdate is read and written only through this property in the code here; nothing in the form
    ''' sets it by itself.
    ''' </summary>
    Public Property pUpdate() As Boolean
        Get
            Return mUpdate
        End Get
        Set(ByVal _value As Boolean)
            mUpdate = _value
        End Set
    End Property

    Private Sub frmManually_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Enter confirms exactly like the OK button, including validation, so a failed check keeps
        ' the form open.
        If e.KeyCode = Keys.Enter Then
            do_Action()
        End If
        ' Escape closes without touching mCancel, which is still True from Load, so it counts as a
        ' cancel.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmManually_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cancelled is the default state; only a successful do_Action clears it, so every other
        ' way of closing reports a cancel.
        mCancel = True
        Call frmInit()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Closes without validating or writing anything; mCancel stays True.
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        do_Action()
    End Sub

    Private Sub txtVar_Value_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtV1_Value.TextChanged, txtV2_Value.TextChanged, txtV3_Value.TextChanged, _
    txtV4_Value.TextChanged, txtV5_Value.TextChanged, txtV5_Value.TextChanged, txtV6_Value.TextChanged, _
     txtV7_Value.TextChanged, txtV8_Value.TextChanged, txtV9_Value.TextChanged, _
     txtV10_Value.TextChanged
        ' This event handles ALL of the TB1 through TB10 txt changed "events".
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Re-evaluates this box's folder button on every edit, so typing or removing a "\" shows
        ' or hides it immediately.
        SetFolderButton(cn)
        ' Marks that the user changed something; frmInit clears this again after its own Text
        ' assignments have fired this handler.
        _AppInput = True
    End Sub

    ''' <summary>
    ''' When set, Shown moves focus to this box; while it is Nothing, focus is left where the form
    ''' places it.
    ''' </summary>
    Dim _FirstControl As TextBox = Nothing

    Private Sub frmManually_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not _FirstControl Is Nothing Then
            _FirstControl.Focus()
        End If
    End Sub

    Private Sub txtV1_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV1_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Only boxes the profile marks as required and that are visible are checked, so hidden
        ' boxes never carry an error. e.Cancel is left alone, so focus can still leave an empty
        ' box; the error is only shown as an icon and counted later by check_Form.
        If profile.appMust1 And cn.Visible Then
            ' Empty text sets the translated message; any other text sets "", which clears an
            ' earlier error on this box. For example, typing "x" into a previously flagged box
            ' removes its icon.
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV2_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV2_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust2.
        If profile.appMust2 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV3_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV3_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust3.
        If profile.appMust3 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV4_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV4_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust4.
        If profile.appMust4 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV5_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV5_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust5.
        If profile.appMust5 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV6_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV6_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust6.
        If profile.appMust6 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV7_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV7_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust7.
        If profile.appMust7 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV8_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV8_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust8.
        If profile.appMust8 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV9_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV9_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust9.
        If profile.appMust9 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub txtV10_Value_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtV10_Value.Validating
        Dim cn As TextBox
        cn = CType(sender, TextBox)
        ' Same rule as box 1, switched by profile.appMust10.
        If profile.appMust10 And cn.Visible Then
            ErrorProvider1.SetError(cn, IIf(cn.Text = String.Empty, translate.GetString("uc_DE_HID10"), ""))
        End If
    End Sub

    Private Sub FolderBrowse1_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderBrowse1_Button.Click
        ' Opens the dialog at the current text; on cancel the text is written back unchanged.
        txtV1_Value.Text = ChooseFolder(txtV1_Value.Text)
    End Sub

    Private Sub FolderBrowse_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    FolderBrowse2_Button.Click, FolderBrowse3_Button.Click, FolderBrowse4_Button.Click, _
    FolderBrowse5_Button.Click, FolderBrowse6_Button.Click, FolderBrowse7_Button.Click, _
    FolderBrowse8_Button.Click, FolderBrowse9_Button.Click, FolderBrowse10_Button.Click
        ' Derives the index from the button's name: "FolderBrowse7_Button" becomes "7", giving
        ' "txtV7_Value". Renaming a button or box breaks this link silently.
        Dim nr As String = CType(sender, Button).Name.Replace("FolderBrowse", "").Replace("_Button", "")
        ' Looks only among gbApp's direct children; if no control has that name there, the result
        ' is Nothing and the click does nothing.
        Dim cn As TextBox = CType(gbApp.Controls("txtV" & nr & "_Value"), TextBox)
        If cn IsNot Nothing Then cn.Text = ChooseFolder(cn.Text)
    End Sub

    ''' <summary>
    ''' Called from Load; fills every box and label from profile and ralmetec, then sets the folder
    ''' buttons and resets the change flag. The order matters because each Text assignment below
    ''' fires TextChanged.
    ''' </summary>
    Sub frmInit()
        With profile
            ' Labels and value boxes share the same appVisibleN switch, so a hidden variable shows
            ' neither caption nor box.
            lbl1.Visible = .appVisible1
            lbl2.Visible = .appVisible2
            lbl3.Visible = .appVisible3
            lbl4.Visible = .appVisible4
            lbl5.Visible = .appVisible5
            lbl6.Visible = .appVisible6
            lbl7.Visible = .appVisible7
            lbl8.Visible = .appVisible8
            lbl9.Visible = .appVisible9
            lbl10.Visible = .appVisible10

            lbl1.Text = .appVar1_Desc
            lbl2.Text = .appVar2_Desc
            lbl3.Text = .appVar3_Desc
            lbl4.Text = .appVar4_Desc
            lbl5.Text = .appVar5_Desc
            lbl6.Text = .appVar6_Desc
            lbl7.Text = .appVar7_Desc
            lbl8.Text = .appVar8_Desc
            lbl9.Text = .appVar9_Desc
            lbl10.Text = .appVar10_Desc

            ' Values come from the current ralmetec values, while labels, visibility and editability
            ' come from the profile.
            txtV1_Value.Text = ralmetec.appVar1
            txtV2_Value.Text = ralmetec.appVar2
            txtV3_Value.Text = ralmetec.appVar3
            txtV4_Value.Text = ralmetec.appVar4
            txtV5_Value.Text = ralmetec.appVar5
            txtV6_Value.Text = ralmetec.appVar6
            txtV7_Value.Text = ralmetec.appVar7
            txtV8_Value.Text = ralmetec.appVar8
            txtV9_Value.Text = ralmetec.appVar9
            txtV10_Value.Text = ralmetec.appVar10

            txtV1_Value.Visible = .appVisible1
            txtV2_Value.Visible = .appVisible2
            txtV3_Value.Visible = .appVisible3
            txtV4_Value.Visible = .appVisible4
            txtV5_Value.Visible = .appVisible5
            txtV6_Value.Visible = .appVisible6
            txtV7_Value.Visible = .appVisible7
            txtV8_Value.Visible = .appVisible8
            txtV9_Value.Visible = .appVisible9
            txtV10_Value.Visible = .appVisible10

            ' appUpdateN decides whether a box can be edited; a disabled box still shows its value
            ' from ralmetec.
            txtV1_Value.Enabled = .appUpdate1
            txtV2_Value.Enabled = .appUpdate2
            txtV3_Value.Enabled = .appUpdate3
            txtV4_Value.Enabled = .appUpdate4
            txtV5_Value.Enabled = .appUpdate5
            txtV6_Value.Enabled = .appUpdate6
            txtV7_Value.Enabled = .appUpdate7
            txtV8_Value.Enabled = .appUpdate8
            txtV9_Value.Enabled = .appUpdate9
            txtV10_Value.Enabled = .appUpdate10

            cmdOk.Image = My.Resources.check

            ' Run after the texts are set so each folder button matches the loaded value, for
            ' example visible for "C:\Data" and hidden for "abc".
            SetFolderButton(txtV1_Value)
            SetFolderButton(txtV2_Value)
            SetFolderButton(txtV3_Value)
            SetFolderButton(txtV4_Value)
            SetFolderButton(txtV5_Value)
            SetFolderButton(txtV6_Value)
            SetFolderButton(txtV7_Value)
            SetFolderButton(txtV8_Value)
            SetFolderButton(txtV9_Value)
            SetFolderButton(txtV10_Value)

            ' Must stay last: the Text assignments above fired TextChanged and set the flag, so
            ' without this reset every OK would write back even with nothing edited.
            _AppInput = False
        End With
    End Sub

    Private Sub do_Action()
        Dim P_OK As Boolean

        ' When the check fails the form stays open, nothing is written and mCancel stays True.
        P_OK = check_Form()
        If P_OK Then
            ' Values are written back only when some box changed after loading. Otherwise ralmetec and
            ' the profile are left as they are.
            If _AppInput Then
                write_app()
            End If
        End If

        If P_OK Then
            mCancel = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Called only from do_Action, after check_Form succeeded and only when _AppInput is set; all
    ''' ten values go to ralmetec, even boxes that were hidden or disabled.
    ''' </summary>
    Private Sub write_app()

        'Daten in temp. Var übertragen
        ralmetec.appVar1 = txtV1_Value.Text
        ralmetec.appVar2 = txtV2_Value.Text
        ralmetec.appVar3 = txtV3_Value.Text
        ralmetec.appVar4 = txtV4_Value.Text
        ralmetec.appVar5 = txtV5_Value.Text
        ralmetec.appVar6 = txtV6_Value.Text
        ralmetec.appVar7 = txtV7_Value.Text
        ralmetec.appVar8 = txtV8_Value.Text
        ralmetec.appVar9 = txtV9_Value.Text
        ralmetec.appVar10 = txtV10_Value.Text

        ' ralmetec.appVarN is always overwritten above, but the profile value is replaced only when
        ' appSaveN is set and the stored profile value contains no "[". For example, a stored
        ' "[abc]" is kept even with appSave1 on.
        If profile.appVar1_Value.IndexOf("[") = -1 And profile.appSave1 Then profile.appVar1_Value = ralmetec.appVar1
        If profile.appVar2_Value.IndexOf("[") = -1 And profile.appSave2 Then profile.appVar2_Value = ralmetec.appVar2
        If profile.appVar3_Value.IndexOf("[") = -1 And profile.appSave3 Then profile.appVar3_Value = ralmetec.appVar3
        If profile.appVar4_Value.IndexOf("[") = -1 And profile.appSave4 Then profile.appVar4_Value = ralmetec.appVar4
        If profile.appVar5_Value.IndexOf("[") = -1 And profile.appSave5 Then profile.appVar5_Value = ralmetec.appVar5
        If profile.appVar6_Value.IndexOf("[") = -1 And profile.appSave6 Then profile.appVar6_Value = ralmetec.appVar6
        If profile.appVar7_Value.IndexOf("[") = -1 And profile.appSave7 Then profile.appVar7_Value = ralmetec.appVar7
        If profile.appVar8_Value.IndexOf("[") = -1 And profile.appSave8 Then profile.appVar8_Value = ralmetec.appVar8
        If profile.appVar9_Value.IndexOf("[") = -1 And profile.appSave9 Then profile.appVar9_Value = ralmetec.appVar9
        If profile.appVar10_Value.IndexOf("[") = -1 And profile.appSave10 Then profile.appVar10_Value = ralmetec.appVar10
    End Sub

    Private Function check_Form() As Boolean
        ' Starts as passing; any box with a non-empty error below turns it False.
        check_Form = True

        ' Clears errors left from an earlier attempt, since the Validating handlers only set
        ' errors for required visible boxes and would otherwise leave stale marks on boxes no
        ' longer checked.
        ErrorProvider1.Clear()
        ' Raises the Validating handlers of the child controls, which set or clear each box's
        ' error before they are read below.
        ValidateChildren()

        If ErrorProvider1.GetError(txtV1_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV2_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV3_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV4_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV5_Value) <> String.Empty Then check_Form = False

        If ErrorProvider1.GetError(txtV6_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV7_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV8_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV9_Value) <> String.Empty Then check_Form = False
        If ErrorProvider1.GetError(txtV10_Value) <> String.Empty Then check_Form = False
    End Function

    ''' <summary>
    ''' Returns the chosen folder on OK and the starting text on any other result, so callers can
    ''' assign the result directly without checking for cancel.
    ''' </summary>
    Private Function ChooseFolder(ByVal iniDir As String) As String
        With FolderBrowserDialog1
            .SelectedPath = iniDir
            If .ShowDialog = DialogResult.OK Then
                ChooseFolder = .SelectedPath
            Else
                ChooseFolder = iniDir
            End If
        End With
    End Function

    Private Sub SetFolderButton(ByVal cn As TextBox)
        ' Any "\" anywhere in the text counts as a path: "C:\Temp" shows the button, "Temp" hides
        ' it, and an empty box hides it.
        If cn.Text.IndexOf("\") <> -1 Then
            ' Names outside txtV1_Value to txtV10_Value match no case and change no button.
            Select Case cn.Name
                Case "txtV1_Value"
                    FolderBrowse1_Button.Visible = True
                Case "txtV2_Value"
                    FolderBrowse2_Button.Visible = True
                Case "txtV3_Value"
                    FolderBrowse3_Button.Visible = True
                Case "txtV4_Value"
                    FolderBrowse4_Button.Visible = True
                Case "txtV5_Value"
                    FolderBrowse5_Button.Visible = True
                Case "txtV6_Value"
                    FolderBrowse6_Button.Visible = True
                Case "txtV7_Value"
                    FolderBrowse7_Button.Visible = True
                Case "txtV8_Value"
                    FolderBrowse8_Button.Visible = True
                Case "txtV9_Value"
                    FolderBrowse9_Button.Visible = True
                Case "txtV10_Value"
                    FolderBrowse10_Button.Visible = True

            End Select
        Else
            Select Case cn.Name
                Case "txtV1_Value"
                    FolderBrowse1_Button.Visible = False
                Case "txtV2_Value"
                    FolderBrowse2_Button.Visible = False
                Case "txtV3_Value"
                    FolderBrowse3_Button.Visible = False
                Case "txtV4_Value"
                    FolderBrowse4_Button.Visible = False
                Case "txtV5_Value"
                    FolderBrowse5_Button.Visible = False
                Case "txtV6_Value"
                    FolderBrowse6_Button.Visible = False
                Case "txtV7_Value"
                    FolderBrowse7_Button.Visible = False
                Case "txtV8_Value"
                    FolderBrowse8_Button.Visible = False
                Case "txtV9_Value"
                    FolderBrowse9_Button.Visible = False
                Case "txtV10_Value"
                    FolderBrowse10_Button.Visible = False
            End Select
        End If

    End Sub

End Class
