' Stand-in for LOGICAL_Strumenti.clGlobal.Immagini: the maker's icons, here blank placeholders of the size asked for.
Partial Public Module clGlobal
    Public ReadOnly Property Immagini As New ImmaginiProgramma
End Module
