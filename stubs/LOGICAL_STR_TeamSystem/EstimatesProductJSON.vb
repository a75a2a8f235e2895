' Stand-in for the STR cloud's content of an estimate: products, their measurements, prices, units and grouping items.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class EstimatesProductJSON
        Public Class Prodotto
            Public Property ProjectProductId As String
            Public Property MnemonicId As String
            Public Property CompleteDescription As String
            Public Property CatalogMnemonicIdRef As String
            Public Property UnitId As String
            Public Property ProjectCatalogPriceId As String
        End Class

        Public Class Misura
            Public Property EstimateMeasurementId As String
            Public Property MnemonicId As String
            Public Property ProductId As String
            Public Property MeasuresQuantity As Double
            Public Property VatPerc As Double
            Public Property SenderTypeId As String
            Public Property WorkBreakdownElementId As String
            Public Property CustomProperties As New Valori(Of String)
            Public Property Measures As New List(Of Measure)
        End Class

        Public Class Prezzo
            Public Property ProjectProductPriceId As String
            Public Property Price As Double
        End Class

        Public Class Unita
            Public Property ProjectUnitId As String
            Public Property Description As String
        End Class

        Public Property ProdottiPreventivo As New List(Of Prodotto)
        Public Property MisurePreventivo As New List(Of Misura)
        Public Property PrezziProdottiPreventivo As New List(Of Prezzo)
        Public Property UMProdottiPreventivo As New List(Of Unita)
        Public Property Raggruppatori As New List(Of CustomProperty)
    End Class
End Namespace
