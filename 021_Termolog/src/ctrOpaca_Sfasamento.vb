' Shows the periodic thermal analysis of an opaque building element as two daily temperature
' charts, a summary results grid, an hourly temperature grid and a drawing of the element's
' layers. The constructor prepares the expandable panels and the chart axes. The caller then sets
' Struttura, Sfasa, IDStruttura and LavoroSuArchivioGenerale and calls New_Load. New_Load draws
' the charts in the mode held by quale and renders the layer picture. Each chart routine also
' saves ChartControl1 as a JPEG and refills both grids through CompilaTabelle. Clicking the
' control advances quale and redraws, switching between the unshifted view and the view where the
' interior curve is moved by the computed lag.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Chart
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing

Public Class ctrOpaca_Sfasamento
    ''' <summary>
    ''' Light grey standard border that CompilaTabelle places on the outer edges of both result
    ''' grids.
    ''' </summary>
    Dim bordoscuro As GridBorder = New GridBorder(GridBorderStyle.Standard, Color.FromArgb(208, 208, 208))
    Dim bordoChiusura As GridBorder = New GridBorder(GridBorderStyle.Standard, Color.FromArgb(64, 64, 64), GridBorderWeight.Medium)

    ''' <summary>
    ''' Calculation whose Risultati feed the charts and both grids. The chart routines draw nothing
    ''' while it is Nothing, and CompilaTabelle is reached only after that check.
    ''' </summary>
    Public Sfasa As Archivi.Sfasamento.Sfasamento_Calcolo
    ''' <summary>
    ''' Chooses where the chart image is saved: the archive print folder when True, otherwise the
    ''' temporary folder.
    ''' </summary>
    Public LavoroSuArchivioGenerale As Boolean
    ''' <summary>
    ''' Used here only to name the saved chart image; for example, 42 gives "42_Sfasa.jpg".
    ''' </summary>
    Public IDStruttura As Integer
    ''' <summary>
    ''' Element being analysed. Its layer count and thickness gate the charts. Its U, thickness,
    ''' name, code, type, layout and layers feed the summary grid and the drawing.
    ''' </summary>
    Public Struttura As Archivi.Elementi.Opaca

    ''' <summary>
    ''' Chart mode. 0 draws the unshifted view, and 1 and 2 draw the view with the interior curve
    ''' shifted. It starts at 0 and only the click handler changes it.
    ''' </summary>
    Private quale As Integer
    ''' <summary>
    ''' Prepares panels and axes only; no data is drawn here because the public fields are still
    ''' unset at this point.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Called by the owner after the public fields are filled. It draws the charts for the current
    ''' mode, which also fills the grids, and then renders the layer picture.
    ''' </summary>
    Public Sub New_Load()
        disegnaDiagrammi()
        disegnaOpaca()
    End Sub
    ''' <summary>
    ''' Values outside 0 to 2 draw nothing, but the click handler keeps quale in that range. Cases 1
    ''' and 2 both reach disegnaDiagrammi2, so they produce the same charts.
    ''' </summary>
    Public Sub disegnaDiagrammi()
        Select Case quale
            Case 0
                disegnaDiagrammiLungo()
            Case 1
                disegnaDiagrammi2()
            Case 2
                disegnaDiagrammi2()     ' corto
        End Select
    End Sub
    Public Sub initForm()
        ' Any error from panel or chart setup is ignored, and the following statements still run,
        ' so construction goes on.
        On Error Resume Next
        ' Both panels go through the shared ribbon helper and differ only in the first flag.
        RibbonControl.initExpandable(ExpandablePanelSfasamentoRisultati, True, True, True)
        RibbonControl.initExpandable(ExpandablePanelSfasamentoTabella, False, True, True)

        ' Both charts get identical axes, fonts and legend, so they line up when shown one above
        ' the other.
        initChart(ChartControl1)
        initChart(ChartControl2)

    End Sub
    ''' <summary>
    ''' Sets the look shared by both charts and fixes the X axis to one day, 0 to 24 hours. Y labels
    ''' are left empty here; each drawing adds them from its own data range.
    ''' </summary>
    Private Sub initChart(chart As ChartControl)

        ' This mode shows custom labels together with the automatic ticks. Clearing first avoids
        ' duplicate labels if a chart is initialised again.
        chart.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        chart.PrimaryXAxis.Labels.Clear()
        chart.PrimaryYAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        chart.PrimaryYAxis.Labels.Clear()

        chart.PrimaryXAxis.LabelRotate = True
        chart.PrimaryXAxis.LabelRotateAngle = 0
        chart.ShowToolTips = True

        chart.BackColor = Color.White
        chart.ChartInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.Transparent)
        chart.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)
        chart.ChartArea.BackInterior = New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.White)

        chart.ColumnWidthMode = ChartColumnWidthMode.FixedWidthMode
        chart.Spacing = 50.0!

        chart.ShowLegend = True
        chart.Legend.ShowSymbol = True
        chart.Legend.Style = ChartLegendStyle.Wrap
        chart.Legend.RepresentationType = ChartLegendRepresentationType.Line_Dash
        chart.Legend.Font = fontNuovoPiccolo
        chart.Legend.ShowBorder = False
        chart.Text = My.Resources.Sfasamento_onda_termica_h
        chart.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        chart.Font = fontNuovoPiccolo
        chart.PrimaryYAxis.Font = fontNuovoPiccolo
        chart.PrimaryYAxis.Title = My.Resources.Temperatura_C
        chart.PrimaryYAxis.ValueType = ChartValueType.Custom

        chart.PrimaryXAxis.Font = fontNuovoPiccolo
        chart.PrimaryXAxis.Title = My.Resources.Ora_del_giorno
        ' Twenty-four intervals over the 0 to 24 range give one grid step per hour.
        chart.PrimaryXAxis.DesiredIntervals = 24
        chart.PrimaryXAxis.ValueType = ChartValueType.Custom

        Dim mm As New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0, 24, 1.0)
        chart.PrimaryXAxis.SetRange(mm)

        chart.PrimaryXAxis.TickLabelsDrawingMode = ChartAxisTickLabelDrawingMode.BothUserAndAutomaticMode
        chart.PrimaryXAxis.Labels.Clear()
        ' i runs 1, 4, 7 and so on up to 22, so labels are placed at hours 0, 3, 6 and so on up to
        ' 21. That makes eight labels, with none at 24.
        For i As Integer = 1 To 24 Step 3
            chart.PrimaryXAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i - 1), Color.Black, fontNuovoPiccolo, i - 1, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))
        Next
        ' Very light grey grid lines on both axes.
        chart.PrimaryXAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(230, 230, 230)
        chart.PrimaryYAxis.GridLineType.ForeColor = System.Drawing.Color.FromArgb(230, 230, 230)


    End Sub
    ''' <summary>
    ''' Draws the unshifted view over the same 24 hours on both charts, so the lag appears as a
    ''' horizontal offset between them. Outdoor air and outer surface temperatures go on
    ''' ChartControl1, and inner surface temperature goes on ChartControl2. Errors are ignored and
    ''' later statements still run.
    ''' </summary>
    Private Sub disegnaDiagrammiLungo()
        On Error Resume Next

        ' A nonzero layer count and a nonzero thickness convert to True. With no layers, zero
        ' thickness or no calculation, nothing is redrawn and the grids are not refilled.
        If Struttura.Materiali.Count Then
            If Struttura.Spessore Then
                If Not Sfasa Is Nothing Then
                    ' Clearing first makes a redraw, such as after a click, replace the curves
                    ' instead of stacking new ones on old ones.
                    ChartControl1.Series.Clear()
                    ChartControl2.Series.Clear()

                    Dim cs1 As New ChartSeries("T aria esterna", ChartSeriesType.Line)
                    Dim cs2 As New ChartSeries("T Sup esterna", ChartSeriesType.Line)
                    Dim cs3 As New ChartSeries("T Sup interna", ChartSeriesType.Line)

                    Dim maxY As Double
                    Dim minY As Double
                    ' Assigning to Integer rounds to the nearest value, so adding 0.5 first pushes
                    ' fractions upward; for example, a lag of 7.3 h becomes 7.8 and then 8.
                    Dim nru As Integer = Sfasa.Risultati.Sfasamento + 0.5
                    ' One point per hour from 0 to 23 for each curve, so RisultatiGiorno must hold
                    ' at least 24 entries.
                    For i As Integer = 0 To 23
                        ' Formatting to "0.0" and converting back rounds each value to one
                        ' decimal; for example, 21.46 becomes 21.5. Both steps use the current
                        ' culture, so the round trip agrees.
                        cs1.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TEsterna.ToString("0.0")))
                        cs2.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna.ToString("0.0")))
                        cs3.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupInterna.ToString("0.0")))
                    Next

                    ChartControl1.Series.Add(cs1)
                    ChartControl1.Series.Add(cs2)
                    ChartControl1.Series(0).Style.Border.Color = System.Drawing.Color.FromArgb(180, 255, 0, 0)
                    ChartControl1.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 255, 0, 0))
                    ChartControl1.Series(0).Style.Border.Width = 2.0
                    ChartControl1.Series(0).Style.Border.DashStyle = Drawing2D.DashStyle.Dash

                    ChartControl1.Series(1).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 255, 0))
                    ChartControl1.Series(1).Style.Border.Width = 3.0
                    ChartControl1.Series(1).Style.Border.Color = Color.FromArgb(180, 0, 255, 0)


                    ChartControl2.Series.Add(cs3)
                    ChartControl2.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 0, 255))
                    ChartControl2.Series(0).Style.Border.Width = 3.0
                    ChartControl2.Series(0).Style.Border.Color = Color.FromArgb(180, 0, 0, 255)

                    ' Puts back the 24-hour X range, because disegnaDiagrammi2 widens
                    ' ChartControl2's axis and a click can return to this view.
                    ChartControl2.PrimaryXAxis.SetRange(New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0, 24, 1.0))
                    ChartControl2.PrimaryXAxis.DesiredIntervals = 24

                    ' Returns the temperature extremes through maxY and minY; they set one common
                    ' Y scale for both charts.
                    Sfasa.GetMaxMinTPerGrafico(maxY, minY)

                    ' Snaps to even integers and pads by 2. CLng rounds to the nearest value and \
                    ' truncates toward zero. A minimum of 13.7 becomes 14, then 12 after padding.
                    ' A maximum of 31.2 becomes 30, then 32. A minimum of -3.4 becomes -2, then
                    ' -4.
                    minY = 2 * (CLng(minY) \ 2)
                    maxY = 2 * (CLng(maxY) \ 2)
                    minY -= 2
                    maxY += 2


                    ' Clamping keeps the scale within -20 to 80 °C even when the data goes
                    ' further.
                    maxY = Math.Min(80, maxY)
                    minY = Math.Max(-20, minY)
                    ' The same range goes to both charts, so equal temperatures sit at the same
                    ' height on each.
                    Dim mm As New Syncfusion.Windows.Forms.Chart.MinMaxInfo(minY, maxY, 1.0)
                    ChartControl1.PrimaryYAxis.SetRange(mm)
                    ChartControl2.PrimaryYAxis.SetRange(mm)

                    ' Old labels are cleared so a redraw does not add a second set. New labels go
                    ' every 2 degrees from minY to maxY; for example, 12, 14 and so on up to 32.
                    ChartControl1.PrimaryYAxis.Labels.Clear()
                    ChartControl2.PrimaryYAxis.Labels.Clear()
                    For i As Integer = minY To maxY Step 2
                        ChartControl1.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                        ChartControl2.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                    Next

                    ' maxY and minY are reused as outputs here, after the axes are already set, to
                    ' measure the vertical span of the exterior curves and then of the interior
                    ' curve.
                    Sfasa.GetMaxMinTPerGraficoEsterno(maxY, minY)
                    Dim huh As Single = maxY - minY

                    Sfasa.GetMaxMinTPerGraficoInterno(maxY, minY)
                    Dim hui As Single = maxY - minY

                    ' Heights are matched only when both spans are positive; a flat curve leaves
                    ' ChartControl2 at its current height.
                    If huh > 0 And hui > 0 Then
                        ChartControl2.Height = ChartControl1.Height
                    End If
                    ' Redraw followed by Refresh pushes the new series to the screen right away.
                    ChartControl1.Visible = True
                    ChartControl1.Redraw(True)
                    ChartControl1.Refresh()
                    ChartControl2.Visible = True
                    ChartControl2.Redraw(True)
                    ChartControl2.Refresh()

                    ' Only ChartControl1 is saved, under the folder picked by
                    ' LavoroSuArchivioGenerale, with the IDStruttura-based name, so each redraw
                    ' writes the same file name.
                    Dim ff As String
                    If LavoroSuArchivioGenerale Then
                        ff = Programma.Folder_StampeArchivio
                    Else
                        ff = ClGlobal.folderTemp
                    End If
                    Dim fn As String = IO.Path.Combine(ff, IDStruttura.ToString & "_Sfasa.jpg")
                    ChartControl1.SaveImage(fn)
                    ' The grids are refilled last, after both charts, and only when the guards
                    ' above passed.
                    CompilaTabelle()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the shifted view. ChartControl1 looks the same as in the unshifted view. ChartControl2
    ''' plots the interior surface temperature on a continuous time axis that starts at the lag, so
    ''' each interior value appears later by the lag. Errors are ignored as in the other chart
    ''' routines.
    ''' </summary>
    Private Sub disegnaDiagrammi2()
        On Error Resume Next

        If Struttura.Materiali.Count Then
            If Struttura.Spessore Then
                If Not Sfasa Is Nothing Then
                    ChartControl1.Series.Clear()
                    ChartControl2.Series.Clear()

                    Dim cs1 As New ChartSeries("T aria esterna", ChartSeriesType.Line)
                    Dim cs2 As New ChartSeries("T Sup esterna", ChartSeriesType.Line)
                    Dim cs3 As New ChartSeries("T Sup interna", ChartSeriesType.Line)

                    Dim maxY As Double
                    Dim minY As Double
                    ' Lag in whole hours, without the 0.5 used elsewhere. Integer conversion
                    ' rounds to the nearest value with ties to even, so 7.3 gives 7 and 7.6 gives
                    ' 8.
                    Dim nru As Integer = Sfasa.Risultati.Sfasamento
                    ' ora is the day index read for the interior curve. It starts at the lag and
                    ' wraps back to 0 after 23.
                    Dim ora As Integer = nru
                    For i As Integer = 0 To 23
                        cs1.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TEsterna.ToString("0.0")))
                        cs2.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna.ToString("0.0")))
                        ' The point's X is i + nru, while its value comes from hour ora. With nru
                        ' 8: i 0 plots hour 8 at X 8, i 15 plots hour 23 at X 23, i 16 plots hour
                        ' 0 at X 24, and i 23 plots hour 7 at X 31.
                        cs3.Points.Add(i + nru, CDbl(Sfasa.Risultati.RisultatiGiorno(ora).TSupInterna.ToString("0.0")))
                        ora += 1
                        If ora > 23 Then ora = 0
                    Next

                    ChartControl1.Series.Add(cs1)
                    ChartControl1.Series.Add(cs2)
                    ChartControl1.Series(0).Style.Border.Color = System.Drawing.Color.FromArgb(180, 255, 0, 0)
                    ChartControl1.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 255, 0, 0))
                    ChartControl1.Series(0).Style.Border.Width = 2.0
                    ChartControl1.Series(0).Style.Border.DashStyle = Drawing2D.DashStyle.Dash

                    ChartControl1.Series(1).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 255, 0))
                    ChartControl1.Series(1).Style.Border.Width = 3.0
                    ChartControl1.Series(1).Style.Border.Color = Color.FromArgb(180, 0, 255, 0)

                    ChartControl2.Series.Add(cs3)
                    ChartControl2.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 0, 255))
                    ChartControl2.Series(0).Style.Border.Width = 3.0
                    ChartControl2.Series(0).Style.Border.Color = Color.FromArgb(180, 0, 0, 255)


                    ' Widens ChartControl2's X range to 0 through 23 + nru to cover the shifted
                    ' points, with one interval per hour; nru 8 gives 0 to 31 and 32 intervals.
                    ' ChartControl1 keeps the 0 to 24 range from initChart. The hour labels from
                    ' initChart stop at 21.
                    ChartControl2.PrimaryXAxis.Range = New Syncfusion.Windows.Forms.Chart.MinMaxInfo(0, 23 + nru, 1.0)
                    ChartControl2.PrimaryXAxis.DesiredIntervals = 24 + nru
                    ChartControl1.PrimaryYAxis.Labels.Clear()
                    ChartControl2.PrimaryYAxis.Labels.Clear()


                    ' Same even-number snapping, padding by 2 and clamping to -20 to 80 as in
                    ' disegnaDiagrammiLungo; for example, extremes of 13.7 and 31.2 give 12 to 32.
                    Sfasa.GetMaxMinTPerGrafico(maxY, minY)
                    minY = 2 * (CLng(minY) \ 2)
                    maxY = 2 * (CLng(maxY) \ 2)
                    minY -= 2
                    maxY += 2


                    maxY = Math.Min(80, maxY)
                    minY = Math.Max(-20, minY)
                    Dim mm As New Syncfusion.Windows.Forms.Chart.MinMaxInfo(minY, maxY, 1.0)
                    ChartControl1.PrimaryYAxis.SetRange(mm)


                    ' Both charts share one Y range, so the shifted interior curve can be compared
                    ' directly with the exterior ones.
                    ChartControl2.PrimaryYAxis.SetRange(mm)

                    ' Labels every 2 degrees on both charts, rebuilt after the clear above.
                    For i As Integer = minY To maxY Step 2
                        ChartControl1.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                        ChartControl2.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                    Next


                    Sfasa.GetMaxMinTPerGraficoEsterno(maxY, minY)
                    Dim huh As Single = maxY - minY

                    Sfasa.GetMaxMinTPerGraficoInterno(maxY, minY)
                    Dim hui As Single = maxY - minY

                    ' Same height rule as the unshifted view: both spans must be positive.
                    If huh > 0 And hui > 0 Then
                        ChartControl2.Height = ChartControl1.Height
                    End If
                    ChartControl1.Visible = True
                    ChartControl1.Redraw(True)
                    ChartControl1.Refresh()
                    ChartControl2.Visible = True
                    ChartControl2.Redraw(True)
                    ChartControl2.Refresh()


                    Dim ff As String
                    If LavoroSuArchivioGenerale Then
                        ff = Programma.Folder_StampeArchivio
                    Else
                        ff = ClGlobal.folderTemp
                    End If
                    ' Same file name as the other views, so the file holds whichever view was
                    ' drawn last.
                    Dim fn As String = IO.Path.Combine(ff, IDStruttura.ToString & "_Sfasa.jpg")
                    ChartControl1.SaveImage(fn)
                    CompilaTabelle()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts all three curves on ChartControl1 over one 24-hour axis, while ChartControl2 receives
    ''' only the common Y range and labels. Saving and grid filling match the other chart routines.
    ''' </summary>
    Private Sub disegnaDiagrammi3()
        On Error Resume Next

        If Struttura.Materiali.Count Then
            If Struttura.Spessore Then
                If Not Sfasa Is Nothing Then
                    ChartControl1.Series.Clear()
                    ChartControl2.Series.Clear()

                    Dim cs1 As New ChartSeries("T aria esterna", ChartSeriesType.Line)
                    Dim cs2 As New ChartSeries("T Sup esterna", ChartSeriesType.Line)
                    Dim cs3 As New ChartSeries("T Sup interna", ChartSeriesType.Line)

                    Dim maxY As Double
                    Dim minY As Double
                    ' Rounded lag used here only for the interval count; for example, 7.3 gives 8.
                    Dim nru As Integer = Sfasa.Risultati.Sfasamento + 0.5
                    ' ora starts at 0 and rises with i, so each interior point is read from the
                    ' same hour it is plotted at.
                    Dim ora As Integer
                    ' Asks for 24 plus the lag intervals on ChartControl1, while the 0 to 24 range
                    ' from initChart stays; nru 8 requests 32.
                    ChartControl1.PrimaryXAxis.DesiredIntervals = 24 + nru
                    For i As Integer = 0 To 23
                        cs1.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TEsterna.ToString("0.0")))
                        cs2.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna.ToString("0.0")))
                        cs3.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(ora).TSupInterna.ToString("0.0")))
                        ora += 1
                        If ora > 23 Then ora = 0
                    Next

                    ChartControl1.Series.Add(cs1)
                    ChartControl1.Series.Add(cs2)
                    ChartControl1.Series.Add(cs3)

                    ChartControl1.Series(0).Style.Border.Color = System.Drawing.Color.FromArgb(180, 255, 0, 0)
                    ChartControl1.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 255, 0, 0))
                    ChartControl1.Series(0).Style.Border.Width = 3.0

                    ChartControl1.Series(1).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 255, 0))
                    ChartControl1.Series(1).Style.Border.Width = 3.0
                    ChartControl1.Series(1).Style.Border.Color = Color.FromArgb(180, 0, 255, 0)

                    ChartControl1.Series(2).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 0, 255))
                    ChartControl1.Series(2).Style.Border.Width = 3.0
                    ChartControl1.Series(2).Style.Border.Color = Color.FromArgb(180, 0, 0, 255)


                    ' Same even-number snapping, padding and clamping of the Y range as the other
                    ' chart routines.
                    Sfasa.GetMaxMinTPerGrafico(maxY, minY)
                    minY = 2 * (CLng(minY) \ 2)
                    maxY = 2 * (CLng(maxY) \ 2)
                    minY -= 2
                    maxY += 2


                    maxY = Math.Min(80, maxY)
                    minY = Math.Max(-20, minY)
                    Dim mm As New Syncfusion.Windows.Forms.Chart.MinMaxInfo(minY, maxY, 1.0)
                    ChartControl1.PrimaryYAxis.SetRange(mm)


                    ChartControl2.PrimaryYAxis.SetRange(mm)

                    ' Labels every 2 degrees from minY to maxY on both charts.
                    For i As Integer = minY To maxY Step 2
                        ChartControl1.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                        ChartControl2.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                    Next


                    Sfasa.GetMaxMinTPerGraficoEsterno(maxY, minY)
                    Dim huh As Single = maxY - minY

                    Sfasa.GetMaxMinTPerGraficoInterno(maxY, minY)
                    Dim hui As Single = maxY - minY

                    If huh > 0 And hui > 0 Then
                        ChartControl2.Height = ChartControl1.Height
                    End If
                    ChartControl1.Visible = True
                    ChartControl1.Redraw(True)
                    ChartControl1.Refresh()
                    ChartControl2.Visible = True
                    ChartControl2.Redraw(True)
                    ChartControl2.Refresh()


                    Dim ff As String
                    If LavoroSuArchivioGenerale Then
                        ff = Programma.Folder_StampeArchivio
                    Else
                        ff = ClGlobal.folderTemp
                    End If
                    Dim fn As String = IO.Path.Combine(ff, IDStruttura.ToString & "_Sfasa.jpg")
                    ChartControl1.SaveImage(fn)
                    CompilaTabelle()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exterior curves go on ChartControl1 and the interior curve on ChartControl2, all plotted at
    ''' their own hour 0 to 23 with no shift. Errors are ignored as in the other chart routines.
    ''' </summary>
    Private Sub disegnaDiagrammiOld()
        On Error Resume Next

        If Struttura.Materiali.Count Then
            If Struttura.Spessore Then
                If Not Sfasa Is Nothing Then
                    ChartControl1.Series.Clear()

                    Dim cs1 As New ChartSeries("T aria esterna", ChartSeriesType.Line)
                    Dim cs2 As New ChartSeries("T Sup esterna", ChartSeriesType.Line)
                    Dim cs3 As New ChartSeries("T Sup interna", ChartSeriesType.Line)

                    Dim maxY As Double
                    Dim minY As Double
                    For i As Integer = 0 To 23
                        cs1.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TEsterna.ToString("0.0")))
                        cs2.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna.ToString("0.0")))
                        cs3.Points.Add(i, CDbl(Sfasa.Risultati.RisultatiGiorno(i).TSupInterna.ToString("0.0")))
                    Next

                    ChartControl1.Series.Add(cs1)
                    ChartControl1.Series.Add(cs2)
                    ChartControl1.Series(0).Style.Border.Color = System.Drawing.Color.FromArgb(180, 255, 0, 0)
                    ChartControl1.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 255, 0, 0))
                    ChartControl1.Series(0).Style.Border.Width = 3.0

                    ChartControl1.Series(1).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 255, 0))
                    ChartControl1.Series(1).Style.Border.Width = 3.0
                    ChartControl1.Series(1).Style.Border.Color = Color.FromArgb(180, 0, 255, 0)


                    ChartControl2.Series.Add(cs3)
                    ChartControl2.Series(0).Style.Interior = New BrushInfo(Color.FromArgb(180, 0, 0, 255))
                    ChartControl2.Series(0).Style.Border.Width = 3.0
                    ChartControl2.Series(0).Style.Border.Color = Color.FromArgb(180, 0, 0, 255)


                    ' Asks ChartControl2 for 24 plus the rounded lag intervals; for example, a lag
                    ' of 7.3 gives 24 + 8 = 32.
                    ChartControl2.PrimaryXAxis.DesiredIntervals = 24 + CInt(Sfasa.Risultati.Sfasamento + 0.5)

                    Sfasa.GetMaxMinTPerGrafico(maxY, minY)
                    ' Same snapping to even values, padding by 2 and clamping to -20 to 80 as the
                    ' other routines.
                    minY = 2 * (CLng(minY) \ 2)
                    maxY = 2 * (CLng(maxY) \ 2)
                    minY -= 2
                    maxY += 2


                    maxY = Math.Min(80, maxY)
                    minY = Math.Max(-20, minY)
                    Dim mm As New Syncfusion.Windows.Forms.Chart.MinMaxInfo(minY, maxY, 1.0)
                    ChartControl1.PrimaryYAxis.SetRange(mm)


                    ChartControl2.PrimaryYAxis.SetRange(mm)

                    For i As Integer = minY To maxY Step 2
                        ChartControl1.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                        ChartControl2.PrimaryYAxis.Labels.Add(New Syncfusion.Windows.Forms.Chart.ChartAxisLabel(CStr(i), Color.Black, fontNuovoPiccolo, i, "", Syncfusion.Windows.Forms.Chart.ChartValueType.Custom))

                    Next


                    Sfasa.GetMaxMinTPerGraficoEsterno(maxY, minY)
                    Dim huh As Single = maxY - minY

                    Sfasa.GetMaxMinTPerGraficoInterno(maxY, minY)
                    Dim hui As Single = maxY - minY

                    If huh > 0 And hui > 0 Then
                        ChartControl2.Height = ChartControl1.Height
                    End If
                    ChartControl1.Visible = True
                    ChartControl1.Redraw(True)
                    ChartControl1.Refresh()
                    ChartControl2.Visible = True
                    ChartControl2.Redraw(True)
                    ChartControl2.Refresh()


                    Dim ff As String
                    If LavoroSuArchivioGenerale Then
                        ff = Programma.Folder_StampeArchivio
                    Else
                        ff = ClGlobal.folderTemp
                    End If
                    Dim fn As String = IO.Path.Combine(ff, IDStruttura.ToString & "_Sfasa.jpg")
                    ChartControl1.SaveImage(fn)
                    CompilaTabelle()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills foglioSfasamento with 14 summary rows of label, value and unit. Fills foglioTabellaT
    ''' with a header row and one row per hour of the day. Any NaN result is shown as "-" with an
    ''' error note and a yellow row.
    ''' </summary>
    Private Sub CompilaTabelle()
        Dim row As Integer = 1
        foglioSfasamento.ColWidths.SetSize(2, 80)
        foglioSfasamento.ColWidths.SetSize(3, 80)
        foglioSfasamento.ColWidths.SetSize(1, foglioSfasamento.GridBounds.Width - 80 - 80 - 2)
        Dim hhh, kkk As Boolean

        ' The shared grid helper sets base colours, after which the columns are made static.
        initGriglia(foglioSfasamento, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        foglioSfasamento.ColStyles(1).CellType = "Static"
        foglioSfasamento.ColStyles(2).CellType = "Static"
        foglioSfasamento.ColStyles(3).CellType = "Static"
        foglioSfasamento.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        ' Three columns for label, value and unit. Fourteen rows, one for each entry written
        ' below.
        foglioSfasamento.ColCount = 3
        foglioSfasamento.RowCount = 14

        foglioSfasamento.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioSfasamento.ColWidths(2) = 80
        foglioSfasamento.ColWidths(3) = 80
        ' Column 1 takes whatever the two 80-pixel columns and the scroll bar leave. With width
        ' 400 and a 17-pixel scroll bar, it gets 400 - 160 - 17 - 2 = 221 pixels.
        foglioSfasamento.ColWidths(1) = foglioSfasamento.Width - 80 - 80 - SystemInformation.VerticalScrollBarWidth - 2


        foglioSfasamento(row, 1).Text = My.Resources.Trasmittanza_struttura
        foglioSfasamento(row, 2).Text = Format(Struttura.U, FormatU)
        foglioSfasamento(row, 3).Text = "W/m²K"
        row += 1

        foglioSfasamento(row, 1).Text = My.Resources.Resistenza_termica0
        ' Resistance is shown as the reciprocal of U; for example, U 0.25 gives 4.
        foglioSfasamento(row, 2).Text = Format(1 / Struttura.U, FormatR)
        foglioSfasamento(row, 3).Text = "m²K/W"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Spessore
        ' Thickness is divided by 10 to match the cm unit; for example, 300 shows as 30.
        foglioSfasamento(row, 2).Text = Struttura.Spessore / 10
        foglioSfasamento(row, 3).Text = "cm"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Sfasamento_temporale
        ' NaN pattern repeated for each computed result below: the error note is appended to the
        ' label, the value is "-", and the row turns yellow.
        If Double.IsNaN(Sfasa.Risultati.Sfasamento) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            ' Shows the SfasamentoOre value as text rather than the numeric Sfasamento checked
            ' above.
            foglioSfasamento(row, 2).Text = CStr(Sfasa.Risultati.SfasamentoOre)
        End If
        foglioSfasamento(row, 3).Text = ""
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Attenuazione_calcolata
        If Double.IsNaN(Sfasa.Risultati.Attenuazione) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Attenuazione, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = ""
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Capacità_termica_interna_C1
        If Double.IsNaN(Sfasa.Risultati.CapacitaTermica1) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.CapacitaTermica1, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "kJ/(m²K)"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Capacità_termica_esterna_C2
        If Double.IsNaN(Sfasa.Risultati.CapacitaTermica2) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.CapacitaTermica2, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "kJ/(m²K)"
        row += 1
        ' Rows 8 and 11 are section headers for the admittance pairs, with empty value and unit
        ' cells.
        foglioSfasamento(row, 1).Text = My.Resources.Ammettenza_interna
        foglioSfasamento(row, 2).Text = ""
        foglioSfasamento(row, 3).Text = ""
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources._Modulo
        ' Rows 9 and 10 give the modulus and lag of Y11, both to four decimals.
        If Double.IsNaN(Sfasa.Risultati.Y11.Modulo) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Y11.Modulo, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "W/m²K"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources._Sfasamento
        If Double.IsNaN(Sfasa.Risultati.Y11.Sfasamento) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Y11.Sfasamento, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "h"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Ammettenza_termica_esterna
        foglioSfasamento(row, 2).Text = ""
        foglioSfasamento(row, 3).Text = ""
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources._Modulo
        ' Rows 12 and 13 give the modulus and lag of Y22.
        If Double.IsNaN(Sfasa.Risultati.Y22.Modulo) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Y22.Modulo, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "W/m²K"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources._Sfasamento
        If Double.IsNaN(Sfasa.Risultati.Y22.Sfasamento) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Y22.Sfasamento, "0.0000")
        End If
        foglioSfasamento(row, 3).Text = "h"
        row += 1
        foglioSfasamento(row, 1).Text = My.Resources.Trasmittanza_periodica_Y
        If Double.IsNaN(Sfasa.Risultati.Y12.Modulo) Then
            foglioSfasamento(row, 1).Text += My.Resources._ERRORE_verifica_i_calori_spec
            foglioSfasamento(row, 2).Text = "-"
            foglioSfasamento.RowStyles(row).BackColor = Color.Yellow
        Else
            ' Row 14 shows the modulus of Y12 in "N2", two decimals with group separators, unlike
            ' the four-decimal rows above.
            foglioSfasamento(row, 2).Text = Format(Sfasa.Risultati.Y12.Modulo, "N2")
        End If
        foglioSfasamento(row, 3).Text = "W/m²K"
        foglioSfasamento.ListBoxSelectionMode = SelectionMode.One
        foglioSfasamento.Model.Options.DefaultGridBorderStyle = GridBorderStyle.Standard
        foglioSfasamento.ColStyles(1).Borders.Left = bordoscuro
        foglioSfasamento.ColStyles(2).Borders.Left = bordoscuro
        foglioSfasamento.ColStyles(3).Borders.Right = bordoscuro
        foglioSfasamento.RowStyles(1).Borders.Top = bordoscuro

        foglioSfasamento.ControllerOptions = GridControllerOptions.ClickCells


        foglioSfasamento.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        ' Final row colouring overrides the colours set above. Rows whose value is "-" stay
        ' yellow. kkk flips to True on row 1, so other odd rows get WhiteSmoke and other even rows
        ' get White.
        For i As Integer = 1 To foglioSfasamento.RowCount
            kkk = Not kkk
            If foglioSfasamento(i, 2).Text = "-" Then
                foglioSfasamento.RowStyles(i).BackColor = Color.Yellow
            ElseIf kkk Then
                foglioSfasamento.RowStyles(i).BackColor = Color.WhiteSmoke
            Else
                foglioSfasamento.RowStyles(i).BackColor = Color.White
            End If
        Next

        ' Hourly grid: row 0 is the header, and rows 1 to 24 hold hours 0 to 23.
        initGriglia(foglioTabellaT, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(foglioTabellaT)
        GrigliaDefaultAlignRight(foglioTabellaT)

        foglioTabellaT.ListBoxSelectionMode = SelectionMode.One
        foglioTabellaT.HScrollBehavior = GridScrollbarMode.Disabled
        foglioTabellaT.ControllerOptions = GridControllerOptions.ClickCells
        foglioTabellaT.ColCount = 5
        foglioTabellaT.RowCount = 24

        foglioTabellaT.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioTabellaT.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioTabellaT.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioTabellaT.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioTabellaT.ColStyles(5).HorizontalAlignment = GridHorizontalAlignment.Center
        foglioTabellaT.ColWidths.SetSize(2, 70)
        foglioTabellaT.ColWidths.SetSize(3, 70)
        foglioTabellaT.ColWidths.SetSize(4, 70)
        foglioTabellaT.ColWidths.SetSize(5, 70)
        ' Four 70-pixel columns, with the first taking the rest. With width 500 and a 17-pixel
        ' scroll bar, it gets 500 - 280 - 17 - 2 = 201 pixels.
        foglioTabellaT.ColWidths.SetSize(1, foglioTabellaT.Width - 70 - 70 - 70 - 70 - SystemInformation.VerticalScrollBarWidth - 2)

        foglioTabellaT(0, 1).Text = (My.Resources.Ora)
        foglioTabellaT(0, 2).Text = (My.Resources.T_EstMax)
        foglioTabellaT(0, 3).Text = (My.Resources.Irragg)
        foglioTabellaT(0, 4).Text = (My.Resources.T_SupEst)
        foglioTabellaT(0, 5).Text = (My.Resources.T_SupInt)

        ' Header cells are bold grey across all five columns.
        For i As Integer = 1 To foglioTabellaT.ColCount
            foglioTabellaT(0, i).Font.Bold = True
            foglioTabellaT(0, i).TextColor = Color.Gray

        Next

        foglioTabellaT.RowHeights(0) = 21
        For i As Integer = 0 To 23
            ' Row i + 1 holds hour i, with the hour text from Ora and the values to two decimals.
            foglioTabellaT(i + 1, 1).Text = Sfasa.Risultati.RisultatiGiorno(i).Ora
            foglioTabellaT(i + 1, 2).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TEsterna, "0.00")
            foglioTabellaT(i + 1, 3).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).Irraggiamento, "0.00")
            foglioTabellaT(i + 1, 4).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna, "0.00")
            foglioTabellaT(i + 1, 5).Text = Format(Sfasa.Risultati.RisultatiGiorno(i).TSupInterna, "0.00")

            ' hhh flips to True at i 0, so rows 1, 3, 5 and so on get WhiteSmoke, and even rows
            ' keep the colour left by the grid setup.
            hhh = Not hhh
            If hhh Then
                foglioTabellaT.RowStyles(i + 1).BackColor = Color.WhiteSmoke
            End If
            Dim ss As New Archivi.Sfasamento.Sfasamento_Risultati.RisultatoDiUnOra
            ss.Ora = i
            ss.Irraggiamento = Sfasa.Risultati.RisultatiGiorno(i).Irraggiamento
            ss.TEsterna = Sfasa.Risultati.RisultatiGiorno(i).TEsterna
            ss.TSupEsterna = Sfasa.Risultati.RisultatiGiorno(i).TSupEsterna
            ss.TSupInterna = Sfasa.Risultati.RisultatiGiorno(i).TSupInterna

            ' Outer left and right borders per data row; the header's left edge is added after the
            ' loop.
            foglioTabellaT(i + 1, 1).Borders.Left = bordoscuro
            foglioTabellaT(i + 1, 5).Borders.Right = bordoscuro

            ' Static cells, so hourly values are displayed but not edited.
            For cc As Integer = 1 To 5
                foglioTabellaT(i + 1, cc).CellType = "Static"
            Next

        Next
        foglioTabellaT(0, 1).Borders.Left = bordoscuro
    End Sub
    ''' <summary>
    ''' Renders Struttura's layers into a bitmap the size of PictureBox1 and swaps it in for the
    ''' previous image.
    ''' </summary>
    Private Sub disegnaOpaca()
        Dim disegnatore As New Archivi.Draw.DrawOpaca
        disegnatore.Nome = Struttura.Nome
        disegnatore.Codice = Struttura.Codice


        ' Case-insensitive check: "Vetro" in any casing is labelled "Elemento trasparente", and
        ' other types pass through unchanged.
        Select Case Struttura.Tipo.ToLower
            Case "Vetro".ToLower
                disegnatore.Tipo = "Elemento trasparente"


            Case Else
                disegnatore.Tipo = Struttura.Tipo

        End Select


        ' Only "verticale", in any casing, gives a vertical drawing; any other value, including an
        ' empty string, gives horizontal.
        Select Case Struttura.Disposizione.ToLower
            Case "verticale"
                disegnatore.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE

            Case Else
                disegnatore.Orientamento = Archivi.Elementi.Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE

        End Select

        disegnatore.Materiali = Struttura.Materiali
        disegnatore.DrawFreccia = False
        disegnatore.Ghost = False
        disegnatore.NoFill = False
        disegnatore.Legenda = False
        disegnatore.Dx = 0
        disegnatore.dy = 0
        disegnatore.ScalaAgg = 1.0
        disegnatore.RettangoloSuStratoNumero = 0


        ' PictureBox1 must have nonzero width and height, since a Bitmap cannot have a zero
        ' dimension. The 32-bit ARGB format keeps an alpha channel.
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim gScreen As Graphics = Graphics.FromImage(bmp)
        gScreen.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        disegnatore.Disegna(gScreen, New Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height), 0.9, False, False)
        ' The Graphics is disposed once drawing is done, which releases its handle before the
        ' bitmap is shown.
        gScreen.Dispose()

        ' The new image is assigned before the old one is disposed, so the box never holds a
        ' disposed image. Each redraw frees the previous bitmap.
        Dim vecchia As Image = PictureBox1.Image
        PictureBox1.Image = bmp
        If vecchia IsNot Nothing Then vecchia.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on each click of the control. It advances quale through 0, 1, 2 and back to 0, then
    ''' redraws the charts and grids, leaving the layer picture as it was.
    ''' </summary>
    Private Sub ctrOpaca_Sfasamento_Load(sender As System.Object, e As System.EventArgs) Handles Me.Click
        quale += 1
        If quale = 3 Then quale = 0
        disegnaDiagrammi()

    End Sub

End Class
