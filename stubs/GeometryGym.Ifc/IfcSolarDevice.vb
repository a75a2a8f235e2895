' Stand-in for GeometryGym.Ifc.IfcSolarDevice: a solar panel or collector.
Namespace GeometryGym.Ifc
    Public Class IfcSolarDevice
        Inherits IfcElement

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
