' Stand-in for the STR cloud's item of a price list: a chapter (haFiglie) or a priced item, Padre the ID of its chapter.
Namespace LOGICAL_STR_TeamSystem.CPM.Classi
    Public Class Prodotto
        Public Property ID As String
        Public Property Codice As String
        Public Property Descrizione As String
        Public Property DescrizioneCompleta As String
        Public Property UnitàMisura As String
        Public Property Prezzo As String
        Public Property IVA As String
        Public Property Classificazione As String
        Public Property Padre As String
        Public Property haFiglie As Boolean
    End Class
End Namespace
