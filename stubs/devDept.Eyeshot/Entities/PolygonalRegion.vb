' Stand-in for devDept.Eyeshot.Entities.PolygonalRegion: a region bounded by one closed polygon; its plane passes through the first three points.
Namespace devDept.Eyeshot.Entities
    Public Class PolygonalRegion
        Inherits Region

        Public Sub New(points As devDept.Geometry.Point3D())
            MyBase.New(New LinearPath(points.Concat({points(0)}).ToList()))
            If points.Length >= 3 Then Plane = New devDept.Geometry.Plane(points(0), points(1), points(2))
        End Sub

        Public Sub New(points As devDept.Geometry.Point2D())
            Me.New(points.Select(Function(p) New devDept.Geometry.Point3D(p.X, p.Y, 0)).ToArray())
        End Sub
    End Class
End Namespace
