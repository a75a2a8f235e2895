' Stand-in for GeometryGym.Ifc.IfcRepresentationItem: a geometric item a shape representation is made of.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcRepresentationItem
        Inherits BaseClassIfc

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
