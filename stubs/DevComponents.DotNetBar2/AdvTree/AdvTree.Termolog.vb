' Stand-in for DevComponents.AdvTree.AdvTree (continued): deselecting a node, the colour of the expand button's border (kept as set).
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Property ExpandBorderColor As System.Drawing.Color

        ''' <summary>Takes the node out of the selection (the tree selects one node at a time: when it is that node, nothing stays selected).</summary>
        Public Sub DeselectNode(node As Node, action As eTreeAction)
            If node IsNot Nothing AndAlso SelectedNode Is node Then SelectedNode = Nothing
        End Sub
    End Class
End Namespace
