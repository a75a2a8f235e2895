' Stand-in for devDept.Eyeshot.Entities.PlanarSurface: a flat face given by its outline, kept as a planar mesh.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class PlanarSurface
        Inherits Mesh

        Public Sub New(outline As IList(Of Point3D))
            MyBase.New(CreatePlanar(outline).Vertices, CreatePlanar(outline).Triangles, natureType.Plain)
        End Sub
    End Class
End Namespace
