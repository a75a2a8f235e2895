' Stand-in for Syncfusion.Windows.Forms.GridVisualStyles: the look of the whole grid.
Namespace Syncfusion.Windows.Forms
    Public Enum GridVisualStyles
        SystemTheme
        Office2007Blue
        Metro
        Office2016White
        Office2016Colorful
        Office2016DarkGray
        Office2016Black
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Black
        Office2010Silver
        Office2003 = 12
        Office2007Custom = 13
        ' named by part 026 (FEM results grid)
        Office2007 = 14
    End Enum
End Namespace
