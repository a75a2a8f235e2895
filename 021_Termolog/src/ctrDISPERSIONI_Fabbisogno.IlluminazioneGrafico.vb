' Fills the rows of the lighting electricity results grid and the compact envelope or winter
' design grid, and drives the chart component of this user control. Each row method calls
' Grid_AggiungiRiga and then writes into the row indexed by the shared field nRiga, so calls must
' run in display order. Monthly values go into twelve columns starting at IND_GRID.GradiG and are
' divided by DIVISORE_DA_JOULE_A_KWH. Zone rows end with Grid_ChiudiRiga, while bold per-unit
' total rows end with Grid_ChiudiTabella. Every method uses On Error Resume Next, so a failing
' statement is skipped and the rest still runs.
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti.Grafici

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl


#Region "metodi privati"

#Region "Tabella Fabbisogno di energia elettrica per illuminazione interna ed esterna - Tabella Riepilogo fabbisogno di energia elettrica - dettagli"

#Region "RIGHE"

    ''' <summary>
    ''' Unit total for internal lighting: for each month it adds Qill_int_m of every locale in every
    ''' zone of istanzaILL whose GUID_UI equals UI.GUID. For example, locali of 2e6 and 3e6 in the
    ''' unit's zones give 5e6 before the division.
    ''' </summary>
    Private Sub RigaTotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_UI(ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal backColor_Grigio As Boolean)
        ' If a zone or locale has no outILL, the failing addition is skipped, so that item adds
        ' nothing to the total.
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.Item(Me.nRiga, IND_GRID.Codice).Text = My.Resources.TOTALE_annuale
        ' Merges the Codice through Descrizione cells so the label spans the whole description
        ' area.
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(Me.nRiga, IND_GRID.Codice, Me.nRiga, IND_GRID.Descrizione))

        ' Mese 0 lands in column GradiG and Mese 11 lands in GradiG+11.
        For Mese As Integer = 0 To 11
            ' The accumulator is reset at the start of every month, so each cell holds one month's
            ' total and not a running sum.
            Dim Qill_ann As Double = 0
            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.istanzaILL.ZoneRiscaldate
                If ZR.GUID_UI = UI.GUID Then
                    For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
                        Qill_ann += loc.outILL.Qill_int_m(Mese)
                    Next
                End If
            Next
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).Text = Format(Qill_ann / DIVISORE_DA_JOULE_A_KWH, FORMATO_NUMERI_2_DEC)
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).HorizontalAlignment = GridHorizontalAlignment.Right
            ' Typing the cell as Double makes the grid treat the formatted text as a number.
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).CellValueType = GetType(Double)
        Next
        Me.GridRisultati.RowStyles(Me.nRiga).Font.Bold = True
        ' Grid_ChiudiTabella is used here instead of Grid_ChiudiRiga because this row closes the
        ' unit's table.
        Grid_ChiudiTabella(Me.GridRisultati, Me.nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' One row per zone with its monthly external lighting demand from Qill_est_m. There is no unit
    ''' filter here, so the caller chooses which zones get a row.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.Item(Me.nRiga, IND_GRID.Codice).Text = ZR.Descrizione
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(Me.nRiga, IND_GRID.Codice, Me.nRiga, IND_GRID.Descrizione))
        For Mese As Integer = 0 To 11
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).Text = Format(ZR.outILL.Qill_est_m(Mese) / DIVISORE_DA_JOULE_A_KWH, FORMATO_NUMERI_2_DEC)
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).CellValueType = GetType(Double)
        Next
        Grid_ChiudiRiga(Me.GridRisultati, Me.nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Unit total for external lighting: each month adds Qill_est_m of the zones whose GUID_UI
    ''' matches UI.GUID. Locali are not visited.
    ''' </summary>
    Private Sub Rigatotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.Item(Me.nRiga, IND_GRID.Codice).Text = My.Resources.TOTALE_annuale
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(Me.nRiga, IND_GRID.Codice, Me.nRiga, IND_GRID.Descrizione))

        For Mese As Integer = 0 To 11
            Dim Qill_ann As Double = 0
            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.istanzaILL.ZoneRiscaldate
                If ZR.GUID_UI = UI.GUID Then
                    Qill_ann += ZR.outILL.Qill_est_m(Mese)
                End If
            Next
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).Text = Format(Qill_ann / DIVISORE_DA_JOULE_A_KWH, FORMATO_NUMERI_2_DEC)
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).CellValueType = GetType(Double)
        Next
        Me.GridRisultati.RowStyles(Me.nRiga).Font.Bold = True
        Grid_ChiudiTabella(Me.GridRisultati, Me.nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Summary row for one zone: each month adds the zone's external demand to every locale's
    ''' Qill_int. For example, est 2e6 with locali 1e6 and 3e6 gives 6e6 before conversion.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_RIEPILOGO(ByVal ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.Item(Me.nRiga, IND_GRID.Codice).Text = ZR.Descrizione
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(Me.nRiga, IND_GRID.Codice, Me.nRiga, IND_GRID.Descrizione))

        For Mese As Integer = 0 To 11
            Dim Qill As Double = 0
            Qill += ZR.outILL.Qill_est_m(Mese)
            For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
                ' Reads Qill_int, not the Qill_int_m array used by the internal lighting total.
                Qill += loc.outILL.Qill_int(Mese)
            Next
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).Text = Format(Qill / DIVISORE_DA_JOULE_A_KWH, FORMATO_NUMERI_2_DEC)
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).CellValueType = GetType(Double)
        Next
        Grid_ChiudiRiga(Me.GridRisultati, Me.nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Unit total of the summary: for each month it applies the zone summary formula to every zone
    ''' of the unit and adds the results. It matches the sum of those zones' summary rows.
    ''' </summary>
    Private Sub Rigatotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_RIEPILOGO(ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.Item(Me.nRiga, IND_GRID.Codice).Text = My.Resources.TOTALE_annuale
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(Me.nRiga, IND_GRID.Codice, Me.nRiga, IND_GRID.Descrizione))

        For Mese As Integer = 0 To 11
            Dim Qill_Ann As Double = 0
            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.istanzaILL.ZoneRiscaldate
                If ZR.GUID_UI = UI.GUID Then
                    Qill_Ann += ZR.outILL.Qill_est_m(Mese)
                    For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
                        Qill_Ann += loc.outILL.Qill_int(Mese)
                    Next
                End If
            Next
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).Text = Format(Qill_Ann / DIVISORE_DA_JOULE_A_KWH, FORMATO_NUMERI_2_DEC)
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).HorizontalAlignment = GridHorizontalAlignment.Right
            Me.GridRisultati.Item(Me.nRiga, Mese + IND_GRID.GradiG).CellValueType = GetType(Double)
        Next
        Me.GridRisultati.RowStyles(Me.nRiga).Font.Bold = True
        Grid_ChiudiTabella(Me.GridRisultati, Me.nRiga, backColor_Grigio)
    End Sub

#End Region

#Region "LEGENDA"

    ''' <summary>
    ''' Writes the legend entries for the lighting symbols. Only the Qill summary entry passes True
    ''' as the last flag.
    ''' </summary>
    Private Sub Legenda_Progetto_Illuminazione()
        On Error Resume Next


        Me.RigaLegenda(Me.GridRisultati, "Qill, Int, p", My.Resources._Fabbisogno_di_energia_elettri, False)
        Me.RigaLegenda(Me.GridRisultati, "Qill, Int, m", My.Resources._Fabbisogno_di_energia_elettri0, False)
        Me.RigaLegenda(Me.GridRisultati, "Qill, est", My.Resources._Fabbisogno_di_energia_elettri1, False)
        Me.RigaLegenda(Me.GridRisultati, "Qill", My.Resources._Riepilogo_fabbisogno_di_energ, True)

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Builds the compact grid in this order: init, BeginUpdate, a title chosen by Cosa, column
    ''' headers, one row per dispersion of every locale, a legend, then EndUpdate. Any Cosa other
    ''' than Involucro or Progetto_INVERNALE gets neither a title nor a legend.
    ''' </summary>
    Public Sub MostraGridCompatta_Involucro_Progetto_H()
        On Error Resume Next

        Me.InitGrid(Me.GridControlCompatta)
        Me.GridControlCompatta.BeginUpdate()

        Select Case Me.Cosa
            Case Is = E_COSA.Involucro
                Me.Text = My.Resources.Calcolo_di_fabbisogno
                '----------------------------------------------------------------------------------------------------------------------------------------------
                Me.Grid_TitoloVerde(My.Resources.CALCOLO_DI_FABBISOGNO0, True)
            Case Is = E_COSA.Progetto_INVERNALE
                Me.Text = My.Resources.Calcolo_di_progetto_invernale
                '-----------------------------------------------------------------------------------------------------------------------------------------------
                Me.Grid_TitoloVerde(My.Resources.CALCOLO_DI_PROGETTO_INVERNALE0, True)
        End Select
        Me.Riga_Intestazioni_Colonne_Involucro_Progetto_H(E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_ELENCO, Me.GridControlCompatta)
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            Dim LVI_zona As New Windows.Forms.ListViewItem(ZR.Descrizione.ToUpper)
            LVI_zona.Name = ZR.GUID
            For Each loc As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
                ' Locali without dispersions add no rows. rigaGrigia is reset per locale, so
                ' shading restarts at each locale: first row plain, second grey, third plain.
                If loc.collDispersioni.Count > 0 Then
                    Me.rigaGrigia = False
                    For Each disp As clDispersione_11300 In loc.collDispersioni
                        Me.Riga_ElementoDisperdente_Involucro_Progetto_H(Me.GridControlCompatta, disp, rigaGrigia)
                        Me.rigaGrigia = Not rigaGrigia
                    Next
                End If
            Next
        Next

        '-------------------------------------------------------------------------------------------------------------------------------------------------------
        '                       Legenda
        '--------------------------------------------------------------------------------------------------------------------------------------------------------
        Me.Grid_AggiungiRiga_Compatta()
        ' Legend title framed across the columns from Codice to Zeta.
        Call TERMOLOG.Strumenti.Griglia.Titolo_ConRettangolo(Me.GridControlCompatta, My.Resources.Legenda0, Me.nRiga, IND_GRID.Codice, IND_GRID.Zeta, False)

        Select Case Me.Cosa
            Case Is = E_COSA.Involucro
                Me.Legenda_Involucro(Me.GridControlCompatta)
            Case Is = E_COSA.Progetto_INVERNALE
                Me.Legenda_Progetto_Invernale(Me.GridControlCompatta)
        End Select

        Me.GridControlCompatta.EndUpdate()
        Me.GridControlCompatta.Refresh()

        Dim height = 0
        ' The range 0 to RowCount is inclusive, so the header row 0 is counted along with every
        ' data row.
        For i As Integer = 0 To Me.GridControlCompatta.RowCount
            height += Me.GridControlCompatta.RowHeights(i)
        Next

        ' The height is set to the sum of all row heights, so the grid shows every row without its
        ' own scrolling.
        Me.GridControlCompatta.Height = height
    End Sub

#Region "Grafici"

    Private Sub EsportaImmagineGrafico()
        On Error Resume Next

        ' The graficoEsportato flag makes the export happen once. Later calls return immediately.
        If Me.graficoEsportato = True Then Exit Sub

        Me.ChartJS.EsportaGrafico()
        Me.graficoEsportato = True
    End Sub

    Public Sub ReloadGrafico()
        On Error Resume Next

        ' The chart is hidden while it reloads and shown again afterwards.
        Me.ChartJS.Visible = False
        Me.ChartJS.ReloadGrafico(False)

        Me.ChartJS.Visible = True
    End Sub

    Public Sub SvuotaGrafico()
        On Error Resume Next

        Me.ChartJS.Visible = False
        ' After being emptied, the chart stays hidden until VisualizzaGrafico makes it visible.
        Me.ChartJS.SvuotaGrafico()
    End Sub

    Public Sub VisualizzaGrafico()
        On Error Resume Next

        ' Picks the chart builder from Cosa. FattoreLuceDiurna returns before the visibility
        ' change. A value with no case here skips the builders but still makes the chart visible.
        Select Case Me.Cosa
            Case Is = E_COSA.Involucro
                Me.Grafici_Involucro()
            Case Is = E_COSA.Progetto_INVERNALE
                Me.Grafici_Invernale()
            Case Is = E_COSA.Progetto_ESTIVO
                Me.Grafici_Estivo()
            Case Is = E_COSA.Illuminazione
                Me.Grafici_Illuminazione()
            Case Is = E_COSA.FattoreLuceDiurna
                Exit Sub
        End Select

        Me.ChartJS.Visible = True
    End Sub

#End Region

#End Region

#Region "Proprieta"

#Region "Grid"

#End Region

#Region "Grafico"

#End Region


#Region "Calcolo"





#End Region

#End Region

End Class
