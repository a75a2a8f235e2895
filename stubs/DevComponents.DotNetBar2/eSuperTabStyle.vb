' Stand-in for DevComponents.DotNetBar.eSuperTabStyle: the look of a SuperTabControl.
Namespace DevComponents.DotNetBar
    Public Enum eSuperTabStyle
        Office2007Document
        Office2010BackstageBlue
    End Enum
End Namespace
