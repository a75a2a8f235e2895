' Shows a line chart of temperature against position taken from listaEntita, plus a flat reference
' line at VerificaSuperficiale.Tfrsimax of ilPonte. The constructor styles both axes once. fai
' fills the chart when the form is first shown, so listaEntita must be set before then. Moving the
' mouse over the plot shows the pointed coordinates in a tooltip, and Escape closes the form.
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG

Public Class frmGrafico
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Keys are x positions and values are temperatures. SortedDictionary enumerates its keys in
    ''' ascending order, and fai relies on this to treat the last point as the largest x.
    ''' </summary>
    Public Property listaEntita As SortedDictionary(Of Double, Double)


    Sub New()
        InitializeComponent()
        With Me.Chart1.ChartAreas(0)
            .AxisX.IsLabelAutoFit = False
            .AxisX.LabelStyle.Font = New System.Drawing.Font("Segoe UI", 8.25!)
            .AxisX.LabelStyle.Format = "##0.00"
            .AxisX.LineColor = Color.Silver
            .AxisX.MajorGrid.LineColor = Color.Silver


            .AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisX.MajorTickMark.Enabled = False
            .AxisX.MajorTickMark.LineColor = Color.Silver
            .AxisY.IsLabelAutoFit = False
            .AxisY.LabelStyle.Font = New System.Drawing.Font("Segoe UI", 8.25!)
            .AxisY.LabelStyle.Format = "##0.00"
            .AxisY.LineColor = Color.Silver
            .AxisY.MajorGrid.LineColor = Color.Silver
            .AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot
            .AxisY.MajorTickMark.Enabled = False
            .AxisY.MajorTickMark.LineColor = Color.Silver
            .AxisY.MinorGrid.LineColor = Color.Silver
            ' Y grid lines fall every 5 axis units, while fai sets the X grid interval later from
            ' the span of the data.
            .AxisY.MajorGrid.Interval = 5
        End With
        '' Aggiungere qualsiasi inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Sub fai()
        On Error Resume Next
        Dim ser As New Series
        ' Both series are built fresh on each call, and Series.Clear below removes earlier ones,
        ' so calling fai again does not duplicate the lines.
        ser.ChartArea = "ChartArea1"
        ser.ChartType = DataVisualization.Charting.SeriesChartType.Line
        ser.Legend = "Legend1"
        ser.MarkerSize = 3
        ser.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        ser.Name = "T [°C]"
        Dim ser1 As New Series
        ser1.ChartArea = "ChartArea1"
        ser1.ChartType = DataVisualization.Charting.SeriesChartType.Line
        ser1.Legend = "Legend1"

        ser1.Color = Color.Black
        ser1.Name = "T frsi,max [°C]"

        ' The seeds are chosen so that the first key sets both minx and maxx.
        Dim minx As Double = Double.MaxValue
        Dim maxx As Double = Double.MinValue
        For Each kvp As KeyValuePair(Of Double, Double) In listaEntita
            ser.Points.AddXY(kvp.Key, kvp.Value)
            minx = Math.Min(minx, kvp.Key)
            maxx = Math.Max(maxx, kvp.Key)
            ' Uses the same x as the temperature point with a constant y, which draws a horizontal
            ' line over exactly the x range of the data.
            ser1.Points.AddXY(kvp.Key, TERMOLOG.Archivi.Globale.ilPonte.VerificaSuperficiale.Tfrsimax)
        Next
        Chart1.Series.Clear()
        Chart1.Series.Add(ser)
        Chart1.Series.Add(ser1)


        Chart1.Update()
        ' The interval is one tenth of the span: keys from 0.2 to 2.2 give a grid line every 0.2.
        Chart1.ChartAreas(0).AxisX.MajorGrid.Interval = (maxx - minx) / 10
        ' The axis starts at 0 even when the first key is larger, and it ends at the last, and
        ' therefore largest, key.
        Chart1.ChartAreas(0).AxisX.Minimum = 0
        Chart1.ChartAreas(0).AxisX.Maximum = ser.Points(ser.Points.Count - 1).XValue
        Chart1.ChartAreas(0).AxisX.IsStartedFromZero = False

    End Sub

    Private Sub frmGrafico_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        fai()
    End Sub

    Private Sub Chart1_MouseMove(sender As Object, e As MouseEventArgs) Handles Chart1.MouseMove
        On Error Resume Next
        Chart1.Cursor = Cursors.Cross
        Dim result As HitTestResult = Chart1.HitTest(e.X, e.Y)
        ' ChartElementType converts to Boolean, and only ChartElementType.Nothing (0) is False, so
        ' this branch needs the pointer to be over some chart element.
        If result.ChartElementType Then
            If result.ChartArea Is Nothing Then
                Exit Sub
            End If
            If result.ChartArea.AxisX Is Nothing Then
                Exit Sub
            End If
            If result.ChartArea.AxisY Is Nothing Then
                Exit Sub
            End If
            Dim posx As Double = result.ChartArea.AxisX.PixelPositionToValue(e.X)
            Dim posy As Double = result.ChartArea.AxisY.PixelPositionToValue(e.Y)
            ' The tooltip stays only while the converted point lies inside the current axis
            ' limits; otherwise it is cleared.
            If posx >= Chart1.ChartAreas(0).AxisX.Minimum And posx <= Chart1.ChartAreas(0).AxisX.Maximum And posy >= Chart1.ChartAreas(0).AxisY.Minimum And posy <= Chart1.ChartAreas(0).AxisY.Maximum Then
                ToolTip1.SetToolTip(Chart1, $"x = {posx.ToString("N2")} m - T={posy.ToString("N2")}°C")
            Else
                ToolTip1.SetToolTip(Chart1, "")
            End If
        Else
            ToolTip1.SetToolTip(Chart1, "")
        End If
    End Sub

    Private Sub frmGrafico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form directly, without going through the OK or Cancel handlers.
        If e.KeyCode = Keys.Escape Then
            Me.Close()


        End If
    End Sub
End Class
