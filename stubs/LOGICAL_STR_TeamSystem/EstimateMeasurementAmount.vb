' Stand-in for the STR cloud's total of an estimate.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class EstimateMeasurementAmount
        Public Property EstimateMeasurement_BaseAmount As Double
    End Class
End Namespace
