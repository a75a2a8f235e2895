' Stand-in for Nevron.Diagram.NShapePoint: a point belonging to a shape.
Namespace Nevron.Diagram
    Public MustInherit Class NShapePoint
        Inherits NDiagramElement

        Public MustOverride ReadOnly Property Location As GraphicsCore.NPointF
    End Class
End Namespace
