' Stand-in for LOGICAL_Strumenti.clGlobal.Font: the maker's font families, here the system's sans serif.
Partial Public Module clGlobal
    Public ReadOnly Property Font As New FontProgramma
End Module
