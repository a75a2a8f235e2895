' Shows a sustainability result panel with three doughnut charts read from frmMain.ilProgetto's
' RisultatiAnte and RisultatiPost: main fuel consumption, electricity consumption and photovoltaic
' production. The constructor sets the tooltips according to the intervention type and sizes the
' control. New_load then fills the charts and labels, adds a heat-pump warning panel when needed
' and recomputes the height. The shared field AltezzaPDC carries the warning panel's extra height
' into CalcolaLayout and the details toggle, so heights include the warning only after New_load
' has run. Fotografa saves a PNG snapshot of the panel, and the header and details events
' collapse, expand or hand off to the parent ctrRisultati.
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D
Imports System.Math
Imports TERMOLOG.Archivi

Public Class ctrRisultati_Consumi
    Public Sub New()

        ' Any error in designer setup or initForm is skipped silently, so the control is still
        ' created with whatever steps succeeded.
        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        initForm()

    End Sub
    Private Sub initForm()
        On Error Resume Next
        ' Inizializzo i tooltip Super
        If frmMain.ilProgetto.Sostenibilita_TipoIntervento = 0 Then
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart1, "COMBUSTIBILE PRINCIPALE", "Consumo di combustibile: in colore verde il consumo dell'edificio al nuovo", Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart2, "ENERGIA ELETTRICA", "Consumo di energia elettrica: in colore verde il consumo dell'edificio al nuovo", Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart3, "FOTOVOLTAICO", "Produzione fotovoltaico: in colore verde il consumo dell'edificio al nuovo", Nothing)
        Else
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart1, "COMBUSTIBILE PRINCIPALE", "Consumo di combustibile: in colore verde il consumo dell'edificio al nuovo, in grigio il consumo prima dell'intervento", Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart2, "ENERGIA ELETTRICA", "Consumo di energia elettrica: in colore verde il consumo dell'edificio al nuovo, in grigio il consumo prima dell'intervento", Nothing)
            TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Chart3, "FOTOVOLTAICO", "Produzione fotovoltaico: in colore verde la produzione dell'edificio al nuovo, in grigio la produzione prima dell'intervento", Nothing)
        End If

        ' AltezzaPDC is still zero here, so this height leaves out the heat-pump warning until
        ' New_load runs.
        CalcolaLayout()

    End Sub

    ''' <summary>
    ''' Height with details closed: header, chart table, details/recommendations bar, the warning
    ''' panel's extra height and a 5-pixel margin; PanelDettagli is not counted.
    ''' </summary>
    Public Sub CalcolaLayout()
        Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height + AltezzaPDC + 5
    End Sub


    Public Sub New_load()

        On Error Resume Next


        CtrRisultati_Header1.New_Load()

        Dim risPost As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
        ' Only type 1 draws the before/after comparison and shows the percentage labels.
        Dim PrimaDopo As Boolean = frmMain.ilProgetto.Sostenibilita_TipoIntervento = 1
        Dim ser As DataVisualization.Charting.Series

        '''''''''''''''''''METANO
        ser = New Series()
        ser.ChartType = SeriesChartType.Doughnut

        ser.BorderWidth = 1

        Dim consumoAnte As Single
        Dim Consumopost As Single
        Dim deltaPercentuale As Integer

        Me.Label2.Text = "Metano"
        Me.lblum1.Text = "m³"
        ' The main fuel is the one with the highest pre-intervention consumption, starting from
        ' methane; each later check replaces it only when strictly larger, so ties keep the
        ' earlier fuel. Example: methane 1000, biomass 1500, GPL 800, gas oil 1200 selects
        ' biomass, and the post value, name and unit all come from biomass.
        consumoAnte = frmMain.ilProgetto.RisultatiAnte.Consumo_Metano
        consumopost = risPost.Consumo_Metano

        If (consumoAnte < frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa) Then
            consumoAnte = frmMain.ilProgetto.RisultatiAnte.Consumo_Biomassa
            consumopost = risPost.Consumo_Biomassa
            Me.Label2.Text = "Biomassa"
            Me.lblum1.Text = "kg"
        End If
        If (consumoAnte < frmMain.ilProgetto.RisultatiAnte.Consumo_GPL) Then
            consumoAnte = frmMain.ilProgetto.RisultatiAnte.Consumo_GPL
            consumopost = risPost.Consumo_GPL
            Me.Label2.Text = "GPL"
            Me.lblum1.Text = "m³"
        End If
        If (consumoAnte < frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio) Then
            consumoAnte = frmMain.ilProgetto.RisultatiAnte.Consumo_Gasolio
            consumopost = risPost.Consumo_Gasolio
            Me.Label2.Text = "Gasolio"
            Me.lblum1.Text = "litri"
        End If

        If PrimaDopo Then
            ' Point 0 equals the sum of the other two, so it fills half the ring and the grey ante
            ' and green post points share the other half in proportion. Example: ante 600 and post
            ' 400 give points 1000, 600 and 400, so ante covers 30% and post 20% of the ring;
            ' point 0 keeps the default color.
            ser.Points.AddXY(1, consumoAnte + consumopost)
            ser.Points.AddXY(2, consumoAnte)
            ser.Points.AddXY(3, consumopost)
            ser.Points(1).Color = Color.Silver

            ser.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            ' Without a comparison, two equal points split the ring in half and only the second is
            ' green, so the green half does not depend on the value.
            ser.Points.AddXY(1, consumopost)
            ser.Points.AddXY(2, consumopost)
            ser.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If

        ser.CustomProperties = "DoughnutRadius=25"

        Chart1.Series.Clear()
        Chart1.Series.Add(ser)
        ' Width 100 and height 210 percent of the chart area make the inner plot extend past the
        ' bottom of the visible chart.
        Chart1.ChartAreas(0).InnerPlotPosition = New ElementPosition(0, 0, 100, 70 * 3)
        ''''''''''''''''''''''''kWh

        ser = New Series()
        ser.ChartType = SeriesChartType.Doughnut
        ser.BorderWidth = 1
        ' Same half-ring layout as the fuel chart, using electricity consumption.
        If PrimaDopo Then
            ser.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl + risPost.Consumo_EnEl)
            ser.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl)
            ser.Points.AddXY(3, risPost.Consumo_EnEl)
            ser.Points(1).Color = Color.Silver
            ser.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            ser.Points.AddXY(1, risPost.Consumo_EnEl)
            ser.Points.AddXY(2, risPost.Consumo_EnEl)
            ser.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If
        ser.CustomProperties = "DoughnutRadius=25"


        Chart2.Series.Clear()
        Chart2.Series.Add(ser)
        Chart2.ChartAreas(0).InnerPlotPosition = New ElementPosition(0, 0, 100, 70 * 3)


        ''''''''''''''Fotovoltaico
        ser = New Series()
        ser.ChartType = SeriesChartType.Doughnut
        ser.BorderWidth = 1
        ' Same half-ring layout, using photovoltaic production.
        If PrimaDopo Then
            ser.Points.AddXY(1, frmMain.ilProgetto.RisultatiAnte.produzioneFoto + risPost.produzioneFoto)
            ser.Points.AddXY(2, frmMain.ilProgetto.RisultatiAnte.produzioneFoto)
            ser.Points.AddXY(3, risPost.produzioneFoto)
            ser.Points(1).Color = Color.Silver
            ser.Points(2).Color = Color.FromArgb(148, 193, 31)
        Else
            ser.Points.AddXY(1, risPost.produzioneFoto)
            ser.Points.AddXY(2, risPost.produzioneFoto)
            ser.Points(1).Color = Color.FromArgb(148, 193, 31)
        End If

        ser.CustomProperties = "DoughnutRadius=25"

        Me.Chart3.Series.Clear()
        Me.Chart3.Series.Add(ser)
        Me.Chart3.ChartAreas(0).InnerPlotPosition = New ElementPosition(0, 0, 100, 70 * 3)

        ''''''''''''''''popolo le label''''''''''
        lblMetano.Text = consumopost.ToString("N2")
        lblEnel.Text = risPost.Consumo_EnEl.ToString("N2")
        lblFoto.Text = risPost.produzioneFoto.ToString("N2")

        lblDeltaMetano.TextAlign = ContentAlignment.MiddleCenter
        lblDeltaEnel.TextAlign = ContentAlignment.MiddleCenter
        lblDeltaFoto.TextAlign = ContentAlignment.MiddleCenter

        lblDeltaMetano.Text = "-"
        lblDeltaEnel.Text = "-"
        lblDeltaFoto.Text = "-"
        lblDeltaMetano.Visible = PrimaDopo
        If consumoAnte <> 0 Then
            ' Percentage change relative to the before value, rounded by CInt. Example: ante 1000
            ' and post 750 give -25, shown as "-25%". A zero before value leaves the dash and
            ' avoids dividing by zero.
            deltaPercentuale = CInt(100 * (consumopost - consumoAnte) / consumoAnte)
            lblDeltaMetano.Text = deltaPercentuale.ToString("N0") & "%"

        End If
        lblDeltaEnel.Visible = PrimaDopo
        If frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl <> 0 Then
            lblDeltaEnel.Text = CInt(100 * (risPost.Consumo_EnEl - frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl) / frmMain.ilProgetto.RisultatiAnte.Consumo_EnEl).ToString("N0") & "%"

        End If
        lblDeltaFoto.Visible = PrimaDopo
        If frmMain.ilProgetto.RisultatiAnte.produzioneFoto <> 0 Then
            lblDeltaFoto.Text = CInt(100 * (risPost.produzioneFoto - frmMain.ilProgetto.RisultatiAnte.produzioneFoto) / frmMain.ilProgetto.RisultatiAnte.produzioneFoto).ToString("N0") & "%"

        End If

        ' Centers each delta label horizontally in its parent after its text has changed.
        lblDeltaMetano.Left = lblDeltaMetano.Parent.Width / 2 - lblDeltaMetano.Width / 2
        lblDeltaEnel.Left = lblDeltaEnel.Parent.Width / 2 - lblDeltaEnel.Width / 2
        lblDeltaFoto.Left = lblDeltaFoto.Parent.Width / 2 - lblDeltaFoto.Width / 2

        ' With no photovoltaic panels the whole PV column is hidden, overriding the delta
        ' visibility set above.
        Dim presenzaFV As Boolean = risPost.PannelliFv.Count > 0
        Label6.Visible = presenzaFV
        PictureBox3.Visible = presenzaFV
        Chart3.Visible = presenzaFV
        lblDeltaFoto.Visible = presenzaFV And PrimaDopo
        lblFoto.Visible = presenzaFV
        Label1.Visible = presenzaFV
        ' Reset before the scan, so a reload with no undersized heat pump drops any earlier
        ' warning height.
        AltezzaPDC = 0
        PanelPDC.Visible = False
        For Each generatore As ProgettoSostenibilita.clSostenibilita_Generatore In risPost.Generatori
            ' Only the first generator that passes this test produces the warning; the method then
            ' lays out and exits, skipping the final CalcolaLayout. Because And does not
            ' short-circuit, PDCSottoDimensionata(0.05) is evaluated for every generator, not only
            ' heat pumps.
            If generatore.pdc And generatore.PDCSottoDimensionata(0.05) Then
                PanelPDC.Visible = True
                lblWarnPdc.Text = "Il sistema di generazione  a pompa di calore è sottodimensionato. E' necessario un generatore di integrazione di {0} kW"
                lblWarnPdc.Text = String.Format(lblWarnPdc.Text, generatore.PotenzaBackup.ToString("N2"))
                ' The panel height plus 20 pixels of spacing.
                AltezzaPDC = PanelPDC.Height + 20
                CalcolaLayout()
                Exit Sub
            End If
        Next
        CalcolaLayout()
    End Sub
    Public Sub Fotografa()
        Dim percorsoImmagine As String = IO.Path.Combine(ClGlobal.folderTemp, "immagini\ris_cons.png")
        On Error Resume Next

        ' The delta labels are sent behind the other controls during the capture and brought back
        ' to the front afterwards.
        lblDeltaEnel.SendToBack()
        lblDeltaFoto.SendToBack()
        lblDeltaMetano.SendToBack()

        ' The capture starts at the top and stops short of the details/recommendations bar, so
        ' that bar is left out of the image.
        Dim rect As Drawing.Rectangle = New Drawing.Rectangle(0, 0, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim bmp As New Drawing.Bitmap(Me.Width, rect.Height)
        Me.DrawToBitmap(bmp, rect)
        bmp.Save(percorsoImmagine, System.Drawing.Imaging.ImageFormat.Png)
        bmp.Dispose()


        lblDeltaEnel.BringToFront()
        lblDeltaFoto.BringToFront()
        lblDeltaMetano.BringToFront()
    End Sub
    ''' <summary>
    ''' Extra height reserved for the heat-pump warning panel: 0 when the panel is hidden. New_load
    ''' sets it, and every height formula uses it.
    ''' </summary>
    Dim AltezzaPDC As Single

    ''' <summary>
    ''' Collapses to the header when taller than the header plus 10 pixels, saving the full height
    ''' in Tag. Expanding restores it only if a positive height was saved, since an unset Tag
    ''' converts to 0.
    ''' </summary>
    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            Dim altezzaoriginaria As Single = Me.Tag
            If altezzaoriginaria > 0 Then Me.Height = altezzaoriginaria
        End If


    End Sub
    Dim pHoDettagli As Boolean

    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli
        On Error Resume Next
        PanelDettagli.Visible = Not PanelDettagli.Visible
        If PanelDettagli.Visible Then
            ' The expanded height adds PanelDettagli. Both tables are reloaded each time the panel
            ' opens, so they reflect the current project data.
            Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + PanelDettagli.Height + CtrRisultati_DettagliERaccomandazioni1.Height + AltezzaPDC + 5
            CtrTabella_Caldaia1.New_Load()
            CtrTabella_Consumi1.New_Load()


            Me.ScrollControlIntoView(CtrTabella_Consumi1)
        Else
            ' Same formula as CalcolaLayout.
            Me.Height = CtrRisultati_Header1.Height + TableLayoutPanel3.Height + CtrRisultati_DettagliERaccomandazioni1.Height + AltezzaPDC + 5
        End If

        ' Redraws the parent after the height change.
        Me.Parent.Refresh()
    End Sub

    Private Sub btnRaccomanda_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' Requires the direct parent to be a ctrRisultati; no error handler is active here, so any
        ' other parent makes DirectCast throw.
        DirectCast(Me.Parent, ctrRisultati).MostraRaccomandazioni(Me)
    End Sub


End Class
