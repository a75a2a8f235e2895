' Fills the GridRisultati results grid with two kinds of report rows: summer cooling-load rows for
' rooms and units, and a daylight-factor table for each room. Each Riga_ method first calls
' Grid_AggiungiRiga, then writes cells at fixed column numbers on the shared row index nRiga. It
' finishes with Grid_ChiudiRiga or Grid_ChiudiTabella. MostraGrid_Fld drives the daylight report:
' it walks zones, rooms and their elements, writing a header row, one row per element and a totals
' row, and it records navigation entries in cmbGRIGLIA_GoTo. Column numbers in data rows must
' match those used by the header and legend methods.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.IG.CMerci_HumidAir
Imports TERMOLOG.LogicalTool
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti.GenerazioneArchivioGridExpord
Imports RensaTra
Imports TERMOLOG.Computi.Termotecnica

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits UserControl


#Region "Proprietà Estive"

#End Region


#Region "Controls"

#End Region


#Region "CARICHI Interni Raff"
    ''' <summary>
    ''' Writes the bold totals row for a room's internal loads at the peak hour. Sensible load spans
    ''' columns 5 to 13 and latent load spans columns 14 to 16, and the row ends with
    ''' Grid_ChiudiTabella rather than Grid_ChiudiRiga.
    ''' </summary>
    Private Sub Riga_TotaleLocale_CarichiInterni(ConAccumulo As Boolean, locale As clLocale_11300, backColor_Grigio As Boolean)
        ' A failing statement is skipped and execution carries on, so a missing output object
        ' leaves the affected cells empty rather than stopping the grid build.
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Out As clLocale_OUTPUT_PRO_C = Nothing

        ' ConAccumulo picks either the result set computed with storage effects or the one
        ' without; both expose the same peak indices and load arrays.
        If ConAccumulo = True Then
            Out = locale.outPRO_C_Con_Accumulo
        Else
            Out = locale.outPRO_C_Senza_Accumulo
        End If

        ' Internal loads on this output type are indexed by hour only, so only the peak hour is
        ' read here.
        Dim nOra_MAX As Integer = Out.nOra_MAX


        ' Covering columns 2 and 3 merges them into one label cell, matching the zone-name cell in
        ' the room rows.
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = My.Resources.Totale


        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 13))
        GridRisultati(nRiga, 5).Text = Format(Out.Fi_int_sen(nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 5).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
        GridRisultati(nRiga, 14).Text = Format(Out.Fi_int_lat(nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 14).CellValueType = GetType(Double)

        GridRisultati.RowStyles(nRiga).Font.Bold = True


        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub
    ''' <summary>
    ''' Writes one room row: the zone, the room, the peak day and hour, and each load component at
    ''' that peak, ending with the total Ф in column 16.
    ''' </summary>
    Private Sub Riga_CarichiInterni_Locale(ConAccumulo As Boolean, ZR As clZonaRiscaldata_11300, locale As clLocale_11300, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        Dim Out As clLocale_OUTPUT_PRO_C = Nothing

        If ConAccumulo = True Then
            Out = locale.outPRO_C_Con_Accumulo
        Else
            Out = locale.outPRO_C_Senza_Accumulo
        End If


        ' nGiorno_MAX and nOra_MAX are zero-based indices into the day-by-hour load arrays. The
        ' displayed values add 1, so nOra_MAX = 14 is shown as 15:00.
        Dim nGiorno_MAX As Integer = Out.nGiorno_MAX
        Dim nOra_MAX As Integer = Out.nOra_MAX


        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = ZR.Descrizione


        GridRisultati(nRiga, 5).Text = locale.Descrizione


        GridRisultati(nRiga, 6).Text = (nGiorno_MAX + 1).ToString
        GridRisultati(nRiga, 6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


        GridRisultati(nRiga, 7).Text = (nOra_MAX + 1).ToString & ":00"
        GridRisultati(nRiga, 7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' Columns 9 to 13 hold transmission, solar irradiation, and sensible and latent
        ' ventilation loads. Columns 8 and 12 are not written in this row.
        GridRisultati(nRiga, 9).Text = Format(Out.Fi_Tr(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 9).CellValueType = GetType(Double)

        GridRisultati(nRiga, 10).Text = Format(Out.Fi_Irr(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 10).CellValueType = GetType(Double)

        GridRisultati(nRiga, 11).Text = Format(Out.Fi_v_sen(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 11).CellValueType = GetType(Double)

        GridRisultati(nRiga, 13).Text = Format(Out.Fi_v_lat(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 13).CellValueType = GetType(Double)

        ' Internal loads are read at the peak hour alone, unlike the other components, which take
        ' both day and hour.
        GridRisultati(nRiga, 14).Text = Format(Out.Fi_int_sen(nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 14).CellValueType = GetType(Double)

        GridRisultati(nRiga, 15).Text = Format(Out.Fi_int_lat(nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 15).CellValueType = GetType(Double)

        GridRisultati(nRiga, 16).Text = Format(Out.Fi(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 16).CellValueType = GetType(Double)


        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Uses the same layout as the room row, but for a unit's summary output and with no room name
    ''' in column 5. Here the internal loads are indexed by day and hour as well.
    ''' </summary>
    Private Sub Riga_CarichiInterni_UI_Progetto(outPRO_C As clCalcolo_CarichiEstivi_OUTPUT, nome As String, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()


        Dim nGiorno_MAX As Integer = outPRO_C.nGiorno_MAX
        Dim nOra_MAX As Integer = outPRO_C.nOra_MAX


        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = nome


        ' The integer is assigned directly to Text and converted implicitly, giving the same
        ' 1-based day as in the room row.
        GridRisultati(nRiga, 6).Text = (nGiorno_MAX + 1)
        GridRisultati(nRiga, 6).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right


        GridRisultati(nRiga, 7).Text = (nOra_MAX + 1).ToString & ":00"
        GridRisultati(nRiga, 7).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        GridRisultati(nRiga, 9).Text = Format(outPRO_C.Fi_Tr(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 9).CellValueType = GetType(Double)

        GridRisultati(nRiga, 10).Text = Format(outPRO_C.Fi_Irr(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 10).CellValueType = GetType(Double)

        GridRisultati(nRiga, 11).Text = Format(outPRO_C.Fi_v_sen(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 11).CellValueType = GetType(Double)

        GridRisultati(nRiga, 13).Text = Format(outPRO_C.Fi_v_lat(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 13).CellValueType = GetType(Double)

        GridRisultati(nRiga, 14).Text = Format(outPRO_C.Fi_int_sen(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 14).CellValueType = GetType(Double)

        GridRisultati(nRiga, 15).Text = Format(outPRO_C.Fi_int_lat(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 15).CellValueType = GetType(Double)

        GridRisultati(nRiga, 16).Text = Format(outPRO_C.Fi(nGiorno_MAX, nOra_MAX), "#,##0.00")
        GridRisultati(nRiga, 16).CellValueType = GetType(Double)

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Appends the legend for the summer-load columns. Only the final entry, the total load Ф,
    ''' passes True.
    ''' </summary>
    Private Sub Legenda_Progetto_Estivo()
        On Error Resume Next

        Call RigaLegenda(GridRisultati, "γ", My.Resources._Azimut_solare, False)
        Call RigaLegenda(GridRisultati, My.Resources.A_o_l_lorde, My.Resources._Area_delle_strutture_al_lordo0, False)
        Call RigaLegenda(GridRisultati, My.Resources.A_netta, My.Resources._Area_della_struttura_al_netto, False)
        Call RigaLegenda(GridRisultati, "U", My.Resources._Trasmittanza_termica_della_st, False)
        Call RigaLegenda(GridRisultati, "btr,x", My.Resources._Fattore_di_riduzione_equivale0, False)
        Call RigaLegenda(GridRisultati, "H", My.Resources._Coefficiente_globale_di_scamb0, False)
        Call RigaLegenda(GridRisultati, "ΔTe - Δθp", My.Resources._Differenza_di_temperatura_equ, False)
        Call RigaLegenda(GridRisultati, "Фtr", My.Resources._Rientrate_di_calore_per_trasm, False)
        Call RigaLegenda(GridRisultati, "Δθp", My.Resources._Salto_termico_di_progetto_ver0, False)
        Call RigaLegenda(GridRisultati, "ggl", My.Resources._Trasmittanza_di_energia_solar, False)
        Call RigaLegenda(GridRisultati, "Fshi", My.Resources._Fattore_di_schermatura_del_se, False)
        Call RigaLegenda(GridRisultati, "FF", My.Resources._Fattore_di_telaio, False)
        Call RigaLegenda(GridRisultati, "a", My.Resources._Fattore_di_accumulo, False)
        Call RigaLegenda(GridRisultati, "qv", My.Resources._Portata_d_aria_esterna_o_di_i, False)
        Call RigaLegenda(GridRisultati, "Δx", My.Resources._Differenza_tra_umidità_specif, False)
        Call RigaLegenda(GridRisultati, "BF", My.Resources._Fattore_di_by_pass_dell_impia, False)
        Call RigaLegenda(GridRisultati, "Фv,sen", My.Resources._Carico_termico_sensibile_deri, False)
        Call RigaLegenda(GridRisultati, "Фv,lat", My.Resources._Carico_termico_latente_deriva, False)
        Call RigaLegenda(GridRisultati, "Фint,sen", My.Resources._Carico_termico_interno_frazio, False)
        Call RigaLegenda(GridRisultati, "Фint,lat", My.Resources._Carico_termico_interno_frazio0, False)
        Call RigaLegenda(GridRisultati, "Ф", My.Resources._Carico_termico_di_raffreddame, True)
    End Sub

#End Region


#Region "Calcolo Fld Medio"


    ''' <summary>
    ''' Builds the daylight-factor report: a title and navigation entry for every heated zone, then
    ''' for each room a header, one row per element and a totals row.
    ''' </summary>
    Private Sub MostraGrid_Fld()
        On Error Resume Next


        On Error Resume Next
        ' The progress bar is reset to 0 with a maximum of 4, and this method advances it by a
        ' single step at the end.
        If stepProgress IsNot Nothing Then
            stepProgress.Progress.Value = 0
            stepProgress.Progress.Maximum = 4
        End If
        Dim nomeUnita = ""

        Grid_TitoloVerde("CALCOLO DEL FATTORE DI LUCE DIURNA MEDIO", False)

        If stepProgress IsNot Nothing Then
            stepProgress.LabelStato.Text = "step1"
        End If
        ' These are per-room accumulators, reset at the start of each room. fldmTot sums glazing
        ' FLDm, sumAgTot sums glass area, fm sums opaque surface, sumTotfmTot sums reflectance and
        ' sumAg counts the non-glazing elements.
        Dim fldmTot As Double
        Dim sumAgTot As Double
        Dim sumAg As Double
        Dim sumTotfmTot As Double
        Dim fm As Double
        Dim Rai As Double
        For Each unita As clZonaRiscaldata_11300 In ZoneRiscaldate
            ' The unit name comes from the building record, looked up by the zone's GUID_UI.
            nomeUnita = ClGlobal.edificio.GetUnitàImmobiliare(unita.GUID_UI).Nome
            Grid_TitoloTabella(nomeUnita, False)
            Dim Item As New System.Windows.Forms.ListViewItem("  " & nomeUnita)
            ' Tag stores the index of the last grid row, which is the title row just written for
            ' this entry.
            Item.Tag = (GridRisultati.RowCount() - 1)
            cmbGRIGLIA_GoTo.Items.Add(Item)
            ' Row shading restarts per unit only, so the alternation continues across the rooms of
            ' the same unit.
            rigaGrigia = False


            For Each Item3 As clLocale_11300 In unita.collLocali
                Grid_TitoloTabella(unita.Descrizione.ToUpper & " - " & Item3.Descrizione, False)
                Item = New System.Windows.Forms.ListViewItem(unita.Descrizione.ToUpper & " - " & Item3.Descrizione)
                Item.Tag = (GridRisultati.RowCount() - 1)
                cmbGRIGLIA_GoTo.Items.Add(Item)
                Riga_Intestazioni_Colonne_Fldm()
                fldmTot = 0
                sumAgTot = 0
                fm = 0
                sumTotfmTot = 0
                sumAg = 0

                ' RAI is scaled to a percentage; for example, 0.125 becomes 12.50 in column 13.
                Rai = Item3.RAI * 100
                For Each Item2 As clDispersione_11300 In Item3.collDispersioni
                    ' Elements with tipoStrutt 4 produce no row, add nothing to the totals and do
                    ' not flip the row shading.
                    If Item2.tipoStrutt = 4 Then Continue For
                    Riga_Dispersione_Fldm(Item2, rigaGrigia)
                    Select Case Item2.tipoStrutt
                        ' Type 2 elements are summed for FLDm and glass area, and their rows fill
                        ' the glazing columns.
                        Case 2
                            fldmTot += Item2.FLDm
                            sumAgTot += Item2.AVetro

                        ' Every other type adds its surface and reflectance and counts towards the
                        ' reflectance average.
                        Case Else
                            fm += Item2.Sm
                            sumTotfmTot += Item2.Riflettanza
                            sumAg += 1

                    End Select


                    rigaGrigia = Not rigaGrigia
                Next
                ' The totals row appears only if the room has at least one non-glazing element. A
                ' room with only glazing gets no total, which also keeps the division below from
                ' dividing by zero.
                If sumAg > 0 Then
                    ' Reflectance is a plain mean, not weighted by area: elements of 0.7, 0.5 and
                    ' 0.3 give 1.5 / 3 = 0.500 whatever their surfaces.
                    sumTotfmTot = sumTotfmTot / sumAg
                    ' The summed FLDm becomes a percentage; for example, two windows of 0.012 and
                    ' 0.008 give 0.020, shown as 2.00.
                    fldmTot = fldmTot * 100
                    Grid_AggiungiRiga()
                    GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                    GridRisultati(nRiga, 2).Text = My.Resources.Totale & " - " & Item3.Descrizione
                    GridRisultati(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
                    GridRisultati(nRiga, 2).Font.Bold = True

                    GridRisultati(nRiga, 6).Text = sumTotfmTot.ToString("N3")
                    GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                    GridRisultati(nRiga, 6).Font.Bold = True

                    GridRisultati(nRiga, 7).Text = fm.ToString("N2")
                    GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                    GridRisultati(nRiga, 7).Font.Bold = True
                    GridRisultati(nRiga, 8).Text = sumAgTot.ToString("N2")
                    GridRisultati(nRiga, 8).HorizontalAlignment = GridHorizontalAlignment.Center
                    GridRisultati(nRiga, 8).Font.Bold = True

                    GridRisultati(nRiga, 12).Text = fldmTot.ToString("N2")
                    GridRisultati(nRiga, 12).HorizontalAlignment = GridHorizontalAlignment.Center
                    GridRisultati(nRiga, 12).Font.Bold = True
                    GridRisultati(nRiga, 13).Text = Rai.ToString("N2")
                    GridRisultati(nRiga, 13).HorizontalAlignment = GridHorizontalAlignment.Center
                    GridRisultati(nRiga, 13).Font.Bold = True


                    Grid_ChiudiTabella(GridRisultati, nRiga, False)
                End If

                ' One blank row follows each room and two follow each unit, then one more is added
                ' after the last unit.
                Grid_AggiungiRigaVuota(1)
            Next


            Grid_AggiungiRigaVuota(1)
            Grid_AggiungiRigaVuota(1)

        Next

        Grid_AggiungiRigaVuota(1)
        If stepProgress IsNot Nothing Then
            stepProgress.Progress.Value += 1
        End If

    End Sub


    ''' <summary>
    ''' Writes the header row of the daylight table. Its column numbers must match those in
    ''' Riga_Dispersione_Fldm and in the totals row of MostraGrid_Fld.
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Fldm()
        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = My.Resources.Codice
        GridRisultati(nRiga, 3).Text = My.Resources.Elemento_disperdente
        GridRisultati(nRiga, 5).Text = My.Resources.Tipologia

        GridRisultati(nRiga, 6).Text = "Riflettanza"
        GridRisultati(nRiga, 7).Text = "Sup"
        GridRisultati(nRiga, 8).Text = "Ag"


        ' In the Symbol font the letter t is drawn as the Greek τ.
        GridRisultati(nRiga, 9).Text = "t"
        GridRisultati(nRiga, 9).Font.Facename = "Symbol"
        GridRisultati(nRiga, 10).Text = "ψ"
        GridRisultati(nRiga, 11).Text = "ε"
        GridRisultati(nRiga, 12).Text = "FLDm" & " %"
        GridRisultati(nRiga, 13).Text = "RAI %"


        ' Styles every visible column. Columns 1 and 4 get no borders or fill. Column 2 is
        ' left-aligned and the others right-aligned, and columns 2 and 5 also get a left border.
        For i As Integer = 1 To nColonneTotali
            If GridRisultati.GetColHidden(i) = True Then Continue For

            If i = 2 Then
                Call TERMOLOG.Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultati, nRiga, i)
                GridRisultati(nRiga, i).HorizontalAlignment = GridHorizontalAlignment.Left
            Else
                GridRisultati(nRiga, i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            End If
            If i = 2 OrElse i = 5 Then
                Call TERMOLOG.Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultati, nRiga, i)

            End If

            If i <> 1 AndAlso i <> 4 Then
                Call TERMOLOG.Strumenti.Griglia.RigaDestraGrigioScuro(GridRisultati, nRiga, i)
                Call TERMOLOG.Strumenti.Griglia.RigaSopraGrigioScuro(GridRisultati, nRiga, i)
                Call TERMOLOG.Strumenti.Griglia.RigaSottoGrigioScuro(GridRisultati, nRiga, i)
                Call TERMOLOG.Strumenti.Griglia.RiempimentoGrigioChiaro(GridRisultati, nRiga, i)
            End If

        Next
    End Sub


    ''' <summary>
    ''' Writes one element row. Type 2 fills glass area, t, ψ, ε and FLDm; other types fill
    ''' reflectance and surface. The unused columns show dashes.
    ''' </summary>
    Private Sub Riga_Dispersione_Fldm(disp As clDispersione_11300, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()


        GridRisultati(nRiga, 2).Text = disp.Codice
        GridRisultati(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        GridRisultati(nRiga, 3).Text = disp.nome
        GridRisultati(nRiga, 3).HorizontalAlignment = GridHorizontalAlignment.Left


        ' The type description is looked up from the project's structure properties by structure
        ' type and ID.
        Dim OUT As clProprietaProgetto.STRUTTURA_STRUTTURE = ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
        Dim tipologia As String = clProprietaProgetto.Stringa_TipologiaStruttura(OUT)
        GridRisultati(nRiga, 5).Text = tipologia
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Left
        If disp.tipoStrutt = 2 Then
            GridRisultati(nRiga, 6).Text = " - "
            GridRisultati(nRiga, 7).Text = " - "
            GridRisultati(nRiga, 8).Text = disp.AVetro.ToString("N2")
            GridRisultati(nRiga, 9).Text = disp.T.ToString("N3")
            GridRisultati(nRiga, 10).Text = disp.psi.ToString("N3")
            GridRisultati(nRiga, 11).Text = disp.epsilon.ToString("N3")
            ' FLDm is scaled by 100 here, as in the totals row, so per-element and total values
            ' share the percentage unit.
            GridRisultati(nRiga, 12).Text = (disp.FLDm * 100).ToString("N2")
        Else
            GridRisultati(nRiga, 6).Text = disp.Riflettanza.ToString("N3")
            GridRisultati(nRiga, 7).Text = disp.Sm.ToString("N2")
            GridRisultati(nRiga, 8).Text = "-"
            GridRisultati(nRiga, 9).Text = "-"
            GridRisultati(nRiga, 10).Text = "-"
            GridRisultati(nRiga, 11).Text = "-"
            GridRisultati(nRiga, 12).Text = "-"
        End If


        ' Alignment is set after the branch so both kinds of element are centred alike. Column 13
        ' stays empty here; RAI appears only in the totals row.
        GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 8).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 9).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 10).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 11).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati(nRiga, 12).HorizontalAlignment = GridHorizontalAlignment.Center


        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Appends the legend for the daylight table. Only the FLDm % entry passes True.
    ''' </summary>
    Private Sub Legenda_Progetto_FLDm()
        On Error Resume Next

        Call RigaLegenda(GridRisultati, "Riflettanza", "Indice di riflettanza", False)
        Call RigaLegenda(GridRisultati, "Sup", "Superficie interna in m²", False)
        Call RigaLegenda(GridRisultati, "Ag", "Area netta del vetro in m²", False)
        Call RigaLegenda(GridRisultati, "***t", "Coefficiente di tramissione del vetro", False)
        Call RigaLegenda(GridRisultati, "ψ", "Coefficiente ombreggiamento", False)
        Call RigaLegenda(GridRisultati, "ε", "Coefficiente ombreggiamento", False)
        Call RigaLegenda(GridRisultati, "FLDm %", "Fattore di luce diurna percentuale", True)

    End Sub


#End Region

End Class
