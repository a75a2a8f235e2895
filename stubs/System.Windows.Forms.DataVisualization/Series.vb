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
        Public Property LegendText As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property YValuesPerPoint As Integer = 1
        Public Property XValueType As ChartValueType = ChartValueType.Auto
        Public Property YValueType As ChartValueType = ChartValueType.Auto
        Public Property IsValueShownAsLabel As Boolean
        Public Property Label As String = ""
        Public Property LabelFormat As String = ""
        Public Property ToolTip As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8.0F)
        Public Property LabelForeColor As Color = Color.Black
        Public Property IsXValueIndexed As Boolean
        Public Property CustomProperties As String = ""

        ' One custom property (e.g. "DoughnutRadius"), read from and written into CustomProperties.
        Default Public Property Item(name As String) As String
            Get
                For Each pair In CustomProperties.Split(","c)
                    Dim kv = pair.Split("="c)
                    If kv.Length = 2 AndAlso String.Equals(kv(0).Trim(), name, StringComparison.OrdinalIgnoreCase) Then Return kv(1).Trim()
                Next
                Return Nothing
            End Get
            Set(value As String)
                Dim parts = CustomProperties.Split(","c).Where(Function(p) p.Trim() <> "" AndAlso Not String.Equals(p.Split("="c)(0).Trim(), name, StringComparison.OrdinalIgnoreCase)).ToList()
                parts.Add(name & "=" & value)
                CustomProperties = String.Join(", ", parts.Select(Function(p) p.Trim()))
            End Set
        End Property
    End Class
End Namespace
