' Stands in for Charting.Series: a named list of points drawn as one chart type in a chart area.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class Series
        Inherits ChartNamedElement
        Friend Owner As Chart
        Private ReadOnly _points As New DataPointCollection()

        Public Sub New()
            _points.Series = Me
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public ReadOnly Property Points As DataPointCollection
            Get
                Return _points
            End Get
        End Property

        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property YValuesPerPoint As Integer = 1
        Public Property Label As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property CustomProperties As String = ""

        ' One custom property (e.g. "DoughnutRadius") read from CustomProperties as a number, or the default.
        Friend Function CustomNumber(name As String, defaultValue As Double) As Double
            For Each pair In CustomProperties.Split(","c)
                Dim kv = pair.Split("="c)
                Dim v As Double
                If kv.Length = 2 AndAlso String.Equals(kv(0).Trim(), name, StringComparison.OrdinalIgnoreCase) AndAlso
                   Double.TryParse(kv(1).Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return v
            Next
            Return defaultValue
        End Function
    End Class
End Namespace
