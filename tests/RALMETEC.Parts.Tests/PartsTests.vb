Imports System.Windows.Forms
Imports Xunit
Imports State = RALMETEC.CheckBoxState

Public Class PartsTests

    <Fact>
    Public Sub TriStateTreeView_PassesChecksBetweenParentAndChildren()
        ' The Using block disposes both the image list and the tree when the test ends.
        Using images As New ImageList(), tree As New Global.RALMETEC.TriStateTreeView(images)
            ' Every node starts Unchecked except Info, which is added with State.None and so has
            ' no box.
            Dim root = tree.AddTreeNode(tree.Nodes, "Daten", 0, State.Unchecked, "")
            Dim a = tree.AddTreeNode(root.Nodes, "A", 0, State.Unchecked, "A")
            Dim b = tree.AddTreeNode(root.Nodes, "B", 0, State.Unchecked, "B")
            Dim info = tree.AddTreeNode(root.Nodes, "Info", 0, State.None, "INFO")

            a.Checked = True
            ' One of the two checkable children is checked, so the root is Indeterminate. After B
            ' is checked, the root becomes Checked even though Info is not, so a None node does
            ' not count toward its parent.
            Assert.Equal(State.Indeterminate, tree.GetTreeNodeState(root))
            b.Checked = True
            Assert.Equal(State.Checked, tree.GetTreeNodeState(root))
            ' Unchecking the parent passes down and clears both children.
            root.Checked = False
            Assert.Equal(State.Unchecked, tree.GetTreeNodeState(a))
            Assert.Equal(State.Unchecked, tree.GetTreeNodeState(b))
            ' A node without a box takes no check.
            info.Checked = True
            Assert.Equal(State.None, tree.GetTreeNodeState(info))
            ' The root stays Unchecked, so the refused check on Info did not reach its parent
            ' either.
            Assert.Equal(State.Unchecked, tree.GetTreeNodeState(root))
        End Using
    End Sub

    <Fact>
    Public Sub FingerPrint_IsStableAndFollowsTheChosenParts()
        ' Only the CPU and disk parts are chosen, and the value is cut to 16 characters.
        Dim fp As New Global.RALMETEC.FingerPrint With {.UseCpuID = True, .UseDiskID = True, .ReturnLength = 16}
        Dim value As String = fp.Value()
        ' The value must be exactly 16 uppercase hex digits.
        Assert.Matches("^[0-9A-F]{16}$", value)
        ' A second instance with the same settings must give the same value, so the result depends
        ' only on the chosen parts.
        Assert.Equal(value, New Global.RALMETEC.FingerPrint With {.UseCpuID = True, .UseDiskID = True, .ReturnLength = 16}.Value())
        fp.UseMacID = True
        ' Adding the MAC part must change the value.
        Assert.NotEqual(value, fp.Value())
    End Sub

End Class
