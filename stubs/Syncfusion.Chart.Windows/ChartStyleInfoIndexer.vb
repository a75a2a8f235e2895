' Stands in for the per-point styles of a Syncfusion chart series (ChartSeries.Styles): each made on first use.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartStyleInfoIndexer
        Private ReadOnly items As New Dictionary(Of Integer, ChartStyleInfo)

        Default Public ReadOnly Property Item(index As Integer) As ChartStyleInfo
            Get
                If Not items.ContainsKey(index) Then items(index) = New ChartStyleInfo
                Return items(index)
            End Get
        End Property

        Friend Function Find(index As Integer) As ChartStyleInfo
            Dim s As ChartStyleInfo = Nothing
            Return If(items.TryGetValue(index, s), s, Nothing)
        End Function
    End Class
End Namespace
