' Stand-in for the STR cloud's price list (catalogo).
Namespace LOGICAL_STR_TeamSystem.CPM.Classi
    Public Class Catalogo
        Public Property ID As String
        Public Property Codice As String
        Public Property Descrizione As String
        Public Property Tipo As String = ""
        Public Property Autore As String
    End Class
End Namespace
