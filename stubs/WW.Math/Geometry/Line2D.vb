' Stand-in for WW.Math.Geometry.Line2D: an endless straight line through a point along a direction.
Namespace WW.Math.Geometry
    Public Class Line2D
        Public Property Origin As WW.Math.Point2D
        Public Property Direction As WW.Math.Vector2D

        Public Sub New(origin As WW.Math.Point2D, direction As WW.Math.Vector2D)
            Me.Origin = origin
            Me.Direction = direction
        End Sub

        Public Sub New(x As Double, y As Double, dx As Double, dy As Double)
            Me.New(New WW.Math.Point2D(x, y), New WW.Math.Vector2D(dx, dy))
        End Sub

        ''' <summary>The foot of the perpendicular from p.</summary>
        Public Function GetClosestPoint(p As WW.Math.Point2D) As WW.Math.Point2D
            Dim l2 = WW.Math.Vector2D.DotProduct(Direction, Direction)
            If l2 = 0 Then Return Origin
            Return Origin + (WW.Math.Vector2D.DotProduct(p - Origin, Direction) / l2) * Direction
        End Function

        ''' <summary>Distance of p from the line (never negative).</summary>
        Public Function GetDistance(p As WW.Math.Point2D) As Double
            Dim l = Direction.GetLength()
            If l = 0 Then Return (p - Origin).GetLength()
            Return System.Math.Abs(WW.Math.Vector2D.CrossProduct(Direction, p - Origin)) / l
        End Function

        ''' <summary>Where the two lines cross; parallel tells when they never do (then False).</summary>
        Public Function Intersects(other As Line2D, ByRef intersection As WW.Math.Point2D, ByRef parallel As Boolean) As Boolean
            Dim den = WW.Math.Vector2D.CrossProduct(Direction, other.Direction)
            parallel = System.Math.Abs(den) < 0.000000000001 * Direction.GetLength() * other.Direction.GetLength() OrElse den = 0
            If parallel Then Return False
            intersection = Origin + (WW.Math.Vector2D.CrossProduct(other.Origin - Origin, other.Direction) / den) * Direction
            Return True
        End Function

        ''' <summary>Where the line crosses the segment, Nothing when it misses it.</summary>
        Public Shared Function GetIntersection(line As Line2D, segment As Segment2D) As WW.Math.Point2D?
            Dim d = segment.GetDelta()
            Dim den = WW.Math.Vector2D.CrossProduct(line.Direction, d)
            If den = 0 Then Return Nothing
            Dim t = WW.Math.Vector2D.CrossProduct(segment.Start - line.Origin, line.Direction) / den
            If t < -0.000000001 OrElse t > 1.000000001 Then Return Nothing
            Return segment.Start + t * d
        End Function

        Public Shared Function Intersects(line As Line2D, segment As Segment2D) As Boolean
            Return GetIntersection(line, segment).HasValue
        End Function

        ''' <summary>Where two endless lines cross (Nothing when parallel).</summary>
        Public Shared Function GetIntersection(a As Line2D, b As Line2D) As WW.Math.Point2D?
            Dim p As WW.Math.Point2D, parallel As Boolean
            If a.Intersects(b, p, parallel) Then Return p
            Return Nothing
        End Function
    End Class
End Namespace
