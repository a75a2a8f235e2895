' Stand-in for GeometryGym.Ifc.IfcPhysicalQuantity: a quantity of an element, as an element quantity lists it.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcPhysicalQuantity
        Inherits BaseClassIfc

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
