' Draws pressure-loss curves on a log–log chart, one straight segment per positive coefficient,
' between the lower and upper end of a flow range (from Kv001) or a velocity range (from Csi). The
' caller fills Kv001 or Csi, and optionally Regolazione, and then calls New_Load; the constructor
' itself draws nothing. Kv001 takes precedence: Csi is plotted only when Kv001 is missing or
' empty. After the series are built, both axes are widened to whole powers of ten through
' calcolaMinimo and calcolaMassimo. Mouse-up on the chart is passed on to the host through
' eMouseUp.
Imports Syncfusion.Drawing

Public Class ctrGraficoPerditePortate

#Region "Eventi"
    Public Event eMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
#End Region

#Region "Variabili learn"

    Property Modificato As Boolean
    Property Portate As List(Of Double)
    Property formatoPerdite As String = "0"
    Property formatoPortate As String = "0"

#End Region

#Region "Variabili my"

    ''' <summary>
    ''' Each positive entry becomes one line, with loss computed at PortataMinima and
    ''' PortataMassima.
    ''' </summary>
    Property Kv001 As List(Of Double)
    ''' <summary>
    ''' Read only when Kv001 is Nothing or empty; each positive entry becomes one line over
    ''' velocitaMinima to velocitaMassima.
    ''' </summary>
    Property Csi As List(Of Double)
    ''' <summary>
    ''' When non-empty, it is indexed in parallel with Kv001 or Csi to name each series, so position
    ''' i must describe coefficient i.
    ''' </summary>
    Property Regolazione As List(Of String)
    ''' <summary>
    ''' Flow endpoints of every Kv line and, rounded to decades, the X axis range.
    ''' </summary>
    Property PortataMinima As Double = 10
    Property PortataMassima As Double = 2000
    ''' <summary>
    ''' Velocity endpoints of every Csi line and, rounded to decades, the X axis range.
    ''' </summary>
    Property velocitaMinima As Double = 0.1
    Property velocitaMassima As Double = 10
    Private Property ColoreLinea As New BrushInfo(Color.FromArgb(51, 204, 51))
#End Region

#Region "New"

    Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub
    Private Sub InitForm()
        On Error Resume Next

    End Sub
    ''' <summary>
    ''' Must run after the coefficient lists are set; calling it again rebuilds the chart from the
    ''' current values.
    ''' </summary>
    Sub New_Load()
        Grafico()
    End Sub
#End Region

#Region "Procedure"
    Private Sub Mostra()

    End Sub
    Private Sub Registra()

    End Sub
    Private Sub Grafico()
        On Error Resume Next
        ' Clearing first makes each redraw replace the old lines instead of stacking on them; if
        ' both lists are empty the chart stays blank.
        Chart1.Series.Clear()
        If (Kv001 Is Nothing OrElse Kv001.Count = 0) AndAlso (Csi Is Nothing OrElse Csi.Count = 0) Then Exit Sub

        Dim PerditaB As Double
        Dim PerditaP As Double

        ' Sentinels so the first plotted line sets both bounds; they are reset to 0 further down
        ' if no line is added.
        Dim MaxPerdita As Double = Double.MinValue
        Dim MinPerdita As Double = Double.MaxValue
        Dim Massimo As Double
        Dim Minimo As Double
        Dim assex As String

        'Grafico perdita pressione
        If Kv001 IsNot Nothing AndAlso Kv001.Count > 0 Then
            Massimo = PortataMassima
            Minimo = PortataMinima
            assex = "Portata [l/h]"
            For i As Integer = 0 To Kv001.Count - 1
                ' Non-positive coefficients are skipped, but i still advances, so Regolazione(i)
                ' stays aligned with the coefficient it names.
                If Kv001(i) <= 0 Then Continue For
                PerditaB = Elementi.clValvolaTermostatica.GetDeltaH(PortataMinima, Kv001(i)) * 102
                PerditaP = Elementi.clValvolaTermostatica.GetDeltaH(PortataMassima, Kv001(i)) * 102
                Dim serie As New System.Windows.Forms.DataVisualization.Charting.Series
                serie.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                serie.BorderWidth = 2
                ' Two points per series, both with circle markers, give a straight segment on the
                ' log axes.
                serie.Points.AddXY(PortataMinima, PerditaB)
                serie.Points(serie.Points.Count - 1).MarkerSize = 10
                serie.Points(serie.Points.Count - 1).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
                serie.Points.AddXY(PortataMassima, PerditaP)
                serie.Points(serie.Points.Count - 1).MarkerSize = 10
                serie.Points(serie.Points.Count - 1).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
                ' Only the upper-end point carries the coefficient label, e.g. 1.5 shows as
                ' "1.50".
                serie.Points(serie.Points.Count - 1).Label = Kv001(i).ToString("0.00")
                serie.Points(serie.Points.Count - 1).LabelBorderWidth = 1
                serie.Points(serie.Points.Count - 1).LabelBorderColor = Color.FromArgb(64, 64, 64)
                serie.Font = New Font("Tahoma", 7)
                If Regolazione IsNot Nothing AndAlso Regolazione.Count > 0 Then serie.Name = Regolazione(i)
                Chart1.Series.Add(serie)
                ' The Y range is taken from the upper-end losses for the maximum and from the
                ' lower-end losses for the minimum.
                MaxPerdita = Math.Max(MaxPerdita, PerditaP)
                MinPerdita = Math.Min(MinPerdita, PerditaB)
            Next
        Else

            'Grafico portata
            If Csi IsNot Nothing AndAlso Csi.Count > 0 Then
                assex = "Velocità [m/s]"
                Massimo = velocitaMassima
                Minimo = velocitaMinima
                Dim Densita As Double = 985.35

                For i As Integer = 0 To Csi.Count - 1
                    If Csi(i) <= 0 Then Continue For
                    PerditaB = Elementi.clValvolaTermostatica.GetDeltaH(velocitaMinima, Csi(i), Densita)
                    PerditaP = Elementi.clValvolaTermostatica.GetDeltaH(velocitaMassima, Csi(i), Densita)
                    Dim serie As New System.Windows.Forms.DataVisualization.Charting.Series
                    serie.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
                    serie.BorderWidth = 2
                    serie.Points.AddXY(velocitaMinima, PerditaB)
                    serie.Points(serie.Points.Count - 1).MarkerSize = 10
                    serie.Points(serie.Points.Count - 1).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
                    serie.Points.AddXY(velocitaMassima, PerditaP)
                    serie.Points(serie.Points.Count - 1).MarkerSize = 10
                    serie.Points(serie.Points.Count - 1).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
                    serie.Points(serie.Points.Count - 1).Label = Csi(i).ToString("0.00")
                    If Regolazione IsNot Nothing AndAlso Regolazione.Count > 0 Then serie.Name = Regolazione(i)
                    Chart1.Series.Add(serie)
                    MaxPerdita = Math.Max(MaxPerdita, PerditaP)
                    MinPerdita = Math.Min(MinPerdita, PerditaB)
                Next
            End If
        End If

        If MaxPerdita = Double.MinValue Then MaxPerdita = 0
        If MinPerdita = Double.MaxValue Then MinPerdita = 0

        ' When every coefficient was non-positive no series exists, and the axes keep their
        ' previous settings.
        If Chart1.Series.Count = 0 Then
            Exit Sub

        End If

        ' Logarithmic axes need positive bounds, so a non-positive maximum is replaced by a fixed
        ' 0.01–1 range, and a negative minimum by 0.001.
        If MaxPerdita <= 0 Then
            MaxPerdita = 1
            MinPerdita = 0.01
        End If

        If MinPerdita < 0 Then MinPerdita = 0.001

        Chart1.ChartAreas(0).AxisX.Title = assex
        Chart1.ChartAreas(0).AxisY.Title = "Perdita Δp [mm c.a.]"

        Chart1.ChartAreas(0).AxisX.IsLogarithmic = True
        Chart1.ChartAreas(0).AxisY.IsLogarithmic = True

        Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisX.MinorGrid.Interval = 1
        Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#,##0"
        ' With the defaults, 2000 l/h rounds up to 10000 and 10 l/h stays 10, so the X axis spans
        ' three decades; velocities 0.1–10 become 0.01–100.
        Chart1.ChartAreas(0).AxisX.Maximum = calcolaMassimo(Massimo)
        Chart1.ChartAreas(0).AxisX.Minimum = calcolaMinimo(Minimo)
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = New Font("Tahoma", 8)
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisX.TitleFont = New Font("Tahoma", 7)

        Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = 1
        Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0"
        Chart1.ChartAreas(0).AxisY.Maximum = calcolaMassimo(MaxPerdita)
        Chart1.ChartAreas(0).AxisY.Minimum = calcolaMinimo(MinPerdita)
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = New Font("Tahoma", 8)
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Silver
        Chart1.ChartAreas(0).AxisY.TitleFont = New Font("Tahoma", 7)
    End Sub

    ''' <summary>
    ''' For v ≥ 1 it returns the largest power of ten not above v (e.g. 350 → 100); below 1 it
    ''' returns the first power under v (0.1 → 0.01, 0.05 → 0.01); v ≤ 0 or v ≥ 10^10 is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function calcolaMinimo(ByVal v As Double) As Double
        On Error Resume Next
        Dim Minimo As Double
        If v >= 1 Then
            For i As Integer = 0 To 10
                Minimo = Math.Pow(10, i)
                If Minimo > v Then
                    If i > 0 Then Minimo = Math.Pow(10, i - 1)
                    Return Minimo
                End If
            Next
        Else
            For i As Integer = 1 To 10
                Minimo = Math.Pow(10, -i)
                If Minimo < v Then Return Minimo
            Next
        End If
        Return v
    End Function
    ''' <summary>
    ''' Returns the smallest power of ten from 1 to 10^10 strictly above v, e.g. 10 → 100 and 0.3 →
    ''' 1, so an exact decade moves up one step; v ≥ 10^10 is returned unchanged.
    ''' </summary>
    Public Shared Function calcolaMassimo(ByVal v As Double) As Double
        On Error Resume Next
        Dim Massimo As Double
        For i As Integer = 0 To 10
            Massimo = Math.Pow(10, i)
            If Massimo > v Then Return Massimo
        Next
        Return v
    End Function
#End Region

#Region "Eventi controlli"
    Private Sub Chart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chart1.Click

    End Sub
    ''' <summary>
    ''' Passes the chart's own sender and arguments unchanged, so the host sees the Chart as sender,
    ''' not this control.
    ''' </summary>
    Private Sub Chart1_MouseUp(sender As Object, e As MouseEventArgs) Handles Chart1.MouseUp
        RaiseEvent eMouseUp(sender, e)
    End Sub

#End Region


End Class
