' Stands in for Syncfusion.Windows.Forms.Chart.ChartSeries: a named list of points with a drawing type and styles.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartSeries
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

        Public ReadOnly Property Styles As New ChartStyleInfoIndexer
        Public ReadOnly Property FancyToolTip As New ChartFancyToolTipInfo
        Public Property PointsToolTipFormat As String = ""
        Public Property SeriesToolTipFormat As String = ""
        Public Property StackingGroup As String = ""
        Public Property Resolution As Double
        Public Property EnableStyles As Boolean = True
        Public Property ExplodedIndex As Integer = -1
        Public Property Visible As Boolean = True

        ''' <summary>The style a point is drawn with: its own when it has one and styles are on, else the series style.</summary>
        Friend Function PointStyle(index As Integer) As ChartStyleInfo
            Return If(If(EnableStyles, Styles.Find(index), Nothing), Style)
        End Function

        Friend Sub Changed()
            Chart?.Invalidate()
        End Sub
    End Class
End Namespace
