' Shows the running version and lets the user run an update check, open the online changelog and
' switch the check at startup on or off. Load copies the version and setting from the shared
' ralmetec members, and the checkbox writes changes straight back. A manual check stores its
' result in newVersionExist, so the caller can read it after the dialog closes.
Imports IWR_ALLG_WIN

Public Class frmUpdateCheck

    Private _newVersionExist As Boolean

    ''' <summary>
    ''' will be true if a new version exists.
    ''' </summary>
    Public Property newVersionExist As Boolean
        Get
            Return _newVersionExist
        End Get
        Set(value As Boolean)
            _newVersionExist = value
        End Set
    End Property


    Private Sub frmUpdateCheck_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ActVersion_Label.Text = ralmetec.sVersion + " (" + ralmetec.sVersionDate + ")"

        ' Assigning Checked raises CheckedChanged only when the value differs, and that handler
        ' writes back the value it just read.
        CheckWithStart_Checkbox.Checked = ralmetec.checkForUpdate

    End Sub


    Private Sub CheckUpdate_Label_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CheckUpdate_Label.LinkClicked
        Dim cReg As New cReg
        newVersionExist = cReg.checkUpdate(True)

        ' With no new version the dialog stays open, and newVersionExist stays False for the
        ' caller.
        If newVersionExist Then
            Close()
        End If

    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Close()
    End Sub

    Private Sub ChangeLog_Label_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ChangeLog_Label.LinkClicked
        IWR_WIN.IO.ExecShell("https://www.vendor.example/wiki-und-faq/software/device-communicator/device-communicator-version-8/device-communicator-v8-changelog", "", ProcessWindowStyle.Normal)
    End Sub

    Private Sub CheckWithStart_Checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles CheckWithStart_Checkbox.CheckedChanged
        ralmetec.checkForUpdate = CheckWithStart_Checkbox.Checked
    End Sub
End Class
