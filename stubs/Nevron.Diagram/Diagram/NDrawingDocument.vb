' Stand-in for Nevron.Diagram.NDrawingDocument: a drawing made of layers, one of them active.
Namespace Nevron.Diagram
    Public Class NDrawingDocument
        Public ReadOnly Property Layers As New NLayerCollection
        Public Property ActiveLayerUniqueId As Guid
    End Class
End Namespace
