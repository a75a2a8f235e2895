' Stand-in for GeometryGym.Ifc.IfcWallStandardCase: a wall of constant thickness.
Namespace GeometryGym.Ifc
    Public Class IfcWallStandardCase
        Inherits IfcWall

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
