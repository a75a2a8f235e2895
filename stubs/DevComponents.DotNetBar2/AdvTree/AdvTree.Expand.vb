' Stand-in for DevComponents.AdvTree.AdvTree (continued): AfterExpand and AfterCollapse with the AdvTree node.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Shadows Event AfterExpand As EventHandler(Of AdvTreeNodeEventArgs)
        Public Shadows Event AfterCollapse As EventHandler(Of AdvTreeNodeEventArgs)

        Protected Overrides Sub OnAfterExpand(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            RaiseEvent AfterExpand(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)))
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As System.Windows.Forms.TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            RaiseEvent AfterCollapse(Me, New AdvTreeNodeEventArgs(TryCast(e.Node, Node)))
        End Sub
    End Class
End Namespace
