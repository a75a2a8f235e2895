' Stand-in for DevComponents.DotNetBar.eSuperTabStyle: the look of a tab strip
Namespace DevComponents.DotNetBar
    Public Enum eSuperTabStyle
        Office2007
        Office2010BackstageBlue
    End Enum
End Namespace
