' Stands in for Syncfusion.Windows.Forms.Chart.ChartTitle: the text drawn above the plot.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartTitle
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As New Font("Tahoma", 10, FontStyle.Bold)
        Public Property ForeColor As Color = Color.Black
    End Class
End Namespace
