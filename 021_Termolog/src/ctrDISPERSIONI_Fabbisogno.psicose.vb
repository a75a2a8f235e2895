' Builds the rows of the H tables in the heat-loss result grids: a header row for each table kind,
' one row per dispersing element, a total row per room, and zone or room transmission summary
' rows. Every row method first appends a row, using Grid_AggiungiRiga for GridRisultati and
' Grid_AggiungiRiga_Compatta for any other grid, and then writes all its cells at the shared row
' index nRiga. The shared field Cosa chooses the layout: Progetto_INVERNALE reads the outPRO_H
' results, while the other modes read outINV or OutINV. A row is finished by Grid_ChiudiRiga, by
' Grid_ChiudiTabella, or by its own border loop. Each method runs under On Error Resume Next, so a
' failing statement is skipped and the row can be left partly filled without any error reaching
' the caller.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

#Region " tabelle 11300 - H Involucro / H Progetto"
    ''' <summary>
    ''' possibili richieste di scrittura di intestazioni colonne
    ''' </summary>
    Private Sub Riga_Intestazioni_Colonne_Involucro_Progetto_H(ByVal qualeTabella As E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H, ByVal dove As GridControl)

        ' Any exception, such as a column index the grid does not have, is swallowed and execution
        ' goes on with the next statement, so a header can come out incomplete but the call never
        ' throws.
        On Error Resume Next

        ' This is a reference comparison: only the full results grid gets the normal row append,
        ' and every other grid gets the compact one.
        If dove Is GridRisultati Then
            Grid_AggiungiRiga()
        Else
            Grid_AggiungiRiga_Compatta()
        End If

        Select Case qualeTabella

            Case E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_ELENCO

                dove(nRiga, 2).Text = My.Resources.Resources.Codice
                dove(nRiga, 3).Text = My.Resources.Resources.Elemento_disperdente
                dove(nRiga, 5).Text = My.Resources.Resources.Tipologia
                dove(nRiga, 6).Text = My.Resources.Resources.Verso
                dove(nRiga, 7).Text = "Or."
                ' Column 8 is labelled only in Progetto_INVERNALE mode, because
                ' Riga_ElementoDisperdente_Involucro_Progetto_H fills column 8 (and column 16
                ' below) only in that mode.
                If Cosa = E_COSA.Progetto_INVERNALE Then dove(nRiga, 8).Text = "e"
                dove(nRiga, 9).Text = My.Resources.Resources.A_o_l_lorde
                dove(nRiga, 10).Text = My.Resources.Resources.A_netta
                dove(nRiga, 11).Text = "U o Ψ"
                dove(nRiga, 12).Text = "Hix"
                dove(nRiga, 13).Text = "btr,x"
                dove(nRiga, 14).Text = "H"
                If Cosa = E_COSA.Progetto_INVERNALE Then
                    dove(nRiga, 16).Text = "Фt"
                End If

            Case E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_RIASSUNTO

                ' The Involucro summary puts V'i and Hv in columns 5 and 6 and the H terms in
                ' columns 9 to 14, matching Riga_RiassuntoTrasmissione_Involucro; the other modes
                ' shift the H terms left to columns 7 to 13 and add Фt over 14 to 16, matching
                ' Riga_RiassuntoTrasmissione_Progetto.
                If Cosa = E_COSA.Involucro Then

                    ' The covered range merges cells 2 and 3, and the text is written to the
                    ' top-left cell of that range so it shows across the merged block.
                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                    dove(nRiga, 2).Text = My.Resources.Resources.Zona_riscaldata
                    dove(nRiga, 5).Text = "V'i"
                    dove(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Center
                    dove(nRiga, 6).Text = "Hv"
                    dove(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                    dove(nRiga, 9).Text = "Hd"
                    dove(nRiga, 10).Text = "Hu"
                    dove(nRiga, 11).Text = "Ha"
                    dove(nRiga, 12).Text = "Hg"
                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 13, nRiga, 14))
                    dove(nRiga, 13).Text = "Htr"

                Else

                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                    dove(nRiga, 2).Text = My.Resources.Resources.Zona_riscaldata & " - " & My.Resources.Resources.Locale

                    dove(nRiga, 6).Text = "Δθp"
                    dove(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 8))
                    dove(nRiga, 7).Text = "Hd"
                    dove(nRiga, 9).Text = "Hu"
                    dove(nRiga, 10).Text = "Ha"
                    dove(nRiga, 11).Text = "Hg"
                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
                    dove(nRiga, 12).Text = "Htr"
                    dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
                    dove(nRiga, 14).Text = "Фt"

                End If


            ' The ventilation header uses the same merged blocks as the thermal load header (7-9,
            ' 10-11, 12-13 and 14-16), so both tables line up column by column.
            Case E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.VENTILAZIONE

                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                dove(nRiga, 2).Text = My.Resources.Resources.Zona_riscaldata & " - " & My.Resources.Resources.Locale

                dove(nRiga, 6).Text = "Δθp"
                dove(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))
                dove(nRiga, 7).Text = "V'i"
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))
                dove(nRiga, 10).Text = "Hv"
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
                dove(nRiga, 12).Text = "Фv"
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
                dove(nRiga, 14).Text = "Фrh"

            Case E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.CARICHI_TERMICI

                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
                dove(nRiga, 2).Text = My.Resources.Resources.Zona_riscaldata & " - " & My.Resources.Resources.Locale

                dove(nRiga, 6).Text = "Δθp"
                dove(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Center
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 9))
                dove(nRiga, 7).Text = "Фt"

                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 10, nRiga, 11))
                dove(nRiga, 10).Text = "Фv"
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
                dove(nRiga, 12).Text = "Фrh"
                dove.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
                dove(nRiga, 14).Text = "Фhl"


        End Select

        ' Styles every visible column of the header row: columns 2, 3, 5 and 6 keep their
        ' alignment and the rest are centred; columns 2 and 5 get a left border, and column 9 gets
        ' one only in the Involucro summary, where the H block starts.
        For k As Integer = 1 To nColonneTotali
            If dove.GetColHidden(k) Then Continue For
            Select Case k
                Case 2, 3, 5, 6

                Case Else
                    dove(nRiga, k).HorizontalAlignment = GridHorizontalAlignment.Center
            End Select

            If k = 2 Or k = 5 Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(dove, nRiga, k)
            End If

            If k = 9 Then
                If qualeTabella = ctrDISPERSIONI_Fabbisogno.E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_RIASSUNTO AndAlso Cosa = E_COSA.Involucro Then
                    Strumenti.Griglia.RigaSinistraGrigioScuro(dove, nRiga, k)
                End If
            End If

            ' tre colonne prima del bordo destro della cella
            Select Case k
                ' Columns 1 and 4 get no right, top or bottom border and no fill; column 7 is
                ' skipped only in the Involucro summary. For example, in VENTILAZIONE with all
                ' columns visible, column 4 is centred but unfilled, while column 7 is bordered
                ' and filled.
                Case 1, 4
                    Continue For
                Case 7
                    If qualeTabella = ctrDISPERSIONI_Fabbisogno.E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_RIASSUNTO AndAlso Cosa = E_COSA.Involucro Then
                        Continue For
                    End If
                Case Else


            End Select

            Strumenti.Griglia.RigaDestraGrigioScuro(dove, nRiga, k)
            Strumenti.Griglia.RigaSopraGrigioScuro(dove, nRiga, k)
            Strumenti.Griglia.RigaSottoGrigioScuro(dove, nRiga, k)
            Strumenti.Griglia.RiempimentoGrigioChiaro(dove, nRiga, k)

        Next

    End Sub

    ''' <summary>
    ''' Writes one dispersing element from disp into Grid, whether the full or the compact grid;
    ''' backColor_Grigio is passed on to Grid_ChiudiRiga when the row is closed.
    ''' </summary>
    Private Sub Riga_ElementoDisperdente_Involucro_Progetto_H(ByVal Grid As GridControl, ByVal disp As clDispersione_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        If Grid Is GridRisultati Then
            Grid_AggiungiRiga()
        Else
            Grid_AggiungiRiga_Compatta()
        End If

        Grid(nRiga, 2).Text = disp.Codice

        ' Linear thermal bridges get the spazio prefix, so their description is shown indented.
        If disp.tipo = E_DISPERSIONI_11300.Ponte_Termico_lineare Then
            Grid(nRiga, 3).Text = spazio & disp.Elemento_Disperdente
        Else
            Grid(nRiga, 3).Text = disp.Elemento_Disperdente
        End If

        ' The structure is looked up from the project properties by its type and ID; the same
        ' lookup is repeated in the With block below.
        Grid(nRiga, 5).Text = Stringa_TipologiaStruttura(ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura))

        Grid(nRiga, 6).Text = disp.Verso
        Grid(nRiga, 7).Text = disp.Direzione
        If Cosa = E_COSA.Progetto_INVERNALE Then Grid(nRiga, 8).Text = Format(disp.e, "#,##0.00") : Grid(nRiga, 8).CellValueType = GetType(Double)

        Grid(nRiga, 9).Text = Format(disp.AreaLorda, "#,##0.00") : Grid(nRiga, 9).CellValueType = GetType(Double)

        ' Elements of type PONTE show "-" instead of a net area, and that cell keeps its default
        ' value type.
        If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            Grid(nRiga, 10).Text = "-"
        Else
            Grid(nRiga, 10).Text = Format(disp.AreaNetta, "#,##0.00") : Grid(nRiga, 10).CellValueType = GetType(Double)

        End If

        With ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura)

            ' For an opaque structure in Progetto_INVERNALE mode, the structure's Uw is used both
            ' as the displayed U and as the argument to disp.Hix; every other case uses disp.U.
            If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And Cosa = E_COSA.Progetto_INVERNALE Then
                Grid(nRiga, 11).Text = Format(.Uw, "#,##0.000")
                Grid(nRiga, 12).Text = Format(disp.Hix(.Uw), "#,##0.000")

            Else
                Grid(nRiga, 11).Text = Format(disp.U, "#,##0.000")
                Grid(nRiga, 12).Text = Format(disp.Hix(disp.U), "#,##0.000")

            End If

            Grid(nRiga, 11).CellValueType = GetType(Double)
            Grid(nRiga, 12).CellValueType = GetType(Double)

            ' Progetto_INVERNALE shows btrx from outPRO_H, and any other mode shows btrx_Risc_2013
            ' from OutINV.
            If Cosa = E_COSA.Progetto_INVERNALE Then 'se progetto INV
                Grid(nRiga, 13).Text = Format(disp.outPRO_H.btrx, "#,##0.00")
            Else ' se verifica INV
                Grid(nRiga, 13).Text = Format(disp.OutINV.btrx_Risc_2013, "#,##0.00")
            End If

            Grid(nRiga, 13).CellValueType = GetType(Double)

            If Cosa = E_COSA.Progetto_INVERNALE Then 'se progetto INV
                Grid(nRiga, 14).Text = Format(disp.outPRO_H.Hw, "#,##0.000") : Grid(nRiga, 14).CellValueType = GetType(Double)
                Grid(nRiga, 16).Text = Format(disp.outPRO_H.Fiw, "#,##0.00") : Grid(nRiga, 16).CellValueType = GetType(Double)
            Else ' se verifica INV
                ' Outside Progetto_INVERNALE only the first element of H_Risc is shown, and column
                ' 16 stays empty.
                Grid(nRiga, 14).Text = Format(disp.OutINV.H_Risc(0), "#,##0.000") : Grid(nRiga, 14).CellValueType = GetType(Double)
            End If

        End With

        Grid_ChiudiRiga(Grid, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes the total row closing one room's element list; it always targets GridRisultati,
    ''' whatever grid the element rows used.
    ''' </summary>
    Private Sub Riga_TotaleElementiDisperdenti(ByVal locale As clLocale_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = My.Resources.Resources.Totale
        ' Merges columns 5 to 10 for the room's net dispersing area, and the next merge joins 11
        ' to 14 for the H total, so the figures sit right-aligned under those blocks.
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 5, nRiga, 10))
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati(nRiga, 5).Text = Format(locale.AreaNetta_Disperdente, "#,##0.00") : GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 11, nRiga, 14))
        GridRisultati(nRiga, 11).HorizontalAlignment = GridHorizontalAlignment.Right
        If Cosa = E_COSA.Progetto_INVERNALE Then
            ' se progetto INV
            GridRisultati(nRiga, 11).Text = Format(locale.outPRO_H.Hw, "#,##0.000") : GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        Else
            ' se verifica INV
            If locale.PresenteAlmenoUnMuroTrombe Then
                ' When the room has at least one Trombe wall, the resource text is shown as a
                ' string in place of H_Risc(0).
                GridRisultati(nRiga, 11).Text = My.Resources.Resources.calcolato : GridRisultati(nRiga, 11).CellValueType = GetType(String)
            Else
                GridRisultati(nRiga, 11).Text = Format(locale.outINV.H_Risc(0), "#,##0.000") : GridRisultati(nRiga, 11).CellValueType = GetType(Double)
            End If
        End If
        If Cosa = E_COSA.Progetto_INVERNALE Then
            GridRisultati(nRiga, 16).Text = Format(locale.outPRO_H.Fiw, "#,##0.000") : GridRisultati(nRiga, 16).CellValueType = GetType(Double)
        End If

        GridRisultati.RowStyles(nRiga).Font.Bold = True
        ' Grid_ChiudiTabella, rather than Grid_ChiudiRiga, closes this row because the total is
        ' the last row of the room's table.
        Grid_ChiudiTabella(GridRisultati, nRiga, backColor_Grigio)

    End Sub

    ''' <summary>
    ''' Writes the Involucro summary row for one heated zone, then applies its own border loop
    ''' instead of calling Grid_ChiudiRiga.
    ''' </summary>
    Private Sub Riga_RiassuntoTrasmissione_Involucro(ByVal ZR As clZonaRiscaldata_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        Dim HaMurotrombe As Double

        Dim HaTemp As Double

        Dim presenteMuroTrombe As Boolean = ZR.PresenteAlmenoUnMuroTrombe()

        Dim CalcStandardHa As Boolean

        CalcStandardHa = True

        ' If any unheated zone with TipoZNR 2 has both OccupContinuaZConf and
        ' StessoFabbricatoZConf False, Ha is not shown as a number, and the Ha and Htr cells show
        ' the resource text instead.
        For h As Short = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(h)
                If .TipoZNR = 2 Then
                    If .OccupContinuaZConf = False And .StessoFabbricatoZConf = False Then
                        CalcStandardHa = False
                        Exit For
                    End If
                End If
            End With
        Next

        If CalcStandardHa = True Then
            ' Takes the first positive value of the 12 entries of Ha_risc; if none is positive,
            ' HaTemp stays 0. For example, entries {0, 0, 1.25, 1.30, ...} give 1.25.
            For k As Integer = 0 To 11
                If ZR.outINV.Ha_risc(k) > 0 Then
                    HaTemp = ZR.outINV.Ha_risc(k)
                    Exit For
                End If
            Next
        End If

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridRisultati(nRiga, 2).Text = ZR.Descrizione
        GridRisultati(nRiga, 5).HorizontalAlignment = GridHorizontalAlignment.Right
        ' The first entry of Qve_risc_2013 is multiplied by 3600 before display, so 0.01 shows as
        ' 36.000.
        GridRisultati(nRiga, 5).Text = Format(ZR.outINV.Qve_risc_2013(0) * 3600, "#,##0.000") : GridRisultati(nRiga, 5).CellValueType = GetType(Double)
        GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        ' The Hv column shows the first positive entry of Hv_RIF_risc, or 0 if all 12 entries are
        ' zero or negative.
        For k As Integer = 0 To 11
            If ZR.outINV.Hv_RIF_risc(k) > 0 Then
                HaMurotrombe = ZR.outINV.Hv_RIF_risc(k)
                Exit For
            End If
        Next

        GridRisultati(nRiga, 6).Text = Format(HaMurotrombe, "#,##0.000") : GridRisultati(nRiga, 6).CellValueType = GetType(Double)

        ' With a Trombe wall present, Hd is replaced by the resource text, and that also stops Htr
        ' from being summed below.
        If Not presenteMuroTrombe Then

            GridRisultati(nRiga, 9).Text = Format(ZR.outINV.Hd_Risc(0), "#,##0.000")
            GridRisultati(nRiga, 9).CellValueType = GetType(Double)

        Else

            GridRisultati(nRiga, 9).Text = My.Resources.Resources.calcolato
            GridRisultati(nRiga, 9).CellValueType = GetType(String)

        End If

        GridRisultati(nRiga, 10).Text = Format(ZR.outINV.Hu_Risc_2013, "#,##0.000")
        GridRisultati(nRiga, 10).CellValueType = GetType(Double)

        If CalcStandardHa = True Then
            GridRisultati(nRiga, 11).Text = Format(HaTemp, "#,##0.000")
            GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        Else
            GridRisultati(nRiga, 11).Text = My.Resources.Resources.calcolato
            GridRisultati(nRiga, 11).CellValueType = GetType(String)

        End If

        GridRisultati(nRiga, 12).Text = Format(ZR.outINV.Hg, "#,##0.000")
        GridRisultati(nRiga, 12).CellValueType = GetType(Double)

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 13, nRiga, 14))

        If CalcStandardHa = True And Not presenteMuroTrombe Then

            ' Htr is summed only in the standard case: for example, Hd 10, Ha 2, Hg 3 and Hu 1
            ' show as 16.000.
            GridRisultati(nRiga, 13).Text = Format(ZR.outINV.Hd_Risc(0) + HaTemp + ZR.outINV.Hg + ZR.outINV.Hu_Risc_2013, "#,##0.000") 'Hv_RIF è zero
            GridRisultati(nRiga, 13).CellValueType = GetType(Double)
        Else

            GridRisultati(nRiga, 13).Text = My.Resources.Resources.calcolato

        End If

        ' Column 7 matches the empty Case and gets nothing, and columns 1 and 4 are skipped. Every
        ' other visible column gets a right border and a grey bottom line, plus a light fill only
        ' when backColor_Grigio is set; columns 2, 5 and 9 also get a left border.
        For k As Integer = 1 To nColonneTotali
            If GridRisultati.GetColHidden(k) Then Continue For

            If k = 2 Or k = 5 Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultati, nRiga, k)
            End If

            If k = 9 Then
                Strumenti.Griglia.RigaSinistraGrigioScuro(GridRisultati, nRiga, k)
            End If

            ' tre colonne prima del bordo destro della cella
            Select Case k
                Case 1, 4
                    Continue For
                Case 7
                Case Else
                    Strumenti.Griglia.RigaDestraGrigioScuro(GridRisultati, nRiga, k)
                    Strumenti.Griglia.RigaSottoGrigia(GridRisultati, nRiga, k)
                    If backColor_Grigio Then
                        Strumenti.Griglia.RiempimentoGrigioChiaro(GridRisultati, nRiga, k)

                    End If
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Writes one room of the project transmission summary; nomeZR comes from the caller and fills
    ''' the merged columns 2 to 5, wider than the 2-3 span of the matching header.
    ''' </summary>
    Private Sub Riga_RiassuntoTrasmissione_Progetto(ByVal nomeZR As String, ByVal locale As clLocale_11300, ByVal backColor_Grigio As Boolean)

        On Error Resume Next

        Grid_AggiungiRiga()

        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 5))
        GridRisultati(nRiga, 2).Text = nomeZR
        ' Δθp is formatted with one decimal and the H values with three, each right-aligned or
        ' placed in merged blocks that match the header of the non-Involucro summary.
        GridRisultati(nRiga, 6).Text = Format(locale.outPRO_H.deltaTeta, "#,##0.0") : GridRisultati(nRiga, 6).CellValueType = GetType(Double) : GridRisultati(nRiga, 6).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 8))
        GridRisultati(nRiga, 7).Text = Format(locale.outPRO_H.Hd, "#,##0.000") : GridRisultati(nRiga, 7).CellValueType = GetType(Double) : GridRisultati(nRiga, 7).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati(nRiga, 9).Text = Format(locale.outPRO_H.Hu, "#,##0.000") : GridRisultati(nRiga, 9).CellValueType = GetType(Double)
        GridRisultati(nRiga, 10).Text = Format(locale.outPRO_H.Ha, "#,##0.000") : GridRisultati(nRiga, 10).CellValueType = GetType(Double)
        GridRisultati(nRiga, 11).Text = Format(locale.outPRO_H.Hg, "#,##0.000") : GridRisultati(nRiga, 11).CellValueType = GetType(Double)
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 12, nRiga, 13))
        GridRisultati(nRiga, 12).Text = Format(locale.outPRO_H.Hw, "#,##0.000") : GridRisultati(nRiga, 12).CellValueType = GetType(Double)
        GridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 14, nRiga, 16))
        GridRisultati(nRiga, 14).Text = Format(locale.outPRO_H.Fiw, "#,##0.000") : GridRisultati(nRiga, 14).CellValueType = GetType(Double)
        ' Grid_ChiudiRiga finishes the row on GridRisultati and receives backColor_Grigio for it.
        Grid_ChiudiRiga(GridRisultati, nRiga, backColor_Grigio)

    End Sub
#End Region

End Class
