<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("RALMETEC.Parts.Tests")>

''' <summary>
''' A TreeView whose nodes carry a tri-state check box (CheckBoxState, which is also the index into
''' the state image list: 0 none, 1 unchecked, 2 checked, 3 indeterminate). Checking or unchecking
''' a node gives the same state to all its descendants that have a box; a parent with a box then
''' shows Checked when all its boxed children are checked, Unchecked when none is, else
''' Indeterminate, up to the first ancestor without a box. Setting TreeNode.Checked in code does
''' the same. Nodes with state None have no box and cannot be checked.
''' </summary>
Friend Class TriStateTreeView
    Inherits TreeView

    Private ReadOnly m_states As New Dictionary(Of TreeNode, CheckBoxState)
    Private m_busy As Boolean

    Public Sub New(stateImages As ImageList)
        MyBase.New()
        ' Mono draws TreeView state images only as a two-image check box (index 1 when Checked,
        ' else 0), so there the tree shows plain check boxes; Windows shows the image per state.
        If Type.GetType("Mono.Runtime") Is Nothing Then
            StateImageList = stateImages
        Else
            CheckBoxes = True
        End If
    End Sub

    ''' <summary>Adds a node with its text, icon, check state and key (as Name and Tag).</summary>
    Public Function AddTreeNode(nodes As TreeNodeCollection, text As String, imageIndex As Integer, state As CheckBoxState, key As String) As TreeNode
        Dim node As New TreeNode(text, imageIndex, imageIndex) With {.Name = key, .Tag = key}
        nodes.Add(node)
        SetState(node, state)
        Return node
    End Function

    Public Function GetTreeNodeState(node As TreeNode) As CheckBoxState
        Dim state As CheckBoxState = CheckBoxState.None
        If node IsNot Nothing Then m_states.TryGetValue(node, state)
        Return state
    End Function

    Private Sub SetState(node As TreeNode, state As CheckBoxState)
        m_states(node) = state
        Dim wasBusy As Boolean = m_busy
        m_busy = True
        node.Checked = (state = CheckBoxState.Checked)
        m_busy = wasBusy
        ' Set after Checked: on Windows, Checked itself moves the state image to 1 or 2.
        node.StateImageIndex = state
    End Sub

    Protected Overrides Sub OnBeforeCheck(e As TreeViewCancelEventArgs)
        If Not m_busy AndAlso GetTreeNodeState(e.Node) = CheckBoxState.None Then e.Cancel = True
        MyBase.OnBeforeCheck(e)
    End Sub

    Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
        If Not m_busy Then
            Dim state As CheckBoxState = If(e.Node.Checked, CheckBoxState.Checked, CheckBoxState.Unchecked)
            SetState(e.Node, state)
            SetChildren(e.Node, state)
            UpdateParents(e.Node.Parent)
        End If
        MyBase.OnAfterCheck(e)
    End Sub

    Private Sub SetChildren(node As TreeNode, state As CheckBoxState)
        For Each child As TreeNode In node.Nodes
            If GetTreeNodeState(child) <> CheckBoxState.None Then SetState(child, state)
            SetChildren(child, state)
        Next
    End Sub

    Private Sub UpdateParents(parent As TreeNode)
        Do While parent IsNot Nothing AndAlso GetTreeNodeState(parent) <> CheckBoxState.None
            Dim anyChecked As Boolean = False
            Dim anyOther As Boolean = False
            For Each child As TreeNode In parent.Nodes
                Select Case GetTreeNodeState(child)
                    Case CheckBoxState.Checked : anyChecked = True
                    Case CheckBoxState.Unchecked : anyOther = True
                    Case CheckBoxState.Indeterminate : anyChecked = True : anyOther = True
                End Select
            Next
            If Not anyChecked AndAlso Not anyOther Then Exit Do
            SetState(parent, If(anyChecked And anyOther, CheckBoxState.Indeterminate, If(anyChecked, CheckBoxState.Checked, CheckBoxState.Unchecked)))
            parent = parent.Parent
        Loop
    End Sub

    ''' <summary>Without check boxes (Windows) a click on the state image or Space toggles the node.</summary>
    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        If Not CheckBoxes AndAlso HitTest(e.Location).Location = TreeViewHitTestLocations.StateImage Then Toggle(e.Node)
        MyBase.OnNodeMouseClick(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If Not CheckBoxes AndAlso e.KeyCode = Keys.Space Then Toggle(SelectedNode)
        MyBase.OnKeyDown(e)
    End Sub

    Private Sub Toggle(node As TreeNode)
        If node Is Nothing OrElse GetTreeNodeState(node) = CheckBoxState.None Then Return
        ' Checked stays False for Indeterminate, so a click on it checks the branch.
        node.Checked = Not (GetTreeNodeState(node) = CheckBoxState.Checked)
    End Sub

End Class
