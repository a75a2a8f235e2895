' Stand-in for WW.Math.Geometry.Segment2D: a straight piece between two plane points.
Namespace WW.Math.Geometry
    Public Class Segment2D
        Public Property Start As WW.Math.Point2D
        Public Property [End] As WW.Math.Point2D

        Public Sub New(start As WW.Math.Point2D, [end] As WW.Math.Point2D)
            Me.Start = start
            Me.End = [end]
        End Sub

        Public Sub New(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Me.New(New WW.Math.Point2D(x1, y1), New WW.Math.Point2D(x2, y2))
        End Sub

        Public Function GetDelta() As WW.Math.Vector2D
            Return [End] - Start
        End Function

        ' How far along the segment's direction (from Start, in length units) the point's foot lies.
        Public Function GetProjection(p As WW.Math.Point2D) As Double
            Dim d = GetDelta()
            Dim l = d.GetLength()
            If l = 0 Then Return 0
            Return ((p.X - Start.X) * d.X + (p.Y - Start.Y) * d.Y) / l
        End Function

        Public Function GetLength() As Double
            Return GetDelta().GetLength()
        End Function

        ''' <summary>The point of the segment nearest to p.</summary>
        Public Function GetClosestPoint(p As WW.Math.Point2D) As WW.Math.Point2D
            Dim d = GetDelta()
            Dim l2 = WW.Math.Vector2D.DotProduct(d, d)
            If l2 = 0 Then Return Start
            Dim t = System.Math.Max(0, System.Math.Min(1, WW.Math.Vector2D.DotProduct(p - Start, d) / l2))
            Return Start + t * d
        End Function

        Public Function GetDistance(p As WW.Math.Point2D) As Double
            Return (p - GetClosestPoint(p)).GetLength()
        End Function

        Public Shared Function Intersects(a As Segment2D, b As Segment2D) As Boolean
            Dim pa As Double() = Nothing, pb As Double() = Nothing
            Return GetIntersectionParameters(a, b, pa, pb)
        End Function

        ''' <summary>
        ''' Where a and b meet, as parameters along each (0 at Start, 1 at End): one value when they cross,
        ''' two (the ends of the shared piece) when they lie on one line and overlap. False when they do not meet.
        ''' </summary>
        Public Shared Function GetIntersectionParameters(a As Segment2D, b As Segment2D, ByRef parametersA As Double(), ByRef parametersB As Double()) As Boolean
            Const eps As Double = 0.000000001
            Dim da = a.GetDelta(), db = b.GetDelta()
            Dim w = b.Start - a.Start
            Dim den = WW.Math.Vector2D.CrossProduct(da, db)
            Dim la = da.GetLength(), lb = db.GetLength()
            If System.Math.Abs(den) > eps * la * lb Then
                Dim ta = WW.Math.Vector2D.CrossProduct(w, db) / den
                Dim tb = WW.Math.Vector2D.CrossProduct(w, da) / den
                If ta < -eps OrElse ta > 1 + eps OrElse tb < -eps OrElse tb > 1 + eps Then Return False
                parametersA = {System.Math.Max(0, System.Math.Min(1, ta))}
                parametersB = {System.Math.Max(0, System.Math.Min(1, tb))}
                Return True
            End If
            ' Parallel: they meet only when on one line and overlapping.
            If la = 0 OrElse System.Math.Abs(WW.Math.Vector2D.CrossProduct(w, da)) > eps * la * System.Math.Max(1, w.GetLength()) Then Return False
            Dim l2 = la * la
            Dim t0 = WW.Math.Vector2D.DotProduct(b.Start - a.Start, da) / l2
            Dim t1 = WW.Math.Vector2D.DotProduct(b.End - a.Start, da) / l2
            Dim lo = System.Math.Max(0, System.Math.Min(t0, t1)), hi = System.Math.Min(1, System.Math.Max(t0, t1))
            If lo > hi + eps Then Return False
            Dim toB = Function(t As Double) If(lb = 0, 0, WW.Math.Vector2D.DotProduct(a.Start + t * da - b.Start, db) / (lb * lb))
            If hi - lo <= eps Then
                parametersA = {lo}
                parametersB = {toB(lo)}
            Else
                parametersA = {lo, hi}
                parametersB = {toB(lo), toB(hi)}
            End If
            Return True
        End Function

        Public Function GetCenter() As WW.Math.Point2D
            Return New WW.Math.Point2D((Start.X + [End].X) / 2, (Start.Y + [End].Y) / 2)
        End Function

        ' Whether p lies on the segment, within the given distance.
        Public Function Contains(p As WW.Math.Point2D, tolerance As Double) As Boolean
            Return GetDistance(p) <= tolerance
        End Function
    End Class
End Namespace
