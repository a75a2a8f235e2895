' Stand-in for GeometryGym.Ifc.IfcCartesianPoint: a 2D or 3D point.
Namespace GeometryGym.Ifc
    Public Class IfcCartesianPoint
        Inherits BaseClassIfc
        Public ReadOnly Property Coordinates As Double()

        Public Sub New(db As DatabaseIfc, x As Double, y As Double)
            MyBase.New(db)
            Coordinates = {x, y}
        End Sub

        Public Sub New(db As DatabaseIfc, x As Double, y As Double, z As Double)
            MyBase.New(db)
            Coordinates = {x, y, z}
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Coordinates)
        End Function
    End Class
End Namespace
