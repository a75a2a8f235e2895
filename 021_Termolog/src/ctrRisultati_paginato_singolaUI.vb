' Shows the results for one unit taken from a clRisultatiSlim. newLoad fills the headline labels,
' lights one face in each of the two indicator rows and decodes an image, then hands the same data
' to caricaGrafici. caricaGrafici places a CO2 marker on a gauge and, unless the program is in
' certification-only mode, builds three doughnut charts and one coloured row per positive
' consumption entry. The Paint handler draws each row's swatch using the ForeColor that
' caricaGrafici sets on the panel, and the Resize handler keeps Chart3 the same size as Chart1.
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Public Class ctrRisultati_paginato_singolaUI

    ''' <summary>
    ''' Entry point for the data. The order is labels, then indicator faces, then the image, then
    ''' the charts. Every value is read from datislim and nothing is kept on the control.
    ''' </summary>
    Public Sub newLoad(datislim As clRisultatiSlim)

        ' A statement that raises an error is skipped and execution goes on with the next one, so
        ' a bad field does not stop the rest of the panel from being filled.
        On Error Resume Next


        lblNomeUI.Text = datislim.nomeUI

        ' Two decimals with digit grouping, so 1234.5 becomes "1,234.50 m²". Format$ takes the
        ' separators from the current culture.
        lblSUtile.Text = Format$(datislim.sUtile, "#,##0.00") & " m²"

        ' A value that Programma.isNumero rejects is shown as "?" and is never formatted.
        If Programma.isNumero(datislim.EPHnd) = False Then
            lblEPHnd.Text = "?"
        Else
            ' IIf always evaluates both branches, so the Format$ call runs even in demo mode. In
            ' demo mode the label only shows "demo" in place of the number.
            lblEPHnd.Text = IIf(Programma.VersioneDEMO, "demo", Format$(datislim.EPHnd, "#,##0.00") & " kWh/m²K")
        End If

        ' Three decimals. The value below it gets four and has no unit attached.
        lblYIE.Text = datislim.YIE.ToString("N3") & " W/m²K"


        lblAS.Text = datislim.ASolestAsupUtile.ToString("N4")

        lblCO2.Text = datislim.CO2.ToString("N1") & " kg/m²"

        ' All six faces are switched off before one per row is lit, so calling newLoad again
        ' cannot leave two faces on in the same row.
        pctInvFelice.Image = My.Resources.faccinaFelice_off
        pctInvNeutro.Image = My.Resources.faccinaNeutra_off
        pctInvTriste.Image = My.Resources.faccinaTriste_off

        pctEstFelice.Image = My.Resources.faccinaFelice_off
        pctEstNeutro.Image = My.Resources.faccinaNeutra_off
        pctEstTriste.Image = My.Resources.faccinaTriste_off

        ' 0, 1 and 2 light the happy, neutral and sad face. Any other value leaves all three faces
        ' of the row off.
        Select Case datislim.indicatoreInv
            Case 0
                pctInvFelice.Image = My.Resources.faccinaFelice_on
            Case 1
                pctInvNeutro.Image = My.Resources.faccinaNeutra_on
            Case 2
                pctInvTriste.Image = My.Resources.faccinaTriste_on

        End Select

        Select Case datislim.indicatoreEst
            Case 0
                pctEstFelice.Image = My.Resources.faccinaFelice_on
            Case 1
                pctEstNeutro.Image = My.Resources.faccinaNeutra_on
            Case 2
                pctEstTriste.Image = My.Resources.faccinaTriste_on
        End Select

        ' targa holds the image as a Base64 string.
        pctTarga.Image = Immagini.Base64ToImage(datislim.targa)

        ' The charts come last because they depend on the gauge and the sUtile check done in
        ' caricaGrafici.
        caricaGrafici(datislim)

    End Sub

    ''' <summary>
    ''' Builds the CO2 gauge marker and, outside certification-only mode, the consumption rows and
    ''' the three doughnut charts.
    ''' </summary>
    Private Sub caricaGrafici(datiSlim As clRisultatiSlim)

        On Error Resume Next


        ' CO2float starts at 0 and stays at 0 when sUtile is zero or negative, so the marker then
        ' sits at the left edge of the gauge.
        Dim CO2float As Single

        If datiSlim.sUtile > 0 Then
            CO2float = datiSlim.CO2
        End If

        ' Values above 100 are capped at 100. Values below zero are not clamped.
        If CO2float > 100 Then
            CO2float = 100
        End If

        Dim local As Single
        ' Maps the range 0–100 onto the gauge width. With a width of 200, a CO2 of 40 gives 80 px,
        ' and a CO2 of 100 gives 200, which the next test pulls back to 198 so the line stays
        ' inside the gauge.
        local = CO2float * pctGauge.Width / 100
        If local >= pctGauge.Width Then
            local = local - 2
        End If

        ' Adds pctGauge.Left to the offset, which places the line correctly only when the line and
        ' the gauge share the same container coordinates.
        LineCO2.Left = pctGauge.Left + local


        ' SE E' SOLO CERTIFICAZIONE TOGLIO I GRAFICI
        If ClGlobal.prog.SoloCERTIFICAZIONE = False Then

            ' These panels are shown here and hidden in the Else branch, depending on
            ' certification-only mode.
            Label1.Visible = True
            Panel10.Visible = True
            Panel11.Visible = True

            ' GRAFICO PERCENTUALE ENERGIA RINNOV ACS
            Dim localSerie As New DataVisualization.Charting.Series
            Dim valFeed As Single
            Dim valNonFeed As Single

            ' QrW is treated as a percentage and valNonFeed is its remainder to 100. For example,
            ' 35 gives 65.
            valFeed = datiSlim.QrW
            valNonFeed = 100 - valFeed

            lblQrw.Text = System.Math.Round(datiSlim.QrW, 1) & "%"

            localSerie.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            localSerie.BorderWidth = 1

            ' Point 0 is the total of the other two points (100), so it takes exactly half the
            ' ring. Points 1 and 2 split the other half, for example 35 and 65.
            localSerie.Points.AddXY(1, valFeed + valNonFeed)
            localSerie.Points.AddXY(2, valFeed)
            localSerie.Points.AddXY(3, valNonFeed)

            ' Only points 1 and 2 get explicit colours: green for the share and red for the
            ' remainder. Point 0 keeps the chart's default colour.
            localSerie.Points.Item(1).Color = Color.FromArgb(148, 193, 31)
            localSerie.Points.Item(2).Color = Color.FromArgb(255, 0, 0)

            localSerie.CustomProperties = "DoughnutRadius=25"

            ' Clearing first means a repeated load replaces the series instead of stacking a
            ' second one on top.
            Chart1.Series.Clear()
            Chart1.Series.Add(localSerie)
            ' A height of 210 percent makes the plot area reach past the bottom of the chart area.
            Chart1.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)

            ' Qrgl goes through the same three-point construction for Chart2.
            valFeed = datiSlim.Qrgl
            valNonFeed = 100 - valFeed

            lblQrgl.Text = System.Math.Round(datiSlim.Qrgl, 1) & "%"
            ' A new series is built here; the one already added to Chart1 is not reused.
            localSerie = New DataVisualization.Charting.Series
            localSerie.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            localSerie.BorderWidth = 1

            localSerie.Points.AddXY(1, valFeed + valNonFeed)
            localSerie.Points.AddXY(2, valFeed)
            localSerie.Points.AddXY(3, valNonFeed)

            localSerie.Points.Item(1).Color = Color.FromArgb(148, 193, 31)
            localSerie.Points.Item(2).Color = Color.FromArgb(255, 0, 0)

            localSerie.CustomProperties = "DoughnutRadius=25"

            Chart2.Series.Clear()
            Chart2.Series.Add(localSerie)
            Chart2.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)


            Dim consumoTotale As Double

            ' Hides all 13 carrier rows (label, value label and swatch panel, 39 controls in all)
            ' before the loop below decides which rows to show.
            For Each rigaCtl As Control In New Control() {lblEE, lblConsEE, pnlEE, lblGas, lblConsGas, pnlGas, lblGPL, lblConsGPL, pnlGPL, lblCarb, lblConsCarb, pnlCarb, lblGasolio, lblConsGasolio, pnlGasolio, lblBiosol, lblConsBiosol, pnlBiosol, lblBioliq, lblConsBioliq, pnlBioliq, lblSolfv, lblConsSolfv, pnlSolfv, lblSolter, lblConsSolter, pnlSolter, lblEol, lblConsEol, pnlEol, lbllTlr, lblConsTlr, pnlTlr, lblTlrf, lblConsTlrf, pnlTlrf, lblPDC, lblConsPDC, pnlPDC}
                rigaCtl.Visible = False
            Next

            ' CONSUMI 
            For n As Integer = 0 To datiSlim.consumi.Count - 1
                ' The index picks a fixed carrier slot from 0 to 12. Entries past index 12 match
                ' no Case and get no row, but they still count in the total and in Chart3.
                Select Case n
                    Case 0
                        ' Every row is hidden before this loop and only switched on here. A
                        ' carrier at zero or below stays hidden.
                        If datiSlim.consumi(n) > 0 Then
                            lblEE.Visible = True
                            lblConsEE.Visible = True
                            ' colori holds an ARGB integer. Setting it as ForeColor is what the
                            ' Paint handler reads to colour the swatch.
                            pnlEE.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlEE.Visible = True
                            ' Two decimals followed by that entry's unit string from um.
                            lblConsEE.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 1
                        If datiSlim.consumi(n) > 0 Then
                            lblGas.Visible = True
                            lblConsGas.Visible = True
                            pnlGas.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlGas.Visible = True
                            lblConsGas.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 2
                        If datiSlim.consumi(n) > 0 Then
                            lblGPL.Visible = True
                            lblConsGPL.Visible = True
                            pnlGPL.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlGPL.Visible = True
                            lblConsGPL.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 3
                        If datiSlim.consumi(n) > 0 Then
                            lblCarb.Visible = True
                            lblConsCarb.Visible = True
                            pnlCarb.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlCarb.Visible = True
                            lblConsCarb.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 4
                        If datiSlim.consumi(n) > 0 Then
                            lblGasolio.Visible = True
                            lblConsGasolio.Visible = True
                            pnlGasolio.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlGasolio.Visible = True
                            lblConsGasolio.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 5
                        If datiSlim.consumi(n) > 0 Then
                            lblBiosol.Visible = True
                            lblConsBiosol.Visible = True
                            pnlBiosol.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlBiosol.Visible = True
                            lblConsBiosol.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 6
                        If datiSlim.consumi(n) > 0 Then
                            lblBioliq.Visible = True
                            lblConsBioliq.Visible = True
                            pnlBioliq.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlBioliq.Visible = True
                            lblConsBioliq.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 7
                        If datiSlim.consumi(n) > 0 Then
                            lblSolfv.Visible = True
                            lblConsSolfv.Visible = True
                            pnlSolfv.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlSolfv.Visible = True
                            lblConsSolfv.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 8
                        If datiSlim.consumi(n) > 0 Then
                            lblSolter.Visible = True
                            lblConsSolter.Visible = True
                            pnlSolter.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlSolter.Visible = True
                            lblConsSolter.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 9
                        If datiSlim.consumi(n) > 0 Then
                            lblEol.Visible = True
                            lblConsEol.Visible = True
                            pnlEol.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlEol.Visible = True
                            lblConsEol.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 10
                        If datiSlim.consumi(n) > 0 Then
                            lbllTlr.Visible = True
                            lblConsTlr.Visible = True
                            pnlTlr.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlTlr.Visible = True
                            lblConsTlr.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 11
                        If datiSlim.consumi(n) > 0 Then
                            lblTlrf.Visible = True
                            lblConsTlrf.Visible = True
                            pnlTlrf.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlTlrf.Visible = True
                            lblConsTlrf.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                    Case 12
                        If datiSlim.consumi(n) > 0 Then
                            lblPDC.Visible = True
                            lblConsPDC.Visible = True
                            pnlPDC.ForeColor = Color.FromArgb(datiSlim.colori(n))
                            pnlPDC.Visible = True
                            lblConsPDC.Text = datiSlim.consumi(n).ToString("N2") & " " & datiSlim.um(n)
                        End If

                End Select
            Next

            ' CALCOLO IL CONSUMO TOTALE IN KWH
            consumoTotale = 0
            ' Sums consumi(n) × pci(n) over all entries. For consumi {1000, 500} and pci {9.6, 1},
            ' the total is 9600 + 500 = 10100.
            For n As Integer = 0 To datiSlim.consumi.Count - 1
                consumoTotale = consumoTotale + (datiSlim.consumi(n) * datiSlim.pci(n))
            Next

            localSerie = New DataVisualization.Charting.Series
            localSerie.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
            localSerie.BorderWidth = 1

            ' As in the first two charts, point 0 is the total, so it fills half the ring and the
            ' carriers share the other half in proportion.
            localSerie.Points.AddXY(1, consumoTotale)

            Dim m As Integer
            m = 1

            For n As Integer = 0 To datiSlim.consumi.Count - 1
                ' Point 0 was added before the loop, so each new point lands at index m, which is
                ' the index coloured on the next line. Entries with zero consumption still add a
                ' zero-sized point.
                localSerie.Points.AddXY(m + 1, datiSlim.consumi(n) * datiSlim.pci(n))
                localSerie.Points.Item(m).Color = Color.FromArgb(datiSlim.colori(n))
                m = m + 1
            Next


            localSerie.CustomProperties = "DoughnutRadius=25"

            Chart3.Series.Clear()
            Chart3.Series.Add(localSerie)
            Chart3.ChartAreas(0).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(0, 0, 100, 210)
            ' Chart3 is the only chart given an explicit background colour.
            Chart3.ChartAreas(0).BackColor = Color.WhiteSmoke

        Else

            ' Only these three controls are hidden in this branch. The consumption rows and the
            ' charts are not touched.
            Label1.Visible = False
            Panel10.Visible = False
            Panel11.Visible = False

        End If


    End Sub

    Private Sub ctrRisultati_paginato_singolaUI_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Runs on every resize of the control, so Chart3 always takes Chart1's current size.
        Chart3.Size = Chart1.Size

    End Sub

    ''' <summary>
    ''' One handler serves all 13 swatch panels and draws a filled circle in each panel's ForeColor.
    ''' </summary>
    Private Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles pnlTlr.Paint, pnlTlrf.Paint, pnlPDC.Paint, pnlSolter.Paint, pnlSolfv.Paint, pnlGasolio.Paint, pnlGPL.Paint, pnlGas.Paint, pnlEol.Paint, pnlEE.Paint, pnlCarb.Paint, pnlBiosol.Paint, pnlBioliq.Paint

        On Error Resume Next

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim thepanel As Panel

        ' sender is assigned to a Panel without an explicit cast. Every control wired to this
        ' handler is a swatch panel.
        thepanel = sender

        Dim pen As New Pen(thepanel.ForeColor)

        ' Width is used for both dimensions, so the shape is a circle even on a panel taller than
        ' it is wide. Subtracting 1 keeps the outline inside the drawable area.
        e.Graphics.DrawEllipse(pen, 0, 0, thepanel.Width - 1, thepanel.Width - 1)

        Dim solidBrush As New SolidBrush(thepanel.ForeColor)

        e.Graphics.FillEllipse(solidBrush, 0, 0, thepanel.Width - 1, thepanel.Width - 1)

        ' The pen and brush are created on every paint and released here.
        pen.Dispose()
        solidBrush.Dispose()

    End Sub

End Class
