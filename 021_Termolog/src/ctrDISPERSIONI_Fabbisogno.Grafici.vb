' Builds the data for the three charts shown in ChartJS (winter losses, summer loads, lighting)
' and handles the selection bar and results grid around them. Each Grafici_ method follows the
' same sequence: clear the chart, collect labels and named series, pass them to a SetGrafico_
' call, then load the chart with CaricaGrafico. The data comes either from ZoneRiscaldate and
' their locali or from project-level results, depending on cmbGRAFICO_Cosa and the item selected
' in cmbGRAFICO_Zona. The event handlers use StoCaricando, the cmbGRAFICO_Zona Tag and
' pEsciPerRicorsione to avoid redrawing or re-entering while the code itself changes controls or
' reads grid cells.
Imports RensaTra.MyMath
Imports System.Collections.Generic
Imports TERMOLOG.Archivi.Edificio
Imports Syncfusion.Windows.Forms.Grid
Imports System.Linq
Imports System.Drawing

Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

#Region "Proprietà"


#End Region

#Region "Funzioni"


    ''' <summary>
    ''' In Totale mode each heated zone becomes one label, with values summed over its locali that
    ''' have at least one dispersione. For example, locali with Fi 1200 and 800 plus one with no
    ''' dispersioni give 2000 in the Trasmissione series. In Zona mode each such locale of the
    ''' selected zone is one label. Any other choice leaves every list empty, so the chart is set
    ''' with no bars.
    ''' </summary>
    Private Sub Grafici_Invernale()
        ' A failing statement is skipped and the next one runs, so the chart is still set and
        ' loaded even if reading some value fails.
        On Error Resume Next

        ' The chart is cleared before the null check, so with no heated zones it is left empty
        ' instead of showing the previous graph.
        ChartJS.SvuotaGrafico()

        If ZoneRiscaldate Is Nothing Then Exit Sub
        Dim strTitle As String = ""

        Dim lstLabels As New List(Of String)
        ' Each key becomes a series name, and each list needs exactly one value per entry in
        ' lstLabels for the bars to line up with their labels.
        Dim dctQ As New Dictionary(Of String, List(Of Double))
        dctQ.Add("Trasmissione Фr", New List(Of Double))
        dctQ.Add("Ventilazione Фv", New List(Of Double))
        dctQ.Add("Ripresa Фrh", New List(Of Double))

        If cmbGRAFICO_Cosa.Text = CosaGrafico_Totale Then
            strTitle = "Intero edificio"
            For Each zr In ZoneRiscaldate
                lstLabels.Add(zr.Descrizione)

                Dim Qr As Double = 0
                Dim Qv As Double = 0
                Dim Qr_rh As Double = 0
                For Each loc As clLocale_11300 In zr.collLocali
                    ' Locali without dispersioni are left out of the zone sum, the same filter the
                    ' per-locale branch applies.
                    If loc.collDispersioni.Count > 0 Then
                        Qr += loc.outPRO_H.Fi
                        Qv += loc.outPRO_H.Fi_v
                        Qr_rh += loc.outPRO_H.Fi_rh
                    End If
                Next
                dctQ("Trasmissione Фr").Add(Qr)
                dctQ("Ventilazione Фv").Add(Qv)
                dctQ("Ripresa Фrh").Add(Qr_rh)
            Next
        Else
            If cmbGRAFICO_Cosa.Text = CosaGrafico_Zona Then
                For Each zr In ZoneRiscaldate
                    ' The zone is matched by case-insensitive comparison with the text of the
                    ' selected ListViewItem, and Exit For keeps only the first match.
                    If zr.Descrizione.ToLower = CType(cmbGRAFICO_Zona.SelectedItem, System.Windows.Forms.ListViewItem).Text.ToLower Then
                        For Each loc As clLocale_11300 In zr.collLocali
                            If loc.collDispersioni.Count > 0 Then


                                lstLabels.Add(loc.Descrizione)
                                dctQ("Trasmissione Фr").Add(loc.outPRO_H.Fi)
                                dctQ("Ventilazione Фv").Add(loc.outPRO_H.Fi_v)
                                dctQ("Ripresa Фrh").Add(loc.outPRO_H.Fi_rh)
                            End If
                        Next
                        strTitle = cmbGRAFICO_Zona.Text
                        Exit For
                    End If
                Next
            End If
        End If

        ' The title is the resource prefix followed by strTitle, and the unit is W. The data must
        ' be set before CaricaGrafico loads it.
        Me.ChartJS.SetGrafico_FabbisognoInvernale(My.Resources.Dispersioni_per_trasmissione_v & strTitle, "", "W", lstLabels.ToArray, dctQ)
        Me.ChartJS.CaricaGrafico(False, "", 0F)

        lstLabels = Nothing
        dctQ.Clear()
        dctQ = Nothing

    End Sub
    ''' <summary>
    ''' Every label gets two values in each series, first with accumulation and then without, so
    ''' each series holds twice as many values as there are labels, interleaved. Each value is read
    ''' at the nGiorno_MAX and nOra_MAX stored in the same output object, so summing locali adds
    ''' each one's own peak rather than values at a shared hour. For example, locali peaking at 900
    ''' and 600 sum to 1500 even if their peaks fall at different hours.
    ''' </summary>
    Private Sub Grafici_Estivo()
        On Error Resume Next

        ChartJS.SvuotaGrafico()

        If ZoneRiscaldate Is Nothing Then Exit Sub
        Dim strTitle As String = ""

        Dim lstLabels As New List(Of String)
        Dim dctQ As New Dictionary(Of String, List(Of Double))
        dctQ.Add("Carico latente Ф, lat", New List(Of Double))
        dctQ.Add("Carico sensibile Ф, sen", New List(Of Double))

        ' The second dictionary holds the four load components, while dctQ holds the
        ' latent/sensible split. Both are passed to SetGrafico_FabbisognoEstivo.
        Dim dctQ2 As New Dictionary(Of String, List(Of Double))
        dctQ2.Add("Rientrate per trasmissione Ф, tr", New List(Of Double))
        dctQ2.Add("Rientrate per irraggiamento Ф, IRR", New List(Of Double))
        dctQ2.Add("Carichi interni Ф, Int", New List(Of Double))
        dctQ2.Add("Ricambi di aria Ф, v", New List(Of Double))


        Select Case cmbGRAFICO_Cosa.Text
            Case CosaGrafico_UI
                ' The unit is found by case-insensitive name comparison, and every zone whose
                ' GUID_UI equals that unit's GUID becomes a label. There is no Exit For, so every
                ' unit with a matching name contributes, and the title is the name of the last
                ' one.
                For Each UI In TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari
                    If UI.Nome.ToLower = CType(cmbGRAFICO_Zona.SelectedItem, System.Windows.Forms.ListViewItem).Text.ToLower Then
                        strTitle = UI.Nome
                        For Each zr In ZoneRiscaldate
                            If zr.GUID_UI = UI.GUID Then
                                lstLabels.Add(zr.Descrizione)

                                Dim Qr_Lat As Double = 0 : Dim Qr_Sen As Double = 0
                                Dim Qr_Lat_senzaAccumulo As Double = 0 : Dim Qr_Sen_senzaAccumulo As Double = 0
                                Dim Qr_lav As Double = 0 : Dim Qr_irr As Double = 0
                                Dim Qr_int As Double = 0 : Dim Qv As Double = 0
                                Dim Qr_lav_senzaAccumulo As Double = 0 : Dim Qr_irr_senzaAccumulo As Double = 0
                                Dim Qr_int_senzaAccumulo As Double = 0 : Dim Qv_senzaAccumulo As Double = 0
                                ' Unlike the Zona branch, every locale is summed here, including
                                ' those without dispersioni.
                                For Each loc As clLocale_11300 In zr.collLocali

                                    Dim outPRO_C As clLocale_OUTPUT_PRO_C = loc.outPRO_C_Con_Accumulo
                                    Qr_Lat += outPRO_C.Fi_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_Sen += outPRO_C.Fi_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_lav += outPRO_C.Fi_Tr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_irr += outPRO_C.Fi_Irr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    ' The internal-gain arrays are indexed by hour only, and their
                                    ' latent and sensible parts are added into a single value.
                                    Qr_int += outPRO_C.Fi_int_lat(outPRO_C.nOra_MAX) + outPRO_C.Fi_int_sen(outPRO_C.nOra_MAX)
                                    Qv += outPRO_C.Fi_v_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX) + outPRO_C.Fi_v_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)

                                    outPRO_C = loc.outPRO_C_Senza_Accumulo
                                    Qr_Lat_senzaAccumulo += outPRO_C.Fi_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_Sen_senzaAccumulo += outPRO_C.Fi_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_lav_senzaAccumulo += outPRO_C.Fi_Tr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_irr_senzaAccumulo += outPRO_C.Fi_Irr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)
                                    Qr_int_senzaAccumulo += outPRO_C.Fi_int_lat(outPRO_C.nOra_MAX) + outPRO_C.Fi_int_sen(outPRO_C.nOra_MAX)
                                    Qv_senzaAccumulo += outPRO_C.Fi_v_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX) + outPRO_C.Fi_v_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX)

                                Next
                                ' The order of these Add calls sets the interleaving: the pair
                                ' with accumulation for this zone comes first, then the pair
                                ' without accumulation for the same zone.
                                dctQ("Carico latente Ф, lat").Add(Qr_Lat)
                                dctQ("Carico sensibile Ф, sen").Add(Qr_Sen)

                                dctQ2("Rientrate per trasmissione Ф, tr").Add(Qr_lav)
                                dctQ2("Rientrate per irraggiamento Ф, IRR").Add(Qr_irr)
                                dctQ2("Carichi interni Ф, Int").Add(Qr_int)
                                dctQ2("Ricambi di aria Ф, v").Add(Qv)

                                dctQ("Carico latente Ф, lat").Add(Qr_Lat_senzaAccumulo)
                                dctQ("Carico sensibile Ф, sen").Add(Qr_Sen_senzaAccumulo)

                                dctQ2("Rientrate per trasmissione Ф, tr").Add(Qr_lav_senzaAccumulo)
                                dctQ2("Rientrate per irraggiamento Ф, IRR").Add(Qr_irr_senzaAccumulo)
                                dctQ2("Carichi interni Ф, Int").Add(Qr_int_senzaAccumulo)
                                dctQ2("Ricambi di aria Ф, v").Add(Qv_senzaAccumulo)


                            End If
                        Next
                    End If
                Next

            Case CosaGrafico_Zona
                For Each zr In ZoneRiscaldate
                    If zr.Descrizione.ToLower = CType(cmbGRAFICO_Zona.SelectedItem, System.Windows.Forms.ListViewItem).Text.ToLower Then
                        For Each loc As clLocale_11300 In zr.collLocali
                            ' Only locali with dispersioni become labels, each adding its two
                            ' values to every series.
                            If loc.collDispersioni.Count > 0 Then
                                lstLabels.Add(loc.Descrizione)

                                Dim outPRO_C As clLocale_OUTPUT_PRO_C = loc.outPRO_C_Con_Accumulo
                                dctQ("Carico latente Ф, lat").Add(outPRO_C.Fi_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ("Carico sensibile Ф, sen").Add(outPRO_C.Fi_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))

                                dctQ2("Rientrate per trasmissione Ф, tr").Add(outPRO_C.Fi_Tr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ2("Rientrate per irraggiamento Ф, IRR").Add(outPRO_C.Fi_Irr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ2("Carichi interni Ф, Int").Add(outPRO_C.Fi_int_lat(outPRO_C.nOra_MAX) + outPRO_C.Fi_int_sen(outPRO_C.nOra_MAX))
                                dctQ2("Ricambi di aria Ф, v").Add(outPRO_C.Fi_v_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX) + outPRO_C.Fi_v_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))

                                outPRO_C = loc.outPRO_C_Senza_Accumulo
                                dctQ("Carico latente Ф, lat").Add(outPRO_C.Fi_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ("Carico sensibile Ф, sen").Add(outPRO_C.Fi_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))

                                dctQ2("Rientrate per trasmissione Ф, tr").Add(outPRO_C.Fi_Tr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ2("Rientrate per irraggiamento Ф, IRR").Add(outPRO_C.Fi_Irr(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                                dctQ2("Carichi interni Ф, Int").Add(outPRO_C.Fi_int_lat(outPRO_C.nOra_MAX) + outPRO_C.Fi_int_sen(outPRO_C.nOra_MAX))
                                dctQ2("Ricambi di aria Ф, v").Add(outPRO_C.Fi_v_lat(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX) + outPRO_C.Fi_v_sen(outPRO_C.nGiorno_MAX, outPRO_C.nOra_MAX))
                            End If
                        Next
                        strTitle = zr.Descrizione
                        Exit For
                    End If
                Next

            ' The totals come from the project-level results in istanzaProgetto_C, not from the
            ' zones, giving one label with two values per series.
            Case CosaGrafico_Totale
                strTitle = "Intero edificio"
                lstLabels.Add("Intero edificio")

                With istanzaProgetto_C.outPRO_C_Con_Accumulo
                    dctQ("Carico latente Ф, lat").Add(.Fi_lat(.nGiorno_MAX, .nOra_MAX))
                    dctQ("Carico sensibile Ф, sen").Add(.Fi_sen(.nGiorno_MAX, .nOra_MAX))

                    dctQ2("Rientrate per trasmissione Ф, tr").Add(.Fi_Tr(.nGiorno_MAX, .nOra_MAX))
                    dctQ2("Rientrate per irraggiamento Ф, IRR").Add(.Fi_Irr(.nGiorno_MAX, .nOra_MAX))
                    ' Here the internal and ventilation terms are indexed by both day and hour.
                    dctQ2("Carichi interni Ф, Int").Add(.Fi_int_lat(.nGiorno_MAX, .nOra_MAX) + .Fi_int_sen(.nGiorno_MAX, .nOra_MAX))
                    dctQ2("Ricambi di aria Ф, v").Add(.Fi_v_lat(.nGiorno_MAX, .nOra_MAX) + .Fi_v_sen(.nGiorno_MAX, .nOra_MAX))
                End With

                With istanzaProgetto_C.outPRO_C_Senza_Accumulo
                    dctQ("Carico latente Ф, lat").Add(.Fi_lat(.nGiorno_MAX, .nOra_MAX))
                    dctQ("Carico sensibile Ф, sen").Add(.Fi_sen(.nGiorno_MAX, .nOra_MAX))

                    dctQ2("Rientrate per trasmissione Ф, tr").Add(.Fi_Tr(.nGiorno_MAX, .nOra_MAX))
                    dctQ2("Rientrate per irraggiamento Ф, IRR").Add(.Fi_Irr(.nGiorno_MAX, .nOra_MAX))
                    dctQ2("Carichi interni Ф, Int").Add(.Fi_int_lat(.nGiorno_MAX, .nOra_MAX) + .Fi_int_sen(.nGiorno_MAX, .nOra_MAX))
                    dctQ2("Ricambi di aria Ф, v").Add(.Fi_v_lat(.nGiorno_MAX, .nOra_MAX) + .Fi_v_sen(.nGiorno_MAX, .nOra_MAX))
                End With

        End Select


        ' The title is passed without a resource prefix or unit, unlike the winter chart.
        Me.ChartJS.SetGrafico_FabbisognoEstivo(strTitle, lstLabels.ToArray, dctQ, dctQ2)
        Me.ChartJS.CaricaGrafico(False, "", 0F)

        lstLabels.Clear()
        lstLabels = Nothing
        dctQ.Clear()
        dctQ = Nothing
        dctQ2.Clear()
        dctQ2 = Nothing

    End Sub
    ''' <summary>
    ''' Two data sets are built. lstQMensili holds the monthly lines, twelve slots per series
    ''' starting at zero, and dctQ holds the bars. Every value is divided by 3.6 before charting;
    ''' for example, 36 becomes 10.
    ''' </summary>
    Private Sub Grafici_Illuminazione()
        On Error Resume Next

        ChartJS.SvuotaGrafico()

        If ZoneRiscaldate Is Nothing Then Exit Sub
        Dim strTitle As String = ""

        Dim lstQMensili As New Dictionary(Of String, List(Of Double))
        ' New Double(11) creates 12 elements with indexes 0 to 11, so the monthly lists can be
        ' indexed and accumulated with += without calling Add.
        lstQMensili.Add("Esterna", New List(Of Double)(New Double(11) {}))
        lstQMensili.Add("Interna", New List(Of Double)(New Double(11) {}))
        lstQMensili.Add("Parassita", New List(Of Double)(New Double(11) {}))

        Dim lstLabels As New List(Of String)
        Dim dctQ As New Dictionary(Of String, List(Of Double))
        dctQ.Add("Interna", New List(Of Double))
        dctQ.Add("Parassita", New List(Of Double))


        If cmbGRAFICO_Cosa.Text = CosaGrafico_Totale Then
            strTitle = "Intero edificio"
            ' The single bar "Edificio" starts at 0 and accumulates the monthly internal and
            ' parasitic values of every locale in every zone across all 12 months.
            lstLabels.Add("Edificio")

            dctQ("Interna").Add(0)
            dctQ("Parassita").Add(0)

            For Each zr In ZoneRiscaldate
                For i = 0 To 11
                    ' The external value is taken per zone, while internal and parasitic values
                    ' are taken per locale. Because the locale loop is nested inside the month
                    ' loop, each locale is visited 12 times, once per month.
                    lstQMensili("Esterna")(i) += zr.outILL.Qill_est_m(i) / 3.6
                    For Each loc As clLocale_11300 In zr.collLocali
                        lstQMensili("Interna")(i) += loc.outILL.Qill_int_m(i) / 3.6
                        lstQMensili("Parassita")(i) += loc.outILL.Qill_int_p(i) / 3.6

                        dctQ("Interna")(0) += loc.outILL.Qill_int_m(i) / 3.6
                        dctQ("Parassita")(0) += loc.outILL.Qill_int_p(i) / 3.6
                    Next
                Next
            Next
        Else
            If cmbGRAFICO_Cosa.Text = CosaGrafico_Zona Then
                For Each zr In ZoneRiscaldate
                    If zr.Descrizione.ToLower = CType(cmbGRAFICO_Zona.SelectedItem, System.Windows.Forms.ListViewItem).Text.ToLower Then
                        For i = 0 To 11
                            ' The external value is assigned with = because only one zone
                            ' contributes. The internal and parasitic lines still accumulate over
                            ' that zone's locali.
                            lstQMensili("Esterna")(i) = zr.outILL.Qill_est_m(i) / 3.6
                        Next

                        ' Every locale is labelled here, with no dispersioni filter. The bars use
                        ' the seasonal totals from outILL, while the lines sum the monthly values.
                        For Each loc As clLocale_11300 In zr.collLocali
                            lstLabels.Add(loc.Descrizione)
                            Dim Int_sens As Double = loc.outILL.Qill_int_m_Stagionale / 3.6
                            Dim Int_Parass As Double = loc.outILL.Qill_int_p_Stagionale / 3.6
                            For i = 0 To 11
                                lstQMensili("Interna")(i) += loc.outILL.Qill_int_m(i) / 3.6
                                lstQMensili("Parassita")(i) += loc.outILL.Qill_int_p(i) / 3.6
                            Next
                            dctQ("Interna").Add(Int_sens)
                            dctQ("Parassita").Add(Int_Parass)
                        Next
                        strTitle = cmbGRAFICO_Zona.Text
                        Exit For
                    End If
                Next
            End If
        End If

        ' Unlike the other two charts, this call takes the monthly dictionary before the labels.
        Me.ChartJS.SetGrafico_FabbisognoIlluminazione(strTitle, lstQMensili, lstLabels.ToArray, dctQ)
        Me.ChartJS.CaricaGrafico(False, "", 0F)

        lstQMensili.Clear()
        lstQMensili = Nothing
        lstLabels.Clear()
        lstLabels = Nothing
        dctQ.Clear()
        dctQ = Nothing

    End Sub


#End Region

#Region "Contorlli"
    ''' <summary>
    ''' Draws a one-pixel silver line along the bottom edge of the panel. Because sender is a
    ''' late-bound Object, Height and Width are resolved at run time.
    ''' </summary>
    Private Sub PanelSelezione_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelSelezione.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, 1)
    End Sub

    Private Sub cmbGRAFICO_Zona_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbGRAFICO_Zona.SelectedIndexChanged
        On Error Resume Next

        ' Changes made while StoCaricando is set, or while the Tag holds "A", do not scroll or
        ' redraw.
        If StoCaricando OrElse cmbGRAFICO_Zona.Tag = "A" Then Exit Sub

        Me.PanelTabelle.ScrollControlIntoView(Me.ChartJS)

        Me.VisualizzaGrafico()

    End Sub

    Private Sub cmbGRAFICO_Cosa_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbGRAFICO_Cosa.SelectedIndexChanged
        On Error Resume Next

        ' For Totale only the enabled state changes, and the label keeps its previous text.
        Select Case cmbGRAFICO_Cosa.Text
            Case CosaGrafico_Zona
                cmbGRAFICO_Zona.Enabled = True
                Me.lblGRAFICO_Zona.Enabled = True

                Me.lblGRAFICO_Zona.Text = "Zona"

                Me.RiempiComboGrafici_ZR()

            Case CosaGrafico_UI
                cmbGRAFICO_Zona.Enabled = True
                Me.lblGRAFICO_Zona.Enabled = True

                Me.lblGRAFICO_Zona.Text = "U.I."

                Me.RiempiComboGrafici_UI()

            Case CosaGrafico_Totale
                cmbGRAFICO_Zona.Enabled = False
                Me.lblGRAFICO_Zona.Enabled = False
        End Select

        ' While loading, only the enabled state and the combo contents are updated. Otherwise the
        ' chart is scrolled into view, redrawn and then exported, in that order.
        If Not StoCaricando Then
            PanelTabelle.ScrollControlIntoView(ChartJS)
            Me.VisualizzaGrafico()
            Me.EsportaImmagineGrafico()
        End If
    End Sub

    Private Sub cmbGRIGLIA_GoTo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbGRIGLIA_GoTo.SelectedIndexChanged
        On Error Resume Next

        Dim lngRowIndex As Integer = 0
        ' Each item's Tag holds a grid row index, and a negative value means jump to the chart
        ' instead of a row.
        lngRowIndex = CType(CType(cmbGRIGLIA_GoTo.SelectedItem, System.Windows.Forms.ListViewItem).Tag, Integer)

        If lngRowIndex < 0 Then PanelTabelle.ScrollControlIntoView(ChartJS) : Exit Sub

        ' The selection is cleared before the index check, so index 0 only clears the selection
        ' and does not scroll.
        GridRisultati.Selections.Clear()

        If lngRowIndex > 0 Then
            Dim rng As GridRangeInfo = GridRangeInfo.Row(lngRowIndex)
            GridRisultati.Selections.Add(rng)
            If lngRowIndex > 0 Then
                ' The position is taken from column 0 of the row above the target and then offset
                ' by ChartJS.Height, which places grid positions below the chart in the panel's
                ' scroll range.
                Dim rct As Rectangle = GridRisultati.RangeInfoToRectangle(GridRangeInfo.Cell(lngRowIndex - 1, 0))
                ' When Top is 0, the code falls back to summing row heights from 0 to lngRowIndex
                ' - 2. For example, for row 5 it sums rows 0 through 3 and adds the chart height.
                If rct.Top = 0 Then
                    PanelTabelle.AutoScrollPosition = New Point(0, ChartJS.Height + GridRisultati.RowHeights.GetTotal(0, lngRowIndex - 2))
                Else
                    PanelTabelle.AutoScrollPosition = New Point(0, ChartJS.Height + rct.Top)
                End If
            End If
        End If
    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next

        ' The InfoAggiuntiva of the chosen item becomes GUID_EI, and the whole control is reloaded
        ' with New_Load(True).
        Me.GUID_EI = CType(Me.cmbUI.SelectedItem, TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        Me.New_Load(True)
    End Sub

    ''' <summary>
    ''' The button saves nothing directly. Stepping through each index raises
    ''' cmbUI_SelectedIndexChanged, which reloads the control for every unit in turn. Restoring the
    ''' original index reloads once more, unless it equals the last index, because setting the
    ''' current index raises no event. The message is shown in any case, even after errors.
    ''' </summary>
    Private Sub btnSalvaPerImpianti_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaPerImpianti.Click
        On Error Resume Next
        Dim i_index As Integer = cmbUI.SelectedIndex
        For i = 0 To cmbUI.Items.Count - 1
            cmbUI.SelectedIndex = i
        Next
        cmbUI.SelectedIndex = i_index
        MsgBox(My.Resources.Salvataggio_effettuato, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

#End Region

#Region "Griglia"

    ''' <summary>
    ''' Reading GridRisultati(r, c).Text raises QueryCellInfo again for the same cell, and
    ''' pEsciPerRicorsione stops that re-entry. Resume Next makes sure the reset line still runs if
    ''' the read fails. Only data rows in column 3 get a tooltip, and it mirrors the cell's own
    ''' text.
    ''' </summary>
    Private Sub GridRisultati_QueryCellInfo(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs) Handles GridRisultati.QueryCellInfo
        On Error Resume Next
        If pEsciPerRicorsione Then Exit Sub
        If e.RowIndex > 0 Then
            If e.ColIndex = 3 Then
                pEsciPerRicorsione = True
                e.Style.CellTipText = GridRisultati(e.RowIndex, e.ColIndex).Text
                pEsciPerRicorsione = False
            End If
        End If
    End Sub

#End Region

End Class
