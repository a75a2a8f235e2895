' Stand-in for devDept.Eyeshot.Entities.IFace: an entity made of faces, each given as a triangle mesh.
Namespace devDept.Eyeshot.Entities
    Public Interface IFace
        Function GetPolygonMeshes() As Mesh()
    End Interface
End Namespace
