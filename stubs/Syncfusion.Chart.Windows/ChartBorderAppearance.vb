' Stands in for the border settings of a Syncfusion chart (ChartControl.BorderAppearance): colour, frame widths, line.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartBorderAppearance
        Public Property BaseColor As Color = Color.Silver
        Public Property FrameThickness As New ChartThickness(1, 1, 1, 1)
        Public ReadOnly Property Interior As New ChartLineInfo
    End Class
End Namespace
