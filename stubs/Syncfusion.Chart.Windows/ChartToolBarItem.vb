' Stands in for Syncfusion.Windows.Forms.Chart.ChartToolBarItem: a button of the chart's toolbar.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartToolBarItem
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
    End Class
End Namespace
