' Stand-in for GeometryGym.Ifc.IfcAxis2Placement2D: an origin in the plane.
Namespace GeometryGym.Ifc
    Public Class IfcAxis2Placement2D
        Inherits BaseClassIfc
        Private ReadOnly mLocation As IfcCartesianPoint

        Public Sub New(location As IfcCartesianPoint)
            MyBase.New(location.Database)
            mLocation = location
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mLocation, Nothing)
        End Function
    End Class
End Namespace
