' Stands in for Syncfusion.Windows.Forms.Chart.ChartSymbolShape: the marker drawn at each point.
Namespace Syncfusion.Windows.Forms.Chart
    Public Enum ChartSymbolShape
        None
        Square
        Circle
        Diamond
        Triangle
        InvertedTriangle
        Cross
        Star
        Hexagon
        Pentagon
        StarOfDavid
        RoundedRectangle
    End Enum
End Namespace
