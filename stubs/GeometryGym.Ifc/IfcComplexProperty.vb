' Stand-in for GeometryGym.Ifc.IfcComplexProperty: a named group of properties with a usage name.
Namespace GeometryGym.Ifc
    Public Class IfcComplexProperty
        Inherits IfcProperty
        Private ReadOnly mUsageName As String

        Public Sub New(db As DatabaseIfc, name As String, usageName As String)
            MyBase.New(db, name)
            mUsageName = usageName
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Name, Nothing, mUsageName, New Object() {})
        End Function
    End Class
End Namespace
