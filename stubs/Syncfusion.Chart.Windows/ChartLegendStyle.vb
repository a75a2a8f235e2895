' Stands in for Syncfusion.Windows.Forms.Chart.ChartLegendStyle: how legend items are laid out.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartLegendStyle
        [Default]
        Wrap
    End Enum
End Namespace
