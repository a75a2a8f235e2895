' Stand-in for the STR cloud's measurement sent in a job: an item of a price list with its measures.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Measurement
        Public Property CatalogId As String
        Public Property ProductId As String
        Public Property VatPerc As Double
        Public Property WorkBreakdownElementId As String
        Public Property WorkBreakdownElementDescription As String
        Public Property CustomProperties As CustomProperties
        Public Property Measures As Measure()
    End Class
End Namespace
