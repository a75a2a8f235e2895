' Stand-in for DevComponents.AdvTree.AdvTreeNodeCancelEventArgs: the node an event is about, and a way to cancel it.
Namespace DevComponents.AdvTree
    Public Class AdvTreeNodeCancelEventArgs
        Inherits AdvTreeNodeEventArgs

        Public Property Cancel As Boolean

        Public Sub New(n As Node)
            MyBase.New(n)
        End Sub
    End Class
End Namespace
