' Stand-in for GeometryGym.Ifc.IfcSpatialZone: a named zone of space.
Namespace GeometryGym.Ifc
    Public Class IfcSpatialZone
        Inherits IfcProduct

        Public Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            Me.Name = name
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Nothing, ObjectPlacement, Representation, Nothing, Nothing)
        End Function
    End Class
End Namespace
