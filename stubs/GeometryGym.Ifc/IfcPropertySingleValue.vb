' Stand-in for GeometryGym.Ifc.IfcPropertySingleValue: a property with one value (typed, or plain text, number or flag) and an optional unit.
Namespace GeometryGym.Ifc
    Public Class IfcPropertySingleValue
        Inherits IfcProperty
        Private ReadOnly mValue As Object
        Private ReadOnly mUnit As IfcUnit

        Public Sub New(db As DatabaseIfc, name As String, value As Object, Optional unit As IfcUnit = Nothing)
            MyBase.New(db, name)
            mValue = value
            mUnit = unit
        End Sub

        Friend Overrides Function StepArgs() As String
            Dim v As String = [STEP].StepFormat.Value(mValue)
            If TypeOf mValue Is String Then v = "IFCLABEL(" & v & ")"
            If TypeOf mValue Is Boolean Then v = "IFCBOOLEAN(" & v & ")"
            If TypeOf mValue Is Double OrElse TypeOf mValue Is Single OrElse TypeOf mValue Is Integer Then v = "IFCREAL(" & [STEP].StepFormat.Real(CDbl(mValue)) & ")"
            Return [STEP].StepFormat.Args(Name, Nothing) & "," & v & "," & [STEP].StepFormat.Value(mUnit)
        End Function
    End Class
End Namespace
