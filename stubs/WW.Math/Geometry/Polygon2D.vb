' Stand-in for WW.Math.Geometry.Polygon2D: a closed outline of plane points (no repeated closing point);
' area, centroid, inside test, mitred offset, and boolean operations on lists of outlines handed on to Clipper2.
Imports Clipper2Lib

Namespace WW.Math.Geometry
    Public Class Polygon2D
        Inherits List(Of WW.Math.Point2D)

        Public Sub New()
        End Sub

        Public Sub New(points As IEnumerable(Of WW.Math.Point2D))
            MyBase.New(points)
        End Sub

        Public Function Clone() As Polygon2D
            Return New Polygon2D(Me)
        End Function

        ''' <summary>Signed area: positive when the outline runs counter-clockwise.</summary>
        Public Function GetArea() As Double
            Dim s As Double = 0
            For i = 0 To Count - 1
                Dim a = Me(i), b = Me((i + 1) Mod Count)
                s += a.X * b.Y - b.X * a.Y
            Next
            Return s / 2
        End Function

        Public Shared Function GetArea(polygon As Polygon2D) As Double
            Return polygon.GetArea()
        End Function

        ''' <summary>The centre of the area; Nothing when the outline has no area.</summary>
        Public Function GetCentroid() As WW.Math.Point2D?
            Dim a = GetArea()
            If a = 0 Then Return Nothing
            Dim cx As Double = 0, cy As Double = 0
            For i = 0 To Count - 1
                Dim p = Me(i), q = Me((i + 1) Mod Count)
                Dim f = p.X * q.Y - q.X * p.Y
                cx += (p.X + q.X) * f
                cy += (p.Y + q.Y) * f
            Next
            Return New WW.Math.Point2D(cx / (6 * a), cy / (6 * a))
        End Function

        ''' <summary>Even-odd test: True when p lies inside the outline.</summary>
        Public Function IsInside(p As WW.Math.Point2D) As Boolean
            Dim inside = False
            Dim j = Count - 1
            For i = 0 To Count - 1
                Dim a = Me(i), b = Me(j)
                If (a.Y > p.Y) <> (b.Y > p.Y) AndAlso p.X < (b.X - a.X) * (p.Y - a.Y) / (b.Y - a.Y) + a.X Then inside = Not inside
                j = i
            Next
            Return inside
        End Function

        Public Shared Function IsInside(p As WW.Math.Point2D, polygon As Polygon2D) As Boolean
            Return polygon.IsInside(p)
        End Function

        ''' <summary>Adds the sides of the closed outline to segments, last to first included.</summary>
        Public Shared Sub GetSegments(polygon As Polygon2D, segments As IList(Of Segment2D))
            For i = 0 To polygon.Count - 1
                segments.Add(New Segment2D(polygon(i), polygon((i + 1) Mod polygon.Count)))
            Next
        End Sub

        ''' <summary>
        ''' Moves every side outwards by distance (inwards when negative), for a counter-clockwise outline,
        ''' in place; each corner goes to where its two moved sides meet, so the point count is kept.
        ''' </summary>
        Public Sub Outset(distance As Double)
            Outset(Me, distance)
        End Sub

        Public Shared Sub Outset(polygon As Polygon2D, distance As Double)
            Dim n = polygon.Count
            If n < 3 Then Return
            Dim moved(n - 1) As WW.Math.Point2D
            For i = 0 To n - 1
                Dim prev = polygon((i + n - 1) Mod n), cur = polygon(i), nxt = polygon((i + 1) Mod n)
                Dim d1 = (cur - prev).GetUnit(), d2 = (nxt - cur).GetUnit()
                Dim n1 As New WW.Math.Vector2D(d1.Y, -d1.X), n2 As New WW.Math.Vector2D(d2.Y, -d2.X)
                Dim l1 As New Line2D(prev + distance * n1, d1), l2 As New Line2D(cur + distance * n2, d2)
                Dim p As WW.Math.Point2D, parallel As Boolean
                If Not l1.Intersects(l2, p, parallel) Then p = cur + distance * n2
                moved(i) = p
            Next
            For i = 0 To n - 1
                polygon(i) = moved(i)
            Next
        End Sub

        Public Shared Function GetUnion(a As IList(Of Polygon2D), b As IList(Of Polygon2D), Optional tolerance As Double = 0.000001) As List(Of Polygon2D)
            Return Combine(ClipType.Union, a, b, tolerance)
        End Function

        Public Shared Function GetIntersection(a As IList(Of Polygon2D), b As IList(Of Polygon2D), Optional tolerance As Double = 0.000001) As List(Of Polygon2D)
            Return Combine(ClipType.Intersection, a, b, tolerance)
        End Function

        ''' <summary>The area of a not covered by b.</summary>
        Public Shared Function GetDifference(a As IList(Of Polygon2D), b As IList(Of Polygon2D), Optional tolerance As Double = 0.000001) As List(Of Polygon2D)
            Return Combine(ClipType.Difference, a, b, tolerance)
        End Function

        ''' <summary>The area covered by exactly one of a and b.</summary>
        Public Shared Function GetExclusiveOr(a As IList(Of Polygon2D), b As IList(Of Polygon2D), Optional tolerance As Double = 0.000001) As List(Of Polygon2D)
            Return Combine(ClipType.Xor, a, b, tolerance)
        End Function

        ''' <summary>Outlines of the result (non-zero filling: an outline of opposite turn inside another is a hole, and holes come out so). Points closer than tolerance count as one.</summary>
        Private Shared Function Combine(op As ClipType, a As IList(Of Polygon2D), b As IList(Of Polygon2D), tolerance As Double) As List(Of Polygon2D)
            Dim digits = CInt(System.Math.Max(0, System.Math.Min(8, System.Math.Round(-System.Math.Log10(If(tolerance > 0, tolerance, 0.000001))))))
            Dim result = Clipper.BooleanOp(op, ToPaths(a), ToPaths(b), FillRule.NonZero, digits)
            Dim lista As New List(Of Polygon2D)
            For Each path In result
                If path.Count < 3 Then Continue For
                lista.Add(New Polygon2D(path.Select(Function(p) New WW.Math.Point2D(p.x, p.y))))
            Next
            Return lista
        End Function

        Private Shared Function ToPaths(polygons As IList(Of Polygon2D)) As PathsD
            Dim paths As New PathsD()
            If polygons Is Nothing Then Return paths
            For Each poligono In polygons
                paths.Add(New PathD(poligono.Select(Function(p) New PointD(p.X, p.Y))))
            Next
            Return paths
        End Function
    End Class
End Namespace
