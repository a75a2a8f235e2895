' Stand-in for GeometryGym.Ifc.IfcBuildingElementProxy: a building element of no more precise kind.
Namespace GeometryGym.Ifc
    Public Class IfcBuildingElementProxy
        Inherits IfcElement

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
