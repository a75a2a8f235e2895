' Stand-in for GeometryGym.Ifc.IfcPolyline: a polyline through points.
Namespace GeometryGym.Ifc
    Public Class IfcPolyline
        Inherits IfcCurve
        Public ReadOnly Property Points As List(Of IfcCartesianPoint)

        Public Sub New(points As IEnumerable(Of IfcCartesianPoint))
            MyBase.New(points.First().Database)
            Me.Points = points.ToList()
        End Sub

        Public Sub New(start As IfcCartesianPoint, [end] As IfcCartesianPoint)
            Me.New({start, [end]})
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Points)
        End Function
    End Class
End Namespace
