' Stand-in for DevComponents.DotNetBar.eDotNetBarStyle: the look of the suite's controls.
Namespace DevComponents.DotNetBar
    Public Enum eDotNetBarStyle
        Office2000
        Office2003
        Office2007
        Office2010
        Windows7
        Metro
        StyleManagerControlled
    End Enum
End Namespace
