''' <summary>
''' Shows whether Dropbox was found on this PC (ralmetec.bDropBoxExist) and the folder that the
''' variable [system.dropbox] stands for (ralmetec.sDropBoxPath); the search can be run again. The
''' state is the program's, not the profile's, so nothing is written back.
''' </summary>
Public Class uc_EX_Dropbox
    Implements IConfigForm

    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    Public Property pView As Boolean Implements IConfigForm.pView
        Set(value As Boolean)
            Visible = value
        End Set
        Get
            Return Visible
        End Get
    End Property

    Public Sub Init_Controls() Implements IConfigForm.Init_Controls
        lblState.Text = translate.GetString(If(ralmetec.bDropBoxExist, "uc_EX_Dropbox_State_True", "uc_EX_Dropbox_State_False"))
        txtPath.Text = ralmetec.sDropBoxPath
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ralmetec.bDropBoxExist = RalmetecV8.Allg.get_DropboxFolder(ralmetec.sDropBoxPath)
        Init_Controls()
    End Sub
End Class
