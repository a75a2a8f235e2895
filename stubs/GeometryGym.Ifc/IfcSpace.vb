' Stand-in for GeometryGym.Ifc.IfcSpace: a room, part of its storey.
Namespace GeometryGym.Ifc
    Public Class IfcSpace
        Inherits IfcSpatialStructureElement
        Public Property ElevationWithFlooring As Double

        Public Sub New(host As IfcProduct, name As String, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, name)
            ObjectPlacement = placement
            Me.Representation = representation
        End Sub

        Friend Overrides Function StepArgs() As String
            Return SpatialArgs(Nothing, ElevationWithFlooring)
        End Function
    End Class
End Namespace
