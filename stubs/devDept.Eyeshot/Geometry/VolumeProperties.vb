' Stand-in for devDept.Geometry.VolumeProperties: the volume enclosed by the triangles added (sum of the signed
' tetrahedra from the origin, by the divergence theorem).
Namespace devDept.Geometry
    Public Class VolumeProperties
        Private somma As Double

        Public Sub Add(vertices As Point3D(), triangles As IndexTriangle())
            For Each t In triangles
                Dim a = vertices(t.V1), b = vertices(t.V2), c = vertices(t.V3)
                somma += (a.X * (b.Y * c.Z - b.Z * c.Y) - a.Y * (b.X * c.Z - b.Z * c.X) + a.Z * (b.X * c.Y - b.Y * c.X)) / 6
            Next
        End Sub

        Public ReadOnly Property Volume As Double
            Get
                Return Math.Abs(somma)
            End Get
        End Property
    End Class
End Namespace
