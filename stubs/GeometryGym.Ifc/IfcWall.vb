' Stand-in for GeometryGym.Ifc.IfcWall: a wall.
Namespace GeometryGym.Ifc
    Public Class IfcWall
        Inherits IfcElement

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
