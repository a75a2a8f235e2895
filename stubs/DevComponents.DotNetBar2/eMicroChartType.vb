' Stand-in for DevComponents.DotNetBar.eMicroChartType: how a MicroChart draws its points.
Namespace DevComponents.DotNetBar
    Public Enum eMicroChartType
        Line
        Column
        Bar
        Area
    End Enum
End Namespace
