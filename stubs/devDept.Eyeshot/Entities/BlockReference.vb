' Stand-in for devDept.Eyeshot.Entities.BlockReference: a block placed with a transformation.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Entities
    Public Class BlockReference
        Inherits Entity

        Public Property BlockName As String
        Public Property Transformation As Transformation

        Public Sub New(t As Transformation, blockName As String)
            Transformation = t
            Me.BlockName = blockName
        End Sub

        ''' <summary>The placement of this reference (blocks here hold no nested references of their own).</summary>
        Public Function GetFullTransformation(blocks As List(Of Block)) As Transformation
            Return Transformation
        End Function

        Public Overrides Sub TransformBy(t As Transformation)
            Transformation = t * Transformation
        End Sub

        Protected Overrides Function PuntiDiControllo() As IEnumerable(Of Point3D)
            Return {}
        End Function

        Public Overrides Function Clone() As Object
            Return CopiaDati(New BlockReference(Transformation, BlockName))
        End Function
    End Class
End Namespace
