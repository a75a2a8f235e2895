' Shows the post-intervention environmental impact of the current project: total CO2, the trees
' needed to offset it, a position on a CO2 gauge, a doughnut chart of CO2 by energy source and,
' for one intervention type, the change against the pre-intervention CO2. New_Load reads
' everything from frmMain.ilProgetto (RisultatiPost and RisultatiAnte) and writes labels, picture
' boxes and the chart. The control's height is the sum of its child sections, and it is rebuilt in
' the constructor, CalcolaLayout, the header toggle and the details toggle. Fotografa saves a PNG
' snapshot of the control. Most routines use On Error Resume Next, so a failing statement is
' skipped and execution continues.
Imports TERMOLOG.Archivi

Public Class ctrRisultati_ImpattoAmbientale
    Public Sub New()

        On Error Resume Next

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()
        ' The height is set before any data is loaded, and the details strip is told to hide
        ' recommendations.
        Me.Height = Me.PanelImpattoAmbientale.Height + Me.CtrRisultati_Header1.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
        Me.CtrRisultati_DettagliERaccomandazioni1.Raccomandazione = False
        ' Aggiungere le eventuali istruzioni di inizializzazione.

    End Sub
    ''' <summary>
    ''' Reads the project results that are current when it is called, so it must run again after
    ''' they change. sceltoElemento calls it too.
    ''' </summary>
    Public Sub New_Load()
        'Disegna sintesi dei consumi energetici attuali
        On Error Resume Next
        Me.CtrRisultati_Header1.New_Load()

        Dim objri As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost

        Dim hr As Boolean
        Dim gasCons As Single
        Dim goCons As Single
        Dim gplCons As Single
        Dim bioCons As Single
        Dim eleCons As Single
        Dim Co2tot As Single
        Dim arraylegenda(3) As String, arraydati(3) As Single, j As Integer
        Dim totalePreCalc As Single
        Dim puntoalbero As Single
        Dim co2GA As Single, co2Bio As Single, co2Elec As Single
        Dim co2Gasolio As Single
        Dim co2Gpl As Single
        Dim co2pre As Single
        gasCons = objri.Consumo_Metano
        goCons = objri.Consumo_Gasolio
        gplCons = objri.Consumo_GPL
        bioCons = objri.Consumo_Biomassa
        eleCons = objri.Consumo_EnEl
        ' Photovoltaic production is subtracted from electricity consumption, and the result is
        ' floored at zero. For example, 3000 consumed with 3500 produced gives 0, not -500.
        If objri.produzioneFoto_DetraiDaEnEl > 0 Then
            eleCons = eleCons - objri.produzioneFoto_DetraiDaEnEl
        End If
        If eleCons < 0 Then eleCons = 0
        Co2tot = objri.Consumo_CO2
        co2Bio = objri.Consumo_Co2Comb_bio
        co2GA = objri.Consumo_Co2Comb_gas
        co2Gasolio = objri.Consumo_Co2Comb_gasoli
        co2Gpl = objri.Consumo_Co2Comb_gpl
        co2Elec = objri.Consumo_Co2Enel
        ' When that deduction applies, the stored electric CO2 is replaced by net electricity
        ' times 0.4332. For example, 1000 gives 433.2, and it can't be negative because eleCons
        ' was floored.
        If objri.produzioneFoto_DetraiDaEnEl > 0 Then co2Elec = eleCons * 0.4332
        co2pre = frmMain.ilProgetto.RisultatiAnte.Consumo_CO2
        ' Green roofs lower the total by supVerde * 2. The total may go negative here, and it is
        ' only clamped later.
        If frmMain.ilProgetto.RisultatiPost.TettiVerdi.Count > 0 Then
            Co2tot = Co2tot - frmMain.ilProgetto.RisultatiPost.supVerde * 2
        End If

        ' puntoalbero is the divisor that turns CO2 into a tree count, chosen by the selected tree
        ' group. Unknown values fall back to the same group as case 0.
        Select Case frmMain.ilProgetto.Sostenibilita_Albero
            Case 0 'alloro
                puntoalbero = 20
                lblTipoAlberi.Text = String.Format("({0})", "Alloro, Biancospino, Gelso, Sambuco, Melo")
            Case 1 'acero
                puntoalbero = 85
                lblTipoAlberi.Text = String.Format("({0})", "Acero, Ciliegio, Mirabolano, Parrozia")
            Case 2 'frassino
                puntoalbero = 140
                lblTipoAlberi.Text = String.Format("({0})", "Frassino, Olmo, Tiglio, Ontano, Robinia")
            Case 3 'betulla
                puntoalbero = 155
                lblTipoAlberi.Text = String.Format("({0})", "Betulla, Cerro ")
            Case 4 'acero riccio
                puntoalbero = 190
                lblTipoAlberi.Text = String.Format("({0})", "Acero riccio")
            Case Else
                puntoalbero = 20
                lblTipoAlberi.Text = String.Format("({0})", "Alloro, Biancospino, Gelso, Sambuco, Melo")
        End Select

        ' For example, Co2tot 4000 with group 1 gives 4000 / 85 = 47.06, which CInt rounds to 47.
        ' A negative total is floored to 0 just below.
        totalePreCalc = Co2tot / puntoalbero
        Dim sDisp As Single, sNec As Single
        sDisp = objri.Sdisponibile
        sNec = objri.Snecessaria
        For i As Integer = 0 To objri.Generatori.Count - 1
            If objri.Generatori(i).Tipo = 5 Then
                hr = True
                Exit For
            End If
        Next
        If objri.Consumo_Metano > 0 Then
            arraylegenda(j) = "Metano"
            arraydati(j) = objri.Consumo_Metano
            j += 1
        End If
        If objri.Consumo_GPL > 0 Then
            arraylegenda(j) = "GPL"
            arraydati(j) = objri.Consumo_GPL
            j += 1
        End If
        If objri.Consumo_Gasolio > 0 Then
            arraylegenda(j) = "Gasolio"
            arraydati(j) = objri.Consumo_Gasolio
            j += 1
        End If
        If objri.Consumo_Biomassa > 0 Then
            arraylegenda(j) = "Biomassa"
            arraydati(j) = objri.Consumo_Biomassa
        End If
        If Not Single.IsNaN(totalePreCalc) Then
            totalePreCalc = CInt(totalePreCalc)
        End If
        If totalePreCalc < 0 Then totalePreCalc = 0
        Dim valorePercentuale, posizione, LineLeft As Single

        ' The gauge value is CO2 per unit of useful surface, clamped to 0–100, and it stays 0 when
        ' the surface is not positive. For example, 3000 / 120 = 25, which on a 400 px gauge puts
        ' LineCO2 100 px right of pctGauge.Left.
        If frmMain.ilProgetto.Sostenibilita_SupUtile > 0 Then valorePercentuale = CSng(Co2tot / frmMain.ilProgetto.Sostenibilita_SupUtile)
        If valorePercentuale > 100 Then valorePercentuale = 100       'evita di uscire dalla scala
        If valorePercentuale < 0 Then valorePercentuale = 0
        posizione = valorePercentuale * pctGauge.Width / 100
        LineLeft = pctGauge.Left + posizione
        LineCO2.Left = CInt(LineLeft)



        ' All eight bars are reset to off first, so a reload with a lower value does not keep
        ' trees lit from the previous run.
        PictureBox4.Image = My.Resources.barra_carbon_off
        PictureBox5.Image = My.Resources.barra_carbon_off
        PictureBox6.Image = My.Resources.barra_carbon_off
        PictureBox7.Image = My.Resources.barra_carbon_off
        PictureBox8.Image = My.Resources.barra_carbon_off
        PictureBox9.Image = My.Resources.barra_carbon_off
        PictureBox10.Image = My.Resources.barra_carbon_off
        PictureBox11.Image = My.Resources.barra_carbon_off

        ' Each bar stands for a 12.5 step, and the first lights for any positive value. For
        ' example, 40 lights PictureBox4 to PictureBox7 (thresholds 0, 12.5, 25, 37.5).
        If valorePercentuale > 0 Then
            For i As Integer = 1 To 8
                Select Case i
                    Case 1
                        PictureBox4.Image = My.Resources.tree_solid
                    Case 2
                        If valorePercentuale > 12.5 Then PictureBox5.Image = My.Resources.tree_solid
                    Case 3
                        If valorePercentuale > 25 Then PictureBox6.Image = My.Resources.tree_solid
                    Case 4
                        If valorePercentuale > 37.5 Then PictureBox7.Image = My.Resources.tree_solid
                    Case 5
                        If valorePercentuale > 50 Then PictureBox8.Image = My.Resources.tree_solid

                    Case 6
                        If valorePercentuale > 62.5 Then PictureBox9.Image = My.Resources.tree_solid
                    Case 7
                        If valorePercentuale > 75 Then PictureBox10.Image = My.Resources.tree_solid
                    Case 8
                        If valorePercentuale > 87.5 Then PictureBox11.Image = My.Resources.tree_solid
                End Select
            Next
        End If
        ' The five points are added in a fixed order, so Points(0) to Points(4) below map to gas,
        ' biomass, LPG, diesel and electricity.
        Dim co2Serie As New System.Windows.Forms.DataVisualization.Charting.Series()
        co2Serie.ChartType = DataVisualization.Charting.SeriesChartType.Doughnut
        co2Serie.BorderWidth = 1
        co2Serie.Points.AddXY(1, co2GA)
        co2Serie.Points.AddXY(2, co2Bio)
        co2Serie.Points.AddXY(3, co2Gpl)
        co2Serie.Points.AddXY(4, co2Gasolio)
        co2Serie.Points.AddXY(5, co2Elec)

        ' Slice colours come from the legend panels' ForeColor, which Panel4_Paint also uses, so
        ' the legend dots match the slices.
        co2Serie.Points(0).Color = Panelgas.ForeColor
        co2Serie.Points(1).Color = Panelbio.ForeColor
        co2Serie.Points(2).Color = Panelgpl.ForeColor
        co2Serie.Points(3).Color = Panelgasolio.ForeColor
        co2Serie.Points(4).Color = Panelenel.ForeColor

        ' Each label shows that source's share of the five-source sum, and only when the source is
        ' positive. For example, gas 600 and electricity 400 give 60% and 40%.
        Dim totalCo2 = co2GA + co2Bio + co2Gpl + co2Gasolio + co2Elec

        If co2Bio > 0 Then
            lblBio.Text = String.Format("biomassa {0}%", CInt(100 * co2Bio / totalCo2).ToString("N0"))
        Else
            lblBio.Text = "biomassa"
        End If
        If co2GA > 0 Then
            lblGas.Text = String.Format("metano {0}%", CInt(100 * co2GA / totalCo2).ToString("N0"))
        Else
            lblGas.Text = "metano"
        End If
        If co2Gpl > 0 Then
            lblGPL.Text = String.Format("GPL {0}%", CInt(100 * co2Gpl / totalCo2).ToString("N0"))
        Else
            lblGPL.Text = "GPL"
        End If
        If co2Gasolio > 0 Then
            lblGasolio.Text = String.Format("gasolio {0}%", CInt(100 * co2Gasolio / totalCo2).ToString("N0"))
        Else
            lblGasolio.Text = "gasolio"
        End If
        If co2Elec > 0 Then
            lblenel.Text = String.Format("elettricità {0}%", CInt(100 * co2Elec / totalCo2).ToString("N0"))
        Else
            lblenel.Text = "energia elettrica"
        End If
        ' The series is cleared before adding, so repeated New_Load calls replace the chart
        ' instead of stacking series.
        co2Serie.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
        ChartComb.Series.Clear()
        ChartComb.Series.Add(co2Serie)

        ' This clamp comes after the gauge and the tree count were computed, so it affects only
        ' the labels below.
        If Co2tot < 0 Then Co2tot = 0
        Dim restrizioneEdifici As Boolean
        ' The percentage change is shown only when Sostenibilita_TipoIntervento is 1. For example,
        ' pre 5000 and post 4000 give -20 %. A zero baseline shows "+100 %" instead of dividing.
        restrizioneEdifici = frmMain.ilProgetto.Sostenibilita_TipoIntervento = 1

        lblCo2Confronto.Visible = True
        If restrizioneEdifici Then
            lblCo2.Visible = True
            If co2pre = 0 Then
                lblCo2.Text = "+100 %"
            Else
                lblCo2.Text = String.Concat(CInt(100.0 * (Co2tot - co2pre) / co2pre).ToString("N0"), " %")
            End If
        Else
            lblCo2.Text = ""
        End If

        lblCo2Confronto.Text = String.Concat(Co2tot.ToString("N0"), " kg")
        lblCarbonComp.Text = String.Concat(totalePreCalc.ToString("N0"), " alberi")
        ' The tree-type caption is placed just under the tree count, so it follows any move of
        ' lblCarbonComp.
        lblTipoAlberi.Left = lblCarbonComp.Left - 10
        lblTipoAlberi.Top = lblCarbonComp.Top + lblCarbonComp.Height + 2
        lblTipoAlberi.Font = New Font("Segoe ui", 7)

    End Sub
    Public Sub CalcolaLayout()
        On Error Resume Next
        ' Uses the same formula as the constructor, without the SplitContainer or table heights.
        ' Calling it while details are open therefore cuts the table area off.
        Me.Height = Me.PanelImpattoAmbientale.Height + Me.CtrRisultati_Header1.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
    End Sub
    ''' <summary>
    ''' Renders the control, minus the details strip at the bottom, into ris_impatto.png under the
    ''' temp images folder. LineCO2 is sent back during capture and brought to the front again
    ''' afterwards.
    ''' </summary>
    Public Sub Fotografa()
        Dim percorso As String = System.IO.Path.Combine(ClGlobal.folderTemp, "immagini\ris_impatto.png")
        Dim ppp As Integer
        On Error Resume Next
        LineCO2.SendToBack()
        ppp = 0
        Dim j As Integer = 0
        Dim progettoRec As New Rectangle(ppp, j, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - Me.CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim bmp As New Bitmap(Me.Width, progettoRec.Height)
        Me.DrawToBitmap(bmp, progettoRec)
        bmp.Save(percorso, Imaging.ImageFormat.Png)
        bmp.Dispose()
        LineCO2.BringToFront()
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is wired up elsewhere. It simply reloads the
    ''' data.
    ''' </summary>
    Private Sub sceltoElemento(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.New_Load()
    End Sub
    Private Sub ctrRisultati_ImpattoAmbientale_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Keeps the two split panes equal in width on every resize.
        Me.SplitContainer1.SplitterDistance = Me.SplitContainer1.Width / 2
    End Sub
    ''' <summary>
    ''' Draws a filled circle in the panel's ForeColor for each legend panel. Width is used for both
    ''' dimensions, so the shape stays round even if the panel isn't square.
    ''' </summary>
    Private Sub Panel4_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panelgpl.Paint, Panelgasolio.Paint, Panelgas.Paint, Panelenel.Paint, Panelbio.Paint
        On Error Resume Next
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        Dim currentPanel As Panel = CType(sender, Panel)
        Dim pen3 As New Pen(currentPanel.ForeColor)
        e.Graphics.DrawEllipse(pen3, 0, 0, currentPanel.Width - 1, currentPanel.Width - 1)

        Dim brush2 As New SolidBrush(currentPanel.ForeColor)
        e.Graphics.FillEllipse(brush2, 0, 0, currentPanel.Width - 1, currentPanel.Width - 1)
        pen3.Dispose()
        brush2.Dispose()

    End Sub
    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next
        Dim ap As Single
        ' If the control is expanded (taller than header + 10), the current height is saved in Tag
        ' and the control collapses to the header. Otherwise the saved height is restored. If Tag
        ' was never set it converts to 0, and the height stays unchanged.
        If Me.Height > Me.CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = Me.CtrRisultati_Header1.Height
        Else
            ap = Me.Tag
            If ap > 0 Then Me.Height = ap
        End If


    End Sub
    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Dettagli
        On Error Resume Next
        ' The details event toggles the table area. Showing it loads the table, grows the height
        ' by the split and table heights, and scrolls to the table. Hiding it restores the base
        ' height.
        Dim v As Boolean = Not Me.SplitContainer1.Visible
        Me.SplitContainer1.Visible = v
        If v Then
            Me.CtrTabella_ImpattoAmbientale1.New_Load()
            Me.Height = Me.PanelImpattoAmbientale.Height + Me.SplitContainer1.Height + Me.CtrRisultati_Header1.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height + CtrTabella_ImpattoAmbientale1.Height
            Me.ScrollControlIntoView(Me.CtrTabella_ImpattoAmbientale1)
        Else
            Me.Height = Me.PanelImpattoAmbientale.Height + Me.CtrRisultati_Header1.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
        End If


    End Sub


End Class
