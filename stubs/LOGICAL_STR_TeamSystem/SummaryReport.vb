' Stand-in for the STR cloud's summary of an estimate by work breakdown element (net amount of each).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class SummaryReport
        Public Class Riga
            Public Property WorkBreakdownElement_MnemonicId As String
            Public Property EstimateMeasurementSummary_NetAmount_1 As Double
        End Class

        Public Property EstimateMeasurementSummary As New List(Of Riga)
    End Class
End Namespace
