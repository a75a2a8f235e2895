' Stand-in for DevComponents.AdvTree.TreeDragFeedbackEventArgs: a node being dragged over the tree, where it would go, and whether it may.
Namespace DevComponents.AdvTree
    Public Class TreeDragFeedbackEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property DragNode As Node
        Public Property ParentNode As Node
        Public Property AllowDrop As Boolean = True

        Public Sub New(dragNode As Node, parentNode As Node)
            Me.DragNode = dragNode
            Me.ParentNode = parentNode
        End Sub
    End Class
End Namespace
