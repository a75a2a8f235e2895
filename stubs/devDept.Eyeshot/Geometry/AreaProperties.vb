' Stand-in for devDept.Geometry.AreaProperties: the area of the triangles added (half the length of each cross product).
Namespace devDept.Geometry
    Public Class AreaProperties
        Public ReadOnly Property Area As Double

        Public Sub Add(vertices As Point3D(), triangles As IndexTriangle())
            For Each t In triangles
                _Area += Vector3D.Cross(vertices(t.V2) - vertices(t.V1), vertices(t.V3) - vertices(t.V1)).Length / 2
            Next
        End Sub
    End Class
End Namespace
