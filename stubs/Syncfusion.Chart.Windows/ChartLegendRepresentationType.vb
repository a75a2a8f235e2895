' Stands in for Syncfusion.Windows.Forms.Chart.ChartLegendRepresentationType: the swatch drawn beside each legend item.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartLegendRepresentationType
        None
        Rectangle
        Line
        Circle
        Diamond
        Symbol
        SeriesType
        CheckBoxWithSymbol
        Line_Dash
        [Default]
    End Enum
End Namespace
