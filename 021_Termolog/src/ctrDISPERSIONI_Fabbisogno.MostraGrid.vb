' Fills the results grid (and, through some helpers, a compact grid) with calculation tables
' chosen by the Cosa mode, and keeps a go-to combo in step with it. MostraGrid is the entry point:
' it seeds the combo, runs one section builder, appends the legend, then sizes the grid to its
' rows and derives number formats from the text already written. Row helpers write at the shared
' cursor nRiga and shade alternate rows through the shared rigaGrigia flag, so builders must run
' one after another on one grid. Each combo item's Tag holds a target row, with -1 for the chart
' entry and 0 for separators. Column widths are set separately by Grid_ResizeColonne.
Imports System.Data.Common
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports cTABELLA_DimensioniInfisse
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Chart

Imports r = Termolog.My.Resources
Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Appends nrRighe blank rows spanning up to column 16 on GridRisultati at the cursor nRiga; a
    ''' count of zero or less adds nothing.
    ''' </summary>
    Private Sub Grid_AggiungiRigaVuota(Optional ByVal nrRighe As Integer = 1)
        For n As Integer = 1 To nrRighe
            Griglia.AggiungiRigaVuota(GridRisultati, nRiga, 16)
        Next
    End Sub
    ''' <summary>
    ''' Writes a green title across columns 2 to 16 at nRiga, on the compact grid when compatta is
    ''' True and on GridRisultati otherwise; the paragraph and table title helpers below make the
    ''' same grid choice over the same span.
    ''' </summary>
    Private Sub Grid_TitoloVerde(ByVal titolo As String, Optional ByVal compatta As Boolean = False)
        If compatta = True Then
            Griglia.Titolo_Verde(GridControlCompatta, titolo, nRiga, 2, 16, True)
        Else
            Griglia.Titolo_Verde(GridRisultati, titolo, nRiga, 2, 16, True)
        End If
    End Sub
    Private Sub Grid_TitoloParagrafo(ByVal paragrafo As String, Optional ByVal compatta As Boolean = False)
        If compatta = True Then
            Griglia.Titolo_ConRettangolo(GridControlCompatta, paragrafo, nRiga, 2, 16, True)
        Else
            Griglia.Titolo_ConRettangolo(GridRisultati, paragrafo, nRiga, 2, 16, True)
        End If
    End Sub
    Private Sub Grid_TitoloTabella(ByVal tabella As String, Optional ByVal compatta As Boolean = False)
        If compatta = True Then
            Griglia.Titolo_SenzaRettangolo(GridControlCompatta, tabella, nRiga, 2, 16, True)
        Else
            Griglia.Titolo_SenzaRettangolo(GridRisultati, tabella, nRiga, 2, 16, True)
        End If
    End Sub
    ''' <summary>
    ''' Uses the same grid choice and span as the title helpers, but passes False instead of True as
    ''' the last argument.
    ''' </summary>
    Private Sub Grid_Commento(ByVal commento As String, Optional ByVal compatta As Boolean = False)
        If compatta = True Then
            Griglia.Commento_Libero(GridControlCompatta, commento, nRiga, 2, 16, False)
        Else
            Griglia.Commento_Libero(GridRisultati, commento, nRiga, 2, 16, False)
        End If
    End Sub
    ''' <summary>
    ''' Frames a data row on each visible column up to nColonneTotali: columns 2 and 5 get a dark
    ''' left edge, and every column other than 1 and 4 gets a dark right edge, a light bottom line
    ''' and, when backColor_Grigio is set, a light gray fill, so columns 1 and 4 stay unframed.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(ByVal Grid As GridControl, ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        ' A failing cell call is skipped and the loop moves on to the next column.
        On Error Resume Next
        For c As Integer = 1 To nColonneTotali
            ' Hidden columns get no borders, so no lines are drawn in collapsed space.
            If Grid.GetColHidden(c) = True Then Continue For
            If c = 2 OrElse c = 5 Then Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, c)
            If c <> 1 AndAlso c <> 4 Then
                Griglia.RigaDestraGrigioScuro(Grid, nrRiga, c)
                Griglia.RigaSottoGrigia(Grid, nrRiga, c)
                If backColor_Grigio = True Then
                    Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, c)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same framing as Grid_ChiudiRiga except for the dark bottom line, which marks the last row of
    ''' a table rather than a row inside it.
    ''' </summary>
    Private Sub Grid_ChiudiTabella(ByVal Grid As GridControl, ByVal nrRiga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next
        For c As Integer = 1 To nColonneTotali
            If Grid.GetColHidden(c) = True Then Continue For
            If c = 2 OrElse c = 5 Then Griglia.RigaSinistraGrigioScuro(Grid, nrRiga, c)
            If c <> 1 AndAlso c <> 4 Then
                Griglia.RigaDestraGrigioScuro(Grid, nrRiga, c)
                Griglia.RigaSottoGrigioScuro(Grid, nrRiga, c)
                If backColor_Grigio = True Then
                    Griglia.RiempimentoGrigioChiaro(Grid, nrRiga, c)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one legend row to either grid, using the row-adding helper that matches that grid, then
    ''' puts a bold symbol in column 2 and the text in a covered range spanning columns 3 to 16.
    ''' </summary>
    Private Sub RigaLegenda(ByVal Grid As GridControl, ByVal simbolo As String, ByVal legenda As String, Optional ByVal chiudi As Boolean = False)
        If Grid Is GridRisultati Then
            Grid_AggiungiRiga()
        Else
            Grid_AggiungiRiga_Compatta()
        End If
        ' A "***" prefix switches column 2 to the Symbol font and is then stripped; for example
        ' "***D" is shown as "D" in that font.
        If simbolo.StartsWith("***") Then
            Grid(nRiga, 2).Font.Facename = "Symbol"
            simbolo = simbolo.Substring(3)
        End If
        Grid(nRiga, 2).Text = simbolo
        Grid(nRiga, 2).Font.Bold = True
        Griglia.RigaSinistraGrigioScuro(Grid, nRiga, 2)
        Griglia.RigaDestraGrigioScuro(Grid, nRiga, 2)
        Grid.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 3, nRiga, 16))
        Grid(nRiga, 3).Text = legenda
        Griglia.RigaDestraGrigioScuro(Grid, nRiga, 3)
        ' chiudi gives the last legend row the dark bottom line; other rows get the light line.
        If chiudi Then
            Griglia.RigaSottoGrigioScuro(Grid, nRiga, 2)
            Griglia.RigaSottoGrigioScuro(Grid, nRiga, 3)
        Else
            Griglia.RigaSottoGrigia(Grid, nRiga, 2)
            Griglia.RigaSottoGrigia(Grid, nRiga, 3)
        End If
    End Sub
#Region " SOTTOFUNZIONI PRINCIPALI "
    ''' <summary>
    ''' Rebuilds the combo and the grid content for the current Cosa; errors in any step are skipped
    ''' so the remaining steps still run.
    ''' </summary>
    Public Sub MostraGrid()
        On Error Resume Next
        If stepProgress IsNot Nothing Then stepProgress.CurrentStep = 2
        cmbGRIGLIA_GoTo.BeginUpdate()
        cmbGRIGLIA_GoTo.Items.Clear()
        ' The chart entry gets Tag -1 and separators get Tag 0, which keeps them apart from real
        ' row targets.
        Dim item As New ListViewItem("GRAFICO")
        item.Tag = -1
        cmbGRIGLIA_GoTo.Items.Add(item)
        item = New ListViewItem("----------------------")
        item.Tag = 0
        cmbGRIGLIA_GoTo.Items.Add(item)

        ' Involucro and Progetto_INVERNALE share one builder that branches on Cosa internally; a
        ' Cosa value matching no case writes no section, only the legend.
        Select Case Cosa
            Case E_COSA.Involucro
                MostraGrid_Involucro_Progetto_H()
            Case E_COSA.Progetto_INVERNALE
                MostraGrid_Involucro_Progetto_H()
            Case E_COSA.Progetto_ESTIVO
                MostraGrid_Progetto_C()
            Case E_COSA.Illuminazione
                MostraGrid_Illuminazione()
            Case E_COSA.FattoreLuceDiurna
                MostraGrid_Fld()
        End Select

        ' The legend title is written at the current nRiga, and the combo item points at that same
        ' row.
        Griglia.Titolo_ConRettangolo(GridRisultati, "Legenda", nRiga, 2, 16, False)
        item = New ListViewItem("LEGENDA")
        item.Tag = nRiga
        cmbGRIGLIA_GoTo.Items.Add(item)

        ' The legend differs per mode even where the section builder is shared; only the first two
        ' cases receive the grid as an argument.
        Select Case Cosa
            Case E_COSA.Involucro
                Legenda_Involucro(GridRisultati)
            Case E_COSA.Progetto_INVERNALE
                Legenda_Progetto_Invernale(GridRisultati)
            Case E_COSA.Progetto_ESTIVO
                Legenda_Progetto_Estivo()
            Case E_COSA.Illuminazione
                Legenda_Progetto_Illuminazione()
            Case E_COSA.FattoreLuceDiurna
                Legenda_Progetto_FLDm()
        End Select

        ' The save button shows only in winter-project mode with impianti enabled; because And
        ' does not short-circuit, AbilitatoImpianti(True) is called in every mode.
        btnSalvaPerImpianti.Visible = (Cosa = E_COSA.Progetto_INVERNALE) And Abilitazione.AbilitatoImpianti(True)

        ' Summing the heights of rows 0 through RowCount, header row included, makes the control
        ' tall enough to show every row without the grid's own scrolling.
        Dim altezzaTotale As Integer = 0
        For n As Integer = 0 To GridRisultati.RowCount
            altezzaTotale += GridRisultati.RowHeights(n)
        Next
        GridRisultati.Height = altezzaTotale
        ' Formatting runs last because it reads the text already placed in each cell.
        Grid_SistemaFormat(GridRisultati)

        ' The combo displays the ListViewItem objects through their Text property.
        cmbGRIGLIA_GoTo.DisplayMember = "Text"
        cmbGRIGLIA_GoTo.EndUpdate()
        item = Nothing
    End Sub
    ''' <summary>
    ''' Gives each Double cell a number format whose decimals match the digits shown after the last
    ''' decimal separator. Example with separator ",": text "12,345" gives LastIndexOf 2, then pos =
    ''' 6 - 2 - 1 = 3, so the format becomes "#,##0.000".
    ''' </summary>
    Private Sub Grid_SistemaFormat(ByVal griglia As GridControl)
        On Error Resume Next
        Dim v As String
        Dim pos As Integer
        Dim sep As String = Programma.Sep_Dec()
        For r As Integer = 1 To griglia.RowCount
            For c As Integer = 1 To griglia.ColCount
                If griglia(r, c).CellValueType Is GetType(Double) Then
                    v = griglia(r, c).Text
                    pos = v.LastIndexOf(sep)
                    ' Cells with no separator (index -1) or with it as the first character keep
                    ' their format; a trailing separator gives pos 0 and plain "#,##0".
                    If pos > 0 Then
                        pos = v.Length - pos - 1
                        griglia(r, c).Format = "#,##0"
                        If pos > 0 Then
                            griglia(r, c).Format &= String.Format(".{0}", StrDup(pos, "0"))
                        End If
                    End If
                End If
            Next c
        Next r
    End Sub
    ''' <summary>
    ''' Sets fixed widths per mode and gives column 3 what remains of the available width after
    ''' every other visible column. The parameter shadows the field of the same name, so the grid
    ''' passed in is the one resized.
    ''' </summary>
    Private Sub Grid_ResizeColonne(ByVal GridRisultati As GridControl)
        On Error Resume Next

        GridRisultati.BeginUpdate()
        ' Grids wider than 950 pixels are laid out on a fixed 1250 budget; narrower ones use their
        ' own width less 22.
        Dim larghezzaDisponibile As Single = IIf(GridRisultati.Width > 950, 1250, GridRisultati.Width - 22)
        GridRisultati.Model.ColWidths.SetSize(1, 8)
        If Cosa = E_COSA.Progetto_INVERNALE Then
            GridRisultati.Model.ColWidths.SetSize(2, 50)
        Else
            GridRisultati.Model.ColWidths.SetSize(2, 68)
        End If


        ' Columns 1 and 4 are kept narrow, and the row-closing helpers leave both of them
        ' unframed.
        GridRisultati.Model.ColWidths.SetSize(4, 10)

        ' Illuminazione gives 65 to every column from 5 onward; the other modes set fixed widths
        ' up to column 13 or 16.
        Select Case Cosa
            Case E_COSA.Illuminazione
                For c As Integer = 5 To GridRisultati.ColCount
                    GridRisultati.Model.ColWidths.SetSize(c, 65)
                Next
            Case E_COSA.FattoreLuceDiurna
                GridRisultati.Model.ColWidths.SetSize(5, 90)
                GridRisultati.Model.ColWidths.SetSize(6, 70)
                GridRisultati.Model.ColWidths.SetSize(7, 70)
                GridRisultati.Model.ColWidths.SetSize(8, 70)
                GridRisultati.Model.ColWidths.SetSize(9, 70)
                GridRisultati.Model.ColWidths.SetSize(10, 70)
                GridRisultati.Model.ColWidths.SetSize(11, 70)
                GridRisultati.Model.ColWidths.SetSize(12, 70)
                GridRisultati.Model.ColWidths.SetSize(13, 70)
            Case Else
                GridRisultati.Model.ColWidths.SetSize(5, 90)
                GridRisultati.Model.ColWidths.SetSize(6, 220)
                GridRisultati.Model.ColWidths.SetSize(7, 30)
                GridRisultati.Model.ColWidths.SetSize(8, 50)
                GridRisultati.Model.ColWidths.SetSize(9, 70)
                GridRisultati.Model.ColWidths.SetSize(10, 70)
                GridRisultati.Model.ColWidths.SetSize(11, 70)
                GridRisultati.Model.ColWidths.SetSize(12, 70)
                GridRisultati.Model.ColWidths.SetSize(13, 40)
                GridRisultati.Model.ColWidths.SetSize(14, 70)
                GridRisultati.Model.ColWidths.SetSize(15, 70)
                GridRisultati.Model.ColWidths.SetSize(16, 70)
        End Select

        ' Example for the Case Else widths outside winter mode, all columns visible and a width of
        ' 1000: the budget is 1250, the other columns sum to 1006, so column 3 gets 244. Wrapping
        ' is turned off and trimming uses an ellipsis, so long text stays on one line.
        For c As Integer = 1 To GridRisultati.ColCount
            GridRisultati.Model.ColStyles(c).WrapText = False
            GridRisultati.Model.ColStyles(c).Trimming = StringTrimming.EllipsisCharacter
            ' Column 3 is skipped because it receives the remainder, and hidden columns consume no
            ' width.
            If GridRisultati.HideCols(c) = False And c <> 3 Then
                larghezzaDisponibile -= GridRisultati.ColWidths(c)
            End If
        Next
        GridRisultati.Model.ColWidths.SetSize(3, CInt(larghezzaDisponibile))
        GridRisultati.EndUpdate()
    End Sub

#End Region

#Region " CARICHI TERMICI PER COMPLETAMENTO INVOLUCRO EDIFICIO (uso RESIDENZIALE)"

    ''' <summary>
    ''' Builds the transmission section for the Involucro and winter-project modes, and for winter
    ''' project also the ventilation and total thermal-load sections.
    ''' </summary>
    Private Sub MostraGrid_Involucro_Progetto_H()
        On Error Resume Next

        ' The progress maximum matches the passes over zones: two in Involucro (room lists and
        ' summary), four in winter project (adding ventilation and thermal loads); each pass
        ' advances the bar once per zone.
        If Cosa = E_COSA.Involucro Then
            Grid_TitoloVerde(r.CALCOLO_DI_FABBISOGNO0)
            If stepProgress IsNot Nothing Then
                stepProgress.Progress.Value = 0
                stepProgress.Progress.Maximum = ZoneRiscaldate.Count * 2
            End If
        Else
            Grid_TitoloVerde(r.CALCOLO_DI_PROGETTO_INVERNALE0)
            Grid_Commento(r.I_coefficienti_di_scambio_term)
            Grid_AggiungiRigaVuota()
            If stepProgress IsNot Nothing Then
                stepProgress.Progress.Value = 0
                stepProgress.Progress.Maximum = ZoneRiscaldate.Count * 4
            End If
        End If

        If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = r.Dispersioni_per_trasmissione
        Grid_TitoloParagrafo(r.Dispersioni_per_trasmissione)
        Dim item As ListViewItem
        For Each zona In ZoneRiscaldate
            For Each locale In zona.collLocali
                ' Rooms with no dispersion elements get no table, no combo entry and no summary
                ' rows.
                If locale.collDispersioni.Count > 0 Then

                    Grid_TitoloTabella(zona.Descrizione.ToUpper() & " - " & locale.Descrizione)
                    item = New ListViewItem(zona.Descrizione.ToUpper() & " - " & locale.Descrizione)
                    ' This combo target comes from the grid's row count read after the title is
                    ' added, not from nRiga as in MostraGrid.
                    item.Tag = GridRisultati.RowCount - 1
                    cmbGRIGLIA_GoTo.Items.Add(item)

                    Riga_Intestazioni_Colonne_Involucro_Progetto_H(E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_ELENCO, GridRisultati)
                    ' Shading restarts for each table, so every element list begins unshaded; the
                    ' total row receives the flag left by the last toggle, which keeps the
                    ' alternation going.
                    rigaGrigia = False
                    For Each disp In locale.collDispersioni
                        Riga_ElementoDisperdente_Involucro_Progetto_H(GridRisultati, disp, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    Next
                    Riga_TotaleElementiDisperdenti(locale, rigaGrigia)
                    Grid_AggiungiRigaVuota()
                End If
            Next
            ' A separator follows each zone even when none of its rooms produced a table.
            item = New ListViewItem("----------------------")
            item.Tag = 0
            cmbGRIGLIA_GoTo.Items.Add(item)

            If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        Next

        ' Only Involucro gets its own paragraph title before the summary; in winter project the
        ' summary follows the blank row directly, yet both modes add the combo entry.
        If Cosa = E_COSA.Involucro Then
            Grid_AggiungiRigaVuota()
            Grid_TitoloParagrafo(r.Riepilogo_dispersioni_per_vent)
        End If
        item = New ListViewItem(r.Riepilogo_dispersioni_per_vent)
        item.Tag = GridRisultati.RowCount - 1
        cmbGRIGLIA_GoTo.Items.Add(item)


        item = New ListViewItem("----------------------")
        item.Tag = 0
        cmbGRIGLIA_GoTo.Items.Add(item)

        Riga_Intestazioni_Colonne_Involucro_Progetto_H(E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.TRASMISSIONE_RIASSUNTO, GridRisultati)
        rigaGrigia = False
        ' Involucro summarizes one row per zone, while winter project lists one row per room with
        ' dispersions, and the matching total row is chosen after the loop.
        For Each zona In ZoneRiscaldate
            If Cosa = E_COSA.Involucro Then
                Riga_RiassuntoTrasmissione_Involucro(zona, rigaGrigia)
                rigaGrigia = Not rigaGrigia
            Else
                For Each locale In zona.collLocali
                    If locale.collDispersioni.Count > 0 Then
                        Riga_RiassuntoTrasmissione_Progetto(zona.Descrizione & " - " & locale.Descrizione, locale, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    End If
                Next
            End If
            If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
        Next
        If Cosa = E_COSA.Progetto_INVERNALE Then
            Riga_TotaleRiassuntoTrasmissione_Progetto(rigaGrigia)
        Else
            Riga_TotaleRiassuntoTrasmissione_Involucro(rigaGrigia)
        End If

        Grid_AggiungiRigaVuota(2)

        ' These two sections exist only in winter-project mode and reuse the summary's room
        ' filter, alternating shading and per-zone progress steps.
        If Cosa = E_COSA.Progetto_INVERNALE Then
            If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = r.Dispersioni_per_ventilazione_e
            Grid_TitoloParagrafo(r.Dispersioni_per_ventilazione_e)
            Riga_Intestazioni_Colonne_Involucro_Progetto_H(E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.VENTILAZIONE, GridRisultati)
            rigaGrigia = False
            For Each zona In ZoneRiscaldate
                For Each locale In zona.collLocali
                    If locale.collDispersioni.Count > 0 Then
                        Riga_RiassuntoVentilazione_Progetto(zona.Descrizione & " - " & locale.Descrizione, locale, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    End If
                Next
                If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
            Next
            Riga_TotaleRiassuntoVentilazione_Progetto(rigaGrigia)

            Grid_AggiungiRigaVuota(2)

            If stepProgress IsNot Nothing Then stepProgress.LabelStato.Text = r.Carichi_termici_totali
            Grid_TitoloParagrafo(r.Carichi_termici_totali)
            Riga_Intestazioni_Colonne_Involucro_Progetto_H(E_QUALE_TABELLA_INVOLUCRO_PROGETTO_H.CARICHI_TERMICI, GridRisultati)
            rigaGrigia = False
            For Each zona In ZoneRiscaldate
                For Each locale In zona.collLocali
                    If locale.collDispersioni.Count > 0 Then
                        Riga_RiassuntoCarichiTermici(zona.Descrizione & " - " & locale.Descrizione, locale, rigaGrigia)
                        rigaGrigia = Not rigaGrigia
                    End If
                Next
                If stepProgress IsNot Nothing Then stepProgress.Progress.Value += 1
            Next
            Riga_TotaleRiassuntoCarichiTermici(rigaGrigia)

            Grid_AggiungiRigaVuota(2)
        End If
        item = Nothing

    End Sub


#End Region

#Region "DISABILITAZIONE CONTROLLI MODIFICABILI"

#End Region

End Class
