' Stand-in for GeometryGym.Ifc.IfcMaterial: a named material.
Namespace GeometryGym.Ifc
    Public Class IfcMaterial
        Inherits BaseClassIfc
        Public Property Name As String

        Public Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            Me.Name = name
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Name, Nothing, Nothing)
        End Function
    End Class
End Namespace
