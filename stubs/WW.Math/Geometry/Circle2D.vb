' Stand-in for WW.Math.Geometry.Circle2D: a circle of the plane and where a segment crosses it.
Namespace WW.Math.Geometry
    Public Class Circle2D
        Public Property Center As WW.Math.Point2D
        Public Property Radius As Double

        Public Sub New(x As Double, y As Double, radius As Double)
            Center = New WW.Math.Point2D(x, y)
            Me.Radius = radius
        End Sub

        ''' <summary>The points where the segment crosses the circle, from its start to its end.</summary>
        Public Function GetIntersections(segment As Segment2D) As WW.Math.Point2D()
            Dim d = segment.GetDelta()
            Dim fx = segment.Start.X - Center.X, fy = segment.Start.Y - Center.Y
            Dim a = d.X * d.X + d.Y * d.Y, b = 2 * (fx * d.X + fy * d.Y), c = fx * fx + fy * fy - Radius * Radius
            Dim disc = b * b - 4 * a * c
            If a = 0 OrElse disc < 0 Then Return New WW.Math.Point2D() {}
            Dim r = System.Math.Sqrt(disc)
            Return {(-b - r) / (2 * a), (-b + r) / (2 * a)}.Distinct().Where(Function(t) t >= 0 AndAlso t <= 1).
                Select(Function(t) New WW.Math.Point2D(segment.Start.X + t * d.X, segment.Start.Y + t * d.Y)).ToArray()
        End Function
    End Class
End Namespace
