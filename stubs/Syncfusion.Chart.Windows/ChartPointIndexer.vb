' Stands in for Syncfusion.Windows.Forms.Chart.ChartPointIndexer: the points of a series.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartPointIndexer
        Private ReadOnly items As New List(Of ChartPoint)
        Friend Owner As ChartSeries

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ChartPoint
            Get
                Return items(index)
            End Get
        End Property

        Public Sub Add(x As Double, ParamArray yValues As Double())
            Add(New ChartPoint(x, yValues))
        End Sub

        Public Sub Add(point As ChartPoint)
            items.Add(point)
            Owner?.Changed()
        End Sub

        Public Sub Clear()
            items.Clear()
            Owner?.Changed()
        End Sub
    End Class
End Namespace
