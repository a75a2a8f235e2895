' Stand-in for GeometryGym.Ifc.IfcPhysicalSimpleQuantity: a named quantity with a value and a unit.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcPhysicalSimpleQuantity
        Inherits IfcPhysicalQuantity
        Private ReadOnly mName As String
        Private ReadOnly mValue As Double
        Public Property Description As String
        Public Property Unit As IfcNamedUnit

        Protected Sub New(db As DatabaseIfc, name As String, value As Double)
            MyBase.New(db)
            mName = name
            mValue = value
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mName, Description, Unit, mValue, Nothing)
        End Function
    End Class
End Namespace
