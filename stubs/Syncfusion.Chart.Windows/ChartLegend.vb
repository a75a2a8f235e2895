' Stands in for Syncfusion.Windows.Forms.Chart.ChartLegend: the list of series names and swatches drawn beside the plot.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartLegend
        Inherits Control

        Public Shadows Property Visible As Boolean = True
        Public Property Position As ChartDock = ChartDock.Right
        Public Property Alignment As ChartAlignment = ChartAlignment.Near
        Public Property RepresentationType As ChartLegendRepresentationType = ChartLegendRepresentationType.Default
        Public Property Style As ChartLegendStyle
        Public Property ShowSymbol As Boolean
        Public Property ShowBorder As Boolean = True
        Public Property VisibleCheckBox As Boolean
        Public Property ItemsSize As New Size(12, 12)
        Public Property CustomItems As ChartLegendItem() = {}
    End Class
End Namespace
