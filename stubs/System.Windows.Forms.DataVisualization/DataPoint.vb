' Stands in for Charting.DataPoint: one X value and its Y values, with how the point is shown.
Namespace System.Windows.Forms.DataVisualization.Charting
    Public Class DataPoint
        Inherits ChartNamedElement
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property Color As Color = Color.Empty
        Public Property Label As String = ""
        Public Property BorderWidth As Integer = 1
        Public Property ToolTip As String = ""
        Public Property MarkerStyle As MarkerStyle = MarkerStyle.None
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property LabelBorderColor As Color = Color.Empty
        Public Property LabelBorderWidth As Integer = 1
        Public Property MarkerBorderColor As Color = Color.Empty
        Public Property MarkerBorderWidth As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub

        ' Y values given as text, comma separated (as the designer writes them).
        Public Sub New(xValue As Double, yValues As String)
            Me.XValue = xValue
            Me.YValues = yValues.Split(","c).Select(Function(s) Double.Parse(s.Trim(), Globalization.CultureInfo.InvariantCulture)).ToArray()
        End Sub

        ' The text shown for the X value when it was given as text.
        Friend AxisLabel As String = ""
    End Class
End Namespace
