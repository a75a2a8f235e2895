' Stand-in for GeometryGym.Ifc.IfcUnitAssignment: the project's units (length in the unit asked, area in m2, volume in m3).
Namespace GeometryGym.Ifc
    Public Class IfcUnitAssignment
        Inherits BaseClassIfc

        Public Enum Length
            Millimetre
        End Enum

        Private ReadOnly mUnits As New List(Of IfcUnit)

        Friend Sub New(db As DatabaseIfc, length As Length)
            MyBase.New(db)
            mUnits.Add(New IfcSIUnit(db, IfcUnitEnum.LENGTHUNIT, IfcSIPrefix.MILLI, IfcSIUnitName.METRE))
            mUnits.Add(New IfcSIUnit(db, IfcUnitEnum.AREAUNIT, IfcSIPrefix.NONE, IfcSIUnitName.SQUARE_METRE))
            mUnits.Add(New IfcSIUnit(db, IfcUnitEnum.VOLUMEUNIT, IfcSIPrefix.NONE, IfcSIUnitName.CUBIC_METRE))
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mUnits)
        End Function
    End Class
End Namespace
