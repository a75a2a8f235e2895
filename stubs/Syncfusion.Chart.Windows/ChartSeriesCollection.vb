' Stands in for Syncfusion.Windows.Forms.Chart.ChartSeriesCollection: the series a chart draws, in order.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartSeriesCollection
        Implements IEnumerable(Of ChartSeries)
        Private ReadOnly items As New List(Of ChartSeries)
        Private ReadOnly chart As ChartControl

        Friend Sub New(chart As ChartControl)
            Me.chart = chart
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ChartSeries
            Get
                Return items(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ChartSeries
            Get
                Return items.Find(Function(s) s.Name = name)
            End Get
        End Property

        Public Function Add(series As ChartSeries) As Integer
            series.Chart = chart
            items.Add(series)
            chart.Invalidate()
            Return items.Count - 1
        End Function

        Public Sub Remove(series As ChartSeries)
            items.Remove(series)
            chart.Invalidate()
        End Sub

        Public Sub Clear()
            items.Clear()
            chart.Invalidate()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ChartSeries) Implements IEnumerable(Of ChartSeries).GetEnumerator
            Return items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return items.GetEnumerator()
        End Function
    End Class
End Namespace
