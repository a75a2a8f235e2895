' Stand-in for GeometryGym.Ifc.IfcShapeModel: a representation of a product's shape.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcShapeModel
        Inherits BaseClassIfc

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
