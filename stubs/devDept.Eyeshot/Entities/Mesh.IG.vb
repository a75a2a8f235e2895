' Stand-in for devDept.Eyeshot.Entities.Mesh (continued): a planar mesh extruded along a vector into a closed prism
' (the face turned over, the face moved, and a side of two triangles per outline edge).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public Class Mesh
        Public Sub ExtrudePlanar(dx As Double, dy As Double, dz As Double)
            Dim n As Integer = Vertices.Length
            Dim t As New List(Of IndexTriangle)
            For Each tr In Triangles
                t.Add(New IndexTriangle(tr.V1, tr.V3, tr.V2))
                t.Add(New IndexTriangle(tr.V1 + n, tr.V2 + n, tr.V3 + n))
            Next
            For i As Integer = 0 To n - 1
                Dim j As Integer = (i + 1) Mod n
                t.Add(New IndexTriangle(i, j, j + n))
                t.Add(New IndexTriangle(i, j + n, i + n))
            Next
            Vertices = Vertices.Concat(Vertices.Select(Function(p) New Point3D(p.X + dx, p.Y + dy, p.Z + dz))).ToArray()
            Triangles = t.ToArray()
            Normals = Triangles.Select(Function(tr)
                                           Dim a = Vertices(tr.V1), b = Vertices(tr.V2), c = Vertices(tr.V3)
                                           Dim ux = b.X - a.X, uy = b.Y - a.Y, uz = b.Z - a.Z, vx = c.X - a.X, vy = c.Y - a.Y, vz = c.Z - a.Z
                                           Return New Vector3D(uy * vz - uz * vy, uz * vx - ux * vz, ux * vy - uy * vx)
                                       End Function).ToArray()
        End Sub
    End Class
End Namespace
