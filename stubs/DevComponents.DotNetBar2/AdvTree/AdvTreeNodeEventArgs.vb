' Stand-in for DevComponents.AdvTree.AdvTreeNodeEventArgs: the node an event is about.
Namespace DevComponents.AdvTree
    Public Class AdvTreeNodeEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Node As Node
        Public Property Action As eTreeAction

        Public Sub New(n As Node)
            Node = n
        End Sub
    End Class
End Namespace
