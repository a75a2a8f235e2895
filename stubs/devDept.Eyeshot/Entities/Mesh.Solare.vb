' Stand-in for devDept.Eyeshot.Entities.Mesh (continued): the normals computed again from the triangles
Namespace devDept.Eyeshot.Entities
    Partial Public Class Mesh
        Public Sub UpdateNormals()
            CalcolaNormali()
        End Sub
    End Class
End Namespace
