' Stand-in for Syncfusion.Windows.Forms.TabBarSplitterStyle: the drawing style of a TabBarSplitterControl (kept as set).
Namespace Syncfusion.Windows.Forms
    Public Enum TabBarSplitterStyle
        [Default]
        Office2007
        Office2010
        Metro
        Office2016
    End Enum
End Namespace
