' Stand-in for GeometryGym.Ifc.IfcDerivedUnit: a product of units with exponents (kWh/m2 ...).
Namespace GeometryGym.Ifc
    Public Class IfcDerivedUnit
        Inherits BaseClassIfc
        Implements IfcUnit
        Private ReadOnly mElements As List(Of IfcDerivedUnitElement)
        Private ReadOnly mUnitType As IfcDerivedUnitEnum

        Public Sub New(elements As List(Of IfcDerivedUnitElement), unitType As IfcDerivedUnitEnum)
            MyBase.New(elements(0).Database)
            mElements = elements
            mUnitType = unitType
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mElements, mUnitType, Nothing)
        End Function
    End Class
End Namespace
