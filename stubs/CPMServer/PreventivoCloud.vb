' An estimate kept by the cloud stand-in: its heading, its content (products, measurements, prices, units, grouping items) and bonus caps.
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Public Class PreventivoCloud
    Public Property Preventivo As Estimate
    Public Property Contenuto As New EstimatesProductJSON
    Public Property Bonus As Bonus

    ''' <summary>Net amount: price × quantity of every measurement.</summary>
    Public Function Totale(Optional ByVal filtro As Func(Of EstimatesProductJSON.Misura, Boolean) = Nothing) As Double
        Dim t As Double = 0
        For Each m As EstimatesProductJSON.Misura In Contenuto.MisurePreventivo
            If filtro IsNot Nothing AndAlso Not filtro(m) Then Continue For
            Dim p As EstimatesProductJSON.Prodotto = Contenuto.ProdottiPreventivo.Find(Function(x) x.ProjectProductId = m.ProductId)
            Dim pr As EstimatesProductJSON.Prezzo = Contenuto.PrezziProdottiPreventivo.Find(Function(x) x.ProjectProductPriceId = p.ProjectCatalogPriceId)
            t += m.MeasuresQuantity * If(pr Is Nothing, 0, pr.Price)
        Next
        Return t
    End Function
End Class
