' Stand-in for GeometryGym.Ifc.IfcMaterialLayerSet: the layers of a build-up, in order.
Namespace GeometryGym.Ifc
    Public Class IfcMaterialLayerSet
        Inherits BaseClassIfc
        Private ReadOnly mLayers As List(Of IfcMaterialLayer)
        Public Property LayerSetName As String

        Public Sub New(layers As IEnumerable(Of IfcMaterialLayer), name As String)
            MyBase.New(layers.First().Database)
            mLayers = layers.ToList()
            LayerSetName = name
        End Sub

        Public Sub New(layer As IfcMaterialLayer, name As String)
            Me.New({layer}, name)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mLayers, LayerSetName, Nothing)
        End Function
    End Class
End Namespace
