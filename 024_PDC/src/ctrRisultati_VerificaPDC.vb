''' <summary>
''' Shows an hour-by-hour power chart in kW for one locale of the project, together with four
''' indicators, and can also render the same chart to a PNG for any locale. New_Load fills the combo
''' box and up to seven selector buttons from frmMAIN.ilProgetto.locali, then calls Mostra. Mostra
''' reads the selected locale's fihnd values divided by 1000. It plots non-negative hours as heating
''' and negative hours as cooling, and draws max, min and midpoint segments for each window, month
''' separators and a zero line. It also writes peaks and time-share figures to the indicator
''' controls. Clicking a selector button changes the selection and calls Mostra again, while the
''' shared DisegnaIlGrafico repeats the chart build for a given locale index and saves the image.
''' Every path reads fihnd, frmMAIN.ilProgetto.mese and ctrCalcolo.MotoreOrarioT(...).climate at the
''' same hour position, so these arrays must line up.
''' </summary>
Public Class ctrRisultati_VerificaPDC
  ''' <summary>
  ''' Filled by Mostra with one "dd/MM HH:mm" label for each hour it processes, in processing order,
  ''' and rebuilt on every call. The leading hours of the first month are skipped, so entry k does
  ''' not match chart X value k.
  ''' </summary>
  Private TheDate As New List(Of String)

  Public Sub New()

    ' La chiamata è richiesta dalla finestra di progettazione.
    InitializeComponent()

    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

  End Sub

  ''' <summary>
  ''' Returns the position in locali of the first locale the generator serves, matched by guid. When
  ''' nothing matches it returns 0, so the first locale gets selected. The result is untyped
  ''' (Object) and is used directly as a combo index.
  ''' </summary>
  Private Function cerca(gen As ProgettoPDC.clWizardImpianti_Generatore)
    For i = 0 To frmMAIN.ilProgetto.locali.Count - 1
      If gen.servoIlLocale(frmMAIN.ilProgetto.locali(i).guid) Then
        Return i
      End If
    Next
    Return 0
  End Function

  Public Sub New_Load(gen As ProgettoPDC.clWizardImpianti_Generatore)
    ' With On Error Resume Next, any statement that fails is skipped and the method carries on
    ' with the next one.
    On Error Resume Next

    ' Without fihnd values there is nothing to chart, so the control is left as it was.
    If frmMAIN.ilProgetto.fihnd Is Nothing Then Exit Sub

    cmbLocale.BeginUpdate()
    cmbLocale.Items.Clear()
    ' The combo holds the clLocale objects themselves, displayed through their nome property.
    ' Mostra reads SelectedItem back as a clLocale, so the combo index and the locali index stay
    ' equal.
    cmbLocale.Items.AddRange(frmMAIN.ilProgetto.locali.ToArray)
    cmbLocale.DisplayMember = "nome"
    cmbLocale.SelectedIndex = cerca(gen)
    cmbLocale.EndUpdate()

    ' The selector buttons are shown only when there is more than one locale to choose between.
    FlowLayoutPanel1.Visible = (frmMAIN.ilProgetto.locali.Count > 1)
    FlowLayoutPanel1.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
    ' Every child of the panel is first hidden and given the neutral grey look; the loop further
    ' down shows only as many buttons as there are locales. The casts assume each child is a
    ' ButtonX.
    For i = 0 To FlowLayoutPanel1.Controls.Count - 1
      FlowLayoutPanel1.Controls(i).Visible = False
      FlowLayoutPanel1.Controls(i).BackColor = Color.FromArgb(248, 248, 248)
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).FocusCuesEnabled = False
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).Font = New Drawing.Font("Segoe UI", 10)
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).TextColor = Color.FromArgb(109, 109, 109)
    Next

    ' Highlights the button for the selected locale in green with white text. Only positions 0 to
    ' 6 have a button, so a selection beyond the seventh locale highlights none.
    Select Case cmbLocale.SelectedIndex
      Case 0
        ButtonX1.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX1.TextColor = Color.White
      Case 1
        ButtonX2.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX2.TextColor = Color.White
      Case 2
        ButtonX3.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX3.TextColor = Color.White
      Case 3
        ButtonX4.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX4.TextColor = Color.White
      Case 4
        ButtonX5.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX5.TextColor = Color.White
      Case 5
        ButtonX6.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX6.TextColor = Color.White
      Case 6
        ButtonX7.BackColor = Color.FromArgb(101, 189, 23)
        ButtonX7.TextColor = Color.White
    End Select


    ' Labels and shows one button per locale, up to seven. With three locales, ButtonX1 to
    ' ButtonX3 become visible and ButtonX4 to ButtonX7 stay hidden from the earlier loop.
    For i = 0 To frmMAIN.ilProgetto.locali.Count - 1
      Select Case i
        Case 0
          ButtonX1.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX1.Visible = True
        Case 1
          ButtonX2.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX2.Visible = True
        Case 2
          ButtonX3.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX3.Visible = True
        Case 3
          ButtonX4.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX4.Visible = True
        Case 4
          ButtonX5.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX5.Visible = True
        Case 5
          ButtonX6.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX6.Visible = True
        Case 6
          ButtonX7.Text = frmMAIN.ilProgetto.locali(i).nome
          ButtonX7.Visible = True
      End Select
    Next

    ' Builds the chart and indicators for the locale selected just above.
    Call Mostra()

    ' Centres the button strip inside Panel1 after the buttons are shown, since GrowAndShrink lets
    ' its width follow them. For example, a Panel1 800 wide and a strip 300 wide give Left = 400 -
    ' 150 = 250.
    FlowLayoutPanel1.Left = (Panel1.Width / 2) - (FlowLayoutPanel1.Width / 2)

  End Sub

  ''' <summary>
  ''' Rebuilds the series, annotations, axis range and the four indicators for the locale selected
  ''' in cmbLocale. Hour i of fihnd is read together with climate(i) of the selected engine and with
  ''' mese(i), so all three need at least as many entries as fihnd. New_Load calls it, and so does
  ''' every selector button click.
  ''' </summary>
  Private Sub Mostra()
    On Error Resume Next

    ' SelectedItem is the clLocale object that New_Load placed in the combo.
    Dim dat As ProgettoPDC.clLocale = cmbLocale.SelectedItem

    ' The companion control is loaded first because its height is part of the total set just
    ' below.
    CtrRisultati_GaiaGrafico1.new_load(dat)
    ' The control's height is the sum of its stacked parts; Panel1's height is added only while
    ' Panel1 is visible.
    If Panel1.Visible Then
      Me.Height = CtrRisultati_GaiaGrafico1.Height + Chart1.Height + Panel1.Height + Panel2.Height
    Else
      Me.Height = CtrRisultati_GaiaGrafico1.Height + Chart1.Height + Panel2.Height
    End If
    Me.UseWaitCursor = True
    Dim color1 As Drawing.Color = Drawing.Color.FromArgb(230, 230, 230)
    Dim color2 As Drawing.Color = Drawing.Color.FromArgb(200, 200, 200)
    ' Labels, series and annotations are all cleared so that repeated calls do not stack old data.
    TheDate = New List(Of String)

    Chart1.Annotations.Clear()
    Chart1.Series.Clear()

    ' Styles both axes. The X axis has no labels, grid or tick marks because X is only an hour
    ' position. The Y axis shows kW with two decimals and light grey grid lines, and its grid
    ' interval set here is replaced once the range is known.
    Chart1.ChartAreas(0).AxisX.Title = ""
    Chart1.ChartAreas(0).AxisY.Title = "Potenza [kW]"

    Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisX.LineColor = color1
    Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = False

    Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = color1
    Chart1.ChartAreas(0).AxisX.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None

    Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#,##0"
    Chart1.ChartAreas(0).AxisX.LabelStyle.Font = TERMOLOG.Strumenti.Programma.fontNuovo
    Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
    Chart1.ChartAreas(0).AxisX.TitleFont = TERMOLOG.Strumenti.Programma.fontNuovo

    Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = 0.5
    Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = 1
    Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0.00"
    Chart1.ChartAreas(0).AxisY.LabelStyle.Font = TERMOLOG.Strumenti.Programma.fontNuovo
    Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisY.TitleFont = TERMOLOG.Strumenti.Programma.fontNuovo

    Chart1.ChartAreas(0).AxisY.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None

    ' Sets up five series. seri1 receives non-negative hours and seri2 negative hours. The three
    ' Line series draw each window's max, min and midpoint as flat segments.
    Dim seri1 As New DataVisualization.Charting.Series("Riscaldamento")
    seri1.ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Dim seri2 As New DataVisualization.Charting.Series("Raffrescamento")
    seri2.ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Dim minmaxR As New DataVisualization.Charting.Series("MaxMinRisc")
    minmaxR.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR.BorderColor = Color.FromArgb(198, 81, 82)
    Dim minmaxR2 As New DataVisualization.Charting.Series("MaxMinRisc2")
    minmaxR2.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR2.BorderColor = Color.FromArgb(198, 81, 82)
    Dim minmaxR_avg As New DataVisualization.Charting.Series("MaxMinRiscavg")
    minmaxR_avg.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR_avg.BorderWidth = 1
    minmaxR_avg.BorderColor = Color.FromArgb(198, 81, 82)

    ' The overall extremes start at the opposite ends of the Single range, so the first hour
    ' processed replaces both.
    Dim maxFH As Single = Single.MinValue
    Dim minFH As Single = Single.MaxValue

    ' Converts values to kW. The array is sized from the project's fihnd count but filled from the
    ' locale's fihnd, so the locale needs at least that many values.
    Dim fihndW(frmMAIN.ilProgetto.fihnd.Count - 1) As Single
    For i = 0 To frmMAIN.ilProgetto.fihnd.Count - 1
      fihndW(i) = dat.fihnd(i) / 1000
    Next

    ' mese_prec holds the first hour's month and is not changed in the main loop. Together with
    ' esisteRisc, it is what skips the leading hours of that month.
    Dim mese_prec As Integer = frmMAIN.ilProgetto.mese(0)
    Dim esisteRisc As Boolean
    Dim IndexMaxFH As Integer
    Dim MinMaxFH As Integer
    Dim cambiaMese As Boolean

    Dim maxFHr As Single = Single.MinValue
    Dim minFHr As Single = Single.MaxValue
    Dim indexr1 As Integer
    Dim indexr2 As Integer

    Dim sxMean As Integer
    Dim sxMeanSurp As Integer
    Dim dxMean As Integer
    Dim dxMeanSurp As Integer


    ' A single pass builds the window segments, both point series, the date labels, and the
    ' overall max and min together with the hour positions where they occur.
    For i = 0 To fihndW.Length - 1


      ' An hour is skipped while its month equals the first hour's month and no hour has been
      ' processed yet. esisteRisc turns True only at the end of a processed hour, so all leading
      ' hours of the first month are left out. Every later hour is kept, even if that month
      ' appears again.
      If frmMAIN.ilProgetto.mese(i) = mese_prec And esisteRisc = False Then
        Continue For
      Else
        ' A window opens on an hour value of 1: its extremes are reset, seeded with this hour, and
        ' indexr1 marks where it starts.
        If ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex).climate(i).hour = 1 Then
          maxFHr = Single.MinValue
          minFHr = Single.MaxValue

          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
          indexr1 = i
          cambiaMese = True
        ElseIf ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex).climate(i).hour = 24 And cambiaMese = True Then
          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
          cambiaMese = False
          indexr2 = i

          minmaxR.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, maxFHr))
          minmaxR.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, maxFHr))
          minmaxR2.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, minFHr))
          minmaxR2.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, minFHr))
          minmaxR_avg.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, ((maxFHr + minFHr) / 2)))
          minmaxR_avg.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, ((maxFHr + minFHr) / 2)))

        ElseIf cambiaMese = True Then
          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
        End If
      End If
      TheDate.Add(ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex).climate(i).Data.ToString("dd/MM HH:mm"))
      ' Zero counts as heating here, so an hour at exactly zero is plotted in seri1.
      If fihndW(i) >= 0 Then
        seri1.Points.AddXY(i, fihndW(i))
      End If


      If fihndW(i) < 0 Then
        seri2.Points.AddXY(i, fihndW(i))
      End If


      ' The strict comparisons keep the first hour that reaches each extreme, and that hour's date
      ' is what the indicators show.
      If maxFH < fihndW(i) Then
        maxFH = fihndW(i)
        IndexMaxFH = i
      End If

      If minFH > fihndW(i) Then
        minFH = fihndW(i)
        MinMaxFH = i
      End If

      esisteRisc = True

    Next


    ' Sets thresholds half a kW inside each peak. For example, a peak of 12.3 kW gives 11.8, and a
    ' cooling peak of -7.6 gives -7.1.
    Dim meanMaxP As Single = maxFH - 0.5
    Dim meanMinP As Single = minFH + 0.5
    ' A second pass counts hours for the time-share indicators. Because esisteRisc stays False and
    ' mese_prec still holds the first hour's month, every hour of that month is skipped wherever
    ' it falls. Hours at exactly zero are skipped as well.
    esisteRisc = False
    For i = 0 To fihndW.Length - 1
      If frmMAIN.ilProgetto.mese(i) = mese_prec And esisteRisc = False Then
      ElseIf fihndW(i) = 0 Then
      Else
        ' sxMean counts positive hours and sxMeanSurp counts those at or above meanMaxP. dxMean
        ' and dxMeanSurp do the same for negative hours at or below meanMinP.
        If fihndW(i) >= 0 Then
          sxMean = sxMean + 1
          If fihndW(i) >= meanMaxP Then
            sxMeanSurp = sxMeanSurp + 1
          End If
        Else
          dxMean = dxMean + 1
          If fihndW(i) <= meanMinP Then
            dxMeanSurp = dxMeanSurp + 1
          End If
        End If
      End If
    Next

    ' Shows the heating peak and the date of the hour where it was first reached.
    Dim Data1 As String = ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex).climate(IndexMaxFH).Data.ToString("dd/MM HH:mm")
    CtrRisultati_IndicatoreBasso1.Valore = maxFH.ToString("N2") & " kW "
    CtrRisultati_IndicatoreBasso1.UM = "il " & Data1
    ' Computes the share of positive hours at or above the threshold as a percentage: 30 of 600
    ' hours gives 0.05, shown as 5.0%. With no positive hours, the ratio stays 0.
    Dim valsopramaxP As Single
    If sxMean > 0 Then
      valsopramaxP = sxMeanSurp / sxMean
    End If
    valsopramaxP = valsopramaxP * 100

    ' The threshold text is shown only when the threshold is above zero; otherwise both fields are
    ' blanked.
    If meanMaxP > 0 Then
      CtrRisultati_IndicatoreBasso2.Valore = "P>" & meanMaxP.ToString("N2") & " kW "
      CtrRisultati_IndicatoreBasso2.UM = valsopramaxP.ToString("N1") & "% del tempo"
    Else
      CtrRisultati_IndicatoreBasso2.Valore = ""
      CtrRisultati_IndicatoreBasso2.UM = ""
    End If

    ' The cooling peak is shown as a positive magnitude, with the date of the hour where it first
    ' occurred.
    Data1 = ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex).climate(MinMaxFH).Data.ToString("dd/MM HH:mm")
    CtrRisultati_IndicatoreBasso3.Valore = Math.Abs(minFH).ToString("N2") & " kW "
    CtrRisultati_IndicatoreBasso3.UM = "il " & Data1

    If dxMean > 0 Then
      valsopramaxP = dxMeanSurp / dxMean
    End If
    valsopramaxP = valsopramaxP * 100
    ' The cooling threshold is shown only when it is negative, using its magnitude after "P>".
    If meanMinP < 0 Then
      CtrRisultati_IndicatoreBasso4.Valore = "P>" & Math.Abs(meanMinP).ToString("N2") & " kW "
      CtrRisultati_IndicatoreBasso4.UM = valsopramaxP.ToString("N1") & "% del tempo"
    Else
      CtrRisultati_IndicatoreBasso4.Valore = ""
      CtrRisultati_IndicatoreBasso4.UM = ""
    End If
    ' Rounds each extreme outward to a whole kW before sizing the axis. CInt rounds halves to
    ' even, so 12.3 becomes 13 and -7.6 becomes -8.
    maxFH = CInt(maxFH + 0.5)
    minFH = CInt(minFH - 0.5)

    ' Makes the Y axis symmetric around zero using the larger magnitude. With 13 and -8, the axis
    ' runs from -13 to 13.
    If Math.Abs(minFH) > maxFH Then
      maxFH = Math.Abs(minFH)
    Else
      minFH = -(Math.Abs(maxFH))
    End If


    ' An all-zero range leaves the chart with no series, and the wait cursor is cleared before
    ' leaving.
    If maxFH = 0 And minFH = 0 Then
      Me.UseWaitCursor = False
      Exit Sub
    End If

    ' An extreme still at the end of the Single range, or infinite, means no usable range, so
    ' drawing stops here.
    If Single.IsInfinity(maxFH) Or Single.IsInfinity(minFH) Then
      Me.UseWaitCursor = False
      Exit Sub
    End If

    seri1.MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
    seri1.MarkerSize = 2
    seri1.BorderWidth = 1
    seri1.MarkerColor = Color.FromArgb(100, 198, 81, 82)

    seri2.MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
    seri2.MarkerSize = 2
    seri2.BorderWidth = 1
    seri2.MarkerColor = Color.FromArgb(100, 82, 130, 198)

    Chart1.Series.Add(seri1)
    Chart1.Series.Add(seri2)
    Chart1.Series.Add(minmaxR)
    Chart1.Series.Add(minmaxR2)
    Chart1.Series.Add(minmaxR_avg)


    ' Sets a fixed Y range split into ten major grid steps; from -13 to 13, the interval is 2.6.
    Chart1.ChartAreas(0).AxisY.Maximum = maxFH
    Chart1.ChartAreas(0).AxisY.Minimum = minFH
    Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = (maxFH - minFH) / 10
    ' Update lets the chart apply the range before the limits are read back, so the annotations
    ' below span the whole Y axis.
    Chart1.Update()

    If maxFH <> Single.MinValue And minFH <> Single.MaxValue Then
      If maxFH < Chart1.ChartAreas(0).AxisY.Maximum Then maxFH = Chart1.ChartAreas(0).AxisY.Maximum
      If minFH > Chart1.ChartAreas(0).AxisY.Minimum Then minFH = Chart1.ChartAreas(0).AxisY.Minimum

      mese_prec = frmMAIN.ilProgetto.mese(0)
      ' At each hour whose month differs from the previous one, adds a full-height vertical line
      ' and the abbreviated month name at the bottom of the axis. MonthName needs mese values from
      ' 1 to 12.
      For i = 0 To fihndW.Length - 1
        If frmMAIN.ilProgetto.mese(i) <> mese_prec Then
          Dim v As New DataVisualization.Charting.VerticalLineAnnotation
          v.AxisX = Chart1.ChartAreas(0).AxisX
          v.AxisY = Chart1.ChartAreas(0).AxisY
          v.X = i
          v.Y = minFH
          v.LineWidth = 1
          v.LineColor = color1
          v.ClipToChartArea = True
          v.IsSizeAlwaysRelative = False
          v.Height = maxFH - minFH
          Chart1.Annotations.Add(v)
          mese_prec = frmMAIN.ilProgetto.mese(i)

          Dim annMese As New DataVisualization.Charting.TextAnnotation
          annMese.AxisX = Chart1.ChartAreas(0).AxisX
          annMese.AxisY = Chart1.ChartAreas(0).AxisY
          annMese.X = i
          annMese.Y = minFH
          annMese.ClipToChartArea = True
          annMese.Text = MonthName(frmMAIN.ilProgetto.mese(i), True)
          annMese.Alignment = ContentAlignment.MiddleCenter
          annMese.AnchorAlignment = ContentAlignment.MiddleCenter
          Chart1.Annotations.Add(annMese)

        End If

      Next

      ' Draws a horizontal line at zero across all hour positions, separating heating points from
      ' cooling points.
      Dim h As New DataVisualization.Charting.HorizontalLineAnnotation
      h.AxisX = Chart1.ChartAreas(0).AxisX
      h.AxisY = Chart1.ChartAreas(0).AxisY
      h.X = 0
      h.Y = 0
      h.LineWidth = 1
      h.LineColor = color2
      h.ClipToChartArea = True
      h.IsSizeAlwaysRelative = False
      h.Width = fihndW.Length - 1
      Chart1.Annotations.Add(h)
    End If
    ' Adds a default vertical line annotation at the front of the collection, whether or not the
    ' month markers were added.
    Chart1.Annotations.Insert(0, New DataVisualization.Charting.VerticalLineAnnotation)

    Me.UseWaitCursor = False

  End Sub

  ''' <summary>
  ''' Opens the detailed results dialog for the selected locale, whose engine is also stored in
  ''' MotoreOrarioT2 first. ShowDialog blocks until the dialog is closed.
  ''' </summary>
  Private Sub btnRisultati_Click(sender As Object, e As EventArgs) Handles btnRisultati.Click
    On Error Resume Next

    ctrCalcolo.MotoreOrarioT2 = ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex)
    Dim f As New frmMotoreOrario_Risultati
    f.Text = "Risultati del locale " & frmMAIN.ilProgetto.locali(cmbLocale.SelectedIndex).nome
    f.MotoreOrario = ctrCalcolo.MotoreOrarioT(cmbLocale.SelectedIndex)
    f.idSonda = -1
    f.ShowDialog()

  End Sub


  ''' <summary>
  ''' Shows the Y value under the mouse as a kW tooltip. Pixel positions are converted to axis
  ''' values, and the tooltip is cleared whenever the point falls outside the axis limits or over no
  ''' chart element.
  ''' </summary>
  Private Sub Chart1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Chart1.MouseMove
    On Error Resume Next
    Chart1.Cursor = Cursors.Cross
    Dim point = Chart1.HitTest(e.X, e.Y)
    If point.ChartElementType <> DataVisualization.Charting.ChartElementType.Nothing Then
      If point.ChartArea Is Nothing Then Exit Sub
      If point.ChartArea.AxisX Is Nothing Then Exit Sub
      If point.ChartArea.AxisY Is Nothing Then Exit Sub

      Dim x As Double = point.ChartArea.AxisX.PixelPositionToValue(CInt(e.X))
      Dim y As Double = point.ChartArea.AxisY.PixelPositionToValue(CInt(e.Y))

      If x >= Chart1.ChartAreas(0).AxisX.Minimum And x <= Chart1.ChartAreas(0).AxisX.Maximum And _
         y >= Chart1.ChartAreas(0).AxisY.Minimum And y <= Chart1.ChartAreas(0).AxisY.Maximum Then

        ToolTip1.SetToolTip(Chart1, y.ToString("N2") & " kW")

      Else
        ToolTip1.SetToolTip(Chart1, "")
      End If

    Else
      ToolTip1.SetToolTip(Chart1, "")

    End If

  End Sub

  ''' <summary>
  ''' Resets every panel button to the neutral look, then selects the combo entry matching the
  ''' clicked button and highlights that button; any other sender falls back to index 0. sender is
  ''' an Object, so its colours are set through late binding. Mostra then redraws for the new
  ''' selection.
  ''' </summary>
  Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click, ButtonX2.Click _
                                                                                 , ButtonX3.Click, ButtonX4.Click _
                                                                                 , ButtonX5.Click, ButtonX6.Click _
                                                                                 , ButtonX7.Click
    On Error Resume Next

    For i = 0 To FlowLayoutPanel1.Controls.Count - 1
      FlowLayoutPanel1.Controls(i).BackColor = Color.FromArgb(248, 248, 248)
      DirectCast(FlowLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).TextColor = Color.FromArgb(109, 109, 109)
    Next

    Select Case True
      Case (sender Is ButtonX1)
        cmbLocale.SelectedIndex = 0
      Case (sender Is ButtonX2)
        cmbLocale.SelectedIndex = 1
      Case (sender Is ButtonX3)
        cmbLocale.SelectedIndex = 2
      Case (sender Is ButtonX4)
        cmbLocale.SelectedIndex = 3
      Case (sender Is ButtonX5)
        cmbLocale.SelectedIndex = 4
      Case (sender Is ButtonX6)
        cmbLocale.SelectedIndex = 5
      Case (sender Is ButtonX7)
        cmbLocale.SelectedIndex = 6
      Case Else
        cmbLocale.SelectedIndex = 0
    End Select

    sender.Textcolor = Color.White
    sender.BackColor = Color.FromArgb(101, 189, 23)


    Call Mostra()
  End Sub

  Private Sub btnTabTerminali_MouseEnter(sender As Object, e As EventArgs) Handles ButtonX5.MouseEnter, ButtonX4.MouseEnter, ButtonX3.MouseEnter, ButtonX2.MouseEnter, ButtonX1.MouseEnter
    On Error Resume Next
    If CBool(sender.tag) = True Then
    End If
  End Sub
  Private Sub btnTabTerminali_MouseLeave(sender As Object, e As EventArgs) Handles ButtonX5.MouseLeave, ButtonX4.MouseLeave, ButtonX3.MouseLeave, ButtonX2.MouseLeave, ButtonX1.MouseLeave
    On Error Resume Next
    If CBool(sender.tag) = True Then
    End If
  End Sub


  ''' <summary>
  ''' Builds the same chart as Mostra for the locale at indexLocale onto the given chart, then saves
  ''' it as grafico-&lt;index&gt;.png in the temp folder. There are no indicators, no date labels
  ''' and no error handler, so exceptions reach the caller. When the range is all zero or infinite,
  ''' it returns before saving and no image is written.
  ''' </summary>
  Public Shared Sub DisegnaIlGrafico(Chart1 As DataVisualization.Charting.Chart, indexLocale As Integer)

    Dim color1 As Drawing.Color = Drawing.Color.FromArgb(230, 230, 230)
    Dim color2 As Drawing.Color = Drawing.Color.FromArgb(200, 200, 200)

    Chart1.Annotations.Clear()
    Chart1.Series.Clear()

    Chart1.ChartAreas(0).AxisX.Title = ""
    Chart1.ChartAreas(0).AxisY.Title = "Potenza [kW]"

    Chart1.ChartAreas(0).AxisX.MinorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisX.LineColor = color1
    Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = False

    Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = color1
    Chart1.ChartAreas(0).AxisX.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None

    Chart1.ChartAreas(0).AxisX.LabelStyle.Format = "#,##0"
    Chart1.ChartAreas(0).AxisX.LabelStyle.Font = TERMOLOG.Strumenti.Programma.fontNuovo
    Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
    Chart1.ChartAreas(0).AxisX.TitleFont = TERMOLOG.Strumenti.Programma.fontNuovo

    Chart1.ChartAreas(0).AxisY.MinorGrid.Enabled = False
    Chart1.ChartAreas(0).AxisY.MinorGrid.Interval = 0.5
    Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = 1
    Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0.00"
    Chart1.ChartAreas(0).AxisY.LabelStyle.Font = TERMOLOG.Strumenti.Programma.fontNuovo
    Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisY.TitleFont = TERMOLOG.Strumenti.Programma.fontNuovo

    Chart1.ChartAreas(0).AxisY.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = color1
    Chart1.ChartAreas(0).AxisY.MajorTickMark.TickMarkStyle = DataVisualization.Charting.TickMarkStyle.None

    Dim seri1 As New DataVisualization.Charting.Series("Riscaldamento")
    seri1.ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Dim seri2 As New DataVisualization.Charting.Series("Raffrescamento")
    seri2.ChartType = DataVisualization.Charting.SeriesChartType.FastPoint
    Dim minmaxR As New DataVisualization.Charting.Series("MaxMinRisc")
    minmaxR.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR.BorderColor = Color.FromArgb(198, 81, 82)
    Dim minmaxR2 As New DataVisualization.Charting.Series("MaxMinRisc2")
    minmaxR2.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR2.BorderColor = Color.FromArgb(198, 81, 82)
    Dim minmaxR_avg As New DataVisualization.Charting.Series("MaxMinRiscavg")
    minmaxR_avg.ChartType = DataVisualization.Charting.SeriesChartType.Line
    minmaxR_avg.BorderWidth = 1
    minmaxR_avg.BorderColor = Color.FromArgb(198, 81, 82)

    Dim maxFH As Single = Single.MinValue
    Dim minFH As Single = Single.MaxValue

    Dim fihndW(frmMAIN.ilProgetto.fihnd.Count - 1) As Single
    ' The locale is taken directly by position in locali, and the same position indexes
    ' MotoreOrarioT below.
    Dim dat As ProgettoPDC.clLocale = frmMAIN.ilProgetto.locali(indexLocale)
    For i = 0 To frmMAIN.ilProgetto.fihnd.Count - 1
      fihndW(i) = dat.fihnd(i) / 1000
    Next

    Dim mese_prec As Integer = frmMAIN.ilProgetto.mese(0)
    Dim esisteRisc As Boolean
    Dim IndexMaxFH As Integer
    Dim MinMaxFH As Integer
    Dim cambiaMese As Boolean

    Dim maxFHr As Single = Single.MinValue
    Dim minFHr As Single = Single.MaxValue
    Dim indexr1 As Integer
    Dim indexr2 As Integer

    Dim sxMean As Integer
    Dim sxMeanSurp As Integer
    Dim dxMean As Integer
    Dim dxMeanSurp As Integer

    For i = 0 To fihndW.Length - 1


      If frmMAIN.ilProgetto.mese(i) = mese_prec And esisteRisc = False Then
        Continue For
      Else
        If ctrCalcolo.MotoreOrarioT(indexLocale).climate(i).hour = 1 Then
          maxFHr = Single.MinValue
          minFHr = Single.MaxValue

          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
          indexr1 = i
          cambiaMese = True
        ElseIf ctrCalcolo.MotoreOrarioT(indexLocale).climate(i).hour = 24 And cambiaMese = True Then
          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
          cambiaMese = False
          indexr2 = i

          minmaxR.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, maxFHr))
          minmaxR.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, maxFHr))
          minmaxR2.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, minFHr))
          minmaxR2.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, minFHr))
          minmaxR_avg.Points.Add(New DataVisualization.Charting.DataPoint(indexr1, ((maxFHr + minFHr) / 2)))
          minmaxR_avg.Points.Add(New DataVisualization.Charting.DataPoint(indexr2, ((maxFHr + minFHr) / 2)))

        ElseIf cambiaMese = True Then
          maxFHr = Math.Max(maxFHr, fihndW(i))
          minFHr = Math.Min(minFHr, fihndW(i))
        End If
      End If

      If fihndW(i) >= 0 Then
        seri1.Points.AddXY(i, fihndW(i))
      End If


      If fihndW(i) < 0 Then
        seri2.Points.AddXY(i, fihndW(i))
      End If


      If maxFH < fihndW(i) Then
        maxFH = fihndW(i)
        IndexMaxFH = i
      End If

      If minFH > fihndW(i) Then
        minFH = fihndW(i)
        MinMaxFH = i
      End If

      esisteRisc = True

    Next


    Dim meanMaxP As Single = maxFH - 0.5
    Dim meanMinP As Single = minFH + 0.5
    ' Assigning Nothing to a Boolean gives False, so this pass skips the first month's hours
    ' exactly as Mostra does.
    esisteRisc = Nothing
    For i = 0 To fihndW.Length - 1
      If frmMAIN.ilProgetto.mese(i) = mese_prec And esisteRisc = False Then
      ElseIf fihndW(i) = 0 Then
      Else
        If fihndW(i) >= 0 Then
          sxMean = sxMean + 1
          If fihndW(i) >= meanMaxP Then
            sxMeanSurp = sxMeanSurp + 1
          End If
        Else
          dxMean = dxMean + 1
          If fihndW(i) <= meanMinP Then
            dxMeanSurp = dxMeanSurp + 1
          End If
        End If
      End If

    Next

    ' Uses the same outward rounding and symmetric range as Mostra: 12.3 and -7.6 give an axis
    ' from -13 to 13.
    maxFH = CInt(maxFH + 0.5)
    minFH = CInt(minFH - 0.5)

    If Math.Abs(minFH) > maxFH Then
      maxFH = Math.Abs(minFH)
    Else
      minFH = -(Math.Abs(maxFH))
    End If


    If maxFH = 0 And minFH = 0 Then
      Exit Sub
    End If

    If Single.IsInfinity(maxFH) Or Single.IsInfinity(minFH) Then
      Exit Sub
    End If

    seri1.MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
    seri1.MarkerSize = 2
    seri1.BorderWidth = 1
    seri1.MarkerColor = Color.FromArgb(100, 198, 81, 82)

    seri2.MarkerStyle = DataVisualization.Charting.MarkerStyle.Square
    seri2.MarkerSize = 2
    seri2.BorderWidth = 1
    seri2.MarkerColor = Color.FromArgb(100, 82, 130, 198)

    Chart1.Series.Add(seri1)
    Chart1.Series.Add(seri2)
    Chart1.Series.Add(minmaxR)
    Chart1.Series.Add(minmaxR2)
    Chart1.Series.Add(minmaxR_avg)


    Chart1.ChartAreas(0).AxisY.Maximum = maxFH
    Chart1.ChartAreas(0).AxisY.Minimum = minFH
    Chart1.ChartAreas(0).AxisY.MajorGrid.Interval = (maxFH - minFH) / 10
    Chart1.Update()

    If maxFH <> Single.MinValue And minFH <> Single.MaxValue Then
      If maxFH < Chart1.ChartAreas(0).AxisY.Maximum Then maxFH = Chart1.ChartAreas(0).AxisY.Maximum
      If minFH > Chart1.ChartAreas(0).AxisY.Minimum Then minFH = Chart1.ChartAreas(0).AxisY.Minimum

      mese_prec = frmMAIN.ilProgetto.mese(0)
      For i = 0 To fihndW.Length - 1
        If frmMAIN.ilProgetto.mese(i) <> mese_prec Then
          Dim v As New DataVisualization.Charting.VerticalLineAnnotation
          v.AxisX = Chart1.ChartAreas(0).AxisX
          v.AxisY = Chart1.ChartAreas(0).AxisY
          v.X = i
          v.Y = minFH
          v.LineWidth = 1
          v.LineColor = color1
          v.ClipToChartArea = True
          v.IsSizeAlwaysRelative = False
          v.Height = maxFH - minFH
          Chart1.Annotations.Add(v)
          mese_prec = frmMAIN.ilProgetto.mese(i)

          Dim annMese As New DataVisualization.Charting.TextAnnotation
          annMese.AxisX = Chart1.ChartAreas(0).AxisX
          annMese.AxisY = Chart1.ChartAreas(0).AxisY
          annMese.X = i
          annMese.Y = minFH
          annMese.ClipToChartArea = True
          annMese.Text = MonthName(frmMAIN.ilProgetto.mese(i), True)
          annMese.Alignment = ContentAlignment.MiddleCenter
          annMese.AnchorAlignment = ContentAlignment.MiddleCenter
          Chart1.Annotations.Add(annMese)

        End If

      Next

      Dim h As New DataVisualization.Charting.HorizontalLineAnnotation
      h.AxisX = Chart1.ChartAreas(0).AxisX
      h.AxisY = Chart1.ChartAreas(0).AxisY
      h.X = 0
      h.Y = 0
      h.LineWidth = 1
      h.LineColor = color2
      h.ClipToChartArea = True
      h.IsSizeAlwaysRelative = False
      h.Width = fihndW.Length - 1
      Chart1.Annotations.Add(h)
    End If
    Chart1.Annotations.Insert(0, New DataVisualization.Charting.VerticalLineAnnotation)

    ' A second Update makes the saved image include the annotations added after the first one.
    Chart1.Update()

    ' Each locale writes its own file, so saving several locales does not overwrite earlier
    ' images.
    Dim path As String = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "grafico-" & indexLocale.ToString & ".png")
    Chart1.SaveImage(path, DataVisualization.Charting.ChartImageFormat.Png)

  End Sub


End Class
