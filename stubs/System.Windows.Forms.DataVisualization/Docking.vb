' Stands in for Charting.Docking: the edge a legend or title is docked to.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum
End Namespace
