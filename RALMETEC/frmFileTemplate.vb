' Edits three text fields and reports through pChanges whether any of them changed, so the caller
' can read the flag after the form closes. Typing in any box sets the flag. The exit button clears
' it before closing, while OK closes with it intact. Variables are inserted through
' Allg.insert_Variable, either from the context menu or from one button per box.
Imports RALMETEC.RalmetecV8
Public Class frmFileTemplate
    Dim blnChanges As Boolean = False
    Property pChanges As Boolean
        Get
            Return blnChanges
        End Get
        Set(value As Boolean)
            blnChanges = value
        End Set
    End Property
    Private Sub init_Controls()
        Dim newToolTip As New ToolTip
        Dim newToolDelay As Integer
        newToolDelay = 5000
        newToolTip.AutoPopDelay = newToolDelay
        newToolTip.InitialDelay = 100
        newToolTip.ReshowDelay = 500
        newToolTip.ShowAlways = True
        newToolTip.SetToolTip(TextBox1, translate.GetString("Allg_RightClick"))
        newToolTip.SetToolTip(TextBox2, translate.GetString("Allg_RightClick"))
        newToolTip.SetToolTip(TextBox3, translate.GetString("Allg_RightClick"))
        newToolTip.SetToolTip(cmdHVar, translate.GetString("Allg_InsertVar"))
        newToolTip.SetToolTip(cmdBVar, translate.GetString("Allg_InsertVar"))
        newToolTip.SetToolTip(cmdPVar, translate.GetString("Allg_InsertVar"))
        ' The tooltip exists only in this local variable, so it is disposed when the form is.
        AddHandler Me.Disposed, Sub(s, ev) newToolTip.Dispose()
    End Sub
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        ' Clearing the flag first means the caller reading pChanges sees no changes, even after
        ' edits.
        blnChanges = False
        Me.Close()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox3.TextChanged, TextBox2.TextChanged
        blnChanges = True
    End Sub

    Private Sub miInsertVariable_Click(sender As Object, e As EventArgs) Handles miInsertVariable.Click
        ' SourceControl is whichever box opened the menu, so this one menu item serves all three
        ' boxes.
        Allg.insert_Variable(ContextMenuStrip1.SourceControl)
    End Sub

    Private Sub frmFileTemplate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        init_Controls()
    End Sub

    Private Sub cmdHVar_Click(sender As Object, e As EventArgs) Handles cmdHVar.Click
        ' The field is replaced with the control that insert_Variable returns.
        TextBox1 = Allg.insert_Variable(TextBox1)
    End Sub

    Private Sub cmdPVar_Click(sender As Object, e As EventArgs) Handles cmdPVar.Click
        TextBox2 = Allg.insert_Variable(TextBox2)
    End Sub

    Private Sub cmdBVar_Click(sender As Object, e As EventArgs) Handles cmdBVar.Click
        TextBox3 = Allg.insert_Variable(TextBox3)
    End Sub
End Class
