' Stand-in for WW.Cad.Model.Entities.DxfHatch: an area bounded by polylines and filled with a pattern; drawn as its
' boundaries and the pattern's dashes clipped to the area (even-odd, so inner boundaries make holes).
Imports WW.Math

Namespace WW.Cad.Model.Entities
    Public Class DxfHatch
        Inherits DxfEntity

        Public ReadOnly Property BoundaryPaths As New List(Of BoundaryPath)
        Public Property Pattern As DxfPattern
        Public Property Elevation As Double

        Private Const MaxPieces As Integer = 20000

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            Dim rings As New List(Of List(Of Point2D))
            For Each bp In BoundaryPaths
                If bp.PolylineData Is Nothing OrElse bp.PolylineData.Vertices.Count < 2 Then Continue For
                Dim ring = bp.PolylineData.Vertices.Select(Function(v) v.Position).ToList()
                rings.Add(ring)
                c.AddPath(Me, ring.Select(Function(p) New Point3D(p.X, p.Y, Elevation)), True)
            Next
            If Pattern Is Nothing OrElse rings.Count = 0 Then Return
            Dim pieces = 0
            For Each fam In Pattern.Lines
                Dim dir As New Vector2D(System.Math.Cos(fam.Angle), System.Math.Sin(fam.Angle))
                Dim nrm As New Vector2D(-dir.Y, dir.X)
                If System.Math.Abs(fam.Offset.Y) < 0.000000001 Then Continue For
                Dim smin = Double.MaxValue, smax = Double.MinValue
                For Each ring In rings
                    For Each p In ring
                        Dim s = Vector2D.DotProduct(p - fam.BasePoint, nrm)
                        smin = System.Math.Min(smin, s) : smax = System.Math.Max(smax, s)
                    Next
                Next
                Dim k0 = CLng(System.Math.Ceiling(System.Math.Min(smin, smax) / System.Math.Abs(fam.Offset.Y)))
                Dim k1 = CLng(System.Math.Floor(System.Math.Max(smin, smax) / System.Math.Abs(fam.Offset.Y)))
                For k = k0 To k1
                    Dim kk = k * System.Math.Sign(fam.Offset.Y)
                    Dim origin = fam.BasePoint + (kk * fam.Offset.Y) * nrm + (kk * fam.Offset.X) * dir
                    For Each span In InsideSpans(rings, origin, dir)
                        For Each dash In Dashes(fam.DashLengths, span.Item1, span.Item2)
                            Dim a = origin + dash.Item1 * dir, b = origin + dash.Item2 * dir
                            c.AddPath(Me, {New Point3D(a.X, a.Y, Elevation), New Point3D(b.X, b.Y, Elevation)}, False)
                            pieces += 1
                            If pieces > MaxPieces Then Return
                        Next
                    Next
                Next
            Next
        End Sub

        ''' <summary>Stretches of the line origin + t*dir inside the rings, as (t from, t to).</summary>
        Private Shared Function InsideSpans(rings As List(Of List(Of Point2D)), origin As Point2D, dir As Vector2D) As List(Of Tuple(Of Double, Double))
            Dim ts As New List(Of Double)
            Dim nrm As New Vector2D(-dir.Y, dir.X)
            For Each ring In rings
                For i = 0 To ring.Count - 1
                    Dim a = ring(i), b = ring((i + 1) Mod ring.Count)
                    Dim sa = Vector2D.DotProduct(a - origin, nrm), sb = Vector2D.DotProduct(b - origin, nrm)
                    If (sa > 0) = (sb > 0) Then Continue For
                    Dim f = sa / (sa - sb)
                    ts.Add(Vector2D.DotProduct(a + f * (b - a) - origin, dir))
                Next
            Next
            ts.Sort()
            Dim spans As New List(Of Tuple(Of Double, Double))
            For i = 0 To ts.Count - 2 Step 2
                spans.Add(Tuple.Create(ts(i), ts(i + 1)))
            Next
            Return spans
        End Function

        ''' <summary>The dashes of the pattern (repeated from t = 0) that fall within t0..t1.</summary>
        Private Shared Function Dashes(lengths As List(Of Double), t0 As Double, t1 As Double) As List(Of Tuple(Of Double, Double))
            Dim r As New List(Of Tuple(Of Double, Double))
            Dim period = lengths.Sum(Function(l) System.Math.Abs(l))
            If lengths.Count = 0 OrElse period <= 0 Then
                r.Add(Tuple.Create(t0, t1))
                Return r
            End If
            Dim t = System.Math.Floor(t0 / period) * period
            While t < t1 AndAlso r.Count < MaxPieces
                For Each l In lengths
                    Dim e = t + System.Math.Abs(l)
                    If l >= 0 Then
                        Dim a = System.Math.Max(t, t0), b = System.Math.Min(If(l = 0, t, e), t1)
                        If b >= a Then r.Add(Tuple.Create(a, b))
                    End If
                    t = e
                Next
            End While
            Return r
        End Function

        ''' <summary>One outline of a hatch: here a polyline (PolylineData).</summary>
        Public Class BoundaryPath
            Public Property Type As BoundaryPathType = BoundaryPathType.Polyline
            Public Property PolylineData As Polyline

            ''' <summary>The vertices of a polyline boundary.</summary>
            Public Class Polyline
                Public ReadOnly Property Vertices As New List(Of Vertex)
                Public Property Closed As Boolean

                Public Class Vertex
                    Public Property Position As Point2D
                    Public Property Bulge As Double

                    Public Sub New(x As Double, y As Double)
                        Position = New Point2D(x, y)
                    End Sub
                End Class
            End Class
        End Class
    End Class
End Namespace
