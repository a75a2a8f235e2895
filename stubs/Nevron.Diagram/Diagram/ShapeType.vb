' Stand-in for Nevron.Diagram.ShapeType: a shape is a line (1D) or a box (2D).
Namespace Nevron.Diagram
    Public Enum ShapeType
        Shape1D
        Shape2D
    End Enum
End Namespace
