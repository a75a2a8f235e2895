' Plots calculated results as line charts on a Chart control, with one series per working point,
' the supply temperature on X and, on Y, the quantity chosen by TipoDiGrafico. Callers fill
' PuntiDiLavoro, set TipoDiGrafico and any of the four reference coordinates, then call New_Load,
' which rebuilds the whole chart through Grafico. Grafico sets the axis limits first and then
' anchors the reference lines to them, so that order matters. MouseMove reads those same limits to
' decide when to show a coordinate tooltip. PuntoDiLavoro and Risultato are serializable holders
' for the plotted data.
Imports TERMOLOG.Archivi
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Grid.Grouping

Namespace TERMOLOG.Impianti
Public Class ctrGraficoRisultati

    ''' <summary>
    ''' Grafico does not read this flag; it is only stored and returned.
    ''' </summary>
    Dim _Modificato As Boolean
    Public Property Modificato() As Boolean
        Get
            Return _Modificato
        End Get
        Set(value As Boolean)
            _Modificato = value
        End Set
    End Property

    ''' <summary>
    ''' Grafico reassigns this to each working point's list in turn, so after drawing it refers to
    ''' the last PuntoDiLavoro's results.
    ''' </summary>
    Dim _Risultati As New List(Of Risultato)
    Public Property Risultati() As List(Of Risultato)
        Get
            Return _Risultati
        End Get
        Set(value As List(Of Risultato))
            _Risultati = value
        End Set
    End Property

    ''' <summary>
    ''' Reference-line coordinates in axis units. Double.MaxValue means "no line". X values draw
    ''' vertical RoyalBlue lines and Y values draw horizontal red lines; the "2" pair is drawn
    ''' dotted.
    ''' </summary>
    Public puntodilavoroX As Double = Double.MaxValue
    Public puntodilavoroY As Double = Double.MaxValue
    Public puntodilavoroX2 As Double = Double.MaxValue
    Public puntodilavoroY2 As Double = Double.MaxValue
    Dim _PuntiDiLavoro As New List(Of PuntoDiLavoro)
    Public Property PuntiDiLavoro() As List(Of PuntoDiLavoro)
        Get
            Return Me._PuntiDiLavoro
        End Get
        Set(value As List(Of PuntoDiLavoro))
            Me._PuntiDiLavoro = value
        End Set
    End Property
    Public TipoDiGrafico As E_GRAFICO = E_GRAFICO.elementi
    ''' <summary>
    ''' Values 1 to 4 act as the 1-based index for Choose in Grafico: elementi picks Nel, portata G,
    ''' perdita H, watt W. They also pick the Y grid step, 25 for elementi and 10 otherwise.
    ''' </summary>
    Public Enum E_GRAFICO
        elementi = 1
        portata = 2
        perdita = 3
        watt = 4
    End Enum


    Private Property ColoreLinea As New Syncfusion.Drawing.BrushInfo(Color.FromArgb(51, 204, 51))


    ''' <summary>
    ''' InitForm runs after InitializeComponent so any series defined in the designer are removed
    ''' and the chart starts empty.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    Private Sub Chart1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove

        ' Any error in the hit test or the pixel-to-value conversion is ignored and execution
        ' continues with the next statement.
        On Error Resume Next
        Chart1.Cursor = Cursors.Cross

        Dim _htr As HitTestResult = Chart1.HitTest(e.X, e.Y)

        If (_htr.ChartElementType = ChartElementType.Nothing) Then
            ToolTip1.SetToolTip(Chart1, "")
            Exit Sub
        End If
        If _htr.ChartArea Is Nothing Then Exit Sub
        If _htr.ChartArea.AxisX Is Nothing Then Exit Sub
        If _htr.ChartArea.AxisY Is Nothing Then Exit Sub

        ' Pixel positions are converted to data values on the hit area's axes. For example, a
        ' point at 45 and 120.5 gives "45.00°C - 120.50" with a period decimal separator.
        Dim xValue As Double = _htr.ChartArea.AxisX.PixelPositionToValue(e.X)
        Dim yValue As Double = _htr.ChartArea.AxisY.PixelPositionToValue(e.Y)

        ' The tooltip appears only inside the axis limits that Grafico set on the first chart
        ' area; outside them it is cleared.
        If xValue >= Chart1.ChartAreas(0).AxisX.Minimum And xValue <= Chart1.ChartAreas(0).AxisX.Maximum And
            yValue >= Chart1.ChartAreas(0).AxisY.Minimum And yValue <= Chart1.ChartAreas(0).AxisY.Maximum Then
            ToolTip1.SetToolTip(Chart1, String.Format("{0}°C - {1}", xValue.ToString("N2"), yValue.ToString("N2")))
        Else
            ToolTip1.SetToolTip(Chart1, "")
        End If


    End Sub

    Private Sub InitForm()

        On Error Resume Next

        Me.Chart1.Series.clear()

    End Sub

    ''' <summary>
    ''' Public entry point. Call it after setting the data and options. Each call clears and redraws
    ''' everything.
    ''' </summary>
    Public Sub New_Load()

        Grafico()

    End Sub
    Private Sub Mostra()


    End Sub

    Private Sub Registra()



    End Sub

    ''' <summary>
    ''' Builds one line series per working point, tracks the X and Y extremes, derives padded axis
    ''' limits from them, then adds the optional reference lines.
    ''' </summary>
    Private Sub Grafico()

        ' A failing step is skipped and drawing continues. For example, a working point with empty
        ' Risultati fails at Risultati(0) when the series is named.
        On Error Resume Next

        Me.Chart1.Series.Clear()
        Me.Chart1.Annotations.Clear()

        ' The extremes start at opposite limits so that the first point sets both the minimum and
        ' the maximum.
        Dim MaxY As Double = Double.MinValue
        Dim MinY As Double = Double.MaxValue

        Dim MaxX As Double = Double.MinValue
        Dim MinX As Double = Double.MaxValue

        For p = 0 To PuntiDiLavoro.Count - 1

            Dim gr As New Series
            gr.ChartType = DataVisualization.Charting.SeriesChartType.Line
            ' The label comes from the first result's dT, not from the PuntoDiLavoro's own dT. For
            ' example, dT 20 gives "ΔT = 20 °C".
            gr.Name = String.Format("{0}T = {1} °C", "Δ"c, PuntiDiLavoro(p).Risultati(0).dT.ToString("N0"))
            gr.BorderWidth = PuntiDiLavoro(p).Width
            Risultati = PuntiDiLavoro(p).Risultati
            For i = 0 To Risultati.Count - 1
                ' Choose takes TipoDiGrafico as a 1-based index into the four fields.
                gr.Points.AddXY(Risultati(i).T, Choose(TipoDiGrafico, Risultati(i).Nel, Risultati(i).G, Risultati(i).H, Risultati(i).W))
                gr.Points(gr.Points.Count - 1).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                gr.Points(gr.Points.Count - 1).MarkerSize = 10
                gr.Points(gr.Points.Count - 1).BorderWidth = PuntiDiLavoro(p).Width
                ' Each point's tooltip combines the Y value with the series name, for example "350
                ' (ΔT = 20 °C)".
                gr.Points(gr.Points.Count - 1).ToolTip = gr.Points(gr.Points.Count - 1).YValues(0).ToString & " (" & gr.Name & ")"

                MaxY = Math.Max(MaxY, gr.Points(gr.Points.Count - 1).YValues(0))
                MinY = Math.Min(MinY, gr.Points(gr.Points.Count - 1).YValues(0))

                MaxX = Math.Max(MaxX, Risultati(i).T)
                MinX = Math.Min(MinX, Risultati(i).T)

            Next
            ' The series width is fixed at 2 after the points are added. Each point keeps the
            ' working point's Width on its own border.
            gr.BorderWidth = 2

            Me.Chart1.Series.Add(gr)
        Next

        Chart1.ChartAreas(0).AxisX.Title = "T mandata [°C]"

        Select Case TipoDiGrafico
            Case E_GRAFICO.elementi : Chart1.ChartAreas(0).AxisY.Title = "Num. elementi"
            Case E_GRAFICO.portata : Chart1.ChartAreas(0).AxisY.Title = "Portata [l/h]"
            Case E_GRAFICO.perdita : Chart1.ChartAreas(0).AxisY.Title = "Perdita [mmH2O]"
            Case E_GRAFICO.watt : Chart1.ChartAreas(0).AxisY.Title = "Potenza [W]"
        End Select

        Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisX.MinorGrid.Interval = 5
        Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#,##0"
        ' X is padded by 5 degrees on each side, so temperatures from 40 to 80 give an axis from
        ' 35 to 85.
        Chart1.ChartAreas(0).AxisX.Maximum = MaxX + 5
        Chart1.ChartAreas(0).AxisX.Minimum = MinX - 5
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Font("segoe ui", 8)
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisX.TitleFont = New Font("segoe ui", 8)

        ' The grid step also sets the rounding used for the Y limits below.
        Dim intervallo As Single = Choose(TipoDiGrafico, 25, 10, 10, 10)

        Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = intervallo
        Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = intervallo
        Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0"

        ' The margin is a quarter of the Y span, rounded up to a multiple of 5. The extremes are
        ' then moved outward to multiples of the grid step. Example for perdita with Y from 123 to
        ' 987: the span 864 / 4 = 216 becomes a margin of 220. MaxY becomes 990 and MinY becomes
        ' 120. The axis runs from -100 to 1210, and -100 is then raised to 0.
        Dim margine As Single = (MaxY - MinY) / 4
        margine = 5 * Math.Ceiling(margine / 5)

        MaxY = intervallo * Math.Ceiling(MaxY / intervallo)
        MinY = intervallo * Math.Floor(MinY / intervallo)

        Chart1.ChartAreas(0).AxisY.Maximum = MaxY + margine
        Chart1.ChartAreas(0).AxisY.Minimum = MinY - margine
        ' The Y axis never starts below 0.
        If Chart1.ChartAreas(0).AxisY.Minimum < 0 Then
            Chart1.ChartAreas(0).AxisY.Minimum = 0
        End If
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Font("segoe ui", 8)
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisY.TitleFont = New Font("segoe ui", 8)


        ' GRAFICO EVIDENZA

        If Not puntodilavoroX = Double.MaxValue Then

            ' The vertical line starts at the Y minimum. Because IsSizeAlwaysRelative is False,
            ' its Height is in axis units, so it spans the full Y range set above.
            Dim anno As New DataVisualization.Charting.VerticalLineAnnotation
            anno.AxisX = Chart1.ChartAreas(0).AxisX
            anno.AxisY = Chart1.ChartAreas(0).AxisY
            anno.X = puntodilavoroX
            anno.Y = Chart1.ChartAreas(0).AxisY.Minimum
            anno.LineWidth = 1
            anno.LineColor = Color.RoyalBlue
            anno.ClipToChartArea = True
            anno.IsSizeAlwaysRelative = False
            anno.Height = Chart1.ChartAreas(0).AxisY.Maximum - Chart1.ChartAreas(0).AxisY.Minimum()
            Chart1.Annotations.Add(anno)

        End If

        If Not puntodilavoroY = Double.MaxValue Then

            ' The horizontal line starts at the X minimum, and its Width in axis units covers the
            ' whole X range.
            Dim anno As New DataVisualization.Charting.HorizontalLineAnnotation
            anno.AxisX = Chart1.ChartAreas(0).AxisX
            anno.AxisY = Chart1.ChartAreas(0).AxisY
            anno.Y = puntodilavoroY
            anno.X = Chart1.ChartAreas(0).AxisX.Minimum
            anno.LineWidth = 1
            anno.LineColor = Color.Red
            anno.ClipToChartArea = True
            anno.IsSizeAlwaysRelative = False
            anno.Width = Chart1.ChartAreas(0).AxisX.Maximum() - Chart1.ChartAreas(0).AxisX.Minimum
            Chart1.Annotations.Add(anno)

        End If


        If Not puntodilavoroX2 = Double.MaxValue Then

            ' Same as the solid vertical line, but dotted, at the second X coordinate.
            Dim anno As New DataVisualization.Charting.VerticalLineAnnotation
            anno.AxisX = Chart1.ChartAreas(0).AxisX
            anno.AxisY = Chart1.ChartAreas(0).AxisY
            anno.X = puntodilavoroX2
            anno.Y = Chart1.ChartAreas(0).AxisY.Minimum
            anno.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            anno.LineWidth = 1
            anno.LineColor = Color.RoyalBlue
            anno.ClipToChartArea = True
            anno.IsSizeAlwaysRelative = False
            anno.Height = Chart1.ChartAreas(0).AxisY.Maximum - Chart1.ChartAreas(0).AxisY.Minimum()
            Chart1.Annotations.Add(anno)

        End If

        If Not puntodilavoroY2 = Double.MaxValue Then

            ' Same as the solid horizontal line, but dotted, at the second Y coordinate.
            Dim anno As New DataVisualization.Charting.HorizontalLineAnnotation
            anno.AxisX = Chart1.ChartAreas(0).AxisX
            anno.AxisY = Chart1.ChartAreas(0).AxisY
            anno.Y = puntodilavoroY2
            anno.X = Chart1.ChartAreas(0).AxisX.Minimum
            anno.LineWidth = 1
            anno.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
            anno.LineColor = Color.Red
            anno.ClipToChartArea = True
            anno.IsSizeAlwaysRelative = False
            anno.Width = Chart1.ChartAreas(0).AxisX.Maximum() - Chart1.ChartAreas(0).AxisX.Minimum
            Chart1.Annotations.Add(anno)

        End If

    End Sub


End Class

''' <summary>
''' One curve. Grafico uses Width for the point borders and plots the Risultati list. T and dT are
''' stored here but are not read by Grafico.
''' </summary>
<Serializable()>
Public Class PuntoDiLavoro

    Property T As Double
    Property dT As Double
    Property Width As Integer = 1
    Property Risultati As New List(Of Risultato)

    Public Sub New()

    End Sub

    Public Sub New(_t As Double, _dT As Double)
        T = _t
        dT = _dT
    End Sub


End Class


''' <summary>
''' One plotted sample. The five-argument constructor fills H, G and Nel, and the three-argument one
''' fills only W. Fields that are not set stay 0, so plotting a field that the chosen constructor
''' left unset draws zeros.
''' </summary>
<Serializable()>
Public Class Risultato

    Property T As Double
    Property dT As Double
    Property H As Double
    Property W As Double
    Property G As Double
    Property Nel As Integer


    Public Sub New()

    End Sub


    Public Sub New(_T As Double, _dT As Double, _h As Double, _G As Double, _nel As Integer)
        Me.T = _T
        Me.dT = _dT
        Me.H = _h
        Me.G = _G
        Me.Nel = _nel
    End Sub

    Public Sub New(_T As Double, _dT As Double, _w As Double)
        Me.T = _T
        Me.dT = _dT
        Me.W = _w
    End Sub
End Class


End Namespace
