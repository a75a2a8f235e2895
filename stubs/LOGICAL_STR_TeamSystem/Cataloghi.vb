' Stand-in for the STR cloud's list of price lists.
Namespace LOGICAL_STR_TeamSystem.CPM.Classi
    Public Class Cataloghi
        Inherits List(Of Catalogo)
    End Class
End Namespace
