' Stand-in for WW.Cad.Drawing.EntitySelector: finds the drawn entities nearest to a point on screen.
Imports WW.Math

Namespace WW.Cad.Drawing
    Public NotInheritable Class EntitySelector
        Private Sub New()
        End Sub

        ''' <summary>The top-level entities at the least screen distance from point (all tied at it, model order), and that distance; an empty list for an empty model.</summary>
        Public Shared Function GetClosestEntities(model As WW.Cad.Model.DxfModel, config As GraphicsConfig, transform As Matrix4D, point As Point2D, ByRef distance As Double) As List(Of ClosestEntity)
            Dim best As New Dictionary(Of WW.Cad.Model.Entities.DxfEntity, Double)
            Dim c = DrawingCollector.Collect(model)
            For Each p In c.Paths
                Dim pts = p.Points.Select(Function(q) transform.Transform(q)).ToList()
                If p.Closed AndAlso pts.Count > 2 Then pts.Add(pts(0))
                Dim d = Double.MaxValue
                For i = 0 To pts.Count - 1
                    Dim a = pts(i), b = pts(System.Math.Min(i + 1, pts.Count - 1))
                    d = System.Math.Min(d, SegDist(point, a, b))
                Next
                Keep(best, p.Owner, d)
            Next
            For Each t In c.Texts
                Dim a = transform.Transform(t.Anchor)
                Keep(best, t.Owner, System.Math.Sqrt((a.X - point.X) ^ 2 + (a.Y - point.Y) ^ 2))
            Next
            distance = If(best.Count = 0, Double.MaxValue, best.Values.Min())
            Dim m = distance
            Return best.Where(Function(kv) kv.Value <= m + 0.000001).Select(Function(kv) New ClosestEntity(kv.Key, kv.Value)).ToList()
        End Function

        Private Shared Sub Keep(best As Dictionary(Of WW.Cad.Model.Entities.DxfEntity, Double), e As WW.Cad.Model.Entities.DxfEntity, d As Double)
            If e Is Nothing Then Return
            Dim old As Double
            If Not best.TryGetValue(e, old) OrElse d < old Then best(e) = d
        End Sub

        Private Shared Function SegDist(p As Point2D, a As Point3D, b As Point3D) As Double
            Dim dx = b.X - a.X, dy = b.Y - a.Y
            Dim l2 = dx * dx + dy * dy
            Dim t = If(l2 = 0, 0, System.Math.Max(0, System.Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / l2)))
            Dim cx = a.X + t * dx, cy = a.Y + t * dy
            Return System.Math.Sqrt((p.X - cx) ^ 2 + (p.Y - cy) ^ 2)
        End Function
    End Class
End Namespace
