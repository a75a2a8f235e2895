' Stand-in for GeometryGym.Ifc.IfcTimeSeriesValue: the values of one time step.
Namespace GeometryGym.Ifc
    Public Class IfcTimeSeriesValue
        Public ReadOnly Property ListValues As New List(Of IfcValue)
    End Class
End Namespace
