' Stand-in for DevComponents.AdvTree.AdvTree (continued): NodeDragStart, raised when the user starts dragging a node
' (the TreeView underneath reports it as ItemDrag); the handler starts DoDragDrop itself.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Public Event NodeDragStart As EventHandler

        Protected Overrides Sub OnItemDrag(e As System.Windows.Forms.ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            ' AdvTree has selected the node on mouse down already; the handlers read SelectedNode.
            If TypeOf e.Item Is Node Then SelectedNode = CType(e.Item, Node)
            RaiseEvent NodeDragStart(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
