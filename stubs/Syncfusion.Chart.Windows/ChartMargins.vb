' Stands in for Syncfusion.Windows.Forms.Chart.ChartMargins: space kept around the plot area.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartMargins
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Right As Integer
        Public Property Bottom As Integer

        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class
End Namespace
