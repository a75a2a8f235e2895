' Stand-in for GeometryGym.Ifc.IfcColumn: a column.
Namespace GeometryGym.Ifc
    Public Class IfcColumn
        Inherits IfcElement

        Public Sub New(host As IfcProduct, placement As IfcLocalPlacement, representation As IfcProductDefinitionShape)
            MyBase.New(host, placement, representation)
        End Sub
    End Class
End Namespace
