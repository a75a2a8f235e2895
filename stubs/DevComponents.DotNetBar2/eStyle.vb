' Stand-in for DevComponents.DotNetBar.eStyle: the colour styles of StyleManager.
Namespace DevComponents.DotNetBar
    Public Enum eStyle
        Office2007Blue
        Office2010Silver
        Metro
    End Enum
End Namespace
