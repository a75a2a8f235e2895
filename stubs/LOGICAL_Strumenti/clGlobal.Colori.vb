' Stand-in for LOGICAL_Strumenti.clGlobal.Colori: the colours of the maker's interface that the programs paint with.
Partial Public Module clGlobal
    Public ReadOnly Property Colori As New ColoriProgramma
End Module
