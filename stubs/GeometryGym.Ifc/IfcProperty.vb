' Stand-in for GeometryGym.Ifc.IfcProperty: a named property.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcProperty
        Inherits BaseClassIfc
        Friend ReadOnly Name As String

        Protected Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            Me.Name = name
        End Sub
    End Class
End Namespace
