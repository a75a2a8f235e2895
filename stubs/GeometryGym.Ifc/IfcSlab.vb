' Stand-in for GeometryGym.Ifc.IfcSlab: a slab (floor, roof) with its predefined type.
Namespace GeometryGym.Ifc
    Public Class IfcSlab
        Inherits IfcElement
        Public Property PredefinedType As IfcSlabTypeEnum = IfcSlabTypeEnum.NOTDEFINED

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub

        Protected Overrides Function MoreArgs() As String
            Return [STEP].StepFormat.Value(PredefinedType)
        End Function
    End Class
End Namespace
