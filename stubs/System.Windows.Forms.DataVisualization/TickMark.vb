' Stands in for Charting.TickMark: the tick marks of an axis.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class TickMark
        Inherits Grid
        Public Property TickMarkStyle As TickMarkStyle = TickMarkStyle.OutsideArea
        Public Property Size As Single = 1.0F
    End Class
End Namespace
