' Builds the summary and total rows of the results grid for the heat-loss calculation: envelope
' transmission totals, design-condition transmission totals, per-room ventilation and thermal-load
' rows with their totals, and the two legends. Each row method first calls Grid_AggiungiRiga and
' then writes into row nRiga, which is shared state across all of them, so rows come out in the
' order the methods are called. Totals are recomputed each time by walking the heated zones and
' their rooms. In the design-condition totals, only rooms with at least one dispersion entry are
' counted. Values are written as formatted text with a declared cell value type. Adjacent cells
' are merged through CoveredRanges so each total lines up under the per-room rows above it. Every
' method runs under On Error Resume Next, so a failing statement is skipped and the row may be
' left partly filled rather than aborting the whole grid.
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Archivi.CAD
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Calcolo.Globals
Imports TERMOLOG.Calcolo.Globals.UniUnitTypes

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Griglia



Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

#Region "Grid"

    ''' <summary>
    ''' Writes the total row of the envelope summary. It sums Hd, Hu, Ha and Hg over all heated
    ''' zones, along with the zones' ventilation quantity and Hv. Hd, Ha and Htr are replaced by the
    ''' "calculated" text when the zone data make a single value undefinable. The column layout
    ''' matches the envelope rows written before it.
    ''' </summary>
    Private Sub Riga_TotaleRiassuntoTrasmissione_Involucro(backColor_Grigio As Boolean)
        ' Any exception, for example a zone whose outINV is not set, skips only that statement, so
        ' a total can silently come out lower than expected.
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Hd_tot As Double, Hu_tot As Double, Ha_tot As Double, Hg_tot As Double, Htr_tot As Double
        Dim Qve_temp As Double, Hv_tot As Double

        'nuova versione del 12-01-2019
        'se c'è almeno un muro a trombe Hd=calcolato
        Dim HdNONdefinibile As Boolean = False
        ' A single heated zone with a Trombe wall is enough to make the Hd total undefinable, so
        ' the scan stops at the first hit.
        For Each CURzr As clZonaRiscaldata_11300 In ZoneRiscaldate
            If CURzr.PresenteAlmenoUnMuroTrombe(Nothing) Then
                HdNONdefinibile = True
                Exit For
            End If
        Next


        'se in "legenda secondaria" c'è almeno una "altra zona non riscaldata" che non ha le spunte (locale occupato stesso proprietario non confina & locale nello stesso fabbricato non confinante e non ha le spunte) allora Ha=calcolato
        Dim HaNONdefinibile As Boolean = False
        ' The unheated-zone table is walked from index 1 up to gb_numZoneNon inclusive. With a
        ' count of 0 the loop does not run and Ha stays definable.
        For nZNROM As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            Dim CURzz As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(nZNROM)

            ' Only type 2 zones count here, and only when both confinement flags are False. A type
            ' 2 zone with either flag set leaves Ha definable.
            If CURzz.TipoZNR = 2 Then 'altre zone non riscaldate
                If Not CURzz.OccupContinuaZConf And Not CURzz.StessoFabbricatoZConf Then
                    HaNONdefinibile = True
                    Exit For
                End If
            End If
        Next

        For Each CURzr As clZonaRiscaldata_11300 In ZoneRiscaldate

            ' Only the value at index 0 of Hd_Risc is summed. When Hd is undefinable nothing is
            ' added, so Hd_tot stays 0 and is never displayed.
            If Not HdNONdefinibile Then Hd_tot += CURzr.outINV.Hd_Risc(0) 'calcolate per mesi in uep la scorsa versione

            '*******o_v20000819 versione mensile Hu_Ris_mese:
            Hu_tot += CURzr.outINV.Hu_Risc_2013

            ' Each zone contributes its first positive monthly Ha, not a sum over months. For
            ' example, Ha_risc = 0, 0, 5.2, 5.2, ... adds 5.2. A zone with all twelve months at 0
            ' or below adds nothing.
            If Not HaNONdefinibile Then
                'primo mese con Ha diverso da 0
                For nMese As Integer = 0 To 11
                    If CURzr.outINV.Ha_risc(nMese) > 0 Then
                        Ha_tot += CURzr.outINV.Ha_risc(nMese)
                        Exit For
                    End If
                Next
            End If

            ' Hg is added unconditionally, so it always appears as a number even when Hd or Ha are
            ' undefinable.
            Hg_tot += CURzr.outINV.Hg 'calcolate per mesi in uep la scorsa versione

            ' Htr_tot is recomputed from the running totals on every pass, so after the last zone
            ' it equals Hd_tot + Hu_tot + Ha_tot + Hg_tot. For example, 10 + 4 + 2 + 6 gives 22.
            Htr_tot = Hd_tot + Hu_tot + Ha_tot + Hg_tot

        Next

        Dim Hv_definito As Boolean = False


        For Each CURzr As clZonaRiscaldata_11300 In ZoneRiscaldate

            'e_..nuova gestione di Hv
            Qve_temp += CURzr.outINV.Qve_risc_2013(0) 'calcolata specificatamente in uep questa versione (a cavallo 2007 le definizioni sono diverse)
            ' As with Ha, each zone contributes its first month with a positive Hv_RIF_risc, and
            ' zones with no positive month add nothing.
            For nMese As Integer = 0 To 11
                'primo mese con Hv diverso da 0
                If CURzr.outINV.Hv_RIF_risc(nMese) > 0 Then
                    Hv_tot += CURzr.outINV.Hv_RIF_risc(nMese)
                    Exit For
                End If
            Next

        Next
        ' The summed Qve values are scaled by 3600 once, after the loop. For example, a zone sum
        ' of 0.25 is displayed as 900.000.
        Qve_temp = Qve_temp * 3600

        'totali:
        '1)ANNUALE:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))         '(ZR)
        ' The label sits in the merged range of columns 2–3 so it spans the zone-name columns of
        ' the rows above.
        Me.GridRisultati(nRiga, 2).Text = My.Resources.Totale
        Me.GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.GridRisultati(nRiga, 5).Text = Format(Qve_temp, "#,##0.000")
        ' Declaring the cell type as Double lets the grid treat the formatted text as a number
        ' rather than a string.
        Me.GridRisultati(nRiga, 5).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
        If Hv_definito Then
            Me.GridRisultati(nRiga, 6).Text = My.Resources.calcolato
            Me.GridRisultati(nRiga, 6).CellValueType = Type.GetType("System.String")
        Else
            Me.GridRisultati(nRiga, 6).Text = Format(Hv_tot, "#,##0.000")
            Me.GridRisultati(nRiga, 6).CellValueType = Type.GetType("System.Double")
        End If
        '2011-07-29 gestione Hd non valutabile
        If Not HdNONdefinibile Then
            ' Column 9 carries either the numeric Hd total or the "calculated" text. The cell type
            ' is switched to String in the second case so the grid does not try to parse it.
            Me.GridRisultati(nRiga, 9).Text = Format(Hd_tot, "#,##0.000")
            Me.GridRisultati(nRiga, 9).CellValueType = Type.GetType("System.Double")
        Else
            Me.GridRisultati(nRiga, 9).Text = My.Resources.calcolato
            Me.GridRisultati(nRiga, 9).CellValueType = Type.GetType("System.String")
        End If

        Me.GridRisultati(nRiga, 10).Text = Format(Hu_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        '2011-07-29 gestione Ha non valutabile
        If Not HaNONdefinibile Then
            ' Column 11 follows the same rule as Hd, driven by the unheated-zone scan above.
            Me.GridRisultati(nRiga, 11).Text = Format(Ha_tot, "#,##0.000")
            Me.GridRisultati(nRiga, 11).CellValueType = Type.GetType("System.Double")
        Else
            Me.GridRisultati(nRiga, 11).Text = My.Resources.calcolato
            Me.GridRisultati(nRiga, 11).CellValueType = Type.GetType("System.String")
        End If

        Me.GridRisultati(nRiga, 12).Text = Format(Hg_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 13, nRiga, 14))
        '2011-07-29 gestione Htr non valutabile
        If Not HaNONdefinibile AndAlso Not HdNONdefinibile Then
            ' Htr is shown as a number only when both Hd and Ha are definable, because otherwise
            ' the sum would be missing one of its terms.
            Me.GridRisultati(nRiga, 13).Text = Format(Htr_tot, "#,##0.000")
            Me.GridRisultati(nRiga, 13).CellValueType = Type.GetType("System.Double")
        Else
            Me.GridRisultati(nRiga, 13).Text = My.Resources.calcolato
            Me.GridRisultati(nRiga, 13).CellValueType = Type.GetType("System.String")
        End If


        ' The row is bolded, then borders are drawn column by column. Hidden columns are skipped
        ' so no border lands on an invisible cell.
        Me.GridRisultati.RowStyles(nRiga).Font.Bold = True
        For nCol As Integer = 1 To Me.nColonneTotali

            If Me.GridRisultati.GetColHidden(nCol) Then Continue For
            Select Case nCol
                ' Columns 2, 5 and 9 get a dark left edge, which marks the start of the zone,
                ' ventilation and transmission groups.
                Case 2, 5, 9 : RigaSinistraGrigioScuro(Me.GridRisultati, nRiga, nCol)
            End Select
            Select Case nCol
                ' Columns 1, 4 and 7 get no right or bottom border. All other visible columns get
                ' both, plus a light grey fill when backColor_Grigio is True.
                Case 1, 4, 7 'prime colonne
                    'nop
                Case Else
                    RigaDestraGrigioScuro(Me.GridRisultati, nRiga, nCol)
                    RigaSottoGrigioScuro(Me.GridRisultati, nRiga, nCol)
                    If backColor_Grigio Then RiempimentoGrigioChiaro(Me.GridRisultati, nRiga, nCol)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Writes the total row of the design-condition transmission table from each room's outPRO_H
    ''' values. Hd goes to merged columns 5–8, Hu to 9, Ha to 10 and Hg to 11. Hw goes to merged
    ''' columns 12–13 and Fiw to merged columns 14–16.
    ''' </summary>
    Private Sub Riga_TotaleRiassuntoTrasmissione_Progetto(backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Qd_tot As Double, Qu_tot As Double, Qa_tot As Double, Qg_tot As Double, Qve_tot As Double, Qtr_tot As Double


        For Each CURzr As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each CURLoc As clLocale_11300 In CURzr.collLocali
                ' Rooms without any dispersion entry are left out of every total, matching the
                ' rooms that receive their own rows.
                If CURLoc.collDispersioni.Count > 0 Then
                    Qd_tot += CURLoc.outPRO_H.Hd
                    Qu_tot += CURLoc.outPRO_H.Hu
                    Qa_tot += CURLoc.outPRO_H.Ha
                    Qg_tot += CURLoc.outPRO_H.Hg
                    Qve_tot += CURLoc.outPRO_H.Hw
                    Qtr_tot += CURLoc.outPRO_H.Fiw
                End If
            Next
        Next

        'totali:
        '1)ANNUALE:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))         '(ZR)
        Me.GridRisultati(nRiga, 2).Text = My.Resources.Totale

        ' Columns 5–8 are merged to match the merge used in the dispersion rows, so the total sits
        ' under the same block.
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 8))     'da riga_dispersioni
        Me.GridRisultati(nRiga, 5).Text = Format(Qd_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 5).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center

        Me.GridRisultati(nRiga, 9).Text = Format(Qu_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 9).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 10).Text = Format(Qa_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 11).Text = Format(Qg_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 11).CellValueType = Type.GetType("System.Double")

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))     'da riga_dispersioni
        Me.GridRisultati(nRiga, 12).Text = Format(Qve_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))     'da riga_dispersioni
        Me.GridRisultati(nRiga, 14).Text = Format(Qtr_tot, "#,##0.000")
        Me.GridRisultati(nRiga, 14).CellValueType = Type.GetType("System.Double")

        Me.GridRisultati.RowStyles(nRiga).Font.Bold = True
        ' Grid_ChiudiTabella finishes this row as the table's last one, using backColor_Grigio for
        ' the fill choice.
        Grid_ChiudiTabella(Me.GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes one ventilation row for a single room in design conditions. The zone name goes in
    ''' merged columns 2–5 and deltaTeta in column 6 with one decimal. Vprimo, Hv, Fi_v and Fi_rh go
    ''' in merged ranges starting at columns 7, 10, 12 and 14. The totals row below must keep these
    ''' merge boundaries.
    ''' </summary>
    Private Sub Riga_RiassuntoVentilazione_Progetto(nomeZR As String, locale As clLocale_11300, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 5))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 2).Text = nomeZR

        '1.DatiProgetto:
        '1.1deltaTeta:
        Me.GridRisultati(nRiga, 6).Text = Format(locale.outPRO_H.deltaTeta, "#,##0.0")
        ' deltaTeta uses the format "#,##0.0", one decimal, while every other value here uses
        ' three decimals.
        Me.GridRisultati(nRiga, 6).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
        '2.CarichiTermici:

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))     'da riga_DatiZR
        '________________________________________________________________________________________________________
        '3.CaratteristicheVentilazione:
        '3.1.Primo:
        Me.GridRisultati(nRiga, 7).Text = Format(locale.outPRO_H.Vprimo, "#,##0.000")
        Me.GridRisultati(nRiga, 7).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Center

        '3.2.Hv:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))     'da riga_DatiZR
        ' Vprimo occupies merged columns 7–9, so Hv starts at column 10.
        Me.GridRisultati(nRiga, 10).Text = Format(locale.outPRO_H.Hv, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        '3.3.Fi_V:

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 12).Text = Format(locale.outPRO_H.Fi_v, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")
        '3.4.Fi_RH_V:

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 14).Text = Format(locale.outPRO_H.Fi_rh, "#,##0.000")
        Me.GridRisultati(nRiga, 14).CellValueType = Type.GetType("System.Double")

        ' Grid_ChiudiRiga closes an intermediate row, unlike Grid_ChiudiTabella, which the total
        ' methods use.
        Grid_ChiudiRiga(Me.GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes the totals for the ventilation table. It sums Vprimo, Hv, Fi_v and Fi_rh over rooms
    ''' that have at least one dispersion entry.
    ''' </summary>
    Private Sub Riga_TotaleRiassuntoVentilazione_Progetto(backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Vprimo_TOT As Double, HV_TOT As Double, Fi_v_TOT As Double, FI_rh_v_TOT As Double

        For Each CURzr As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each CURLoc As clLocale_11300 In CURzr.collLocali
                ' The filter matches the one in the transmission totals, so both tables total the
                ' same set of rooms.
                If CURLoc.collDispersioni.Count > 0 Then
                    Vprimo_TOT += CURLoc.outPRO_H.Vprimo
                    HV_TOT += CURLoc.outPRO_H.Hv
                    Fi_v_TOT += CURLoc.outPRO_H.Fi_v
                    FI_rh_v_TOT += CURLoc.outPRO_H.Fi_rh
                End If
            Next
        Next


        'totali:
        '1)ANNUALE:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))        '(ZR)
        Me.GridRisultati(nRiga, 2).Text = My.Resources.Totale

        '1.DatiProgetto:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 9))
        '_______________________________________________________________________________________________________
        '3.CaratteristicheVentilazione:
        '3.1.Primo:
        Me.GridRisultati(nRiga, 5).Text = Format(Vprimo_TOT, "#,##0.000")
        ' The total row has no deltaTeta, so columns 5–9 are merged for Vprimo. This keeps the Hv,
        ' Fi_v and Fi_rh columns aligned with the per-room rows.
        Me.GridRisultati(nRiga, 5).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
        '3.2.Hv:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))
        Me.GridRisultati(nRiga, 10).Text = Format(HV_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        '3.3.Fi_v
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
        Me.GridRisultati(nRiga, 12).Text = Format(Fi_v_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")
        '3.4.Fi_RH_V:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
        Me.GridRisultati(nRiga, 14).Text = Format(FI_rh_v_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 14).CellValueType = Type.GetType("System.Double")

        Me.GridRisultati.RowStyles(nRiga).Font.Bold = True
        Grid_ChiudiTabella(Me.GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes one thermal-load row per room. Column 14 holds the room's overall load as the sum of
    ''' transmission, ventilation and reheat power. For example, Fiw 1200 + Fi_v 300 + Fi_rh 150
    ''' gives 1650.
    ''' </summary>
    Private Sub Riga_RiassuntoCarichiTermici(nomeZR As String, locale As clLocale_11300, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 5))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 2).Text = nomeZR

        '1.DatiProgetto:
        '1.1deltaTeta:
        Me.GridRisultati(nRiga, 6).Text = Format(locale.outPRO_H.deltaTeta, "#,##0.0")
        Me.GridRisultati(nRiga, 6).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
        '2.CarichiTermici:

        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))     'da riga_DatiZR
        ' Fiw fills merged columns 7–9, the same span used for Vprimo in the ventilation rows.
        Me.GridRisultati(nRiga, 7).Text = Format(locale.outPRO_H.Fiw, "#,##0.000")
        Me.GridRisultati(nRiga, 7).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 10).Text = Format(locale.outPRO_H.Fi_v, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))     'da riga_DatiZR
        Me.GridRisultati(nRiga, 12).Text = Format(locale.outPRO_H.Fi_rh, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))     'da riga_DatiZR
        ' The sum is computed at display time from the three outPRO_H fields, so it always agrees
        ' with the three cells beside it.
        Me.GridRisultati(nRiga, 14).Text = Format(locale.outPRO_H.Fiw + locale.outPRO_H.Fi_v + locale.outPRO_H.Fi_rh, "#,##0.000")
        Me.GridRisultati(nRiga, 14).CellValueType = Type.GetType("System.Double")


        Grid_ChiudiRiga(Me.GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes the totals for the thermal-load table, including a grand total in column 14 built
    ''' from the three column totals. The zones are read from istanzaProgetto_H.ZoneRiscaldate,
    ''' whereas the other total methods here use ZoneRiscaldate.
    ''' </summary>
    Private Sub Riga_TotaleRiassuntoCarichiTermici(backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Fiw_TOT As Double, Fi_v_TOT As Double, Fi_rh_v_TOT As Double

        For Each CURzr As clZonaRiscaldata_11300 In istanzaProgetto_H.ZoneRiscaldate
            For Each CURLoc As clLocale_11300 In CURzr.collLocali
                ' Only rooms with dispersion entries are summed, the same set used for the
                ' ventilation and transmission totals.
                If CURLoc.collDispersioni.Count > 0 Then
                    Fiw_TOT += CURLoc.outPRO_H.Fiw
                    Fi_v_TOT += CURLoc.outPRO_H.Fi_v
                    Fi_rh_v_TOT += CURLoc.outPRO_H.Fi_rh
                End If
            Next
        Next

        'totali:
        '1)ANNUALE:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))        '(ZR)
        Me.GridRisultati(nRiga, 2).Text = My.Resources.Totale

        '1.DatiProgetto:
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 9))
        '_______________________________________________________________________________________________________
        Me.GridRisultati(nRiga, 5).Text = Format(Fiw_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 5).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))
        Me.GridRisultati(nRiga, 10).Text = Format(Fi_v_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 10).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
        Me.GridRisultati(nRiga, 12).Text = Format(Fi_rh_v_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 12).CellValueType = Type.GetType("System.Double")
        Me.GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
        ' The grand total is Fiw_TOT + Fi_v_TOT + Fi_rh_v_TOT. This equals the sum of the per-room
        ' column 14 values for the same rooms.
        Me.GridRisultati(nRiga, 14).Text = Format(Fiw_TOT + Fi_v_TOT + Fi_rh_v_TOT, "#,##0.000")
        Me.GridRisultati(nRiga, 14).CellValueType = Type.GetType("System.Double")

        Me.GridRisultati.RowStyles(nRiga).Font.Bold = True
        Grid_ChiudiTabella(Me.GridRisultati, nRiga, backColor_Grigio)

    End Sub


    ''' <summary>
    ''' Appends the symbol and description rows that explain the envelope table's column headings,
    ''' in display order.
    ''' </summary>
    Private Sub Legenda_Involucro(Grid As GridControl)

        On Error Resume Next

        RigaLegenda(Grid, My.Resources.A_o_l_lorde, My.Resources._area_delle_strutture_al_lordo, False)
        RigaLegenda(Grid, My.Resources.A_netta, My.Resources._area_delle_strutture_al_netto, False)
        RigaLegenda(Grid, "U o Ψ", My.Resources._trasmittanza_per_le_strutture, False)
        RigaLegenda(Grid, "Hix", My.Resources._coefficiente_di_scambio_termi, False)
        RigaLegenda(Grid, "btr,x", My.Resources._fattore_di_riduzione_equivale, False)
        RigaLegenda(Grid, "H", My.Resources._coefficiente_globale_di_scamb, False)
        RigaLegenda(Grid, "Hd", My.Resources._coefficiente_di_scambio_termi0, False)
        RigaLegenda(Grid, "Hu", My.Resources._coefficiente_di_scambio_termi1, False)
        RigaLegenda(Grid, "Ha", My.Resources._coefficiente_di_scambio_termi2, False)
        RigaLegenda(Grid, "Hg", My.Resources._coefficiente_di_scambio_termi3, False)
        RigaLegenda(Grid, "Htr", My.Resources._coefficiente_di_scambio_termi4, False)
        RigaLegenda(Grid, "V'i", My.Resources._portata_d_aria_effettiva_di_v, False)
        ' True is passed only for the final entry, so any last-row handling in RigaLegenda falls
        ' on Hv. Adding a legend row after it means moving that flag.
        RigaLegenda(Grid, "Hv", My.Resources._coefficiente_di_scambio_termi5, True)

    End Sub

    ''' <summary>
    ''' Appends the legend for the winter design tables. It covers the envelope symbols plus the
    ''' extra symbols e, Фt, Δθp, Фv, Фrh and Фhl, with only the last entry, Фhl, passing True.
    ''' </summary>
    Private Sub Legenda_Progetto_Invernale(Grid As GridControl)
        On Error Resume Next
        RigaLegenda(Grid, "e", My.Resources._coefficiente_di_maggiorazione, False)
        RigaLegenda(Grid, My.Resources.A_o_l_lorde, My.Resources._area_delle_strutture_al_lordo, False)
        RigaLegenda(Grid, My.Resources.A_netta, My.Resources._area_delle_strutture_al_netto, False)
        RigaLegenda(Grid, "U o Ψ", My.Resources._trasmittanza_per_le_strutture, False)
        RigaLegenda(Grid, "Hix", My.Resources._coefficiente_di_scambio_termi, False)
        RigaLegenda(Grid, "btr,x", My.Resources._fattore_di_riduzione_equivale, False)
        RigaLegenda(Grid, "H", My.Resources._coefficiente_globale_di_scamb, False)
        RigaLegenda(Grid, "Фt", My.Resources._potenza_termica_dispersa_per_, False)
        RigaLegenda(Grid, "Δθp", My.Resources._salto_termico_di_progetto_ver, False)
        RigaLegenda(Grid, "Hd", My.Resources._coefficiente_di_scambio_termi0, False)
        RigaLegenda(Grid, "Hu", My.Resources._coefficiente_di_scambio_termi1, False)
        RigaLegenda(Grid, "Ha", My.Resources._coefficiente_di_scambio_termi2, False)
        RigaLegenda(Grid, "Hg", My.Resources._coefficiente_di_scambio_termi3, False)
        RigaLegenda(Grid, "Htr", My.Resources._coefficiente_di_scambio_termi4, False)
        RigaLegenda(Grid, "V'i", My.Resources._portata_d_aria_effettiva_di_v, False)
        RigaLegenda(Grid, "Hv", My.Resources._coefficiente_di_scambio_termi5, False)
        RigaLegenda(Grid, "Фv", My.Resources._potenza_termica_dispersa_per_0, False)
        RigaLegenda(Grid, "Фrh", My.Resources._potenza_termica_di_ripresa_W, False)
        RigaLegenda(Grid, "Фhl", My.Resources._carico_termico_totale_W, True)
    End Sub

    ''' <summary>
    ''' Resets the progress bar, then builds the accumulation grid twice, first with True and then
    ''' with False. Both calls share a single progress range of 14 steps.
    ''' </summary>
    Private Sub MostraGrid_Progetto_C()
        On Error Resume Next

        ' The progress bar is optional. When stepProgress is Nothing, the grids are built without
        ' touching it.
        If stepProgress IsNot Nothing Then
            stepProgress.Progress.Value = 0
            stepProgress.Progress.Maximum = 14
        End If

        MostraGrid_Progetto_C_Accumulo(True)
        MostraGrid_Progetto_C_Accumulo(False)
    End Sub

#End Region

End Class
