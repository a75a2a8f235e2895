' Stand-in for WW.Math.Geometry.Polygon3D: a closed outline of points in space.
Namespace WW.Math.Geometry
    Public Class Polygon3D
        Inherits List(Of WW.Math.Point3D)

        Public Sub New()
        End Sub

        Public Sub New(points As IEnumerable(Of WW.Math.Point3D))
            MyBase.New(points)
        End Sub

        ''' <summary>Newell's normal: length twice the area, counter-clockwise (seen from its tip) positive.</summary>
        Private Function GetAreaNormal() As WW.Math.Vector3D
            Dim n As WW.Math.Vector3D
            For i = 0 To Count - 1
                Dim a = Me(i), b = Me((i + 1) Mod Count)
                n.X += (a.Y - b.Y) * (a.Z + b.Z)
                n.Y += (a.Z - b.Z) * (a.X + b.X)
                n.Z += (a.X - b.X) * (a.Y + b.Y)
            Next
            Return n
        End Function

        ''' <summary>The plane of the outline (unit normal, through its first point); Nothing when it has no area.</summary>
        ' The outline through the transform, its X and Y kept.
        Public Function GetProjection2D(m As WW.Math.Matrix4D) As Polygon2D
            Return New Polygon2D(Me.Select(Function(p) New WW.Math.Point2D(m(0, 0) * p.X + m(0, 1) * p.Y + m(0, 2) * p.Z + m(0, 3), m(1, 0) * p.X + m(1, 1) * p.Y + m(1, 2) * p.Z + m(1, 3))))
        End Function

        Public Function GetPlane() As Plane3D?
            Dim n = GetAreaNormal()
            If Count < 3 OrElse n.GetLength() < 0.000000000001 Then Return Nothing
            n.Normalize()
            Return New Plane3D(n, Me(0))
        End Function

        Public Shared Function GetPlane(polygon As Polygon3D) As Plane3D?
            Return polygon.GetPlane()
        End Function

        ''' <summary>The centre of the area; Nothing when it has no area.</summary>
        Public Function GetCentroid() As WW.Math.Point3D?
            Dim n = GetAreaNormal()
            If Count < 3 OrElse n.GetLength() < 0.000000000001 Then Return Nothing
            Dim sum As WW.Math.Vector3D, total As Double
            For i = 1 To Count - 2
                Dim w = WW.Math.Vector3D.DotProduct(WW.Math.Vector3D.CrossProduct(Me(i) - Me(0), Me(i + 1) - Me(0)), n)
                sum += (w / 3) * ((Me(0) - WW.Math.Point3D.Zero) + (Me(i) - WW.Math.Point3D.Zero) + (Me(i + 1) - WW.Math.Point3D.Zero))
                total += w
            Next
            If total = 0 Then Return Nothing
            Return WW.Math.Point3D.Zero + (1 / total) * sum
        End Function
    End Class
End Namespace
