' Computes an economic evaluation for a generator cost and draws it on two charts. The first chart
' gets column series of yearly costs and benefits, and the second gets a line of the cumulated
' cash flow. The numbers come from PDC.cl15459.calcola through Calcola, and generaGrafici only
' turns the output arrays into series, with one point per period index. Each chart is styled by
' Assi1 and then Assi2, so Assi2 wins where both set the same property. The control path
' (new_load) and the batch path (Stampa) share generaGrafici; Stampa writes the result of each
' generator to PNG and XML files in the temp folder.
Imports tl = TERMOLOG
Imports en = EN_ISO_DIS_52016
Imports System.IO
Imports System.Math
Public Class ctrRisultati_15459

    ''' <summary>
    ''' Evaluation produced by the latest new_load call and passed on to generaGrafici.
    ''' </summary>
    Dim valutazioneEco As tl.Archivi.Certificazione.ValutazioneEconomica

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        init()

    End Sub

    ''' <summary>
    ''' Styles both designer charts. The Assi1-then-Assi2 order leaves X labels hidden and Y labels
    ''' shown, and Assi1's Y interval of 5000 survives because Assi2 never resets it.
    ''' </summary>
    Private Sub init()

        Assi1(Chart1)
        Assi2(Chart1)
        '
        Assi1(Chart2)
        Assi2(Chart2)

    End Sub

    ''' <summary>
    ''' Recomputes the evaluation for the given cost, restyles the axes, then rebuilds the series.
    ''' The series from any earlier call are dropped because generaGrafici clears both charts first.
    ''' </summary>
    Public Sub new_load(ByVal costoGeneratore As Double)

        valutazioneEco = Calcola(costoGeneratore)

        init()

        generaGrafici(valutazioneEco, Chart1, Chart2)
    End Sub

    ''' <summary>
    ''' Fills chartVan1 with costs and benefits and chartVan2 with the cumulated flow, using the
    ''' array index as each point's X value. chartVan2 needs at least one chart area, since the flow
    ''' branch writes to ChartAreas(0).
    ''' </summary>
    Private Shared Sub generaGrafici(ByVal valutazioneEco As tl.Archivi.Certificazione.ValutazioneEconomica, ByVal chartVan1 As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal chartVan2 As System.Windows.Forms.DataVisualization.Charting.Chart)


        Dim fileVAN As String = Path.Combine(tl.Archivi.ClGlobal.prog.folderTemp, "CONFRONTA_15459_GRAFICI.html")


        Dim costiAnnuali As Double()
        Dim benefici As Double()
        Dim flussoCumulato As Double()
        Dim IP As Double
        Dim TR_esatto As Double

        costiAnnuali = valutazioneEco.DatiOutput.CostiAnnuali
        benefici = valutazioneEco.DatiOutput.Benifici
        flussoCumulato = valutazioneEco.DatiOutput.FlussiCumulato
        IP = valutazioneEco.DatiOutput.IP
        TR_esatto = valutazioneEco.DatiOutput.TempoRitornoEsatto

        ' Chart Costi e Benefici
        chartVan1.Series.Clear()
        chartVan2.Series.Clear()

        ' Both charts were cleared above, so a Nothing array leaves its chart blank instead of
        ' showing old series.
        If costiAnnuali IsNot Nothing Then

            Dim serie As New System.Windows.Forms.DataVisualization.Charting.Series("Costi annuali")

            serie.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
            serie.BorderColor = Color.FromArgb(170, 78, 78)
            serie.Color = Color.FromArgb(170, 78, 78)

            Dim serieB As New System.Windows.Forms.DataVisualization.Charting.Series("Benefici")

            serieB.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Column
            serieB.BorderColor = Color.FromArgb(105, 166, 105)
            serieB.Color = Color.FromArgb(105, 166, 105)


            ' benefici is read with the same index, so it must be at least as long as costiAnnuali
            ' or the loop fails with an index error.
            For i As Integer = 0 To costiAnnuali.Length - 1
                serie.Points.AddXY(CDbl(i), costiAnnuali(i))
                serieB.Points.AddXY(CDbl(i), benefici(i))
            Next

            chartVan1.Series.Add(serie)
            chartVan1.Series.Add(serieB)

        End If

        If flussoCumulato IsNot Nothing Then

            Dim serie As New System.Windows.Forms.DataVisualization.Charting.Series("Flusso cumulato")

            serie.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            serie.BorderColor = Color.FromArgb(148, 206, 255)
            serie.Color = Color.FromArgb(148, 206, 255)
            serie.BorderWidth = 2

            ' Starting from the lowest Single means the first flow value replaces it. Max works in
            ' Double, and CSng narrows the result back.
            Dim valoreMax As Single = Single.MinValue

            For i As Integer = 0 To flussoCumulato.Length - 1
                valoreMax = CSng(Max(valoreMax, flussoCumulato(i)))
                serie.Points.AddXY(CDbl(i), flussoCumulato(i))
            Next

            ' When no cumulated value is positive, the Y axis is capped at 5000 so a positive band
            ' shows above the losses. For example, flows of -20000, -8000 and -1000 give valoreMax
            ' = -1000, so the top is 5000. Otherwise NaN lets the chart choose its own maximum.
            If valoreMax <= 0 Then
                chartVan2.ChartAreas(0).AxisY.Maximum = 5000
            Else
                chartVan2.ChartAreas(0).AxisY.Maximum = Double.NaN
            End If

            chartVan2.Series.Add(serie)

        End If
    End Sub

    ''' <summary>
    ''' Returns the result of PDC.cl15459.calcola unchanged; new_load and Stampa both go through
    ''' here.
    ''' </summary>
    Public Shared Function Calcola(ByVal costoGeneratore As Double) As tl.Archivi.Certificazione.ValutazioneEconomica

        Dim ris As tl.Archivi.Certificazione.ValutazioneEconomica = PDC.cl15459.calcola(costoGeneratore)

        Return ris

    End Function
    ''' <summary>
    ''' Styles ChartAreas(0): the X axis gets a title and labels, and the Y axis gets a grid,
    ''' thousand-grouped format "#,##0" and a major interval of 5000, with its labels hidden.
    ''' </summary>
    Public Shared Sub Assi1(ByVal Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart)

        ' Any failing assignment, such as one on a chart without a chart area, is skipped and the
        ' remaining lines still run; no error reaches the caller.
        On Error Resume Next

        Dim cl As Color = Color.FromArgb(230, 230, 230)
        Dim clDark As Color = Color.FromArgb(200, 200, 200)

        Chart1.ChartAreas(0).AxisX.Title = "periodo"
        Chart1.ChartAreas(0).AxisX.LineColor = cl
        Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = True
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = tl.Strumenti.Programma.fontNuovo
        Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = cl
        Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = cl
        Chart1.ChartAreas(0).AxisX.MajorTickMark.TickMarkStyle = System.Windows.Forms.DataVisualization.Charting.TickMarkStyle.OutsideArea
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisX.TitleFont = tl.Strumenti.Programma.fontNuovoPiccolo7

        Chart1.ChartAreas(0).AxisY.Title = ""
        Chart1.ChartAreas(0).AxisY.LineColor = cl
        Chart1.ChartAreas(0).AxisY.LabelStyle.Enabled = False
        Chart1.ChartAreas(0).AxisY.MajorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = cl
        Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = cl
        Chart1.ChartAreas(0).AxisY.MajorTickMark.TickMarkStyle = System.Windows.Forms.DataVisualization.Charting.TickMarkStyle.None
        Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0"
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = tl.Strumenti.Programma.fontNuovo
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisY.Interval = 5000
        Chart1.ChartAreas(0).AxisY.TitleFont = tl.Strumenti.Programma.fontNuovoPiccolo7

    End Sub

    ''' <summary>
    ''' Called after Assi1 in both init and Stampa, so its choices prevail: it hides X labels and
    ''' shows Y labels, reversing Assi1 on those two properties.
    ''' </summary>
    Public Shared Sub Assi2(ByVal Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart)

        On Error Resume Next

        Dim cl As Color = Color.FromArgb(230, 230, 230)
        Dim clDark As Color = Color.FromArgb(200, 200, 200)

        Chart1.ChartAreas(0).AxisX.Title = "periodo"
        Chart1.ChartAreas(0).AxisX.LineColor = cl
        Chart1.ChartAreas(0).AxisX.MajorGrid.Enabled = False
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = cl
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisX.MajorTickMark.LineColor = cl
        Chart1.ChartAreas(0).AxisX.MajorTickMark.TickMarkStyle = System.Windows.Forms.DataVisualization.Charting.TickMarkStyle.OutsideArea
        Chart1.ChartAreas(0).AxisX.LabelStyle.Enabled = False
        Chart1.ChartAreas(0).AxisX.LabelStyle.Font = tl.Strumenti.Programma.fontNuovo
        Chart1.ChartAreas(0).AxisX.TitleFont = tl.Strumenti.Programma.fontNuovoPiccolo7

        Chart1.ChartAreas(0).AxisY.Title = ""
        Chart1.ChartAreas(0).AxisY.LineColor = cl
        Chart1.ChartAreas(0).AxisY.MajorGrid.Enabled = True
        Chart1.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.FromArgb(240, 240, 240)
        Chart1.ChartAreas(0).AxisY.MajorTickMark.LineColor = cl
        Chart1.ChartAreas(0).AxisY.MajorTickMark.TickMarkStyle = System.Windows.Forms.DataVisualization.Charting.TickMarkStyle.None
        Chart1.ChartAreas(0).AxisY.LabelStyle.Enabled = True
        Chart1.ChartAreas(0).AxisY.LabelStyle.Format = "#,##0"
        Chart1.ChartAreas(0).AxisY.LabelStyle.Font = tl.Strumenti.Programma.fontNuovo
        Chart1.ChartAreas(0).AxisY.TitleFont = tl.Strumenti.Programma.fontNuovoPiccolo7

    End Sub

    ''' <summary>
    ''' For each generator of the open project, saves the evaluation as XML and both charts as PNG
    ''' files in the temp folder, named by the generator GUID. The two charts are built off-screen
    ''' once and reused for every generator.
    ''' </summary>
    Public Shared Sub Stampa()

        Dim Chart1 As New System.Windows.Forms.DataVisualization.Charting.Chart
        Dim Chart2 As New System.Windows.Forms.DataVisualization.Charting.Chart
        Try

            Chart1.CreateControl()
            Chart2.CreateControl()

            ' These sizes set the pixel dimensions of every saved PNG.
            Chart1.Size = New Size(600, 300)
            Chart2.Size = New Size(600, 300)

            Dim ChartArea1 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
            '
            ChartArea1.AxisX.LabelStyle.Enabled = False
            ChartArea1.Name = "ChartArea1"
            ' A new Chart starts with no chart area, and Assi1, Assi2 and generaGrafici all
            ' address ChartAreas(0).
            Chart1.ChartAreas.Add(ChartArea1)
            '
            Dim ChartArea2 As New System.Windows.Forms.DataVisualization.Charting.ChartArea
            '
            ChartArea2.AxisX.LabelStyle.Enabled = False
            ChartArea2.Name = "ChartArea2"
            Chart2.ChartAreas.Add(ChartArea2)
            '
            Assi1(Chart1)
            Assi2(Chart1)
            '
            Assi1(Chart2)
            Assi2(Chart2)

            ' Each generator is evaluated from its own CostoIntervento. Because generaGrafici
            ' clears the series, the shared charts hold only the current generator's data when
            ' saved.
            For Each genx As PDC.ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori

                Dim xmlRis As String = Path.Combine(tl.Archivi.ClGlobal.folderTemp, "15459" & genx.GUID & ".xml")
                '
                Dim val As tl.Archivi.Certificazione.ValutazioneEconomica = Calcola(genx.CostoIntervento)
                val.Salva(xmlRis)
                '
                generaGrafici(val, Chart1, Chart2)

                Dim filePng As String = Path.Combine(tl.Archivi.ClGlobal.folderTemp, "grafico-" & genx.GUID & ".png")
                '
                If File.Exists(filePng) Then
                    File.Delete(filePng)
                End If
                '
                Chart1.SaveImage(filePng, System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)

                ' The grafico2- prefix keeps the second chart from overwriting the first image of
                ' the same generator.
                filePng = Path.Combine(tl.Archivi.ClGlobal.folderTemp, "grafico2-" & genx.GUID & ".png")
                '
                If File.Exists(filePng) Then
                    File.Delete(filePng)
                End If
                '
                Chart2.SaveImage(filePng, System.Windows.Forms.DataVisualization.Charting.ChartImageFormat.Png)
            Next
        Finally
            ' Disposal is in Finally so both charts are released even if a calculation, XML save
            ' or file operation throws partway through the loop.
            Chart1.Dispose()
            Chart2.Dispose()
        End Try
    End Sub


End Class
