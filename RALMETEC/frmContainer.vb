Imports System.Windows.Forms
Imports IWR_ALLG_WIN
Imports IWR_ALLG_WIN.IWR_WIN.Windows.Forms
''' <summary>
''' Hosts an IAssistent page inside pnBody and copies its captions onto the header labels and three
''' buttons. pSubForm must be set before the form loads, because Load calls show_Child, which uses
''' uc.
''' </summary>
Public Class frmContainer
    Private uc As IAssistent
    Private mRetCode As Boolean
    ''' <summary>
    ''' Holds the number of the button that closed the form, read through pPressedButton. Load sets
    ''' it to 1, so any other way of closing reports 1.
    ''' </summary>
    Private mPressedButton As Integer
    Private Sub frmContainer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = ralmetec.Icon

        show_Child()
        mPressedButton = 1
    End Sub
    Private Sub frmContainer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Lets the hosted page react to every close, including the closes started by the buttons
        ' below.
        uc.FormClosing()
    End Sub

    Private Sub frmContainer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            ' Demo - Custom Parameter
            Dim t As String = translate.GetString("VideoSign1")
            Dim t1 As String = translate.GetString("Demo2")
            Dim t2 As String = ""
            Dim t3 As String = ""
            Dim t4 As Boolean = False
            Dim in_Key As String
            Dim reperation As Boolean = False
            ' If the dialog returns an empty key, the handler does nothing.
            in_Key = Input_Box(t, t1, t2, t3, t4, reperation)

            If in_Key <> "" Then
                Dim demo As New Demozeit
                Dim d, m, v As Integer
                Dim y As Short

                ' Characters two to five are read as single digits by subtracting the code of "0".
                ' Mid returns an empty string past the end, so a key shorter than five characters
                ' makes Asc throw.
                d = Asc(Mid(in_Key, 2, 1)) - 48
                m = Asc(Mid(in_Key, 3, 1)) - 48
                y = CShort(Asc(Mid(in_Key, 4, 1)) - 48)
                v = Asc(Mid(in_Key, 5, 1)) - 48

                ' The key is rejected unless the first character's code, less 20, equals the sum
                ' of the four digits.
                If Asc(Mid(in_Key, 1, 1)) - 20 <> d + m + y + v Then
                    Message_Box(translate.GetString("Err_Liz1"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                    Exit Sub
                End If

                ' Each digit is stored two wide, so d=1, m=2, y=3, v=4 becomes "01020304". It is
                ' stored under "RALMETEC" joined with profile.sScanner.
                If Not demo.set_Demozeit(Format(d, "00") & Format(m, "00") & Format(y, "00") & Format(v, "00"), "RALMETEC" & profile.sScanner) Then
                    Message_Box(translate.GetString("Err_Demo1"), MsgBoxStyle.Critical, "Meldung", "", "", False)
                    Exit Sub
                End If

                ' Joins v, y and m with dots, parses the text with CDate under the current culture
                ' and adds 30 days. A combination that does not parse as a date throws.
                Dim retour As Date = CDate(Format(v, "00") & "." & Format(y, "00") & "." & Format(m, "00")).AddDays(30)
                Message_Box(String.Format(translate.GetString("Demo1"), Format(retour, "dd.MM.yyyy")), MsgBoxStyle.Information, "Meldung", "", "", False)

            End If
        End If
    End Sub

    Public Property pSubForm() As IAssistent
        Set(value As IAssistent)
            uc = value
        End Set
        Get
            Return uc
        End Get
    End Property
    Public ReadOnly Property pPressedButton() As Integer
        Get
            Return mPressedButton
        End Get
    End Property

    Private Sub show_Child()
        Me.Text = uc.Title
        Dim c As Control
        c = CType(CObj(uc), Control)
        pnBody.Controls.Add(c)
        c.Dock = DockStyle.Fill
        lblHead.Text = uc.Head1
        lblHead2.Text = uc.Head2
        cmd1.Text = uc.Button1
        cmd2.Text = uc.Button2
        cmd3.Text = uc.Button3

        ' A blank caption hides its button, so a page can show anywhere from none to three
        ' buttons.
        If uc.Button1 = "" Then
            cmd1.Visible = False
        Else
            cmd1.Visible = True
        End If

        If uc.Button2 = "" Then
            cmd2.Visible = False
        Else
            cmd2.Visible = True
        End If

        If uc.Button3 = "" Then
            cmd3.Visible = False
        Else
            cmd3.Visible = True
        End If
    End Sub

    Private Sub cmd3_Click(sender As Object, e As EventArgs) Handles cmd3.Click
        ' Only a True check closes the form; on False, the form stays open and mPressedButton is
        ' unchanged.
        If uc.check_Button3() Then
            mPressedButton = 3
            Me.Close()
        End If
    End Sub

    Private Sub cmd2_Click(sender As Object, e As EventArgs) Handles cmd2.Click
        If uc.check_Button2() Then
            mPressedButton = 2
            Me.Close()
        End If
    End Sub

    Private Sub cmd1_Click(sender As Object, e As EventArgs) Handles cmd1.Click
        If uc.check_Button1() Then
            mPressedButton = 1
            Me.Close()
        End If
    End Sub
End Class
