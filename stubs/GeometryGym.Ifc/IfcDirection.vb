' Stand-in for GeometryGym.Ifc.IfcDirection: a 3D direction.
Namespace GeometryGym.Ifc
    Public Class IfcDirection
        Inherits BaseClassIfc
        Private ReadOnly mRatios As Double()

        Public Sub New(db As DatabaseIfc, x As Double, y As Double, z As Double)
            MyBase.New(db)
            mRatios = {x, y, z}
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mRatios)
        End Function
    End Class
End Namespace
