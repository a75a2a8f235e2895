' Stands in for Syncfusion.Windows.Forms.Chart.ChartSeries: a named list of points with a drawing type and styles.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartSeries
        Private ReadOnly pointStyles As New Dictionary(Of Integer, ChartStyleInfo)
        Friend Chart As ChartControl

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Type As ChartSeriesType = ChartSeriesType.Line
        Public ReadOnly Property Points As New ChartPointIndexer With {.Owner = Me}
        Public ReadOnly Property Style As New ChartStyleInfo

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
            Text = name
        End Sub

        Public Sub New(name As String, type As ChartSeriesType)
            Me.New(name)
            Me.Type = type
        End Sub

        ''' <summary>The style of the point at index, made on first use.</summary>
        Public ReadOnly Property Styles(index As Integer) As ChartStyleInfo
            Get
                If Not pointStyles.ContainsKey(index) Then pointStyles(index) = New ChartStyleInfo
                Return pointStyles(index)
            End Get
        End Property

        Friend Function PointStyle(index As Integer) As ChartStyleInfo
            Dim s As ChartStyleInfo = Nothing
            Return If(pointStyles.TryGetValue(index, s), s, Nothing)
        End Function

        Friend Sub Changed()
            Chart?.Invalidate()
        End Sub
    End Class
End Namespace
