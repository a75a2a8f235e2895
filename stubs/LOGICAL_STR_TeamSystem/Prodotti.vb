' Stand-in for the STR cloud's list of price-list items.
Namespace LOGICAL_STR_TeamSystem.CPM.Classi
    Public Class Prodotti
        Inherits List(Of Prodotto)
    End Class
End Namespace
