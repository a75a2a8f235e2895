' Stand-in for GeometryGym.Ifc.IfcOpeningElement: an opening cut in its host (host given here, the cut by IfcRelVoidsElement).
Namespace GeometryGym.Ifc
    Public Class IfcOpeningElement
        Inherits IfcElement

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
