' Stand-in for devDept.Eyeshot.Entities.Solid (continued): its faces as one mesh, its box, and the cut by a plane
' (the part on the side the plane's normal points away from is kept, as the mesh's cut does).
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Partial Public Class Solid
        Implements IFace

        Public Function GetPolygonMeshes() As Mesh() Implements IFace.GetPolygonMeshes
            Return {maglia}
        End Function

        Public ReadOnly Property BoxSize As Vector3D
            Get
                Regen(0)
                If BoxMin Is Nothing Then Return New Vector3D(0, 0, 0)
                Return New Vector3D(BoxMin, BoxMax)
            End Get
        End Property

        Public Function CutBy(plane As Plane) As booleanFailureType
            Return maglia.CutBy(plane)
        End Function

        ''' <summary>The mesh of the solid; the smoothing flag changes nothing in a triangle mesh.</summary>
        Public Function ConvertToMesh(smooth As Boolean) As Mesh
            Return ConvertToMesh()
        End Function
    End Class
End Namespace
