' Stand-in for Syncfusion.Windows.Forms.VisualStyle: the look a Syncfusion control draws itself with.
Namespace Syncfusion.Windows.Forms
    Public Enum VisualStyle
        Office2007
        Office2010
        [Default]
        Metro
        Office2016Colorful
        Office2016White = 5
    End Enum
End Namespace
