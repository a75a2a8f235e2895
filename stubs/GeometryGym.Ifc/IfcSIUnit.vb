' Stand-in for GeometryGym.Ifc.IfcSIUnit: an SI unit with an optional prefix (IFCSIUNIT(*,.LENGTHUNIT.,.MILLI.,.METRE.)).
Namespace GeometryGym.Ifc
    Public Class IfcSIUnit
        Inherits IfcNamedUnit
        Private ReadOnly mPrefix As IfcSIPrefix
        Private ReadOnly mName As IfcSIUnitName

        Public Sub New(db As DatabaseIfc, unitType As IfcUnitEnum, prefix As IfcSIPrefix, name As IfcSIUnitName)
            MyBase.New(db, unitType)
            mPrefix = prefix
            mName = name
        End Sub

        Friend Overrides Function StepArgs() As String
            Return "*," & [STEP].StepFormat.Args(UnitType, If(mPrefix = IfcSIPrefix.NONE, Nothing, CObj(mPrefix)), mName)
        End Function
    End Class
End Namespace
