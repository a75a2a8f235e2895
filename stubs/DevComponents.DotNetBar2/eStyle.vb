' Stand-in for DevComponents.DotNetBar.eStyle: the look of the suite
Namespace DevComponents.DotNetBar
    Public Enum eStyle
        Office2007
        Metro
    End Enum
End Namespace
