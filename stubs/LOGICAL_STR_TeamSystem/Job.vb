' Stand-in for the STR cloud's job that writes an estimate (options, measurements, bonus data).
Namespace LOGICAL_STR_TeamSystem.CPM
    Public Class Job
        Public Property Options As JSON.Options
        Public Property Measurements As JSON.Measurement()
        Public Property Bonus As JSON.Bonus
    End Class
End Namespace
