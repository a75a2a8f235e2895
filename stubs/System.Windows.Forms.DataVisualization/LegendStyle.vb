' Stands in for Charting.LegendStyle: how a legend lays out its items.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum LegendStyle
        Column
        Row
        Table
    End Enum
End Namespace
