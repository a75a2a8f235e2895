' Stand-in for Nevron.Diagram.NPortCollection: the ports of a shape.
Namespace Nevron.Diagram
    Public Class NPortCollection
        Public ReadOnly Property Nodes As New Dom.NNodeList
    End Class
End Namespace
