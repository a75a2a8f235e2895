' Stand-in for GeometryGym.Ifc.IfcDerivedUnitElement: a unit raised to an exponent, a factor of a derived unit.
Namespace GeometryGym.Ifc
    Public Class IfcDerivedUnitElement
        Inherits BaseClassIfc
        Private ReadOnly mUnit As IfcNamedUnit
        Private ReadOnly mExponent As Integer

        Public Sub New(unit As IfcNamedUnit, exponent As Integer)
            MyBase.New(unit.Database)
            mUnit = unit
            mExponent = exponent
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mUnit, mExponent)
        End Function
    End Class
End Namespace
