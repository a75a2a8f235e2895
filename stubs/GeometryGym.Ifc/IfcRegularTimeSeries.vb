' Stand-in for GeometryGym.Ifc.IfcRegularTimeSeries: values at a regular time step; kept for the properties that list them.
Namespace GeometryGym.Ifc
    Public Class IfcRegularTimeSeries
        Friend ReadOnly Values As List(Of IfcTimeSeriesValue)

        Public Sub New(name As String, startTime As Date, endTime As Date, dataType As IfcTimeSeriesDataTypeEnum, dataOrigin As IfcDataOriginEnum, timeStep As Double, values As List(Of IfcTimeSeriesValue))
            Me.Values = values
        End Sub
    End Class
End Namespace
