' Stand-in for Syncfusion.Windows.Forms.Diagram.NodeMouseEventArgs: the node a mouse event of the diagram is about.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class NodeMouseEventArgs
        Public Sub New(ByVal node As Node)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class
End Namespace
