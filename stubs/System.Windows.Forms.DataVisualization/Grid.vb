' Stands in for Charting.Grid: the major or minor grid lines of an axis.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property Interval As Double = Double.NaN
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
    End Class
End Namespace
