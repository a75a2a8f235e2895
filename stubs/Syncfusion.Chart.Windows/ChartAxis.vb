' Stands in for Syncfusion.Windows.Forms.Chart.ChartAxis: range (set or fitted to the data), grid, labels and title of one axis.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartAxis
        Public Property Title As String = ""
        Public Property TitleFont As New Font("Tahoma", 8)
        Public Property Font As New Font("Tahoma", 8)
        Public Property ForeColor As Color = Color.Black
        Public Property Format As String = ""
        Public Property ValueType As ChartValueType = ChartValueType.Double
        Public Property LogBase As Double = 10
        Public Property Crossing As Double = Double.NaN
        Public Property Margin As Boolean = True
        Public Property LabelRotate As Boolean
        Public Property LabelRotateAngle As Integer
        Public Property DrawGrid As Boolean = True
        Public Property DrawMinorGrid As Boolean
        Public Property SmallTicksPerInterval As Integer
        Public ReadOnly Property LineType As New ChartLineInfo With {.ForeColor = Color.Gray}
        Public ReadOnly Property GridLineType As New ChartLineInfo With {.ForeColor = Color.LightGray}
        Public ReadOnly Property MinorGridLineType As New ChartLineInfo With {.ForeColor = Color.Gainsboro}
        Public Property Range As New MinMaxInfo
        Public Property TitleColor As Color = Color.Black
        Public Property TickColor As Color = Color.Gray
        Public Property LogLabelsDisplayMode As LogLabelsDisplayMode
        Public Property DesiredIntervals As Integer = 6
        Public Property TickLabelsDrawingMode As ChartAxisTickLabelDrawingMode = ChartAxisTickLabelDrawingMode.AutomaticMode
        Public Property IntervalType As ChartDateTimeIntervalType
        Public Property DateTimeFormat As String = ""
        Public ReadOnly Property Labels As New List(Of ChartAxisLabel)
        Public ReadOnly Property StripLines As New List(Of ChartStripLine)
        Private _rangeType As ChartAxisRangeType

        ''' <summary>Set keeps Range; Auto fits the data again.</summary>
        Public Property RangeType As ChartAxisRangeType
            Get
                Return _rangeType
            End Get
            Set(value As ChartAxisRangeType)
                _rangeType = value
                If value = ChartAxisRangeType.Auto Then Range.IsSet = False
            End Set
        End Property

        Public Sub SetRange(range As MinMaxInfo)
            Me.Range = New MinMaxInfo(range.Min, range.Max, range.Interval)
            _rangeType = ChartAxisRangeType.Set
        End Sub
        Friend IsVertical As Boolean

        ''' <summary>A value as the axis measures it: its logarithm on a logarithmic axis.</summary>
        Friend Function Scale(v As Double) As Double
            If ValueType = ChartValueType.Logarithmic Then Return If(v > 0, Math.Log(v, LogBase), Double.NaN)
            Return v
        End Function

        ''' <summary>The range drawn: the one set, or one with round steps around the given (scaled) values.</summary>
        Friend Function Effective(values As IEnumerable(Of Double)) As MinMaxInfo
            If Range.IsSet AndAlso Range.Max > Range.Min Then
                Dim iv = If(Range.Interval > 0, Range.Interval, (Range.Max - Range.Min) / 5)
                Return New MinMaxInfo(Range.Min, Range.Max, iv)
            End If
            Dim ok = values.Where(Function(v) Not Double.IsNaN(v) AndAlso Not Double.IsInfinity(v)).ToList()
            Dim lo = If(ok.Count > 0, ok.Min(), 0.0), hi = If(ok.Count > 0, ok.Max(), 1.0)
            If ValueType <> ChartValueType.Logarithmic Then lo = Math.Min(lo, 0)
            If hi - lo < 0.000000001 Then hi = lo + 1
            Dim raw = (hi - lo) / Math.Max(1, DesiredIntervals - 1), mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim stepV = mag * If(raw / mag <= 1, 1, If(raw / mag <= 2, 2, If(raw / mag <= 5, 5, 10)))
            If ValueType = ChartValueType.Logarithmic Then stepV = Math.Max(1, Math.Round(stepV))
            lo = Math.Floor(lo / stepV) * stepV
            hi = Math.Ceiling(hi / stepV) * stepV
            Return New MinMaxInfo(lo, hi, stepV)
        End Function

        Friend Function Label(v As Double) As String
            If ValueType = ChartValueType.Logarithmic Then v = Math.Pow(LogBase, v)
            Return v.ToString(If(String.IsNullOrEmpty(Format), "G4", Format))
        End Function

        ' named by 021 (signature charts): the axis value shown under the crosshair; whether the range takes in zero (kept as set)
        Public Property ShowCrosshairTooltip As Boolean
        Public Property PreferZero As Boolean
    End Class
End Namespace
