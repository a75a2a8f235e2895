' Stand-in for GeometryGym.Ifc.IfcNamedUnit: a unit of one kind (length, time, ...).
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcNamedUnit
        Inherits BaseClassIfc
        Implements IfcUnit
        Protected ReadOnly UnitType As IfcUnitEnum

        Protected Sub New(db As DatabaseIfc, unitType As IfcUnitEnum)
            MyBase.New(db)
            Me.UnitType = unitType
        End Sub
    End Class
End Namespace
