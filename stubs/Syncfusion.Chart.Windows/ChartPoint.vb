' Stands in for Syncfusion.Windows.Forms.Chart.ChartPoint: an X value with one or more Y values.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartPoint
        Public Property X As Double
        Public Property YValues As Double()

        Public Sub New(x As Double, ParamArray yValues As Double())
            Me.X = x
            Me.YValues = yValues
        End Sub
    End Class
End Namespace
