' Shows a selection dialog listing the variables of one section and hands the choice back through
' properties. The caller sets iSection before the form loads, because the load handler reads it to
' fill the list view. After the form closes, the caller reads iOkPressed or iCancelPressed and
' iItem. OK and double-click share one selection rule.
Imports Logging

Public Class frmVariables
    Private logmanager As IWRLogManager = IWRLogManager.getInstance
    Private logger As ILogAbstract = logmanager.getLogger(Me.GetType())

    Private mOkPressed As Boolean
    Private mCancelPressed As Boolean
    Private mItem As String
    Private mSection As String

    ReadOnly Property iOkPressed() As Boolean
        Get
            iOkPressed = mOkPressed
        End Get
    End Property

    ReadOnly Property iCancelPressed() As Boolean
        Get
            iCancelPressed = mCancelPressed
        End Get
    End Property

    Property iItem() As String
        Get
            iItem = mItem
        End Get
        Set(ByVal Value As String)
            mItem = Value
        End Set
    End Property

    Property iSection() As String
        Get
            iSection = mSection
        End Get
        Set(ByVal Value As String)
            mSection = Value
        End Set
    End Property

    ''' <summary>
    ''' Pairs a display text with its owning list box and a properties string; toString returns only
    ''' the text, so a list box shows just that part.
    ''' </summary>
    Private Class ListBoxItem
        Public text As String          '1.Textteil
        Public owner As ListBox    'duplikatpruefung
        Public properties As String    'Merkmale

        Public Overrides Function toString() As String
            toString = Me.text
        End Function

        Public Sub New(ByVal name As String, ByVal owner As ListBox, ByVal eigenschaften As String)
            Me.text = name
            Me.owner = owner
            Me.properties = eigenschaften
        End Sub
    End Class

    Private Sub init_Form()
        init_Controls()
    End Sub

    Private Sub init_Controls()
        Dim dt As DataTable
        ' Rows come from the section set through iSection; a Nothing or empty table leaves the
        ' list view unchanged and unfocused.
        dt = RalmetecV8.Allg.get_Variables(mSection)
        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                lvFelderVfg = RalmetecV8.Design.FillListview(lvFelderVfg, dt, 0, True, False)
                lvFelderVfg.Focus()
            End If
        End If
    End Sub

    Private Sub frmVariablen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        init_Form()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        mOkPressed = True
        mCancelPressed = False

        If Me.lvFelderVfg.SelectedItems.Count > 0 Then
            ' An entry ending in a colon cannot be chosen: the handler returns with the form still
            ' open so the user can pick again. With nothing selected, the form closes and iItem
            ' keeps its previous value.
            If Me.lvFelderVfg.SelectedItems.Item(0).Text.EndsWith(":") Then Exit Sub
            Me.iItem = Me.lvFelderVfg.SelectedItems.Item(0).Text
        End If
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        mOkPressed = False
        mCancelPressed = True
        Me.Close()
    End Sub

    Private Sub lvFelderVfg_MouseDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lvFelderVfg.MouseDoubleClick
        mOkPressed = True
        mCancelPressed = False

        If Me.lvFelderVfg.SelectedItems.Count > 0 Then
            ' This uses the same rule as cmdOk_Click, so a double-click on an entry gives the same
            ' result as selecting it and pressing OK.
            If Me.lvFelderVfg.SelectedItems.Item(0).Text.EndsWith(":") Then Exit Sub
            Me.iItem = Me.lvFelderVfg.SelectedItems.Item(0).Text
        End If
        Me.Close()
    End Sub

End Class
