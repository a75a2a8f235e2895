' Stand-in for DevComponents.AdvTree.AdvTree (continued): the BeforeCollapse event with the node and the action that collapses it.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Shadows Event BeforeCollapse As EventHandler(Of AdvTreeNodeCancelEventArgs)

        Protected Overrides Sub OnBeforeCollapse(e As System.Windows.Forms.TreeViewCancelEventArgs)
            MyBase.OnBeforeCollapse(e)
            Dim a As New AdvTreeNodeCancelEventArgs(TryCast(e.Node, Node)) With {.Action = ToAction(e.Action)}
            RaiseEvent BeforeCollapse(Me, a)
            e.Cancel = e.Cancel OrElse a.Cancel
        End Sub
    End Class
End Namespace
