' Stand-in for the STR cloud's measure lines of one measurement, as formulas.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class EstimatesMeasureJSON
        Public Class MisuraVoce
            Public Property SimilarPartsFormula As String
            Public Property DepthFormula As String
            Public Property HeightFormula As String
            Public Property LengthFormula As String
        End Class

        Public Property MisureVoce As New List(Of MisuraVoce)
    End Class
End Namespace
