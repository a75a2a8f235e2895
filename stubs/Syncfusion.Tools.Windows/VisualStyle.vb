' Stand-in for Syncfusion.Windows.Forms.VisualStyle: the look of Syncfusion's tools.
Namespace Syncfusion.Windows.Forms
    Public Enum VisualStyle
        [Default]
        Office2007
        Office2010
        Metro
        Office2016Colorful
    End Enum
End Namespace
