' Stand-in for DevComponents.Tree.TreeGXNodeMouseEventArgs: the node a mouse event of the tree is about.
Namespace DevComponents.Tree
    Public Class TreeGXNodeMouseEventArgs
        Inherits System.Windows.Forms.MouseEventArgs

        Public Sub New(ByVal node As Node, ByVal button As System.Windows.Forms.MouseButtons, ByVal clicks As Integer, ByVal x As Integer, ByVal y As Integer)
            MyBase.New(button, clicks, x, y, 0)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class
End Namespace
