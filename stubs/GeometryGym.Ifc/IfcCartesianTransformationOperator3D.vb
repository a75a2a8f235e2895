' Stand-in for GeometryGym.Ifc.IfcCartesianTransformationOperator3D: origin and scale of a mapped item.
Namespace GeometryGym.Ifc
    Public Class IfcCartesianTransformationOperator3D
        Inherits BaseClassIfc
        Public Property LocalOrigin As IfcCartesianPoint
        Public Property Scale As Double = 1

        Public Sub New(localOrigin As IfcCartesianPoint)
            MyBase.New(localOrigin.Database)
            Me.LocalOrigin = localOrigin
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Nothing, Nothing, LocalOrigin, Scale, Nothing)
        End Function
    End Class
End Namespace
