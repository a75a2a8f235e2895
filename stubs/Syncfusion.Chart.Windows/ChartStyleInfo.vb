' Stands in for Syncfusion.Windows.Forms.Chart.ChartStyleInfo: the look of a series or of one point (border, fill, symbol, text).
Namespace Syncfusion.Windows.Forms.Chart
    Public Class ChartStyleInfo
        Public Property Border As New ChartLineInfo With {.ForeColor = Color.Empty}
        Public Property Interior As Syncfusion.Drawing.BrushInfo
        Public Property Symbol As New ChartSymbolInfo
        Public Property Text As String = ""
        Public Property DisplayText As Boolean
        Public Property TextOrientation As ChartTextOrientation = ChartTextOrientation.Up
        Public Property TextColor As Color = Color.Black
        Public Property TextOffset As Single = 4
        Public Property Font As New ChartFontInfo
        Public Property DrawTextShape As Boolean
        Public Property TextShape As New ChartCustomShapeInfo
        Public Property DisplayShadow As Boolean
        Public Property AltTagFormat As String = ""
        Public Property ToolTip As String = ""
    End Class
End Namespace
