' Stands in for Syncfusion.Windows.Forms.Chart.ChartArea: the plot area; maps values to pixels as last drawn.
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartArea
        Friend Bounds As Rectangle
        Friend XRange As New MinMaxInfo(0, 1, 1)
        Friend YRange As New MinMaxInfo(0, 1, 1)
        Friend Chart As ChartControl

        Public Property CursorLocation As Point
        Public Property CursorReDraw As Boolean
        Public Property BackInterior As Syncfusion.Drawing.BrushInfo
        Public Property BorderColor As Color = Color.Gray
        Public Property XAxesLayoutMode As ChartAxesLayoutMode
        Public Property YAxesLayoutMode As ChartAxesLayoutMode

        Public ReadOnly Property Width As Integer
            Get
                Return Bounds.Width
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return Bounds.Height
            End Get
        End Property

        ''' <summary>The pixel where a point (X, first Y) lies in the plot area.</summary>
        Public Function GetPointByValue(point As ChartPoint) As Point
            Return System.Drawing.Point.Round(ToPixel(Chart.PrimaryXAxis.Scale(point.X), Chart.PrimaryYAxis.Scale(point.YValues.FirstOrDefault())))
        End Function

        Friend Function ToPixel(x As Double, y As Double) As PointF
            Return New PointF(CSng(Bounds.Left + (x - XRange.Min) / (XRange.Max - XRange.Min) * Bounds.Width),
                              CSng(Bounds.Bottom - (y - YRange.Min) / (YRange.Max - YRange.Min) * Bounds.Height))
        End Function
    End Class
End Namespace
