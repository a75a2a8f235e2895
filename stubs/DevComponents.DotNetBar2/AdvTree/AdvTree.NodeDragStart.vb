' Stand-in for DevComponents.AdvTree.AdvTree (continued): NodeDragStart, raised when the user starts dragging a node
' (the TreeView underneath reports it as ItemDrag); a handler may start DoDragDrop itself, else the tree drags the node.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Event NodeDragStart As EventHandler

        Protected Overrides Sub OnItemDrag(e As System.Windows.Forms.ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            ' AdvTree has selected the node on mouse down already; the handlers read SelectedNode.
            If TypeOf e.Item Is Node Then SelectedNode = CType(e.Item, Node)
            RaiseEvent NodeDragStart(Me, EventArgs.Empty)
            ' With drag and drop on (tree and node), the tree drags the node itself, unless a handler has already
            ' dragged it (the button is up again then).
            Dim n = TryCast(e.Item, Node)
            If DragDropEnabled AndAlso n IsNot Nothing AndAlso n.DragDropEnabled AndAlso System.Windows.Forms.Control.MouseButtons <> System.Windows.Forms.MouseButtons.None Then
                DoDragDrop(n, System.Windows.Forms.DragDropEffects.All)
            End If
        End Sub
    End Class
End Namespace
