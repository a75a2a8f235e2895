' Stand-in for Nevron.Diagram.Maps.NMapPointLabel: the label of a map point, with its bounds and point shape.
Namespace Nevron.Diagram.Maps
    Public Class NMapPointLabel
        Public ReadOnly Property Bounds As RectangleF
        Public Property ShapeType As PointShape

        Public Sub New(bounds As RectangleF)
            Me.Bounds = bounds
        End Sub
    End Class
End Namespace
