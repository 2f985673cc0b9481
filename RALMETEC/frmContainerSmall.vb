''' <summary>
''' Dialog whose read-only pOKButton is True only after the OK button closed it; other closes leave
''' False.
''' </summary>
Public Class frmContainerSmall

    Private mOKButton As Boolean
    Public ReadOnly Property pOKButton As Boolean
        Get
            pOKButton = mOKButton
        End Get
    End Property


    Public Sub New()
        InitializeComponent()

    End Sub


    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        mOKButton = True
        Me.Close()
    End Sub


End Class
