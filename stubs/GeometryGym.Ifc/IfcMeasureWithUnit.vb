' Stand-in for GeometryGym.Ifc.IfcMeasureWithUnit: a value in a unit.
Namespace GeometryGym.Ifc
    Public Class IfcMeasureWithUnit
        Inherits BaseClassIfc
        Private ReadOnly mValue As IfcValue
        Private ReadOnly mUnit As IfcUnit

        Public Sub New(value As IfcValue, unit As IfcUnit)
            MyBase.New(DirectCast(unit, BaseClassIfc).Database)
            mValue = value
            mUnit = unit
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mValue, mUnit)
        End Function
    End Class
End Namespace
