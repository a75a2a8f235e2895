' Stand-in for GeometryGym.Ifc.IfcAxis2Placement3D: an origin with optional Z axis and X reference direction.
Namespace GeometryGym.Ifc
    Public Class IfcAxis2Placement3D
        Inherits BaseClassIfc
        Private ReadOnly mLocation As IfcCartesianPoint
        Public Property Axis As IfcDirection
        Public Property RefDirection As IfcDirection

        Public Sub New(location As IfcCartesianPoint, Optional axis As IfcDirection = Nothing, Optional refDirection As IfcDirection = Nothing)
            MyBase.New(location.Database)
            mLocation = location
            Me.Axis = axis
            Me.RefDirection = refDirection
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mLocation, Axis, RefDirection)
        End Function
    End Class
End Namespace
