' Stand-in for GeometryGym.Ifc.IfcProductDefinitionShape: the representations of a product.
Namespace GeometryGym.Ifc
    Public Class IfcProductDefinitionShape
        Inherits BaseClassIfc
        Public ReadOnly Property Representations As List(Of IfcShapeModel)

        Public Sub New(representation As IfcShapeModel)
            Me.New({representation})
        End Sub

        Public Sub New(representations As IEnumerable(Of IfcShapeModel))
            MyBase.New(representations.First().Database)
            Me.Representations = representations.ToList()
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Nothing, Nothing, Representations)
        End Function
    End Class
End Namespace
