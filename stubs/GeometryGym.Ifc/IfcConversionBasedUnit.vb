' Stand-in for GeometryGym.Ifc.IfcConversionBasedUnit: a named unit defined as a measure of another unit (h = 3600 s).
Namespace GeometryGym.Ifc
    Public Class IfcConversionBasedUnit
        Inherits IfcNamedUnit
        Private ReadOnly mName As String
        Private ReadOnly mFactor As IfcMeasureWithUnit
        Private ReadOnly mDimensions As StepLine

        Public Sub New(unitType As IfcUnitEnum, name As String, conversionFactor As IfcMeasureWithUnit)
            MyBase.New(conversionFactor.Database, unitType)
            mName = name
            mFactor = conversionFactor
            Dim exponents As String = "0,0,0,0,0,0,0"
            If unitType = IfcUnitEnum.TIMEUNIT Then exponents = "0,0,1,0,0,0,0"
            If unitType = IfcUnitEnum.VOLUMEUNIT Then exponents = "3,0,0,0,0,0,0"
            mDimensions = New StepLine(Database, "IFCDIMENSIONALEXPONENTS", exponents)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mDimensions, UnitType, mName, mFactor)
        End Function
    End Class
End Namespace
