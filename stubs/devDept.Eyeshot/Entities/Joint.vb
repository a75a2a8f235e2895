' Stand-in for devDept.Eyeshot.Entities.Joint: a ball at a point (a sphere mesh of the given radius and slices).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Joint
        Inherits Mesh

        Public Sub New(x As Double, y As Double, z As Double, radius As Double, slices As Integer)
            MyBase.New(CreateSphere(radius, Math.Max(3, slices), Math.Max(2, slices), natureType.Smooth).Vertices.Select(Function(p) New Point3D(p.X + x, p.Y + y, p.Z + z)).ToList(), CreateSphere(radius, Math.Max(3, slices), Math.Max(2, slices), natureType.Smooth).Triangles, natureType.Smooth)
        End Sub
    End Class
End Namespace
