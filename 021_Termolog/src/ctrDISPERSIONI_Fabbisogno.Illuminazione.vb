' Builds the lighting sections of the results grid in ctrDISPERSIONI_Fabbisogno.
' MostraGrid_Illuminazione writes paragraph titles, per-zone tables of locali and per-unit summary
' tables of zones, and fills cmbGRIGLIA_GoTo with entries whose Tag holds a grid row to jump to.
' Each table is a header row from Riga_Intestazioni_Colonne_Illuminazione, then detail rows, then
' a bold total row. Months go in columns 5 to 16 and the label is merged across columns 2 and 3.
' All helpers write into the shared nRiga and GridRisultati right after Grid_AggiungiRiga, so they
' must be called in the order the rows should appear.
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Griglia

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Writes four paragraphs in sequence: Qill_int_p per locale and zone, Qill_int_m per locale
    ''' and zone, the optional external section, then the riepilogo section. Each paragraph adds one
    ''' navigation item and one more per table, and advances the progress bar once.
    ''' </summary>
    Private Sub MostraGrid_Illuminazione()

        ' Any failing statement is skipped and execution continues with the next one, so a missing
        ' unit or value leaves a gap in the grid instead of stopping the whole report.
        On Error Resume Next

        ' Four increments follow, one after each paragraph, so with stepProgress present the bar
        ' ends at exactly 4.
        If stepProgress IsNot Nothing Then
            stepProgress.Progress.Value = 0
            stepProgress.Progress.Maximum = 4
        End If

        Dim titolo As String = ""

        Dim Valore As String = ""
        Dim testo As String = ""

        Grid_TitoloVerde(My.Resources.CALCOLO_DEL_FABBISOGNO_DI_ENER0, False)

        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Fabbisogno_per_illuminazione_i

        '' Titolo del paragrafo
        Grid_TitoloParagrafo(My.Resources.Fabbisogno_di_energia_elettric8, False)

        Dim item1 As New ListViewItem(My.Resources._Energia_elettrica_parassita)
        ' The paragraph entry stores nRiga - 1 as the row to jump to, while table entries below
        ' use GridRisultati.RowCount - 1.
        item1.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(item1)

        ' First table set: one table per heated zone listing its locali, with the zone title
        ' prefixed by the owning unit's name.
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            titolo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione

            Grid_TitoloTabella(titolo, False)

            Dim item2 As New ListViewItem("  " & titolo)
            item2.Tag = GridRisultati.RowCount - 1
            cmbGRIGLIA_GoTo.Items.Add(item2)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)

            ' Row shading restarts at False for every table and flips after each detail row. With
            ' three locali the rows get False, True, False, and the total row then receives True.
            rigaGrigia = False

            For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali

                Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(locale, rigaGrigia)
                rigaGrigia = Not rigaGrigia

            Next

            ' The zone total sums the same Qill_int_p values as the per-zone row used later in the
            ' unit summary, so the two figures match.
            RigaTotale_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_ZR(ZR, rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next

        ' Second table set for the same quantity: one table per unit, with one row per zone whose
        ' GUID_UI equals the unit's GUID.
        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari

            titolo = My.Resources.Riepilogo_fabbisogno_di_zona & UI.Nome

            Grid_TitoloTabella(titolo, False)

            Dim item2 As New ListViewItem("  " & UI.Nome)
            item2.Tag = GridRisultati.RowCount - 1
            cmbGRIGLIA_GoTo.Items.Add(item2)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)

            rigaGrigia = False

            For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                ' Zones belonging to other units are skipped without toggling the shading, so the
                ' stripes alternate only across rows actually written.
                If ZR.GUID_UI = UI.GUID Then
                    Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_ZR(ZR, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                End If

            Next

            RigaTotale_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_UI(UI, rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next

        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1

        Grid_AggiungiRigaVuota(1)

        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Fabbisogno_per_illuminazione_a


        ' Same layout as the first paragraph, but reading Qill_int_m instead of Qill_int_p through
        ' the _AMBIENTI_ row helpers.
        Grid_TitoloParagrafo(My.Resources.Fabbisogno_di_energia_elettric9, False)

        item1 = New ListViewItem(My.Resources._Energia_elettrica_per_illumin)
        item1.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(item1)

        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            titolo = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome & " - " & ZR.Descrizione

            Grid_TitoloTabella(titolo, False)

            Dim item2 As New ListViewItem("  " & titolo)
            item2.Tag = GridRisultati.RowCount - 1
            cmbGRIGLIA_GoTo.Items.Add(item2)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.LOCALE)

            rigaGrigia = False

            For Each locale As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali

                Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(locale, rigaGrigia)
                rigaGrigia = Not rigaGrigia

            Next

            RigaTotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_ZR(ZR, rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next

        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari

            titolo = My.Resources.Riepilogo_fabbisogno_di_zona & UI.Nome

            Grid_TitoloTabella(titolo, False)

            Dim item2 As New ListViewItem("  " & UI.Nome)
            item2.Tag = GridRisultati.RowCount - 1
            cmbGRIGLIA_GoTo.Items.Add(item2)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)

            rigaGrigia = False

            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

                If ZR.GUID_UI = UI.GUID Then
                    Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_ZR(ZR, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                End If

            Next

            RigaTotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_UI(UI, rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next

        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1

        Grid_AggiungiRigaVuota(1)

        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Fabbisogno_per_illuminazione_e

        ' The external-lighting paragraph, with its navigation entries and tables, is written only
        ' when ClGlobal.prog.Ill_boolValutaIlluminazioneEsterna is True.
        If ClGlobal.prog.Ill_boolValutaIlluminazioneEsterna = True Then

            Grid_TitoloParagrafo(My.Resources.Fabbisogno_di_energia_elettric10, False)

            item1 = New ListViewItem(My.Resources._Energia_elettrica_per_illumin0)
            item1.Tag = nRiga - 1
            cmbGRIGLIA_GoTo.Items.Add(item1)

            For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari

                titolo = UI.Nome
                Grid_TitoloTabella(titolo, False)

                Dim item2 As New ListViewItem("  " & titolo)
                item2.Tag = GridRisultati.RowCount - 1
                cmbGRIGLIA_GoTo.Items.Add(item2)

                Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)

                rigaGrigia = False

                For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                    If ZR.GUID_UI = UI.GUID Then
                        ' One row per zone of this unit, filtered by GUID exactly as in the
                        ' summaries above.
                        Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(ZR, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    End If

                Next

                Rigatotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_ESTERNA(UI, rigaGrigia)

                Grid_AggiungiRigaVuota(1)

            Next

            Grid_AggiungiRigaVuota(1)

        End If

        ' This increment sits outside the If, so the bar still advances when the external section
        ' is skipped.
        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1

        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = My.Resources.Fabbisogno_per_illuminazione


        ' Final riepilogo paragraph, with one table per unit and one row per zone of that unit.
        Grid_TitoloParagrafo(My.Resources.Riepilogo_fabbisogno_di_energi, False)

        item1 = New ListViewItem(My.Resources._Energia_elettrica_per_illumin1)
        item1.Tag = nRiga - 1
        cmbGRIGLIA_GoTo.Items.Add(item1)

        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari

            titolo = UI.Nome

            Grid_TitoloTabella(titolo, False)

            Dim item2 As New ListViewItem("  " & titolo)
            item2.Tag = GridRisultati.RowCount - 1
            cmbGRIGLIA_GoTo.Items.Add(item2)

            Riga_Intestazioni_Colonne_Illuminazione(E_ILL_ZONA_LOCALE.ZONA)

            rigaGrigia = False

            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

                If ZR.GUID_UI = UI.GUID Then
                    Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_RIEPILOGO(ZR, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                End If

            Next

            Rigatotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_RIEPILOGO(UI, rigaGrigia)

            Grid_AggiungiRigaVuota(1)

        Next

        Grid_AggiungiRigaVuota(1)

        If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1

        ' A separator entry closes the navigation list; its Tag of 0 points at the first grid row.
        item1 = New ListViewItem("----------------------")
        item1.Tag = 0
        cmbGRIGLIA_GoTo.Items.Add(item1)

        item1 = Nothing

    End Sub

    ''' <summary>
    ''' Riga intestazione colonne DISPERSIONI - Fabbisogno
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Riga_Intestazioni_Colonne_Illuminazione(ByVal cosa As E_ILL_ZONA_LOCALE)

        ' Errors are ignored here too, so a failed style call does not prevent the remaining
        ' header cells from being set.
        On Error Resume Next

        Grid_AggiungiRiga()

        ' Column 2 shows whether the rows below are locali or zones; any other enum value leaves
        ' it unset.
        Select Case cosa

            Case E_ILL_ZONA_LOCALE.LOCALE
                GridRisultati(nRiga, 2).Text = My.Resources.Locale

            Case E_ILL_ZONA_LOCALE.ZONA
                GridRisultati(nRiga, 2).Text = My.Resources.Zona

        End Select


        GridRisultati(nRiga, 3).Text = ""
        ' Columns 2 and 3 are merged into one label cell, so column 3 is cleared first.
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        ' Month labels run from column 5 (January) to column 16 (December), matching the nMese + 5
        ' mapping used by the row helpers.
        GridRisultati(nRiga, 5).Text = My.Resources.Gen
        GridRisultati(nRiga, 6).Text = My.Resources.Feb
        GridRisultati(nRiga, 7).Text = My.Resources.Mar
        GridRisultati(nRiga, 8).Text = My.Resources.Apr
        GridRisultati(nRiga, 9).Text = My.Resources.Mag
        GridRisultati(nRiga, 10).Text = My.Resources.Giu
        GridRisultati(nRiga, 11).Text = My.Resources.Lug
        GridRisultati(nRiga, 12).Text = My.Resources.Ago
        GridRisultati(nRiga, 13).Text = My.Resources.Sett
        GridRisultati(nRiga, 14).Text = My.Resources.Ott
        GridRisultati(nRiga, 15).Text = My.Resources.Nov
        GridRisultati(nRiga, 16).Text = My.Resources.Dic

        ' Only visible columns are styled, up to nColonneTotali.
        For i As Integer = 1 To nColonneTotali
            If Not GridRisultati.GetColHidden(i) Then

                ' Every visible column except the merged label pair is right-aligned.
                If i <> 2 AndAlso i <> 3 Then

                    GridRisultati(nRiga, i).HorizontalAlignment = GridHorizontalAlignment.Right

                End If
                ' Left borders are drawn only at column 2 and column 5, the starts of the label
                ' block and the month block.
                If i = 2 OrElse i = 5 Then
                    RigaSinistraGrigioScuro(GridRisultati, nRiga, i)
                End If
                ' Columns 1 and 4 get no borders or fill, so they act as blank spacers between the
                ' label block and the months.
                If i <> 1 AndAlso i <> 4 Then
                    RigaDestraGrigioScuro(GridRisultati, nRiga, i)
                    RigaSopraGrigioScuro(GridRisultati, nRiga, i)
                    RigaSottoGrigioScuro(GridRisultati, nRiga, i)
                    RiempimentoGrigioChiaro(GridRisultati, nRiga, i)

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Detail row for one locale: its twelve Qill_int_p values, each divided by 3.6.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_LOCALE(ByVal locale As clLocale_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = locale.Descrizione

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            ' Month nMese goes to column nMese + 5. For example, a value of 36 for March (nMese 2)
            ' appears in column 7 as 10.00, and thousands get group separators.
            GridRisultati(nRiga, nMese + 5).Text = Format(locale.outILL.Qill_int_p(nMese) / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Marking the cell as Double lets the grid treat the formatted text as a number.
            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Bold closing row of a zone table. For each month it sums Qill_int_p over every locale of the
    ''' zone before dividing by 3.6; a zone with no locali shows 0.00.
    ''' </summary>
    Private Sub RigaTotale_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_ZR(ByVal ZR As clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = My.Resources.TOTALE_annuale

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            Dim lTot As Double = 0
            For Each locale As clLocale_11300 In ZR.collLocali
                lTot += locale.outILL.Qill_int_p(nMese)
            Next


            GridRisultati(nRiga, nMese + 5).Text = Format(lTot / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center

            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        GridRisultati.RowStyles(nRiga).Font.Bold = True

        ' Total rows end with Grid_ChiudiTabella, while detail rows use Grid_ChiudiRiga.
        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' One zone row for the unit summary; it computes the same per-month sum as the zone total row
    ''' but closes with Grid_ChiudiRiga and no bold.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_ZR(ByVal ZR As clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = ZR.Descrizione

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            Dim lTot As Double = 0
            For Each locale As clLocale_11300 In ZR.collLocali
                lTot += locale.outILL.Qill_int_p(nMese)
            Next


            GridRisultati(nRiga, nMese + 5).Text = Format(lTot / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center

            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Unit total: for each month it adds Qill_int_p of every locale in every zone of
    ''' istanzaILL.ZoneRiscaldate whose GUID_UI equals the unit's GUID.
    ''' </summary>
    Private Sub RigaTotale_Illuminazione_ENERGIA_ELETTRICA_PARASSITA_ILLUMINAZIONE_INTERNA_UI(ByVal UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = My.Resources.TOTALE_annuale

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            Dim lTot As Double = 0

            ' This loop reads istanzaILL.ZoneRiscaldate, while the caller iterates ZoneRiscaldate
            ' to write the zone rows above this total.
            For Each ZR As clZonaRiscaldata_11300 In istanzaILL.ZoneRiscaldate
                If ZR.GUID_UI = UI.GUID Then
                    For Each locale As clLocale_11300 In ZR.collLocali
                        lTot += locale.outILL.Qill_int_p(nMese)
                    Next
                End If
            Next

            GridRisultati(nRiga, nMese + 5).Text = Format(lTot / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center
            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        GridRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Detail row for one locale, reading Qill_int_m with the same column mapping and 3.6 divisor
    ''' as the Qill_int_p version.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_LOCALE(ByVal locale As clLocale_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = locale.Descrizione

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            GridRisultati(nRiga, nMese + 5).Text = Format(locale.outILL.Qill_int_m(nMese) / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center

            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Bold closing row of a Qill_int_m zone table, built from per-month sums over the zone's
    ''' locali.
    ''' </summary>
    Private Sub RigaTotale_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_ZR(ByVal ZR As clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = My.Resources.TOTALE_annuale

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            Dim lTot As Double = 0
            For Each locale As clLocale_11300 In ZR.collLocali
                lTot += locale.outILL.Qill_int_m(nMese)
            Next

            GridRisultati(nRiga, nMese + 5).Text = Format(lTot / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center
            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        GridRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Zone row for the Qill_int_m unit summary; it equals the corresponding zone total row but
    ''' without bold and with Grid_ChiudiRiga.
    ''' </summary>
    Private Sub Riga_Illuminazione_ENERGIA_ELETTRICA_ILLUMINAZIONE_INTERNA_AMBIENTI_ZR(ByVal ZR As clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati(nRiga, 2).Text = ZR.Descrizione


        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))

        For nMese As Integer = 0 To 11

            Dim lTot As Double = 0
            For Each locale As clLocale_11300 In ZR.collLocali
                lTot += locale.outILL.Qill_int_m(nMese)
            Next

            GridRisultati(nRiga, nMese + 5).Text = Format(lTot / 3.6, "#,##0.00")
            GridRisultati(nRiga, nMese + 5).HorizontalAlignment = GridHorizontalAlignment.Center
            GridRisultati(nRiga, nMese + 5).CellValueType = GetType(Double)

        Next

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub

End Class
