' Stand-in for GeometryGym.Ifc.IfcCurve: a curve.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcCurve
        Inherits IfcRepresentationItem

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
