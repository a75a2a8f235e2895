' Draws an energy-signature chart that plots hourly heating and cooling power from the hourly
' engine against outdoor air temperature. It fits least-squares lines to that power and overlays
' measured consumption periods, with one regression line per year. New_Load stores the project,
' building and temp folder, then calls Grafici. Grafici takes hourly lists from
' GetFirmaDiProgettoOrario, which also fills the statistics labels and tables, and fits them in
' dammiEquazioneOrario. CalcolaDa_A and dataToInteger turn the engine's dates into hour indices
' into output_t and climate. The limit checkboxes drive a filtered heating fit and shaded zones,
' and Stampa fills a Word template with the chart and consumption table.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrFirmaOrario
    ''' <summary>
    ''' Starts True and becomes False once New_Load has finished its first drawing.
    ''' </summary>
    Private Property pEsci As Boolean = True
    Const scartoTemp As Single = 1
    ''' <summary>
    ''' Created only on the first switch to the consumption view, in crecontrolloLetture, so it is
    ''' Nothing until then. Its Aggiornato event rebuilds the chart.
    ''' </summary>
    Private WithEvents ctrConsumi1 As ctrFirmaCombustibile

    ''' <summary>
    ''' Six flat fill brushes for the measured-consumption years, picked in Grafici by each year's
    ''' order of first appearance, so colori(0) belongs to the first year found.
    ''' </summary>
    Private colori(5) As Syncfusion.Drawing.BrushInfo
    ''' <summary>
    ''' Heating and cooling colours come from clDati's per-service hex strings. The ...2 variants
    ''' keep the same RGB with alpha 100 and serve the translucent hourly point clouds, while the
    ''' opaque colours serve the lines and the max-min series.
    ''' </summary>
    Private coloreH As Color = System.Drawing.ColorTranslator.FromHtml(clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H))
    Private coloreH2 As Color = Color.FromArgb(100, coloreH.R, coloreH.G, coloreH.B)
    Private coloreC As Color = System.Drawing.ColorTranslator.FromHtml(clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C))
    Private coloreC2 As Color = Color.FromArgb(100, coloreC.R, coloreC.G, coloreC.B)
    ''' <summary>
    ''' Solid brushes (GradientStyle.None, same colour twice) built in New from the four colours
    ''' above. The chart series take their Interior and symbol colours from them.
    ''' </summary>
    Private brushC, brushH2, brushH, brushC2 As Syncfusion.Drawing.BrushInfo
    '------------------------------------------------------------------------------
    Private Property pProgettoCorrente As Archivi.clProgetto
    ''' <summary>
    ''' Project and building are copied from clGlobal in New_Load. Stampa reads the construction
    ''' type from pProgettoCorrente, while most other reads go straight to clGlobal.
    ''' </summary>
    Private Property pEdificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Temp folder handed to New_Load. Stampa writes the chart image and the finished document
    ''' there.
    ''' </summary>
    Private Property pFolderTemp As String

    ''' <summary>
    ''' Source of consumption and address data whenever chiamatoDaDiagnosi is True. Otherwise
    ''' Grafici and Stampa use clGlobal.edificio.Consumi and clGlobal.prog.
    ''' </summary>
    Private Property pDiagnosi As Archivi.DIAGNOSI.clDiagnosi
    ''' <summary>
    ''' Copied from clGlobal.prog.isDinamico in the constructor, so it reflects the project loaded
    ''' when the control was built.
    ''' </summary>
    Private Property chiamatoDaDiagnosi As Boolean = False
    ''' <summary>
    ''' Hourly engine whose output_t (FiHC_nd) and climate (tetae_air) arrays share one hour index.
    ''' It must be assigned before New_Load. When it or its output_t is Nothing, the helpers return
    ''' 0 or empty lists and every curve comes out empty.
    ''' </summary>
    Public WithEvents MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    ''' <summary>
    ''' Oggetto con valori derivanti dalla diagnosi se apro un progetto in modo dinamico
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Diagnosi() As Archivi.DIAGNOSI.clDiagnosi
        Get
            Return pDiagnosi
        End Get
        Set(ByVal value As Archivi.DIAGNOSI.clDiagnosi)
            pDiagnosi = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the diagnosis flag and makes sure the building has a consumption collection, so the
    ''' non-diagnosis paths in Grafici and Stampa always find one. It also prepares every brush
    ''' before any drawing happens.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        chiamatoDaDiagnosi = clGlobal.prog.isDinamico
        If clGlobal.edificio.Consumi Is Nothing Then
            clGlobal.edificio.Consumi = New Archivi.DIAGNOSI.clConsumi
        End If
        ' Each brush uses the same colour for both ends with no gradient, which gives a flat fill.
        colori(0) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(158, 199, 198), Color.FromArgb(158, 199, 198))
        colori(1) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(204, 102, 0), Color.FromArgb(204, 102, 0))
        colori(2) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(151, 222, 107), Color.FromArgb(151, 222, 107))
        colori(3) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(129, 166, 180), Color.FromArgb(129, 166, 180))
        colori(4) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(201, 168, 105), Color.FromArgb(201, 168, 105))
        colori(5) = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, Color.FromArgb(255, 204, 102), Color.FromArgb(255, 204, 102))

        brushC = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, coloreC, coloreC)
        brushH2 = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, coloreH2, coloreH2)
        brushH = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, coloreH, coloreH)
        brushC2 = New Syncfusion.Drawing.BrushInfo(Syncfusion.Drawing.GradientStyle.None, coloreC2, coloreC2)

        ChartControl1.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' Export works only from the consumption view. With ButtonX1 (the chart view) checked it shows
    ''' a message; otherwise it hands off to ctrConsumi1.Esporta.
    ''' </summary>
    Public Sub Esporta()
        On Error Resume Next
        If ButtonX1.Checked Then
            MsgBox("Nessuna esportazione possibile", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return
        End If
        ctrConsumi1.Esporta()
    End Sub

    ''' <summary>
    ''' Both modes keep the chart panel visible. Only diagnosis mode shows the top panel and its
    ''' divider line.
    ''' </summary>
    Public Sub sistemaControlli()
        If Not chiamatoDaDiagnosi Then
            PanelGrafico.Visible = True
            Line2.Visible = False
            PanelTop.Visible = False
        Else

            PanelGrafico.Visible = True
            PanelTop.Visible = True
            Line2.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Must run after MotoreOrario is set, and in diagnosis mode after Diagnosi is set, because
    ''' Grafici reads both at once.
    ''' </summary>
    Public Sub New_Load(ByVal cartellaTemp As String)
        pProgettoCorrente = clGlobal.prog
        pEdificio = clGlobal.edificio
        Me.pFolderTemp = cartellaTemp
        sistemaControlli()
        Grafici(ChartControl1)
        pEsci = False
    End Sub

    ''' <summary>
    ''' Returns the coldest hourly outdoor air temperature in the analysis window. It returns 0 when
    ''' the engine or its output is missing or the window is empty. chkH_LimT_CheckedChanged uses
    ''' the result to seed the temperature limit.
    ''' </summary>
    Private Function calcolaMinT()
        On Error Resume Next
        If IsNothing(MotoreOrario) OrElse IsNothing(MotoreOrario.output_t) Then Return 0
        Dim da As Integer, a As Integer
        CalcolaDa_A(da, a)
        Dim minT As Single = Single.MaxValue
        For c = da To a
            minT = Math.Min(minT, MotoreOrario.climate(c).tetae_air)
        Next

        ' If no hour was visited, Single.MaxValue would remain, so 0 is returned instead.
        If minT = Single.MaxValue Then minT = 0
        Return minT
    End Function

    ''' <summary>
    ''' Hour window shared by every scan. da is the first hour (00:00) of the day 14 days after
    ''' DataStart, and a is the last hour (23:00) of DataEnd's day, both counted from climate(0).
    ''' Example: with climate(0) and DataStart on 1 January and DataEnd on 31 December of a 365-day
    ''' year, da = 14·24 = 336 and a = 364·24 + 23 = 8759. Loops run da To a inclusive.
    ''' </summary>
    Private Sub CalcolaDa_A(ByRef da As Integer, ByRef a As Integer)
        On Error Resume Next
        Dim dataIni As Date = MotoreOrario.DataStart
        Dim dataStartRiscal As Date = CDate(dataIni.AddDays(14))
        Dim dataEnd As Date = MotoreOrario.DataEnd
        ' Always 0, so adding it leaves the start day unchanged.
        Dim ScartoTempRaccolta As Byte = 0
        da = dataToInteger(dataStartRiscal.AddDays(ScartoTempRaccolta), False)
        a = dataToInteger(dataEnd, True)
    End Sub

    ''' <summary>
    ''' Returns the largest positive hourly FiHC_nd in the window, in engine units; the caller
    ''' divides by 1000 for kW. It also writes that maximum to lblPMaxMin. The minimum is tracked
    ''' but not returned. A window with no heating hours returns 0.
    ''' </summary>
    Private Function calcolaMinP()
        On Error Resume Next
        If IsNothing(MotoreOrario) OrElse IsNothing(MotoreOrario.output_t) Then Return 0
        Dim da As Integer, a As Integer
        CalcolaDa_A(da, a)
        Dim maxP As Single = Single.MinValue
        Dim minP As Single = Single.MaxValue
        For c = da To a
            ' Only positive (heating) hours count; cooling and idle hours are skipped.
            If MotoreOrario.output_t(c).FiHC_nd <= 0 Then Continue For
            maxP = Math.Max(maxP, MotoreOrario.output_t(c).FiHC_nd)
            minP = Math.Min(minP, MotoreOrario.output_t(c).FiHC_nd)
        Next

        If maxP = Single.MinValue Then maxP = 0
        If minP = Single.MaxValue Then minP = 0

        ' Example: maxP = 12345 is shown as "max:12.3 kW".
        lblPMaxMin.Text = String.Format("max:{0} kW", (maxP / 1000).ToString("N1"))
        lblPMaxMin.Visible = True
        Return maxP
    End Function
    ''' <summary>
    ''' Ordinary least-squares fit of hourly power in kW against outdoor temperature. Output b
    ''' receives the slope and a the intercept. Callers pass their bp variable as a and their bi
    ''' variable as b, so bp ends up the intercept and bi the slope. riscRaff, limita and
    ''' correlazione go on to GetFirmaDiProgettoOrario, which also refreshes the statistics or the
    ''' excluded-hours label.
    ''' </summary>
    Private Sub dammiEquazioneOrario(ByRef a As Double, ByRef b As Double, ByVal riscRaff As Boolean, Optional ByVal limita As Boolean = False, Optional ByVal correlazione As Single = 0)
        ' Running sums over the kept hours: bpV = Σ t·P, qiV = Σ t, biV = Σ P, ftV = Σ t².
        Dim bpV As Double = 0
        Dim qiV As Double = 0
        Dim biV As Double = 0
        Dim ftV As Double = 0

        Dim ListaOre As List(Of Integer) = Nothing
        Dim listaTest As List(Of Double) = Nothing
        ' Three parallel lists, one entry per hour kept: power in engine units, hour count (1 or
        ' 0) and outdoor temperature.
        Dim ListaFiHC As List(Of Double) = GetFirmaDiProgettoOrario(riscRaff, ListaOre, listaTest, limita, correlazione)
        Dim ore As Integer
        Dim fhc As Double


        Dim minT As Double = Single.MaxValue
        Dim maxT As Double = Single.MinValue
        Dim delta_t As Double
        Dim delta_tiq As Double

        For i = 0 To ListaFiHC.Count - 1
            ' Hours with no demand of the chosen kind are stored as 0 and left out of the fit.
            If ListaFiHC(i) = 0 Then Continue For
            delta_t = listaTest(i)

            minT = Math.Min(minT, delta_t)
            maxT = Math.Max(maxT, delta_t)

            ' Each entry covers one hour, so dividing by 1000 and by ListaOre (1) gives that
            ' hour's kW.
            If ListaOre(i) > 0 Then
                fhc = ListaFiHC(i) / 1000 / ListaOre(i)
            Else
                fhc = 0
            End If
            bpV += delta_t * fhc
            qiV += delta_t
            biV += fhc
            ftV += delta_t ^ 2
            ore += 1
        Next

        If maxT < 20 Then maxT = 20
        If minT > clGlobal.prog.istanzaComune.TRif Then minT = clGlobal.prog.istanzaComune.TRif
        ' The denominator is n·Σt² − (Σt)². It is zero with no points or when all temperatures are
        ' equal; both coefficients are then set to 0, which Grafici reads as no line. Example:
        ' points (0, 10) and (10, 0) give n = 2, Σt = 10, ΣP = 10, ΣtP = 0 and Σt² = 100. The
        ' denominator is then 100, the slope (0 − 100)/100 = −1 and the intercept (10·100 −
        ' 10·0)/100 = 10, so P = 10 − t.
        delta_tiq = ore * ftV - qiV ^ 2
        If delta_tiq <> 0 Then
            b = (ore * bpV - qiV * biV) / delta_tiq
            a = (biV * ftV - qiV * bpV) / delta_tiq
        Else
            a = 0
            b = 0
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole chart. It clears the series, applies GraficiInit, and draws the design
    ''' signature lines, the hourly clouds with their per-temperature max-min, and the measured
    ''' points with yearly fits. It then sets the X range and redraws. Each call runs
    ''' GetFirmaDiProgettoOrario several times, so the labels and tables that method fills are
    ''' rewritten on every rebuild.
    ''' </summary>
    Private Sub Grafici(ByVal diagramma As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next
        diagramma.Crosshair.Visible = True
        diagramma.PrimaryXAxis.ShowCrosshairTooltip = True
        diagramma.PrimaryYAxis.ShowCrosshairTooltip = True

        diagramma.Crosshair.AxisTooltip.Border = New Syncfusion.Windows.Forms.Chart.ChartLineInfo
        diagramma.Crosshair.AxisTooltip.Visible = True
        diagramma.Crosshair.AxisTooltip.TextColor = Drawing.Color.Black
        diagramma.Crosshair.AxisTooltip.Border.Color = Color.Silver
        diagramma.Crosshair.AxisTooltip.Border.Width = 1
        diagramma.Crosshair.AxisTooltip.Interior = New Syncfusion.Drawing.BrushInfo(Drawing.Color.WhiteSmoke)

        diagramma.Crosshair.Line.Color = Color.Gray
        diagramma.Crosshair.Line.Width = 1
        diagramma.Series.Clear()
        diagramma.PrimaryXAxis.Labels.Clear()
        diagramma.PrimaryYAxis.Labels.Clear()
        diagramma.PrimaryXAxis.Title = "Temperatura esterna °C"
        diagramma.PrimaryYAxis.Title = "Potenza [kW]"

        GraficiInit(diagramma)


        'GRAFICO DELLA FIRMA ENERGETICA DI PROGETTO
        Dim bpRis_max As Double, qiRis_max As Double, biRis_max As Double, ftRis_max As Double
        ' Heating fit over every heating hour in the window, with no limits applied.
        dammiEquazioneOrario(bpRis_max, biRis_max, True)

        Dim bpRis_limita As Double, qiRis_limita As Double, biRis_limita As Double, ftRis_limita As Double
        ' The second heating fit, with limita True, runs only when a limit is enabled. Otherwise
        ' its coefficients stay 0 and its line is skipped below.
        If chkH_LimT.Checked OrElse chkH_LimP.Checked Then
            dammiEquazioneOrario(bpRis_limita, biRis_limita, True, True)
        End If

        Dim bpRaff As Double, qiRaff As Double, biRaff As Double, ftRaff As Double
        ' Cooling fit over the hours with negative FiHC_nd, taken as positive power.
        dammiEquazioneOrario(bpRaff, biRaff, False)

        Dim bp_r As Double, qi_r As Double, bi_r As Double, ft_r As Double, a_r As Double
        Dim pendenza_r As Double, bl_r As Double, bm_r As Double
        Dim ore As Integer
        Dim potenzaMedia As Double
        Dim temperatura As Single


        Dim firmaMax As New Syncfusion.Windows.Forms.Chart.ChartSeries
        ' A zero slope means there is no fit and would also make the zero crossing divide by zero.
        ' The line runs from the design point at TRif (P = slope·TRif + intercept) to the
        ' temperature where power reaches 0, which is −intercept/slope. With P = 10 − t and TRif =
        ' −5, that is (−5, 15) to (10, 0).
        If biRis_max <> 0 Then
            Dim punto1 As New WW.Math.Point2D(clGlobal.prog.istanzaComune.TRif, biRis_max * clGlobal.prog.istanzaComune.TRif + bpRis_max)
            Dim punto2 As New WW.Math.Point2D(-bpRis_max / biRis_max, 0)

            firmaMax.Name = "FIRMA DI PROGETTO RISCALDAMENTO"
            firmaMax.PointsToolTipFormat = "{0}"
            firmaMax.Style.Border.Width = 5
            firmaMax.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            firmaMax.Text = firmaMax.Name
            firmaMax.Points.Add(punto1.X, punto1.Y)
            firmaMax.Points.Add(punto2.X, punto2.Y)

            firmaMax.Style.Interior = brushH
            ' When the limited fit is also drawn, the full fit turns dashed so the solid limited
            ' line stands apart.
            If chkH_LimT.Checked OrElse chkH_LimP.Checked Then
                firmaMax.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
            Else
                firmaMax.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            End If

            ' Styles(0) and Styles(1) refer to the two points already added, so the points must
            ' exist before the labels are styled. The design point shows power and temperature;
            ' the zero crossing shows temperature only.
            diagramma.Series.Add(firmaMax)

            'Testo del punto
            firmaMax.Styles(0).DisplayText = True
            firmaMax.Styles(0).TextColor = Color.Black
            firmaMax.Styles(0).Text = String.Format(punto1.Y.ToString("N2") & "kW ;" & punto1.X.ToString("N1") & "°C")
            firmaMax.Styles(0).DrawTextShape = True
            firmaMax.Styles(0).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Left

            'Testo del punto
            firmaMax.Styles(1).DisplayText = True
            firmaMax.Styles(1).TextColor = Color.Black
            firmaMax.Styles(1).Text = String.Format(punto2.X.ToString("N1") & "°C")
            firmaMax.Styles(1).DrawTextShape = True
            firmaMax.Styles(1).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Down
        End If
        '------------------------------------------------------------
        If biRis_limita <> 0 AndAlso (chkH_LimT.Checked OrElse chkH_LimP.Checked) Then
            ' Built like the full heating line, but from the limited fit, always solid and without
            ' point labels.
            Dim punto1 As New WW.Math.Point2D(clGlobal.prog.istanzaComune.TRif, biRis_limita * clGlobal.prog.istanzaComune.TRif + bpRis_limita)
            Dim punto2 As New WW.Math.Point2D(-bpRis_limita / biRis_limita, 0)

            firmaMax = New Syncfusion.Windows.Forms.Chart.ChartSeries
            firmaMax.Name = "FIRMA DI PROGETTO RISCALDAMENTO LIMITATA"
            firmaMax.PointsToolTipFormat = "{0}"
            firmaMax.Style.Border.Width = 5
            firmaMax.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            firmaMax.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            firmaMax.Text = firmaMax.Name
            firmaMax.Points.Add(punto1.X, punto1.Y)
            firmaMax.Points.Add(punto2.X, punto2.Y)

            firmaMax.Style.Interior = brushH
            diagramma.Series.Add(firmaMax)
        End If

        ' Cooling line from its design point at TMax_Estiva_2013 to its zero-power crossing. Its
        ' design label sits above the point rather than to its left.
        If biRaff <> 0 Then
            Dim punto2 As New WW.Math.Point2D(-bpRaff / biRaff, 0)
            Dim punto1 As New WW.Math.Point2D(clGlobal.prog.istanzaComune.TMax_Estiva_2013, biRaff * clGlobal.prog.istanzaComune.TMax_Estiva_2013 + bpRaff)

            Dim firmaCooling As New Syncfusion.Windows.Forms.Chart.ChartSeries
            firmaCooling.Name = "FIRMA DI PROGETTO RAFFRESCAMENTO"
            firmaCooling.PointsToolTipFormat = "{0}"
            firmaCooling.Style.Border.Width = 5
            firmaCooling.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
            firmaCooling.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
            firmaCooling.Text = firmaCooling.Name
            firmaCooling.Points.Add(punto1.X, punto1.Y)
            firmaCooling.Points.Add(punto2.X, punto2.Y)
            firmaCooling.Style.Interior = brushC
            'Testo del punto
            firmaCooling.Styles(0).DisplayText = True
            firmaCooling.Styles(0).TextColor = Color.Black
            firmaCooling.Styles(0).Text = String.Format(punto1.Y.ToString("N2") & "kW ;" & punto1.X.ToString("N1") & "°C")
            firmaCooling.Styles(0).DrawTextShape = True
            firmaCooling.Styles(0).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Up

            'Testo del punto
            firmaCooling.Styles(1).DisplayText = True
            firmaCooling.Styles(1).TextColor = Color.Black
            firmaCooling.Styles(1).Text = String.Format(punto2.X.ToString("N1") & "°C")
            firmaCooling.Styles(1).DrawTextShape = True
            firmaCooling.Styles(1).TextOrientation = Syncfusion.Windows.Forms.Chart.ChartTextOrientation.Down
            diagramma.Series.Add(firmaCooling)
        End If

        '########################################################################
        'Disegno i punti della possibile firma
        Dim ListaOreR As List(Of Integer) = Nothing
        Dim ListaOreC As List(Of Integer) = Nothing
        Dim listaTestR As List(Of Double) = Nothing
        Dim listaTestC As List(Of Double) = Nothing
        ' The hourly lists are fetched again for the clouds, always unfiltered, so hours excluded
        ' by the limits still appear as points.
        Dim ListaFiHC_R As List(Of Double) = GetFirmaDiProgettoOrario(True, ListaOreR, listaTestR)
        Dim ListaFiHC_C As List(Of Double) = GetFirmaDiProgettoOrario(False, ListaOreC, listaTestC)

        ' 2×2 symbols suit the dense hourly clouds; the measured consumption points later use 4×4.
        Dim imgSize As New Size(2, 2)
        Dim puntiRiscaldamento As New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim puntiRiscaldamentoMinMax As New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim puntiRaffrescamento As New Syncfusion.Windows.Forms.Chart.ChartSeries
        Dim puntiRaffrescamentoMinMax As New Syncfusion.Windows.Forms.Chart.ChartSeries

        puntiRiscaldamento.Name = "RISCALDAMENTO"
        puntiRiscaldamento.PointsToolTipFormat = "{0}"
        puntiRiscaldamento.Style.Border.Width = 3
        puntiRiscaldamento.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        puntiRiscaldamento.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        puntiRiscaldamento.Text = puntiRiscaldamento.Name
        puntiRiscaldamento.Style.Interior = brushH2

        ' These collect the X extent from the heating hours and the consumption periods only; the
        ' cooling points do not update them.
        Dim minPunto As Single = Single.MaxValue
        Dim maxPunto As Single = Single.MinValue
        Dim sym As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
        sym.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Triangle
        sym.Color = brushH2.ForeColor
        sym.Border.Color = brushH2.ForeColor
        sym.Border.Width = 2
        sym.Size = imgSize
        puntiRiscaldamento.Style.Symbol = sym


        'Grafico max-min
        '---------------------------------------------------------
        puntiRiscaldamentoMinMax.Name = "RISCALDAMENTO MAX-MIN"
        puntiRiscaldamentoMinMax.PointsToolTipFormat = "{0}"
        puntiRiscaldamentoMinMax.Style.Border.Width = 5
        puntiRiscaldamentoMinMax.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        puntiRiscaldamentoMinMax.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        puntiRiscaldamentoMinMax.Text = puntiRiscaldamentoMinMax.Name
        puntiRiscaldamentoMinMax.Style.Interior = brushH

        sym = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
        sym.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Triangle
        sym.Color = brushH.ForeColor
        sym.Border.Color = brushH.ForeColor
        sym.Border.Width = 4
        sym.Size = imgSize
        puntiRiscaldamentoMinMax.Style.Symbol = sym

        ' For each distinct temperature these keep the highest and lowest hourly power, so the
        ' max-min series shows two points per temperature.
        Dim dictionaryMax As New Dictionary(Of Double, Double)
        Dim dictionaryMin As New Dictionary(Of Double, Double)

        For j = 0 To ListaFiHC_R.Count - 1
            If ListaFiHC_R(j) = 0 Then Continue For
            temperatura = listaTestR(j)
            ' Rounding to three decimals makes near-equal temperatures share one key. Example:
            ' 4.0004 and 3.9996 both become 4.000.
            temperatura = Math.Round(temperatura, 3)

            minPunto = Math.Min(minPunto, temperatura)
            maxPunto = Math.Max(maxPunto, temperatura)
            ' Each kept entry covers one hour, so this is that hour's power in kW.
            If ListaOreR(j) <> 0 Then
                potenzaMedia = ListaFiHC_R(j) / 1000 / ListaOreR(j)
            End If
            puntiRiscaldamento.Points.Add(temperatura, potenzaMedia)


            ' The first time a temperature appears, both dictionaries are seeded with the current
            ' power, and the Max and Min lines leave it unchanged. Later hours at that temperature
            ' widen the range.
            If Not dictionaryMax.ContainsKey(temperatura) Then dictionaryMax.Add(temperatura, potenzaMedia)
            dictionaryMax(temperatura) = Math.Max(potenzaMedia, dictionaryMax(temperatura))

            If Not dictionaryMin.ContainsKey(temperatura) Then dictionaryMin.Add(temperatura, potenzaMedia)
            dictionaryMin(temperatura) = Math.Min(potenzaMedia, dictionaryMin(temperatura))

        Next


        ' Both dictionaries always receive the same keys, so dictionaryMin can be indexed with
        ' each key of dictionaryMax.
        For Each coppia As KeyValuePair(Of Double, Double) In dictionaryMax
            temperatura = coppia.Key
            potenzaMedia = dictionaryMax(temperatura)
            puntiRiscaldamentoMinMax.Points.Add(temperatura, potenzaMedia)
            potenzaMedia = dictionaryMin(temperatura)
            puntiRiscaldamentoMinMax.Points.Add(temperatura, potenzaMedia)
        Next

        '********************** RAFFRESCAMENTO
        '---------------------------------------------------------------------------------------

        Dim sym2 As New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
        sym2.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.InvertedTriangle
        sym2.Color = brushC2.ForeColor
        sym2.Border.Color = brushC2.ForeColor
        sym2.Border.Width = 2
        sym2.Size = imgSize

        puntiRaffrescamento.Name = "RAFFRESCAMENTO"
        puntiRaffrescamento.PointsToolTipFormat = "{0}"
        puntiRaffrescamento.Style.Border.Width = 3
        puntiRaffrescamento.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        puntiRaffrescamento.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        puntiRaffrescamento.Text = puntiRaffrescamento.Name
        puntiRaffrescamento.Style.Interior = brushC2
        puntiRaffrescamento.Style.Symbol = sym2

        'Grafico raffrescamento max-min
        '---------------------------------------------------------

        sym2 = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
        sym2.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.InvertedTriangle
        sym2.Color = brushC.ForeColor
        sym2.Border.Color = brushC.ForeColor
        sym2.Border.Width = 4
        sym2.Size = imgSize

        puntiRaffrescamentoMinMax.Name = "RAFFRESCAMENTO MAX-MIN"
        puntiRaffrescamentoMinMax.PointsToolTipFormat = "{0}"
        puntiRaffrescamentoMinMax.Style.Border.Width = 5
        puntiRaffrescamentoMinMax.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        puntiRaffrescamentoMinMax.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
        puntiRaffrescamentoMinMax.Text = puntiRaffrescamentoMinMax.Name
        ' The cooling max-min series takes its Interior from the heating brush, while its symbol
        ' uses the cooling colour.
        puntiRaffrescamentoMinMax.Style.Interior = brushH
        puntiRaffrescamentoMinMax.Style.Symbol = sym2
        '---------------------------------------------------------
        dictionaryMax = New Dictionary(Of Double, Double)
        dictionaryMin = New Dictionary(Of Double, Double)
        ' Same processing as for heating, except that temperatures are not rounded, so only
        ' exactly equal values share a key.
        For j = 0 To ListaFiHC_C.Count - 1
            If ListaFiHC_C(j) = 0 Then Continue For
            If ListaOreC(j) <> 0 Then
                potenzaMedia = ListaFiHC_C(j) / 1000 / ListaOreC(j)
            End If
            temperatura = listaTestC(j)
            puntiRaffrescamento.Points.Add(temperatura, potenzaMedia)

            If Not dictionaryMax.ContainsKey(temperatura) Then dictionaryMax.Add(temperatura, potenzaMedia)
            dictionaryMax(temperatura) = Math.Max(potenzaMedia, dictionaryMax(temperatura))

            If Not dictionaryMin.ContainsKey(temperatura) Then dictionaryMin.Add(temperatura, potenzaMedia)
            dictionaryMin(temperatura) = Math.Min(potenzaMedia, dictionaryMin(temperatura))
        Next


        For Each coppia As KeyValuePair(Of Double, Double) In dictionaryMax
            temperatura = coppia.Key
            potenzaMedia = dictionaryMax(temperatura)
            puntiRaffrescamentoMinMax.Points.Add(temperatura, potenzaMedia)
            potenzaMedia = dictionaryMin(temperatura)
            puntiRaffrescamentoMinMax.Points.Add(temperatura, potenzaMedia)
        Next

        ' The X extent always reaches at least 20 and goes down to at least TRif, even when no
        ' point lies there.
        If maxPunto < 20 Then maxPunto = 20
        If minPunto > clGlobal.prog.istanzaComune.TRif Then minPunto = clGlobal.prog.istanzaComune.TRif
        bl_r /= ore
        bm_r /= ore
        diagramma.Series.Add(puntiRiscaldamento)
        diagramma.Series.Add(puntiRiscaldamentoMinMax)
        diagramma.Series.Add(puntiRaffrescamento)
        diagramma.Series.Add(puntiRaffrescamentoMinMax)
        Dim consumi As Archivi.DIAGNOSI.clConsumi
        ' Measured consumption comes from the diagnosis in diagnosis mode and from the building
        ' otherwise. The block is skipped when that collection is Nothing or empty.
        If chiamatoDaDiagnosi Then
            consumi = pDiagnosi.Consumi
        Else
            consumi = clGlobal.edificio.Consumi
        End If
        If Not consumi Is Nothing AndAlso consumi.Count > 0 Then
            Dim Anni As New List(Of Integer)
            For i = 0 To consumi.Count - 1
                ' Years are keyed on each period's end date (Al), in order of first appearance. A
                ' year is included only if at least one of its periods has positive energy.
                If Not Anni.Contains(consumi(i).Al.Year) AndAlso consumi(i).EnergiaConsumata > 0 Then
                    Anni.Add(consumi(i).Al.Year)
                End If
            Next
            imgSize = New Size(4, 4)
            Dim cont As Integer
            For Each anno In Anni
                ' cont picks the brush and, once incremented, the symbol shape in the Select
                ' below. The first year gets colori(0) and a square; the sixth gets colori(5) and
                ' a pentagon.
                Dim bColor = colori(cont)
                cont += 1
                ' The sums restart for each year, so each year's fit uses only that year's
                ' periods.
                bp_r = 0
                qi_r = 0
                bi_r = 0
                ft_r = 0

                bl_r = 0
                bm_r = 0
                ore = 0

                Dim firmaCal As New Syncfusion.Windows.Forms.Chart.ChartSeries
                firmaCal.Name = anno.ToString
                firmaCal.PointsToolTipFormat = anno & ": {4} kWh/m²"
                firmaCal.Style.Interior = bColor
                firmaCal.Style.Symbol = New Syncfusion.Windows.Forms.Chart.ChartSymbolInfo
                firmaCal.Style.Symbol.Color = bColor.BackColor
                firmaCal.Style.Symbol.Border.Color = bColor.BackColor
                firmaCal.Style.Symbol.Border.Width = 2
                firmaCal.Style.Symbol.Size = imgSize
                firmaCal.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                firmaCal.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Scatter
                firmaCal.Text = firmaCal.Name
                firmaCal.Style.Border.Width = 2
                Select Case cont
                    Case 1
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Square
                    Case 2
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Triangle
                    Case 3
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.StarOfDavid
                    Case 4
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.RoundedRectangle
                    Case 5
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.InvertedTriangle
                    Case 6
                        firmaCal.Style.Symbol.Shape = Syncfusion.Windows.Forms.Chart.ChartSymbolShape.Pentagon
                End Select

                diagramma.Series.Add(firmaCal)
                For j = 0 To consumi.Count - 1
                    If consumi(j).Al.Year <> anno Then Continue For
                    temperatura = consumi(j).TempMedia
                    ' Period hours are the inclusive day count times the daily hours. Example: Dal
                    ' 1 January, Al 31 January and Ore 10 give 31·10 = 310 hours. With
                    ' EnergiaConsumata 6200, the average per hour is 20.
                    Dim oreConsumo As Integer = DateDiff(DateInterval.Day, consumi(j).Dal, consumi(j).Al) + 1
                    oreConsumo = oreConsumo * consumi(j).Ore
                    potenzaMedia = consumi(j).EnergiaConsumata / oreConsumo
                    firmaCal.Points.Add(temperatura, potenzaMedia)

                    bp_r += temperatura * potenzaMedia
                    qi_r += temperatura
                    bi_r += potenzaMedia
                    ft_r += temperatura ^ 2

                    bl_r += temperatura
                    bm_r += potenzaMedia
                    ore += 1
                    minPunto = Math.Min(minPunto, temperatura)
                    maxPunto = Math.Max(maxPunto, temperatura)
                Next

                ' Least-squares slope over the year's periods, with intercept mean(P) −
                ' slope·mean(t); this matches the closed form in dammiEquazioneOrario. Example:
                ' periods (0, 10) and (10, 0) give means 5 and 5, a slope of −1, and a_r = 5 −
                ' (−1)·5 = 10.
                If firmaCal.Points.Count > 0 Then
                    bl_r /= ore
                    bm_r /= ore
                    Dim delta_tiq As Double = ore * ft_r - qi_r ^ 2
                    If delta_tiq <> 0 Then
                        pendenza_r = (ore * bp_r - qi_r * bi_r) / delta_tiq
                    End If
                    a_r = bm_r - pendenza_r * bl_r

                    Dim firmaRe As New Syncfusion.Windows.Forms.Chart.ChartSeries
                    firmaRe.Name = anno.ToString & " FIRMA REALE"
                    firmaRe.PointsToolTipFormat = "{0}"
                    firmaRe.Style.Border.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                    firmaRe.Type = Syncfusion.Windows.Forms.Chart.ChartSeriesType.Line
                    firmaRe.Text = firmaRe.Name
                    firmaRe.Style.Border.Width = 4

                    ' The fitted line gets one point per period, at that period's mean temperature
                    ' on the regression line.
                    For j = 0 To consumi.Count - 1
                        If consumi(j).Al.Year <> anno Then Continue For
                        temperatura = consumi(j).TempMedia
                        If consumi(j).Al.Year <> anno Then Continue For
                        firmaRe.Points.Add(consumi(j).TempMedia, a_r + pendenza_r * consumi(j).TempMedia)
                        firmaRe.Style.Interior = bColor
                    Next

                    ' The zero-power crossing −a_r/pendenza_r is appended only when it is
                    ' positive, extending the line to where demand reaches zero.
                    If pendenza_r <> 0 Then
                        If -a_r / pendenza_r > 0 Then
                            firmaRe.Points.Add(-a_r / pendenza_r, 0)
                            firmaRe.Style.Interior = bColor
                        End If
                    End If

                    ' A line needs two points, so a year with one period and no positive crossing
                    ' shows only its scatter point.
                    If firmaRe.Points.Count > 1 Then
                        diagramma.Series.Add(firmaRe)
                    End If
                End If
            Next
        End If


        ' The X axis spans the collected temperatures with a margin of 1 on each side. It is
        ' stretched to TMax_Estiva_2013 + 1 when that lies beyond, so the cooling design point
        ' stays in view.
        diagramma.PrimaryXAxis.Range.Min = minPunto - 1
        diagramma.PrimaryXAxis.Range.Max = maxPunto + 1

        If maxPunto < clGlobal.prog.istanzaComune.TMax_Estiva_2013 Then
            diagramma.PrimaryXAxis.Range.Max = clGlobal.prog.istanzaComune.TMax_Estiva_2013 + 1
        End If

        diagramma.Redraw(True)
        diagramma.Refresh()

    End Sub

    ''' <summary>
    ''' Styling applied on every rebuild: XY zoom with reset on double click, tooltips, axis fonts
    ''' and grids, 5-unit intervals, Y starting at 0, the upper-case title and a legend docked on
    ''' the right. Legend.Alignment is assigned twice, and the later value, Near, is kept. It
    ''' touches only the chart passed in, not instance state.
    ''' </summary>
    Private Shared Sub GraficiInit(ByVal diagramma As Syncfusion.Windows.Forms.Chart.ChartControl)
        On Error Resume Next

        diagramma.EnableXZooming = True
        diagramma.EnableYZooming = True
        diagramma.ShowToolTips = True
        diagramma.ZoomType = Syncfusion.Windows.Forms.Chart.ZoomType.ZoomXY
        diagramma.ResetOnDoubleClick = True
        diagramma.ImprovePerformance = True

        diagramma.PrimaryXAxis.ForeColor = Color.Black
        diagramma.PrimaryXAxis.Font = Strumenti.Programma.fontNuovo
        diagramma.PrimaryXAxis.LineType.DashStyle = Drawing2D.DashStyle.Solid
        diagramma.PrimaryXAxis.LineType.ForeColor = Color.Silver
        diagramma.PrimaryXAxis.TickLabelsDrawingMode = Syncfusion.Windows.Forms.Chart.ChartAxisTickLabelDrawingMode.AutomaticMode
        diagramma.PrimaryXAxis.GridLineType.DashStyle = Drawing2D.DashStyle.Solid
        diagramma.PrimaryXAxis.GridLineType.ForeColor = Color.FromArgb(255, 230, 230, 230)
        diagramma.PrimaryXAxis.DrawMinorGrid = True
        diagramma.PrimaryXAxis.Range.Interval = 5
        diagramma.PrimaryXAxis.SmallTicksPerInterval = 1
        diagramma.PrimaryXAxis.PreferZero = True
        diagramma.PrimaryXAxis.MinorGridLineType.DashStyle = Drawing2D.DashStyle.Dot
        diagramma.PrimaryXAxis.MinorGridLineType.Width = 1
        diagramma.PrimaryXAxis.MinorGridLineType.ForeColor = Color.FromArgb(255, 230, 230, 230)
        diagramma.PrimaryXAxis.Format = "#,##0"
        diagramma.PrimaryYAxis.DrawMinorGrid = False
        diagramma.PrimaryYAxis.Range.Interval = 5
        diagramma.PrimaryYAxis.Range.Min = 0
        diagramma.PrimaryYAxis.RangeType = Syncfusion.Windows.Forms.Chart.ChartAxisRangeType.Auto
        diagramma.PrimaryYAxis.Format = "#,##0.00"
        diagramma.PrimaryYAxis.Font = Strumenti.Programma.fontNuovo
        diagramma.PrimaryYAxis.GridLineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        diagramma.PrimaryYAxis.GridLineType.ForeColor = Color.FromArgb(255, 230, 230, 230)
        diagramma.PrimaryYAxis.ForeColor = Color.Black
        diagramma.PrimaryYAxis.LineType.ForeColor = Drawing.Color.Silver
        diagramma.PrimaryYAxis.LineType.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid

        diagramma.Text = My.Resources.Firma_energetica.ToUpper

        diagramma.Titles(0).Margin = 0

        diagramma.Titles(0).Font = Strumenti.Programma.fontNuovo
        diagramma.Titles(0).ForeColor = Drawing.Color.Black

        diagramma.Legend.Font = Strumenti.Programma.fontNuovo
        diagramma.Legend.Alignment = Syncfusion.Windows.Forms.Chart.ChartAlignment.Center
        diagramma.Legend.Position = Syncfusion.Windows.Forms.Chart.ChartDock.Right
        diagramma.Legend.Alignment = Syncfusion.Windows.Forms.Chart.ChartAlignment.Near
        diagramma.Legend.Visible = True
    End Sub

    ''' <summary>
    ''' Returns, for each hour in the window, the heating power (riscRaff True, positive FiHC_nd) or
    ''' cooling power (riscRaff False, absolute value of negative FiHC_nd), or 0 when there is no
    ''' such demand. listaOre gets 1 or 0 and listaTest the outdoor temperature, index by index.
    ''' With limita True, heating hours below the temperature limit or above the power limit are
    ''' dropped from all three lists. Without limita it fills the statistic labels and both tables;
    ''' with limita it shows the excluded-hour count.
    ''' </summary>
    Private Function GetFirmaDiProgettoOrario(ByVal riscRaff As Boolean, ByRef listaOre As List(Of Integer), ByRef listaTest As List(Of Double), Optional ByVal limita As Boolean = False, Optional ByVal correlazione As Single = 0) As List(Of Double)
        On Error Resume Next
        Dim Result As New List(Of Double)
        ' The output lists are always replaced, so callers get empty lists, not Nothing, when the
        ' engine has no output.
        listaOre = New List(Of Integer)
        listaTest = New List(Of Double)
        If IsNothing(MotoreOrario) OrElse IsNothing(MotoreOrario.output_t) Then Return Result

        Dim da As Integer, a As Integer
        CalcolaDa_A(da, a)

        Dim fiHC As Double = 0 'valore orario del fihc
        Dim ore As Integer = 0
        Dim HLimitatoPerTepOTepP As Integer

        'Dati hc
        Dim maxR As Double = Double.MinValue
        Dim maxT_r As Double = Double.MinValue
        Dim minC As Double = Double.MaxValue
        Dim numR As Integer
        Dim numC As Integer
        Dim sumWH As Integer
        Dim sumT_r As Integer
        Dim sumWC As Integer

        ' The power limit is typed in kW and compared with FiHC_nd, so it is multiplied by 1000
        ' into engine units.
        Dim potenzaMassima As Single = CSng(txtLimH_P.Value)
        potenzaMassima *= 1000

        Dim maxWH_i As Single
        Dim maxWC_i As Single
        Dim numWH_i As Single

        Dim passoH As Double, passoC As Double
        Dim sogliaH1 As Double, sogliaH2 As Double, sogliaH3 As Double
        Dim sogliaC1 As Double, sogliaC2 As Double, sogliaC3 As Double
        Dim cQCq As Double
        Dim sqP As Single, sqT As Single

        Dim contCT As Integer, num_raff As Integer

        For giorni = da To a
            ore = 0
            fiHC = 0
            If riscRaff Then
                If MotoreOrario.output_t(giorni).FiHC_nd > 0 Then
                    ' Excluded hours skip the rest of this pass. They add no list entry and also
                    ' stay out of maxR, maxT_r, numR, sumWH and sumT_r.
                    If limita Then
                        If chkH_LimT.Checked Then
                            If MotoreOrario.climate(giorni).tetae_air < CDbl(txtLimH_T.Value) Then
                                HLimitatoPerTepOTepP += 1
                                Continue For
                            End If
                        End If

                        If chkH_LimP.Checked Then
                            If MotoreOrario.output_t(giorni).FiHC_nd > potenzaMassima Then
                                HLimitatoPerTepOTepP += 1
                                Continue For
                            End If
                        End If
                    End If

                    fiHC += MotoreOrario.output_t(giorni).FiHC_nd
                    ore += 1
                End If
            Else
                If MotoreOrario.output_t(giorni).FiHC_nd < 0 Then
                    fiHC += Math.Abs(MotoreOrario.output_t(giorni).FiHC_nd)
                    ore += 1
                End If
            End If

            ' These statistics use the raw sign of FiHC_nd whatever riscRaff is. Positive hours
            ' feed the heating peak, count and sums; negative hours feed the cooling minimum,
            ' count and sum.
            If MotoreOrario.output_t(giorni).FiHC_nd > 0 Then
                maxR = Math.Max(maxR, MotoreOrario.output_t(giorni).FiHC_nd)
                maxT_r = Math.Max(maxT_r, MotoreOrario.climate(giorni).tetae_air)
                numR += 1
                sumWH += MotoreOrario.output_t(giorni).FiHC_nd
                sumT_r += MotoreOrario.climate(giorni).tetae_air
            End If
            If MotoreOrario.output_t(giorni).FiHC_nd < 0 Then
                minC = Math.Min(minC, MotoreOrario.output_t(giorni).FiHC_nd)
                numC += 1
                sumWC += MotoreOrario.output_t(giorni).FiHC_nd
            End If

            ' All three lists are appended together, so one index refers to the same hour in each.
            Result.Add(fiHC)
            listaOre.Add(ore)
            listaTest.Add(MotoreOrario.climate(giorni).tetae_air)
        Next

        ' Untouched extremes mean there were no heating or cooling hours, so they fall back to 0
        ' for the step selection and the labels.
        If maxR = Double.MinValue Then maxR = 0
        If minC = Double.MaxValue Then minC = 0



        ' Means over the kept heating hours: maxWH_i is the mean heating power and numWH_i the
        ' mean outdoor temperature. maxWC_i is the mean cooling power as a positive number.
        If numR > 0 Then
            maxWH_i = sumWH / numR
            numWH_i = sumT_r / numR
        End If

        If numC > 0 Then
            maxWC_i = Math.Abs(sumWC / numC)
        End If

        ' The step for the three heating thresholds is chosen from the peak. Example: maxR = 3000
        ' falls in the 1000–5000 band, so passoH = 500. The thresholds are then 2500, 2000 and
        ' 1500, shown later as 2.50, 2.00 and 1.50 kW.
        Select Case True
            Case maxR <= 200
                passoH = 20
            Case maxR > 200 And maxR <= 400
                passoH = 50
            Case maxR > 400 And maxR < 1000
                passoH = 200
            Case maxR >= 1000 And maxR < 5000
                passoH = 500
            Case maxR >= 5000 And maxR < 10000
                passoH = 1000
            Case Else
                passoH = 2500
        End Select

        ' The same bands apply to cooling, based on the absolute value of the most negative hour.
        Select Case True
            Case Math.Abs(minC) <= 200
                passoC = 20
            Case Math.Abs(minC) > 200 And Math.Abs(minC) <= 400
                passoC = 50
            Case Math.Abs(minC) > 400 And Math.Abs(minC) < 1000
                passoC = 200
            Case Math.Abs(minC) >= 1000 And Math.Abs(minC) < 5000
                passoC = 500
            Case Math.Abs(minC) >= 5000 And Math.Abs(minC) < 10000
                passoC = 1000
            Case Else
                passoC = 2500
        End Select

        sogliaH1 = maxR - passoH
        sogliaH2 = maxR - passoH * 2
        sogliaH3 = maxR - passoH * 3
        sogliaC1 = Math.Abs(minC) - passoC
        sogliaC2 = Math.Abs(minC) - passoC * 2
        sogliaC3 = Math.Abs(minC) - passoC * 3
        ' Thresholds are clamped at 0 when the peak is smaller than the multiples of the step.
        If sogliaH1 < 0 Then sogliaH1 = 0
        If sogliaH2 < 0 Then sogliaH2 = 0
        If sogliaH3 < 0 Then sogliaH3 = 0
        If sogliaC1 < 0 Then sogliaC1 = 0
        If sogliaC2 < 0 Then sogliaC2 = 0
        If sogliaC3 < 0 Then sogliaC3 = 0

        ' Slots 0 to 2 count the hours above thresholds 1 to 3; the last slot is not filled.
        Dim contH(3) As Single
        Dim contC(3) As Single

        '##########################
        'Calcolo correlazione lineare del riscaldamento
        correlazione = 0
        ' Second pass over every hour in the window, without the limita filter. It counts the
        ' heating hours above each threshold and the cooling hours above the cooling thresholds.
        ' It also sums the Pearson terms for hourly heating power against outdoor temperature,
        ' taken around the means. correlazione is a ByVal parameter reset here, so the result
        ' reaches only lblHCorrelazione.
        For giorni = da To a
            If MotoreOrario.output_t(giorni).FiHC_nd > 0 Then
                If MotoreOrario.output_t(giorni).FiHC_nd > sogliaH1 Then contH(0) += 1
                If MotoreOrario.output_t(giorni).FiHC_nd > sogliaH2 Then contH(1) += 1
                If MotoreOrario.output_t(giorni).FiHC_nd > sogliaH3 Then contH(2) += 1

                contCT += 1
                correlazione += (MotoreOrario.output_t(giorni).FiHC_nd - maxWH_i) * (MotoreOrario.climate(giorni).tetae_air - numWH_i)
                sqP += (MotoreOrario.output_t(giorni).FiHC_nd - maxWH_i) ^ 2
                sqT += (MotoreOrario.climate(giorni).tetae_air - numWH_i) ^ 2

            ElseIf MotoreOrario.output_t(giorni).FiHC_nd < 0 Then
                cQCq = Math.Abs(MotoreOrario.output_t(giorni).FiHC_nd)
                If cQCq > sogliaC1 Then contC(0) += 1
                If cQCq > sogliaC2 Then contC(1) += 1
                If cQCq > sogliaC3 Then contC(2) += 1
                num_raff += 1
            End If
        Next

        ' R = Σ(dP·dT) / (√ΣdP² · √ΣdT²), where dP and dT are deviations from the mean power and
        ' mean temperature.
        If sqP <> 0 OrElse sqT <> 0 Then
            sqP = Math.Sqrt(sqP)
            sqT = Math.Sqrt(sqT)
            correlazione /= (sqP * sqT)
        End If

        '##########################
        sogliaH1 /= 1000
        ' From here the thresholds, peaks and sums are scaled to kW for display.
        sogliaH2 /= 1000
        sogliaH3 /= 1000
        sogliaC1 /= 1000
        sogliaC2 /= 1000
        sogliaC3 /= 1000
        sogliaC1 = Math.Abs(sogliaC1)
        sogliaC2 = Math.Abs(sogliaC2)
        sogliaC3 = Math.Abs(sogliaC3)

        maxR /= 1000
        minC /= 1000
        minC = Math.Abs(minC)

        sumWH /= 1000
        sumWC /= 1000


        If Not limita Then 'Se limita=true sono ramo skippato per tep o tpe e non mi interessa fare i calcoli su quel ciclo
            '##############################################################

            Dim tabRis As New cl_tabella

            ' The means are converted to kW as well. PanelStat_H and PanelStat_C are shown only
            ' when the matching peak is above 0.
            maxWH_i /= 1000
            maxWC_i /= 1000

            lblHMax.Text = String.Format("Pmax = {0} kW", maxR.ToString("N2"))
            lblHMedia.Text = String.Format("Pmedia = {0} kW", maxWH_i.ToString("N2"))
            lblHCorrelazione.Text = String.Format("R = {0}", correlazione.ToString("N2"))

            lblCMax.Text = String.Format("Pmax = {0} kW", minC.ToString("N2"))
            lblCMedia.Text = String.Format("Pmedia = {0} kW", maxWC_i.ToString("N2"))

            PanelStat.Visible = True

            PanelStat_H.Visible = maxR > 0
            PanelStat_C.Visible = minC > 0


            ' Rows bind to the grid in property order (testo, ore, percentuale). Percentages are
            ' relative to contCT, the number of heating hours. Example: 438 of 2190 hours gives
            ' 20.0 %.
            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaH1.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contH(0).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contH(0) / contCT).ToString("N1"))

            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaH2.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contH(1).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contH(1) / contCT).ToString("N1"))

            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaH3.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contH(2).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contH(2) / contCT).ToString("N1"))

            TabellaRisultati(tabRis, DataGridViewX1)

            '###############################################
            tabRis = New cl_tabella

            ' Cooling percentages are relative to num_raff, the number of cooling hours in the
            ' window.
            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaC1.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contC(0).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contC(0) / num_raff).ToString("N1"))

            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaC2.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contC(1).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contC(1) / num_raff).ToString("N1"))

            tabRis.Add(New cl_tabella_Riga)
            tabRis(tabRis.Count - 1).testo = String.Format("P > {0}", sogliaC3.ToString("N2"))
            tabRis(tabRis.Count - 1).ore = String.Format("{0} h", contC(2).ToString("N0"))
            tabRis(tabRis.Count - 1).percentuale = String.Format("{0} %", (100 * contC(2) / num_raff).ToString("N1"))

            TabellaRisultati(tabRis, DataGridViewX2)

            Return Result
            '##################################################################################################

        Else
            ' numR counts only the heating hours that were kept, because excluded hours left the
            ' first pass before reaching it. Example: 100 excluded with numR = 900 shows 11.1 %.
            lblLimita.Text = String.Format("Ore escluse: {0} ({1} %)", HLimitatoPerTepOTepP.ToString(), (100 * HLimitatoPerTepOTepP / numR).ToString("N1"))
            lblLimita.Visible = chkH_LimP.Checked OrElse chkH_LimT.Checked
            Return Result
        End If
    End Function

    ''' <summary>
    ''' Binds a row list to a grid and styles it. Clearing DataSource first makes the grid rebuild
    ''' its columns for the new list. Columns(0) is testo (header kW), Columns(1) keeps the ore
    ''' property name, and Columns(2) is percentuale (header %).
    ''' </summary>
    Private Sub TabellaRisultati(ByVal Tabella As cl_tabella, ByVal dove As DevComponents.DotNetBar.Controls.DataGridViewX)
        On Error Resume Next

        dove.DataSource = Nothing
        dove.DataSource = Tabella
        dove.RowHeadersVisible = False
        dove.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dove.RowHeadersDefaultCellStyle.Font = Strumenti.Programma.fontNuovo
        Dim c As DataGridViewColumn
        For Each c In dove.Columns
            c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            c.DefaultCellStyle.SelectionBackColor = Color.White
        Next
        dove.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        dove.Columns(0).HeaderText = "kW"
        dove.Columns(2).HeaderText = "%"
        dove.HighlightSelectedColumnHeaders = False
        For Each r As DataGridViewRow In dove.Rows
            r.DefaultCellStyle.Font = Strumenti.Programma.fontNuovoItalic
        Next
        dove.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    End Sub


    ''' <summary>
    ''' Converts a date to an hour index counted from the date of climate(0): whole days between
    ''' them times 24, plus 23 for the last hour of that day. The time part of data is dropped
    ''' first. Example: with climate(0) on 1 January, 3 January gives 48, or 71 with fineGiorno.
    ''' </summary>
    Private Function dataToInteger(ByVal data As Date, ByVal fineGiorno As Boolean) As Integer
        On Error Resume Next
        Dim dataStart As New Date(MotoreOrario.climate(0).year, MotoreOrario.climate(0).month, MotoreOrario.climate(0).monthday)
        data = data.Date
        Dim num As Integer
        num = DateDiff(DateInterval.Day, dataStart, data)
        num = num * 24

        If fineGiorno Then num += 23
        Return num
    End Function

    ''' <summary>
    ''' Print flow, run only when frmStampaFirma returns OK. It saves the chart as a JPEG in the
    ''' temp folder and loads the template firmaenergetica.doc into TextControl1. It then fills the
    ''' application fields by their first parameter, adds a footer, and saves and opens
    ''' FirmaEnergetica.doc in the temp folder.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        Dim frmStampa As New frmStampaFirma

        If frmStampa.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim percorsoImmagine As String = IO.Path.Combine(pFolderTemp, "firmaenergetica.jpg")
            ChartControl1.SaveImage(percorsoImmagine)

            Dim lsS As New TXTextControl.LoadSettings
            lsS.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord Or TXTextControl.ApplicationFieldFormat.HighEdit Or TXTextControl.ApplicationFieldFormat.MSWordTXFormFields

            On Error Resume Next
            Dim stream As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "firmaenergetica.doc")
            TextControl1.Text = ""
            ' The text control is made visible but placed beyond the right edge of this control,
            ' out of view; it is hidden again at the end.
            TextControl1.Left = Me.Width + 20
            TextControl1.Visible = True
            ' Fields that start before this position lie outside the loaded template and are
            ' skipped.
            Dim startTxt As Integer = TextControl1.Selection.Start
            ' The stream type follows the template's extension; with this .doc template the MSWord
            ' branch runs.
            If stream.ToLower.EndsWith(".docx") Then
                TextControl1.Selection.Load(stream, TXTextControl.StreamType.WordprocessingML, lsS)
            Else
                TextControl1.Selection.Load(stream, TXTextControl.StreamType.MSWord, lsS)
            End If

            For Each campo As TXTextControl.ApplicationField In TextControl1.ApplicationFields
                If campo.Start < startTxt Then Continue For
                Select Case campo.Parameters(0).ToUpper
                    Case "INDIRIZZO"
                        ' The address comes from the diagnosis or the project, and CAP and
                        ' province are added only when they are not empty. The street number
                        ' always comes from clGlobal.prog.
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Indirizzo & clGlobal.prog.NCivico & ", " & IIf(pDiagnosi.CAP = "", "", pDiagnosi.CAP & " ") & pDiagnosi.Comune & IIf(pDiagnosi.Provincia = "", "", " (" & pDiagnosi.Provincia & ")")
                        Else
                            campo.Text = clGlobal.prog.Indirizzo & clGlobal.prog.NCivico & ", " & IIf(clGlobal.prog.istanzaComune.CAP = "", "", clGlobal.prog.istanzaComune.CAP & " ") & clGlobal.prog.Comune & IIf(clGlobal.prog.istanzaComune.Provincia = "", "", " (" & clGlobal.prog.istanzaComune.Provincia & ")")
                        End If

                    Case "PROGETTISTA"
                        campo.Text = frmStampa.StringaAnagrafica

                    Case "INDIRIZZOIMPIANTO"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Indirizzo & clGlobal.prog.NCivico
                        Else
                            campo.Text = clGlobal.prog.Indirizzo & clGlobal.prog.NCivico
                        End If
                    Case "COMUNE"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Comune
                        Else
                            campo.Text = clGlobal.prog.Comune
                        End If

                    Case "PROVINCIA"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Provincia
                        Else
                            campo.Text = clGlobal.prog.istanzaComune.Provincia
                        End If
                    Case "DATA"
                        campo.Text = DateTime.Now.ToShortDateString
                    Case "TIPOLOGIA"
                        campo.Text = pProgettoCorrente.TipologiaCostruttiva
                    Case "COMBUSTIBILE"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Consumi.Combustibile
                        Else
                            campo.Text = clGlobal.edificio.Consumi.Combustibile
                        End If
                    Case "METODOMISURA"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Consumi.MetodoLettura
                        Else
                            campo.Text = clGlobal.edificio.Consumi.MetodoLettura
                        End If
                    Case "TMEDIARILEVATA"
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Consumi.TMediaRilevata.ToString("N1")
                        Else
                            campo.Text = clGlobal.edificio.Consumi.TMediaRilevata.ToString("N1")
                        End If
                    ' The surface comes from the whole building when heating is centralized,
                    ' otherwise from the first unit, rounded to two decimals through the N2
                    ' string.
                    Case "SUTILE"
                        Dim sUtile As Double
                        If clGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                            sUtile = CDbl(clGlobal.edificio.Superficie_2013.ToString("N2"))
                        Else
                            sUtile = CDbl(clGlobal.edificio.UnitàImmobiliari(0).Superficie_2013.ToString("N2"))
                        End If

                        campo.Text = sUtile.ToString("N2")
                    Case "GRAFICOFIRMA".ToUpper
                        ' The image file is deleted after insertion, so only the first
                        ' GRAFICOFIRMA field gets the chart; later ones fail the Exists check.
                        If IO.File.Exists(percorsoImmagine) Then
                            TextControl1.Selection.Start = campo.Start
                            Dim img As Drawing.Image = Strumenti.Immagini.CaricaImmagine(percorsoImmagine)
                            Dim PageWidth = TextControl1.Sections.GetItem.Format.PageSize.Width
                            ' Scale percentage = 100 · 0.8 · (PageWidth · 0.0254) / (image width ·
                            ' 0.026458). Example: a 1000-pixel image gives 26.458, and if
                            ' PageWidth · 0.0254 is 21 the percentage is about 63.
                            Dim ImageWidth = (img.Width * 0.026458)
                            Dim Percent_Image = 100 * (0.8 * (PageWidth * 0.0254) / ImageWidth)
                            Strumenti.GestoreTxtControl.InserisciImmagine(TextControl1, percorsoImmagine, True, CInt(Percent_Image), CInt(Percent_Image))

                            System.IO.File.Delete(percorsoImmagine)
                            campo.Text = ""
                        End If

                    Case "UMCONSUMO".ToUpper
                        If chiamatoDaDiagnosi Then
                            campo.Text = pDiagnosi.Consumi.UMConsumo
                        Else
                            campo.Text = clGlobal.edificio.Consumi.UMConsumo
                        End If


                    Case "CONSUMI".ToUpper 'Qua devo creare una tabella e riempirla.
                        Dim Tab As TXTextControl.Table
                        campo.Text = ""

                        ' Moving the input position onto the field makes Tables.GetItem return the
                        ' table the field sits in. Rows are written from row 3, and Count − 1 rows
                        ' are added so each consumption period gets its own row.
                        TextControl1.InputPosition = New TXTextControl.InputPosition(campo.Start)

                        Tab = TextControl1.Tables.GetItem
                        Dim riga As Integer = 3

                        Dim ListaConsumi As Archivi.DIAGNOSI.clConsumi

                        If chiamatoDaDiagnosi Then
                            If pDiagnosi.Consumi.Count > 1 Then
                                Tab.Rows.Add(TXTextControl.TableAddPosition.After, pDiagnosi.Consumi.Count - 1)
                            End If
                            ListaConsumi = pDiagnosi.Consumi
                        Else
                            If clGlobal.edificio.Consumi.Count > 1 Then
                                Tab.Rows.Add(TXTextControl.TableAddPosition.After, clGlobal.edificio.Consumi.Count - 1)
                            End If

                            ListaConsumi = clGlobal.edificio.Consumi
                        End If
                        Dim RendimentoMedio As Double
                        For Each consumo In ListaConsumi
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 1, consumo.Dal.ToShortDateString) 'Inizio
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 2, consumo.Al.ToShortDateString) 'fine
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 3, consumo.Durata.ToString("N0")) 'durata
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 4, consumo.GradiGiorno.ToString("N0")) 'GradiGiorno
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 5, consumo.Consumo.ToString("N2")) 'Letture
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 6, consumo.EnergiaConsumata.ToString("N2")) 'energiaconsumata
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 7, consumo.TempMedia.ToString("N1")) 'TempMedia
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 8, consumo.Ore.ToString("N1")) 'Ore
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                            ' Average rate = energy / (days × daily hours). Example: 6200 / (31 ·
                            ' 10) = 20.
                            If consumo.Durata > 0 Then
                                RendimentoMedio = consumo.EnergiaConsumata / (consumo.Durata * consumo.Ore)
                            End If
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 9, RendimentoMedio.ToString("N2")) 'RendimentoMedio
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(TextControl1, Tab, riga, 10, consumo.Note) 'Note
                            TextControl1.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                            riga += 1
                        Next

                End Select
            Next
            StampaGenerica.AggiungiPieDiPagina(TextControl1, False, True, Nothing)

            Dim file As String = IO.Path.Combine(pFolderTemp, "FirmaEnergetica.doc")
            Strumenti.GestoreTxtControl.SalvaFile(TextControl1, file)

            StampaGenerica.ApriFile(file, False, False)
            TextControl1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Paints the limit overlays in the chart area. With the temperature limit on and above the X
    ''' minimum, a vertical silver line marks it, its value is written at the bottom, and the area
    ''' to its left is shaded grey. With the power limit on and below the Y maximum, the band above
    ''' it is shaded across the full width.
    ''' </summary>
    Private Sub ChartControl1_ChartAreaPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl1.ChartAreaPaint
        '######################################################################################################################
        '############# DISEGNO ALL'INTERNO DEL GRAFICO, PRIMA CHE QUEST'ULTIMO VENGA ANCORATO ###############
        On Error Resume Next
        Dim zoneB As New Drawing.SolidBrush(CostantiColori.VERDE_CHIARISSIMO)
        Dim zoneP As New Pen(CostantiColori.VERDE_CHIARO)
        Dim posCursor As Point

        Dim stringFormat As New Drawing.StringFormat
        stringFormat.Alignment = StringAlignment.Center

        ' Data values are converted to pixels with GetPointByValue on each paint, so the overlays
        ' follow zooming and axis changes.
        If chkH_LimT.Checked And CDbl(txtLimH_T.Value) > ChartControl1.PrimaryXAxis.Range.Min Then
            posCursor = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(CDbl(txtLimH_T.Value), ChartControl1.PrimaryYAxis.Range.Min))
            Dim posCursorMax As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(CDbl(txtLimH_T.Value), ChartControl1.PrimaryYAxis.Range.Max))
            e.Graphics.DrawLine(Pens.Silver, posCursorMax.X, posCursor.Y, posCursorMax.X, posCursorMax.Y)
            e.Graphics.DrawString(txtLimH_T.Value.ToString, Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, CType(posCursor, PointF), stringFormat)

            Dim minPoint As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.PrimaryXAxis.Range.Min, ChartControl1.PrimaryYAxis.Range.Min))
            Dim posT As New Drawing.SolidBrush(Color.FromArgb(100, Color.Silver))
            ' The shaded rectangle runs from the X minimum to the limit temperature and covers the
            ' full Y range.
            e.Graphics.FillRectangle(posT, minPoint.X, posCursorMax.Y, Math.Abs(posCursor.X - minPoint.X), Math.Abs(posCursor.Y - posCursorMax.Y))
            posT.Dispose()
        End If

        ' The power box holds kW, the same unit as the Y axis, so it is compared with the axis
        ' range directly.
        If chkH_LimP.Checked And CDbl(txtLimH_P.Value) < ChartControl1.PrimaryYAxis.Range.Max Then
            posCursor = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.PrimaryXAxis.Range.Min, CDbl(txtLimH_P.Value)))
            Dim posCursorMax As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.PrimaryXAxis.Range.Max, CDbl(txtLimH_P.Value)))
            e.Graphics.DrawLine(Pens.Silver, posCursorMax.X, posCursor.Y, posCursorMax.X, posCursorMax.Y)
            e.Graphics.DrawString(txtLimH_P.Value.ToString, Strumenti.Programma.fontNuovoPiccolo, Brushes.Black, CType(posCursor, PointF), stringFormat)

            Dim minPoint As Point = ChartControl1.ChartArea.GetPointByValue(New Syncfusion.Windows.Forms.Chart.ChartPoint(ChartControl1.PrimaryXAxis.Range.Min, ChartControl1.PrimaryYAxis.Range.Max))
            Dim posT As New Drawing.SolidBrush(Color.FromArgb(100, Color.Silver))
            ' The rectangle starts at the corner for X minimum and Y maximum, spans the full X
            ' range, and reaches down to the limit height.
            e.Graphics.FillRectangle(posT, minPoint.X, minPoint.Y, Math.Abs(posCursor.X - posCursorMax.X), Math.Abs(minPoint.Y - posCursorMax.Y))
            posT.Dispose()
        End If

        stringFormat.Dispose()
        zoneB.Dispose()

        zoneP.Dispose()

    End Sub

    Private Sub cmbCosa_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Handles both limit checkboxes. When a box is turned on while its value is still -30
    ''' (temperature box) or 10000 (power box), the value is seeded from the data. The input boxes
    ''' and the recalculation button follow the checkboxes. The chart is rebuilt here only when both
    ''' boxes are off; otherwise btnRicalcolaH does it.
    ''' </summary>
    Private Sub chkH_LimT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkH_LimP.CheckedChanged, chkH_LimT.CheckedChanged
        On Error Resume Next
        If chkH_LimT.Checked AndAlso CDbl(Math.Abs(txtLimH_T.Value + 30)) < 0.001 Then
            txtLimH_T.Value = calcolaMinT()
            txtLimH_T.Increment = 1
        End If
        If chkH_LimP.Checked AndAlso CDbl(Math.Abs(txtLimH_P.Value - 10000)) < 0.001 Then
            ' calcolaMinP returns engine units, so dividing by 1000 puts kW into the box; the step
            ' becomes 0.1, and 1 for the temperature box.
            txtLimH_P.Value = calcolaMinP() / 1000
            txtLimH_P.Increment = 0.1D
        End If

        txtLimH_T.Enabled = chkH_LimT.Checked
        txtLimH_P.Enabled = chkH_LimP.Checked
        btnRicalcolaH.Enabled = chkH_LimP.Checked Or chkH_LimT.Checked
        If Not chkH_LimT.Checked AndAlso Not chkH_LimP.Checked Then Grafici(ChartControl1)
    End Sub

    ''' <summary>
    ''' Applies the current limits by rebuilding the chart, which recomputes the limited heating fit
    ''' and lblLimita.
    ''' </summary>
    Private Sub btnRicalcolaH_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRicalcolaH.Click
        Grafici(ChartControl1)
    End Sub

    ''' <summary>
    ''' Only toggles visibility; the next rebuild shows the panel again through
    ''' GetFirmaDiProgettoOrario.
    ''' </summary>
    Private Sub PanelChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelChiudi.Click
        PanelStat.Visible = Not PanelStat.Visible
    End Sub

    Private Sub txtLimH_P_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimH_P.KeyPress, txtLimH_T.KeyPress
        On Error Resume Next
        ' Both '.' and ',' are turned into Strumenti.Programma.Sep_Dec, so either key enters the decimal
        ' separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the consumption control once, passing the dynamic-project flag and the diagnosis. It
    ''' docks the control to fill this one, brings it in front of the chart and loads it; later
    ''' calls do nothing.
    ''' </summary>
    Private Sub crecontrolloLetture()
        On Error Resume Next
        If ctrConsumi1 Is Nothing Then
            ctrConsumi1 = New ctrFirmaCombustibile(clGlobal.prog.isDinamico)

            ctrConsumi1.Diagnosi = Diagnosi
            Me.Controls.Add(ctrConsumi1)
            ctrConsumi1.Dock = DockStyle.Fill
            ctrConsumi1.BringToFront()
            ctrConsumi1.New_Load()
        End If
    End Sub

    ''' <summary>
    ''' Any update in the consumption control rebuilds the chart, so new readings reach the measured
    ''' series and the yearly fits.
    ''' </summary>
    Private Sub ctrConsumi1_Aggiornato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrConsumi1.Aggiornato
        Grafici(ChartControl1)
    End Sub
    ''' <summary>
    ''' Row list bound to the statistics grids; each row is one threshold line.
    ''' </summary>
    Private Class cl_tabella
        Inherits List(Of cl_tabella_Riga)
    End Class
    Private Class cl_tabella_Riga
        Public Property testo As String
        Public Property ore As String
        Public Property percentuale As String
    End Class

    ''' <summary>
    ''' ButtonX1 and ButtonX2 act as a two-way toggle: the clicked one is checked and the other
    ''' cleared. With ButtonX2 on, the consumption control is created if needed, given the current
    ''' Diagnosi and shown in place of the chart panel. With ButtonX1 on, the chart returns and the
    ''' consumption control, if it exists, is hidden.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click, ButtonX2.Click
        Select Case True
            Case sender Is ButtonX1
                ButtonX1.Checked = True
                ButtonX2.Checked = False
            Case sender Is ButtonX2
                ButtonX1.Checked = False
                ButtonX2.Checked = True
        End Select


        Select Case ButtonX2.Checked
            Case True
                crecontrolloLetture()
                ctrConsumi1.Diagnosi = Diagnosi
                PanelGrafico.Visible = False

                ctrConsumi1.Visible = True
            Case False
                PanelGrafico.Visible = True
                If Not ctrConsumi1 Is Nothing Then
                    ctrConsumi1.Visible = False
                End If

        End Select
    End Sub

End Class
