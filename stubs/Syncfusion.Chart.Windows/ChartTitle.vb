' Stands in for Syncfusion.Windows.Forms.Chart.ChartTitle: a text drawn above the plot.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartTitle
        Inherits Control

        Public Sub New()
            Font = New Font("Tahoma", 10, FontStyle.Bold)
        End Sub

        Public Shadows Property Visible As Boolean = True
        Public Shadows Property Margin As Integer
    End Class
End Namespace
