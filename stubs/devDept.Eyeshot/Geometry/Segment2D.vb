' Stand-in for devDept.Geometry.Segment2D: a segment between two points of the plane.
Namespace devDept.Geometry
    Public Class Segment2D
        Public Property P0 As Point2D
        Public Property P1 As Point2D

        Public Sub New(p0 As Point2D, p1 As Point2D)
            Me.P0 = p0
            Me.P1 = p1
        End Sub

        Public Sub New(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Me.New(New Point2D(x1, y1), New Point2D(x2, y2))
        End Sub

        Public ReadOnly Property Length As Double
            Get
                Return Math.Sqrt((P1.X - P0.X) ^ 2 + (P1.Y - P0.Y) ^ 2)
            End Get
        End Property
    End Class
End Namespace
