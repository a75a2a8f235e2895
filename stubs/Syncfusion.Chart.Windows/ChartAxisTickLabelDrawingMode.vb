' Stands in for Syncfusion.Windows.Forms.Chart.ChartAxisTickLabelDrawingMode: whether an axis writes its own labels, the ones added, or both.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartAxisTickLabelDrawingMode
        AutomaticMode
        UserMode
        BothUserAndAutomaticMode
        None
    End Enum
End Namespace
