' A user control that plots losses against temperature as a single line series with circular
' markers. Callers fill the parallel Temperature and Perdite lists and then call New_Load, which
' runs Grafico to rebuild the series and set both axis ranges from the plotted data. The
' constructor's InitForm clears the chart and replaces both lists, so data must be assigned after
' construction.
Imports System.Windows.Forms.DataVisualization.Charting
Imports LOGICAL.Strumenti

Public Class ctrGraficoPerditeTemperatura
    Inherits System.Windows.Forms.UserControl

#Region "Proprietà"

    Public Property Modificato As Boolean

    ''' <summary>
    ''' Parallel to Perdite: index i in both lists describes one point, and Grafico loops up to this
    ''' list's Count, so Perdite needs at least as many items.
    ''' </summary>
    Public Property Temperature As New List(Of Double)

    Public Property formatoPerdite As String = "0"

    Public Property formatoTemperature As String = "0"

    Public Property Perdite As New List(Of Double)

    Private Property ColoreLinea As New Syncfusion.Drawing.BrushInfo(Color.FromArgb(51, 204, 51))

#End Region

#Region "Costruttore"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

#End Region

#Region "Metodi privati"

    ''' <summary>
    ''' Resets the control to an empty chart with new, empty data lists.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        Chart1.Series.Clear()
        Perdite = New List(Of Double)
        Temperature = New List(Of Double)

        Exit Sub

    End Sub

#End Region

#Region "Metodi pubblici"

    ''' <summary>
    ''' Public entry point; it redraws from the current lists, so it must be called again after they
    ''' change.
    ''' </summary>
    Public Sub New_Load()

        Call Grafico()

        Exit Sub

    End Sub

    Private Sub Mostra()

        Exit Sub

    End Sub

    Private Sub Registra()

        Exit Sub

    End Sub

    Private Sub Grafico()
        On Error Resume Next

        ' With no loss data the method returns early, and the chart keeps whatever series it
        ' already had.
        If Perdite Is Nothing OrElse Perdite.Count = 0 Then Exit Sub

        Chart1.Series.Clear()

        Dim lSommaMax As Double = Double.MinValue
        Dim lSommaMin As Double = Double.MaxValue

        Dim lTempMax As Double = Double.MinValue
        Dim lTempMin As Double = Double.MaxValue

        Dim serie As New Series
        serie.ChartType = SeriesChartType.Line

        For i As Integer = 0 To Temperature.Count - 1
            ' Points with zero or negative loss are left out of both the series and the axis
            ' limits.
            If Perdite(i) <= 0 Then Continue For
            serie.Points.AddXY(Temperature(i), Perdite(i))
            serie.Points(serie.Points.Count - 1).MarkerStyle = MarkerStyle.Circle
            serie.Points(serie.Points.Count - 1).MarkerSize = 10
            lSommaMax = Math.Max(lSommaMax, Perdite(i))
            lSommaMin = Math.Min(lSommaMin, Perdite(i))

            lTempMax = Math.Max(lTempMax, Temperature(i))
            lTempMin = Math.Min(lTempMin, Temperature(i))
        Next

        serie.BorderWidth = 2
        Chart1.Series.Add(serie)

        ' If every point was skipped, the limits fall back to 0, and the next check turns the loss
        ' limits into a 0.01 to 1 range.
        If lSommaMax = Double.MinValue Then lSommaMax = 0
        If lSommaMin = Double.MaxValue Then lSommaMin = 0
        If lTempMax = Double.MinValue Then lTempMax = 0
        If lTempMin = Double.MaxValue Then lTempMin = 0

        If Chart1.Series.Count = 0 Then Exit Sub
        If lSommaMax <= 0 Then
            lSommaMax = 1
            lSommaMin = 0.01
        End If
        If lSommaMin < 0 Then lSommaMin = 0.001

        ' Example: temperatures 20 to 60 and losses 2 to 5 give an X axis from 10 to 70 with ticks
        ' every 10, and a Y axis from 1.8 to 5.5 with ticks every 0.74.
        lTempMax += 10
        lTempMin -= 10
        lSommaMin *= 0.9
        lSommaMax *= 1.1

        Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = False
        Chart1.ChartAreas(0).AxisX.Maximum = lTempMax
        Chart1.ChartAreas(0).AxisX.Minimum = lTempMin
        Chart1.ChartAreas(0).AxisX.Interval = 10
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Tahoma", 8)
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisX.Title = "T [°C]"
        Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Tahoma", 7)

        Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "0.00"
        Chart1.ChartAreas(0).AxisY.Maximum = lSommaMax
        Chart1.ChartAreas(0).AxisY.Minimum = lSommaMin
        Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = False
        ' Divides the padded Y range into five equal steps, e.g. (5.5 - 1.8) / 5 = 0.74.
        Chart1.ChartAreas(0).AxisY.Interval = (lSommaMax - lSommaMin) / 5
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Tahoma", 8)
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.Title = "Perdita " + ChrW(958)
        Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Tahoma", 7)

        Exit Sub

    End Sub

#End Region

End Class
