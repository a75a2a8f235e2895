' Stand-in for GeometryGym.Ifc.IfcProduct: an object with a placement and a shape.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcProduct
        Inherits IfcObjectDefinition
        Public Property ObjectPlacement As IfcLocalPlacement
        Public Property Representation As IfcProductDefinitionShape

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
