' Stand-in for DevComponents.DotNetBar.eStyle: the overall look a StyleManager gives the controls.
Namespace DevComponents.DotNetBar
    Public Enum eStyle
        Office2007Blue
        Metro
    End Enum
End Namespace
