' Stand-in for Syncfusion.Windows.Forms.Grid.GridVisualStyles: the look of the whole grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridVisualStyles
        SystemTheme
        Office2007Blue
        Metro
        Office2016White
        Office2016Colorful
        Office2016DarkGray
        Office2016Black
    End Enum
End Namespace
