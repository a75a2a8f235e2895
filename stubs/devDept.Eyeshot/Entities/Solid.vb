' Stand-in for devDept.Eyeshot.Entities.Solid: a closed body kept as a triangle mesh. The stand-in does no 3D booleans:
' Difference, Intersection and Union return Nothing, as for an operation that failed.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class Solid
        Inherits Entity

        Private ReadOnly maglia As Mesh

        Public Sub New(mesh As Mesh)
            maglia = mesh
        End Sub

        Public Function ConvertToMesh() As Mesh
            Return CopiaDati(CType(maglia.Clone(), Mesh))
        End Function

        Public Function Section(plane As PlaneEquation) As ICurve()
            Return maglia.Section(plane)
        End Function

        Public Shared Function Difference(a As Solid, b As Solid, Optional tolerance As Double = 0) As Solid()
            Return Nothing
        End Function

        Public Shared Function Intersection(a As Solid, b As Solid, Optional tolerance As Double = 0) As Solid()
            Return Nothing
        End Function

        Public Shared Function Union(solids As Solid(), Optional tolerance As Double = 0) As Solid()
            Return Nothing
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            maglia.TransformBy(t)
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return maglia.Vertices
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New Solid(CType(maglia.Clone(), Mesh)))
        End Function
    End Class
End Namespace
