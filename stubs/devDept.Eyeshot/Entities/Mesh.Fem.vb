' Stand-in for devDept.Eyeshot.Entities.Mesh (continued): a plain mesh from vertices and triangles, and its conversion
' into a finite element mesh (one node per vertex, one Tria3 per triangle, all of the given material).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public Class Mesh
        Public Sub New(vertices As IList(Of Point3D), triangles As IList(Of IndexTriangle))
            Me.New(vertices, triangles, natureType.Plain)
        End Sub

        Public Function ConvertToFemMesh(material As devDept.Graphics.Material, parabolic As Boolean) As FemMesh
            Dim nodi As Point3D() = Vertices.Select(Function(p) CType(New devDept.Eyeshot.Fem.Node(p.X, p.Y, p.Z), Point3D)).ToArray()
            Dim el As devDept.Eyeshot.Fem.Element() = Triangles.Select(Function(t) CType(New devDept.Eyeshot.Fem.Tria3({t.V1, t.V2, t.V3}, material), devDept.Eyeshot.Fem.Element)).ToArray()
            Return New FemMesh(nodi, el)
        End Function

        ' Whether the mesh is kept light (no per-face data for picking); kept as set.
        Public Property LightWeight As Boolean
    End Class
End Namespace
