' Builds the rows of the summer heat-gain result tables in GridRisultati. One routine writes the
' column titles for each table kind. The other routines each write one kind of row: a row per
' element (transmission, irradiation), a row per room (outside air, infiltration, internal loads),
' or a bold total row. Every routine first calls Grid_AggiungiRiga and then writes into the row
' indexed by the shared field nRiga, so rows appear in the order the routines are called: header,
' item rows, total. Data routines pick the output object with or without accumulation from
' ConAccumulo and read hourly arrays, and room rows use the day and hour stored in that output as
' nGiorno_MAX and nOra_MAX.
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

#Region "Tabella 40 - Intestazione colonne per FIGURA 2 e FIGURA 3 "
    ''' <summary>
    ''' Writes the titles for one table kind into a new row, then styles every visible column of
    ''' that row. Titles go only in columns 2, 3, 5, 6, 7, 9, 10, 11, 13, 14, 15 and 16, the same
    ''' columns the data routines below fill; columns 1, 4, 8 and 12 never get a title.
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Progetto_C(qualeTabella As E_QUALE_TABELLA_PROGETTO_C)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Select Case qualeTabella

            ' Transmission titles follow the order written by
            ' Riga_ElementoDisperdente_Progetto_C_Trasmissione: gross area in 9, net area in 10, U
            ' in 11, btr,x in 13, H in 14, temperature difference in 15 and Фtr in 16.
            Case E_QUALE_TABELLA_PROGETTO_C.RIENTRATE_CALORE_TRASMISSIONE
                GridRisultati(nRiga, 2).Text = My.Resources.Codice
                GridRisultati(nRiga, 3).Text = My.Resources.Elemento_disperdente
                GridRisultati(nRiga, 5).Text = My.Resources.Tipologia
                GridRisultati(nRiga, 6).Text = My.Resources.Verso
                GridRisultati(nRiga, 7).Text = "γ"
                GridRisultati(nRiga, 9).Text = My.Resources.A_o_l_lorde
                GridRisultati(nRiga, 10).Text = My.Resources.A_netta
                GridRisultati(nRiga, 11).Text = "U"
                GridRisultati(nRiga, 13).Text = "btr,x"
                GridRisultati(nRiga, 14).Text = "H"
                GridRisultati(nRiga, 15).Text = "ΔTe - Δθp"
                GridRisultati(nRiga, 16).Text = "Фtr"

            ' Irradiation shares the first five titles with transmission, but from column 9 on it
            ' lists net area, ggl, Fshi, Ff, I, a and Фirr, matching
            ' Riga_ElementoDisperdente_Progetto_C_Irraggiamento.
            Case E_QUALE_TABELLA_PROGETTO_C.RIENTRATE_CALORE_IRRAGGIAMENTO
                GridRisultati(nRiga, 2).Text = My.Resources.Codice
                GridRisultati(nRiga, 3).Text = My.Resources.Elemento_disperdente
                GridRisultati(nRiga, 5).Text = My.Resources.Tipologia
                GridRisultati(nRiga, 6).Text = My.Resources.Verso
                GridRisultati(nRiga, 7).Text = "γ"
                GridRisultati(nRiga, 9).Text = My.Resources.A_netta
                GridRisultati(nRiga, 10).Text = "ggl"
                GridRisultati(nRiga, 11).Text = "Fshi"
                GridRisultati(nRiga, 13).Text = "Ff"
                GridRisultati(nRiga, 14).Text = "I"
                GridRisultati(nRiga, 15).Text = "a"
                GridRisultati(nRiga, 16).Text = "Фirr"

            ' The merged blocks 2-3, 5-6, 7-9, 13-14 and 15-16 are the same ones
            ' Riga_Locale_AriaEsterna_Infiltrazioni lays down, so each value sits under its title;
            ' the first block is left blank because the data row puts its label there.
            Case E_QUALE_TABELLA_PROGETTO_C.ARIA_ESTERNA_INFILTRAZIONI
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                GridRisultati(nRiga, 2).Text = ""
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 6))
                GridRisultati(nRiga, 5).Text = "qv"
                ' Column 5 is excluded from the centering loop below, so it is centered here
                ' explicitly; column 7 would be centered by that loop anyway.
                GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))
                GridRisultati(nRiga, 7).Text = "Δθp"
                GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Center
                GridRisultati(nRiga, 10).Text = "Δx"
                GridRisultati(nRiga, 11).Text = "BF"
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 13, nRiga, 14))
                GridRisultati(nRiga, 13).Text = "Фv,sen"
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 15, nRiga, 16))
                GridRisultati(nRiga, 15).Text = "Фv,lat"

            ' The blocks 2-3, 5-9, 10-13 and 14-16 match Riga_Locale_CarichiInterni. In those rows
            ' the label goes in 2, the accumulation factor in 5, the sensible load in 10 and the
            ' latent load in 14.
            Case E_QUALE_TABELLA_PROGETTO_C.CARICHI_INTERNI
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                GridRisultati(nRiga, 2).Text = ""
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 9))
                GridRisultati(nRiga, 5).Text = "a"
                GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 13))
                GridRisultati(nRiga, 10).Text = "Фint,sen"
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
                GridRisultati(nRiga, 14).Text = "Фint,lat"

            ' The three summary tables share every title from column 6 on and differ only in the
            ' merged 2-3 label. Only the room table adds a title in column 5, and the project
            ' table leaves the label empty.
            Case E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_LOCALE, E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_UI, E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_PROGETTO
                GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                If qualeTabella = E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_LOCALE Then
                    GridRisultati(nRiga, 2).Text = My.Resources.Zona_raffrescata
                    GridRisultati(nRiga, 5).Text = My.Resources.Locale
                ElseIf qualeTabella = E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_UI Then
                    GridRisultati(nRiga, 2).Text = My.Resources.Unità_immobiliare
                ElseIf qualeTabella = E_QUALE_TABELLA_PROGETTO_C.CARICO_TERMICO_ESTIVO_PROGETTO Then

                End If
                ' Column 6 is one of the columns the loop below leaves uncentered, so it is
                ' centered here.
                GridRisultati(nRiga, 6).Text = "Giorno"
                GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                GridRisultati(nRiga, 7).Text = "Ora"
                GridRisultati(nRiga, 9).Text = "Фtr"
                GridRisultati(nRiga, 10).Text = "Фirr"
                GridRisultati(nRiga, 11).Text = "Фv,sen"
                GridRisultati(nRiga, 13).Text = "Фv,lat"
                GridRisultati(nRiga, 14).Text = "Фint,sen"
                GridRisultati(nRiga, 15).Text = "Фint,lat"
                GridRisultati(nRiga, 16).Text = "Ф"

        End Select

        ' Styling pass over the row: hidden columns are skipped, columns 2, 3, 5 and 6 keep their
        ' alignment, and every other visible column is centered.
        For c As Integer = 1 To nColonneTotali

            If GridRisultati.GetColHidden(c) Then Continue For

            Select Case c
                Case 2, 3, 5, 6
                'do nulla
                Case Else
                    GridRisultati(nRiga, c).HorizontalAlignment = GridHorizontalAlignment.Center
            End Select

            ' Only columns 2 and 5 get a left border, because they open the code/description and
            ' type/direction blocks. Columns 1 and 4 get no borders or fill. For example, c = 4 is
            ' centered but left unframed, while c = 2 gets all four dark borders and the light
            ' grey fill.
            If c = 2 OrElse c = 5 Then Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultati, nRiga, c)
            If c <> 1 AndAlso c <> 4 Then
                Strumenti.Griglia.RigaDestraGrigioScuro(GridRisultati, nRiga, c)
                Strumenti.Griglia.RigaSopraGrigioScuro(GridRisultati, nRiga, c)
                Strumenti.Griglia.RigaSottoGrigioScuro(GridRisultati, nRiga, c)
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridRisultati, nRiga, c)
            End If

        Next

    End Sub
#End Region

#Region "Figura 2 - Prospetto C - ELEMENTI DISPERDENTI PER Trasmissione"
    ''' <summary>
    ''' Writes one transmission row for a single element at the given day and hour. Element data
    ''' comes from disp, results come from the output object chosen by ConAccumulo, and
    ''' backColor_Grigio is handed to Grid_ChiudiRiga.
    ''' </summary>
    Private Sub Riga_ElementoDisperdente_Progetto_C_Trasmissione(nGiorno As Integer, nOra As Integer, ConAccumulo As Boolean, disp As Archivi.Edificio.clDispersione_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
        ' Item rows and totals each choose their output object from this flag, so a table built
        ' with mixed flags would combine two different result sets.
        If ConAccumulo Then
            out = disp.outPRO_C_Con_Accumulo
        Else
            out = disp.outPRO_C_Senza_Accumulo
        End If

        GridRisultati(nRiga, 2).Text = disp.Codice

        ' Elements with tipo 3 get the spazio prefix, which offsets their description from the
        ' other elements in column 3.
        If disp.tipo = 3 Then 'ponte termico
            GridRisultati(nRiga, 3).Text = spazio & disp.Elemento_Disperdente
        Else
            GridRisultati(nRiga, 3).Text = disp.Elemento_Disperdente
        End If

        'recupero la stringa che indica il tipo di struttura (muro, pavimento, porta, finestra, ponte, ecc)
        Dim struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Archivi.ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
        ' The structure record fetched on the line above is used only to obtain the type label for
        ' column 5, and the local reference is cleared right after.
        Dim nomeStruttura = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(struttura)
        struttura = Nothing

        GridRisultati(nRiga, 5).Text = nomeStruttura
        GridRisultati(nRiga, 6).Text = disp.Verso
        ' Format follows the current culture. For example, gamma 89.6 with "#,##0" shows as 90,
        ' and an area of 1234.56 with "#,##0.0" shows as 1,234.6, or 1.234,6 under Italian
        ' settings.
        GridRisultati(nRiga, 7).Text = Format(disp.gamma, "#,##0")
        GridRisultati(nRiga, 9).Text = Format(disp.AreaLorda, "#,##0.0")
        ' A numeric cell gets a Double value type after its formatted text is set; a cell holding
        ' a dash does not.
        GridRisultati(nRiga, 9).CellValueType = GetType(Double)

        ' For PONTE structures, column 10 shows a dash and gets no Double type, while column 9
        ' keeps the gross value for every element.
        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            GridRisultati(nRiga, 10).Text = "-"
        Else
            GridRisultati(nRiga, 10).Text = Format(disp.AreaNetta, "#,##0.0")
            GridRisultati(nRiga, 10).CellValueType = GetType(Double)
        End If

        GridRisultati(nRiga, 11).Text = Format(disp.U, "#,##0.000")
        GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        GridRisultati(nRiga, 13).Text = Format(out.btrx, "#,##0.00")
        GridRisultati(nRiga, 13).CellValueType = GetType(Double)
        ' H is obtained by passing the element's own U to Hix, so it is consistent with the U
        ' printed in column 11.
        GridRisultati(nRiga, 14).Text = Format(disp.Hix(disp.U), "#,##0.000")
        GridRisultati(nRiga, 14).CellValueType = GetType(Double)
        ' Only columns 15 and 16 depend on the day and hour; btrx and the element data to their
        ' left are the same for every hour.
        GridRisultati(nRiga, 15).Text = Format(out.DeltaTeta(nGiorno, nOra), "#,##0.00")
        GridRisultati(nRiga, 15).CellValueType = GetType(Double)
        GridRisultati(nRiga, 16).Text = Format(out.Fi_Tr(nGiorno, nOra), "#,##0.00")
        GridRisultati(nRiga, 16).CellValueType = GetType(Double)

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "Figura 3 - Prospetto C - SOMMATORIE ELEMENTI DISPERDENTI trasmissione"
    ''' <summary>
    ''' Writes the bold total row of the transmission table: a single merged cell from column 5 to
    ''' 16 holds the room's Фtr at the day and hour stored in the chosen output.
    ''' </summary>
    Private Sub Riga_TotaleElementiDisperdenti_Trasmissione(ConAccumulo As Boolean, locale As Archivi.Edificio.clLocale_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            out = locale.outPRO_C_Con_Accumulo
        Else
            out = locale.outPRO_C_Senza_Accumulo
        End If

        ' Totals take no day or hour argument; they always index the output with the nGiorno_MAX
        ' and nOra_MAX values it stores.
        Dim nG = out.nGiorno_MAX
        Dim nO = out.nOra_MAX

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = My.Resources.Totale
        ' The merge spans the whole value area, so right alignment places the total at column 16,
        ' under the Фtr title.
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 16))
        GridRisultati(nRiga, 5).Text = Format(out.Fi_Tr(nG, nO), "#,##0.00")
        GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.RowStyles(nRiga).Font.Bold = True

        ' Totals end with Grid_ChiudiTabella instead of Grid_ChiudiRiga, which closes the table
        ' after its last row.
        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "Figura 4 - Prospetto C - ELEMENTI DISPERDENTI PER Irraggiamento e per Trasmissione e AREE"
    ''' <summary>
    ''' Follows the same pattern as the transmission row but for irradiation. It writes net area in
    ''' column 9, then g_gl, fshi, ff, irradiance Ii, the accumulation factor and Фirr, with fshi,
    ''' Ii, the factor and Фirr taken at the given day and hour.
    ''' </summary>
    Private Sub Riga_ElementoDisperdente_Progetto_C_Irraggiamento(nGiorno As Integer, nOra As Integer, ConAccumulo As Boolean, disp As Archivi.Edificio.clDispersione_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
        If ConAccumulo Then
            out = disp.outPRO_C_Con_Accumulo
        Else
            out = disp.outPRO_C_Senza_Accumulo
        End If

        GridRisultati(nRiga, 2).Text = disp.Codice
        ' Unlike the transmission row, no spazio prefix is added for tipo 3.
        GridRisultati(nRiga, 3).Text = disp.Elemento_Disperdente

        'recupero la stringa che indica il tipo di struttura (muro, pavimento, porta, finestra, ponte, ecc)
        Dim struttura As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = Archivi.ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
        Dim nomeStruttura = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(struttura)
        struttura = Nothing

        GridRisultati(nRiga, 5).Text = nomeStruttura
        GridRisultati(nRiga, 6).Text = disp.Verso
        GridRisultati(nRiga, 7).Text = Format(disp.gamma, "#,##0")

        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            GridRisultati(nRiga, 9).Text = "-"
        Else
            GridRisultati(nRiga, 9).Text = Format(disp.AreaNetta, "#,##0.0")
            GridRisultati(nRiga, 9).CellValueType = GetType(Double)
        End If

        GridRisultati(nRiga, 10).Text = Format(out.g_gl, "#,##0.000")
        GridRisultati(nRiga, 10).CellValueType = GetType(Double)
        GridRisultati(nRiga, 11).Text = Format(out.fshi(nGiorno, nOra), "#,##0.000")
        GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        GridRisultati(nRiga, 13).Text = Format(out.ff, "#,##0.00")
        GridRisultati(nRiga, 13).CellValueType = GetType(Double)
        ' Irradiance is read from outPRO_C_Irr regardless of ConAccumulo, so column 14 is
        ' identical in both variants.
        GridRisultati(nRiga, 14).Text = Format(disp.outPRO_C_Irr.Ii(nGiorno, nOra), "#,##0.00")
        GridRisultati(nRiga, 14).CellValueType = GetType(Double)
        ' The accumulation factor is shown only in the accumulation variant; otherwise the cell
        ' holds a dash typed as String rather than Double.
        If ConAccumulo Then
            GridRisultati(nRiga, 15).Text = Format(out.fattoreAccumulo_Irr(nGiorno, nOra), "#,##0.00")
            GridRisultati(nRiga, 15).CellValueType = GetType(Double)
        Else
            GridRisultati(nRiga, 15).Text = "-"
            GridRisultati(nRiga, 15).CellValueType = GetType(String)
        End If
        GridRisultati(nRiga, 16).Text = Format(out.Fi_Irr(nGiorno, nOra), "#,##0.00")
        GridRisultati(nRiga, 16).CellValueType = GetType(Double)

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "FIGURA 5 - Prospetto C - SOMMATORIE ELEMENTI DISPERDENTI PER Irraggiamento e per Trasmissione"
    ''' <summary>
    ''' Total row of the irradiation table, laid out like the transmission total but showing Фirr at
    ''' the stored day and hour.
    ''' </summary>
    Private Sub Riga_TotaleElementiDisperdenti_Irraggiamento(ConAccumulo As Boolean, locale As Archivi.Edificio.clLocale_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            out = locale.outPRO_C_Con_Accumulo
        Else
            out = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nG = out.nGiorno_MAX
        Dim nO = out.nOra_MAX

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = My.Resources.Totale
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 16))
        GridRisultati(nRiga, 5).Text = Format(out.Fi_Irr(nG, nO), "#,##0.00")
        GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "Figura 6 - Prospetto C - SOMMATORIE ARIA ESTERNA-INFILTRAZIONI"
    ''' <summary>
    ''' Writes one room row for either outside air (ariaEsterna True) or infiltration (False):
    ''' airflow, temperature difference, humidity difference, BF, and the sensible and latent flows
    ''' at the stored day and hour.
    ''' </summary>
    Private Sub Riga_Locale_AriaEsterna_Infiltrazioni(ariaEsterna As Boolean, ConAccumulo As Boolean, locale As Archivi.Edificio.clLocale_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            out = locale.outPRO_C_Con_Accumulo
        Else
            out = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nG = out.nGiorno_MAX
        Dim nO = out.nOra_MAX

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        ' IIf evaluates both value arguments before choosing one, so the air and infiltration
        ' arrays are both indexed at (nG, nO) whatever the flag. Format then receives the chosen
        ' value as an Object.
        GridRisultati(nRiga, 2).Text = IIf(ariaEsterna, My.Resources.Aria_esterna, My.Resources.Infiltrazioni)
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 6))
        GridRisultati(nRiga, 5).Text = Format(IIf(ariaEsterna, locale.PortataAria_Est, locale.PortataAria_Inf), "#,##0.00")
        GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))
        GridRisultati(nRiga, 7).Text = Format(IIf(ariaEsterna, out.deltaTeta_aria(nG, nO), out.deltaTeta_inf(nG, nO)), "#,##0.00")
        GridRisultati(nRiga, 7).CellValueType = GetType(Double)
        GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati(nRiga, 10).Text = Format(IIf(ariaEsterna, out.deltaX_aria(nG, nO), out.deltaX_inf(nG, nO)), "#,##0.00")
        GridRisultati(nRiga, 10).CellValueType = GetType(Double)
        ' BF is shown only for outside air; the infiltration row holds a dash typed as String.
        If ariaEsterna Then
            GridRisultati(nRiga, 11).Text = Format(locale.BF, "#,##0.0")
            GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        Else
            GridRisultati(nRiga, 11).Text = "-"
            GridRisultati(nRiga, 11).CellValueType = GetType(String)
        End If
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 13, nRiga, 14))
        ' The flows use three decimals, so 0.12345 shows as 0.123, whereas the differences above
        ' use two.
        GridRisultati(nRiga, 13).Text = Format(IIf(ariaEsterna, out.Fi_v_sen_aria(nG, nO), out.Fi_v_sen_inf(nG, nO)), "#,##0.000")
        GridRisultati(nRiga, 13).CellValueType = GetType(Double)
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 15, nRiga, 16))
        GridRisultati(nRiga, 15).Text = Format(IIf(ariaEsterna, out.Fi_v_lat_aria(nG, nO), out.Fi_v_lat_inf(nG, nO)), "#,##0.000")
        GridRisultati(nRiga, 15).CellValueType = GetType(Double)

        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "FIGURA 7 - Prospetto C -  Somma Ventilazione e Infiltrazione (sensibile + latente)"
    ''' <summary>
    ''' Sums ventilation and infiltration. The sensible flow is merged over columns 5-14, so with
    ''' right alignment it ends under the Фv,sen block; the latent flow fills 15-16, under Фv,lat.
    ''' </summary>
    Private Sub Riga_TotaleLocale_AriaEsterna_Infiltrazioni(ConAccumulo As Boolean, locale As Archivi.Edificio.clLocale_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            out = locale.outPRO_C_Con_Accumulo
        Else
            out = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nG = out.nGiorno_MAX
        Dim nO = out.nOra_MAX

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = My.Resources.Totale
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 14))
        GridRisultati(nRiga, 5).Text = Format(out.Fi_v_sen(nG, nO), "#,##0.000")
        GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 15, nRiga, 16))
        GridRisultati(nRiga, 15).Text = Format(out.Fi_v_lat(nG, nO), "#,##0.000")
        GridRisultati(nRiga, 15).CellValueType = GetType(Double)
        GridRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

#Region "FIGURA 8 - Prospetto C - Carichi interni nominali"
    ''' <summary>
    ''' Writes one internal-load row for persons, lighting or machines. Only the hour index nO is
    ''' used, because these outputs are read with a single index.
    ''' </summary>
    Private Sub Riga_Locale_CarichiInterni(cosa As E_CARICHI_INTERNI, ConAccumulo As Boolean, locale As Archivi.Edificio.clLocale_11300, backColor_Grigio As Boolean)
        'On Error Resume Next

        Grid_AggiungiRiga()

        Dim out As Archivi.Edificio.clLocale_OUTPUT_PRO_C
        If ConAccumulo Then
            out = locale.outPRO_C_Con_Accumulo
        Else
            out = locale.outPRO_C_Senza_Accumulo
        End If

        Dim nO = out.nOra_MAX

        ' The merges are laid out before the Select, so every load kind shares the 2-3, 5-9, 10-13
        ' and 14-16 blocks of the CARICHI_INTERNI header.
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 9))
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 13))
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))

        Select Case cosa

            Case E_CARICHI_INTERNI.Persone
                GridRisultati(nRiga, 2).Text = My.Resources.Persone
                ' Persons fill both the sensible and the latent column; the accumulation cell
                ' holds a number only in the accumulation variant.
                If ConAccumulo Then
                    GridRisultati(nRiga, 5).Text = Format(out.fattoreAccumulo_ill(nO), "#,##0.00")
                    GridRisultati(nRiga, 5).CellValueType = GetType(Double)
                Else
                    GridRisultati(nRiga, 5).Text = "-"
                    GridRisultati(nRiga, 5).CellValueType = GetType(String)
                End If

                GridRisultati(nRiga, 10).Text = Format(out.Fi_int_sen_occ(nO), "#,##0.00")
                GridRisultati(nRiga, 10).CellValueType = GetType(Double)
                GridRisultati(nRiga, 14).Text = Format(out.Fi_int_lat_occ(nO), "#,##0.00")
                GridRisultati(nRiga, 14).CellValueType = GetType(Double)

            ' Lighting writes a sensible load only, so column 14 holds a dash.
            Case E_CARICHI_INTERNI.Illuminazione
                GridRisultati(nRiga, 2).Text = My.Resources.Illuminazione
                If ConAccumulo Then
                    GridRisultati(nRiga, 5).Text = Format(out.fattoreAccumulo_ill(nO), "#,##0.00")
                    GridRisultati(nRiga, 5).CellValueType = GetType(Double)
                Else
                    GridRisultati(nRiga, 5).Text = "-"
                    GridRisultati(nRiga, 5).CellValueType = GetType(String)
                End If
                GridRisultati(nRiga, 10).Text = Format(out.Fi_int_sen_ill(nO), "#,##0.00")
                GridRisultati(nRiga, 10).CellValueType = GetType(Double)
                GridRisultati(nRiga, 14).Text = "-"
                GridRisultati(nRiga, 14).CellValueType = GetType(String)

            ' Machines show a dash for the accumulation factor in both variants and a dash for the
            ' latent load; only the sensible flow in column 10 is numeric.
            Case E_CARICHI_INTERNI.Macchine
                GridRisultati(nRiga, 2).Text = My.Resources.Macchine_e_altre_sorgenti
                GridRisultati(nRiga, 5).Text = "-"
                GridRisultati(nRiga, 5).CellValueType = GetType(String)
                GridRisultati(nRiga, 10).Text = Format(out.Fi_int_sen_macch(nO), "#,##0.00")
                GridRisultati(nRiga, 10).CellValueType = GetType(Double)
                GridRisultati(nRiga, 14).Text = "-"
                GridRisultati(nRiga, 14).CellValueType = GetType(String)

        End Select

        ' Each load kind is an ordinary item row closed with Grid_ChiudiRiga, unlike the total
        ' rows.
        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

End Class
