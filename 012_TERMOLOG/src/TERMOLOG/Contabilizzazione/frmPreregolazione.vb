' Dialog that picks and plots the preset position of a thermostatic valve on one side of an
' emission terminal. The caller sets Terminale, Sinistro and the three location strings before
' showing it. On Shown the form finds the left or right radiator by GUID, loads its valve from the
' database and draws the flow/pressure-drop chart. OK runs Calcola, which writes the chosen
' position back into Terminale, so the caller reads the result from the object it passed in.
' Cancel closes without touching Terminale.
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Drawing

Namespace TERMOLOG.Contabilizzazione
Public Class frmPreregolazione
    ''' <summary>
    ''' Loaded in Shown and read by Calcola; while readFromDB has found no record its ID stays 0 and
    ''' Calcola does nothing.
    ''' </summary>
    Dim valvola As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
    ''' <summary>
    ''' Set in Shown from the terminal's left or right GUID; Grafico reads its thermostatic head, so
    ''' Shown must run first.
    ''' </summary>
    Dim Radiatore As Archivi.Contabilizzazione.Radiatore

    Public Property Edificio As String
    Public Property Appartamento As String
    Public Property Ambiente As String
    ''' <summary>
    ''' Supplies flows and required valve head for both sides and receives the computed preset.
    ''' </summary>
    Public Property Terminale As Archivi.Contabilizzazione.TerminaleEmissione

    ''' <summary>
    ''' True selects the Sx fields of Terminale and False the Dx fields, in Calcola, Grafico and
    ''' Shown alike.
    ''' </summary>
    Public Property Sinistro As Boolean

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Calcola runs before closing so the preset is already stored in Terminale when the caller
        ' sees DialogResult.OK.
        Calcola()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Scans positions from last to first and keeps the first whose drop 0.0102·(G/kv)² reaches the
    ''' side's required head. For example G = 100 and kv = 0.5 give 0.0102·200² = 408, so with a
    ''' required 300 that position is stored and the loop stops. Positions with kv 0 are skipped
    ''' because they give no finite drop. If none qualifies, or the valve has no ID, the preset
    ''' keeps its old value, and On Error Resume Next lets any failure pass silently.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next

        If valvola.ID > 0 Then
            Dim ok As Boolean
            Dim kv As Double
            Dim DP As Double

            For i = valvola.ArrayPos.Length - 1 To 0 Step -1
                kv = valvola.ArrayKv(i)
                If kv = 0 Then Continue For

                If Sinistro Then
                    DP = 0.0102 * (Terminale.GSx / kv) ^ 2

                    If DP >= Terminale.DeltaHValvSx Then
                        Terminale.PreregolazioneSx = valvola.ArrayPos(i)
                        ok = True
                        Exit For
                    End If
                Else
                    DP = 0.0102 * (Terminale.GDx / kv) ^ 2

                    If DP >= Terminale.DeltaHValvDx Then
                        Terminale.PreregolazioneDx = valvola.ArrayPos(i)
                        ok = True
                        Exit For
                    End If
                End If
            Next
        Else
        End If
    End Sub

    ''' <summary>
    ''' Draws one green line per valve position between 75% and 125% of the side's flow on log-log
    ''' axes. It then adds a black dashed line at the required head and a red dashed vertical at the
    ''' design flow, and fits both axes to these values. It reloads the valve into a local instance,
    ''' so it depends only on Radiatore.
    ''' </summary>
    Private Sub Grafico()
        On Error Resume Next

        Dim value As Double
        Dim G1 As Double

        ' prendo quale G utilizzare
        value = IIf(Sinistro, Terminale.GSx, Terminale.GDx)
        ' A zero flow would make both bounds zero and put log10 of zero on the X axis, so nothing
        ' is drawn.
        If value = 0 Then Exit Sub

        Dim G2 As Double
        Dim Kv As Double
        Dim DP1 As Double
        Dim DP2 As Double
        Dim DPMax As Double, DPMin As Double

        'G:    l/s
        'DP:    mm c.a.

        G2 = CInt(value * 0.75)
        ' Bounds are rounded to whole numbers: a flow of 100 gives G2 = 75 and G1 = 125, a flow of
        ' 1 gives 1 and 1.
        G1 = CInt(value * 1.25)

        Dim val As New TERMOLOG.Archivi.Elementi.clValvolaTermostatica
        val.readFromDB(Radiatore.TestinaTermostatica.IDDB)
        If val.ID = 0 Then Exit Sub

        ChartControl1.Series.Clear()

        ChartControl1.PrimaryXAxis.ValueType = ChartValueType.Logarithmic
        ChartControl1.PrimaryXAxis.LogBase = 10
        ChartControl1.PrimaryYAxis.ValueType = ChartValueType.Logarithmic
        ChartControl1.PrimaryYAxis.LogBase = 10

        ' On log axes the quadratic law turns each position into a straight line of slope 2
        ' between the two flow bounds.
        For i = val.ArrayPos.Length - 1 To 0 Step -1
            Kv = val.ArrayKv(i)
            If Kv = 0 Then Continue For

            DP1 = 0.0102 * (G2 / Kv) ^ 2
            DP2 = 0.0102 * (G1 / Kv) ^ 2

            Dim series As ChartSeries = New ChartSeries
            series.Type = ChartSeriesType.Line

            series.Points.Add(G2, DP1)
            series.Styles(series.Points.Count - 1).Border.Width = 2
            series.Styles(series.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(51, 204, 51))
            ' Only the first point carries the position label, so each line is tagged once.
            series.Styles(series.Points.Count - 1).Text = String.Format("pos. {0}", val.ArrayPos(i).ToString)

            series.Points.Add(G1, DP2)
            series.Styles(series.Points.Count - 1).Border.Width = 2
            series.Styles(series.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(51, 204, 51))

            ChartControl1.Series.Add(series)

            DPMax = Math.Max(DPMax, DP2)
            ' DPMin starts from the first DP2 seen, since 0 would otherwise win every Math.Min,
            ' and is then lowered by each DP1.
            If DPMin = 0 Then DPMin = DPMax

            DPMin = Math.Min(DPMin, DP1)
        Next

        ' True only when every kv was 0, leaving no valve line to scale against.
        If DPMin = 0 AndAlso DPMax = 0 Then Exit Sub

        ' prendo i dati dello scambiatore
        Dim DP As Double
        Dim G As Double

        DP = IIf(Sinistro, Terminale.DeltaHValvSx, Terminale.DeltaHValvDx)
        G = IIf(Sinistro, Terminale.GSx, Terminale.GDx)

        If G = 0 Then Exit Sub

        Dim serie As ChartSeries = New ChartSeries
        serie.Type = ChartSeriesType.Line

        serie.Points.Add(G2, DP)
        serie.Styles(serie.Points.Count - 1).Border.Width = 2
        serie.Styles(serie.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(0, 0, 0))
        serie.Styles(serie.Points.Count - 1).Border.DashStyle = Drawing2D.DashStyle.Dash

        serie.Points.Add(G1, DP)
        serie.Styles(serie.Points.Count - 1).Border.Width = 2
        serie.Styles(serie.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(0, 0, 0))
        serie.Styles(serie.Points.Count - 1).Border.DashStyle = Drawing2D.DashStyle.Dash

        ChartControl1.Series.Add(serie)

        ' Widening the extremes keeps the required head inside the Y range even when it lies
        ' outside every valve line.
        DPMax = Math.Max(DPMax, DP)
        DPMin = Math.Min(DPMin, DP)

        serie = New ChartSeries
        serie.Type = ChartSeriesType.Line

        ' The vertical marker spans the whole drop range, so its crossings with the valve lines
        ' show which position fits the design flow.
        serie.Points.Add(G, DPMax)
        serie.Styles(serie.Points.Count - 1).Border.Width = 2
        serie.Styles(serie.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(255, 0, 0))
        serie.Styles(serie.Points.Count - 1).Border.DashStyle = Drawing2D.DashStyle.Dash

        serie.Points.Add(G, DPMin)
        serie.Styles(serie.Points.Count - 1).Border.Width = 2
        serie.Styles(serie.Points.Count - 1).Interior = New BrushInfo(Color.FromArgb(255, 0, 0))
        serie.Styles(serie.Points.Count - 1).Border.DashStyle = Drawing2D.DashStyle.Dash

        ChartControl1.Series.Add(serie)

        'Add Stripline
        Dim stripLine As New ChartStripLine
        stripLine.Start = G
        stripLine.End = G
        stripLine.FixedWidth = 0.1
        ChartControl1.PrimaryXAxis.StripLines.Add(stripLine)

        ChartControl1.PrimaryXAxis.Title = "portata [l/h]"
        ' The range is set in log10 of the flows to match the logarithmic axis, and the interval
        ' splits it into five steps.
        ChartControl1.PrimaryXAxis.Range.Min = Math.Log10(G2)
        ChartControl1.PrimaryXAxis.Range.Max = Math.Log10(G1)
        ChartControl1.PrimaryXAxis.Range.Interval = (ChartControl1.PrimaryXAxis.Range.Max - ChartControl1.PrimaryXAxis.Range.Min) / 5
        ChartControl1.PrimaryXAxis.Format = "0.00"
        ChartControl1.PrimaryXAxis.Font = New Font("Tahoma", 7)
        ChartControl1.PrimaryXAxis.LabelRotate = True
        ChartControl1.PrimaryXAxis.LabelRotateAngle = -90
        ChartControl1.PrimaryXAxis.LineType.ForeColor = Color.Gray
        ChartControl1.PrimaryXAxis.GridLineType.ForeColor = Color.Silver
        ChartControl1.PrimaryXAxis.GridLineType.DashStyle = Drawing2D.DashStyle.Solid
        ChartControl1.PrimaryXAxis.DrawMinorGrid = True
        ChartControl1.PrimaryXAxis.MinorGridLineType.DashStyle = Drawing2D.DashStyle.Dot
        ChartControl1.PrimaryXAxis.MinorGridLineType.ForeColor = Color.Silver
        ChartControl1.PrimaryXAxis.SmallTicksPerInterval = 3

        ' Adds 10% of the drop span as headroom above the top; with DPMin 100 and DPMax 500 the
        ' top becomes 540.
        DPMax = DPMax + ((DPMax - DPMin) * 0.1)

        ChartControl1.PrimaryYAxis.Title = "∆p [mm c.a.]"
        ChartControl1.PrimaryYAxis.Range.Min = Math.Log10(DPMin)
        ChartControl1.PrimaryYAxis.Range.Max = Math.Log10(DPMax)
        ChartControl1.PrimaryYAxis.Range.Interval = (ChartControl1.PrimaryYAxis.Range.Max - ChartControl1.PrimaryYAxis.Range.Min) / 5
        ChartControl1.PrimaryYAxis.Format = "0.0"
        ChartControl1.PrimaryYAxis.Font = New Font("Tahoma", 7)
        ChartControl1.PrimaryYAxis.LineType.ForeColor = Color.Gray
        ChartControl1.PrimaryYAxis.GridLineType.ForeColor = Color.Silver
        ChartControl1.PrimaryYAxis.GridLineType.DashStyle = Drawing2D.DashStyle.Solid
        ChartControl1.PrimaryYAxis.DrawMinorGrid = True
        ChartControl1.PrimaryYAxis.MinorGridLineType.DashStyle = Drawing2D.DashStyle.Dot
        ChartControl1.PrimaryYAxis.MinorGridLineType.ForeColor = Color.Silver
        ChartControl1.PrimaryYAxis.SmallTicksPerInterval = 3

        ChartControl1.Title.Text = "Diagramma portata/perdita"
        ChartControl1.Title.Visible = True

        ChartControl1.ShowLegend = False
    End Sub

    ''' <summary>
    ''' Runs after the caller has set the properties; any error here is skipped and the next
    ''' statement still runs.
    ''' </summary>
    Private Sub frmPreregolazione_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        If Sinistro Then
            Radiatore = Globale.ilCondo.GetElementoByGUID(Terminale.GUIDRadSx)
        Else
            Radiatore = Globale.ilCondo.GetElementoByGUID(Terminale.GUIDRadDx)
        End If

        ' Calcola relies on this load; without it valvola keeps ID 0 and OK stores nothing.
        valvola.readFromDB(Radiatore.TestinaTermostatica.IDDB)

        Me.Text = Radiatore.Text
        Label1.Text = "Valvola: " & valvola.Marca & " - " & valvola.Modello & " - " & valvola.Descrizione
        Label2.Text = String.Format("{0} - {1} - {2}", Edificio, Appartamento, Ambiente)

        Grafico()
    End Sub
End Class
End Namespace
