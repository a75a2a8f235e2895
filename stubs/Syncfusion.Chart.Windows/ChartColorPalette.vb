' Stands in for Syncfusion.Windows.Forms.Chart.ChartColorPalette: the colour set the series take in turn.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartColorPalette
        [Default]
        Custom
        GradientPastels
        Office2016
    End Enum
End Namespace
