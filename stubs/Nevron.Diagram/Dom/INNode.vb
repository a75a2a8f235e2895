' Stand-in for Nevron.Dom.INNode: a node of a document (layer, shape, port).
Namespace Nevron.Dom
    Public Interface INNode
    End Interface
End Namespace
