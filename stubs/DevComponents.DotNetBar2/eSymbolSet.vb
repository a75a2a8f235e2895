' Stand-in for DevComponents.DotNetBar.eSymbolSet: the symbol font of a SymbolBox.
Namespace DevComponents.DotNetBar
    Public Enum eSymbolSet
        Material
        [Default] = 1
    End Enum
End Namespace
