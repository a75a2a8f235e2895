' Stand-in for DevComponents.AdvTree.TreeNodeMouseEventArgs: the node a mouse event happened on, with button and position.
Namespace DevComponents.AdvTree
    Public Class TreeNodeMouseEventArgs
        Inherits System.Windows.Forms.MouseEventArgs

        Public ReadOnly Property Node As Node

        Public Sub New(node As Node, button As System.Windows.Forms.MouseButtons, clicks As Integer, x As Integer, y As Integer)
            MyBase.New(button, clicks, x, y, 0)
            Me.Node = node
        End Sub
    End Class
End Namespace
