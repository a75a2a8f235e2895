' Fills a Syncfusion GridControl with a table of monthly results for one plant system. Every view
' except the distribution view also shows one storage or solar item. Both are found by GUID after
' the plant details are reloaded from XML through clSalvataggio_DettagliImpianto_2013. Each
' routine calls its initGrid_ routine, then writes a title row, a spacer, a name row, another
' spacer and month headers in columns 3 to 14. Quantity rows start at row 6, each with a label in
' column 1, Me.pUM in column 2 and twelve values multiplied by Me.pC. Every routine runs under On
' Error Resume Next.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms

Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.UI
Imports TERMOLOG.Archivi


Imports TERMOLOG.Archivi.Miscellanea


Partial Public Class ctrRisultati_Diagramma
    Inherits UserControl



    '==================================================================================================================================
    ' SISTEMA COMPLETO - C
    '==================================================================================================================================

    Private Sub Risultati_DistribuzionePrimaria_C(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String)

        ' From here on, any run-time error is skipped and execution continues with the next
        ' statement. A failed XML load, an empty lookup or a bad array index therefore leaves the
        ' affected cells unwritten, and the rest of the table is still drawn.
        On Error Resume Next
        'verifico la metodo di calcolo dell'impianto
        Dim Scenario As ClGlobal.E_COSA_CALCOLO
        ' Scenario starts at the enum's default member and is passed to this call. The loader on
        ' the next line is built with whatever value Scenario holds after the call.
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Scenario)
        ' A new loader is built on every call from the control's current scenario GUID, building,
        ' project and temp folder, so nothing is kept between two displays. CaricaDaXML is called
        ' before any system collection is searched.
        Dim S As New clSalvataggio_DettagliImpianto_2013(Scenario, Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, Me.Edificio, Me.Progetto, Me.FolderTemp)
        Call S.CaricaDaXML()

        ' numero_riga is the 1-based row cursor. It is advanced step by step through the header
        ' block and reaches 6 at the first quantity row, which all later offsets are measured
        ' from.
        Dim numero_riga As Integer = 1
        ' The flag False is passed through to initGrid_DistribuzioneAnalitica, which is called
        ' before any cell of this table is written.
        Call initGrid_DistribuzioneAnalitica(griglia, False)


        ' This plant is taken from the S just loaded from XML, which the layout test below also
        ' reads.
        Dim si As cl_SistemaImpiantistico_C = S.SistemiImpiantistici_C.Find(guidsi)

        ' Row 1 holds the section title. It is overwritten further down at numero_riga - 5 once
        ' the analytic or tabular layout has been chosen.
        griglia(numero_riga, 1).Text = My.Resources.DISTRIBUZIONE1
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        ' Merges columns 1 to 14 of this row into one covered range, so the title spans the full
        ' table width instead of sitting in column 1 only.
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        ' Row 2 is a thin spacer: empty text, merged across all 14 columns and given height 10.
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10

        numero_riga = numero_riga + 1
        ' Row 3 shows the name that getNomeSI returns for the same GUID used to find si, so the
        ' name and the values refer to one system.
        griglia(numero_riga, 1).Text = getNomeSI(guidsi)
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10


        ' Row 5 holds the month headers. Month m goes to column m + 2, so January is column 3 and
        ' December is column 14, which matches the value columns below.
        numero_riga = numero_riga + 1
        For n_mese_numerico = 1 To 12
            With griglia(numero_riga, n_mese_numerico + 2)
                .BackColor = Color.WhiteSmoke
                ' MonthName with True gives the abbreviated month name in the current culture,
                ' shown here in upper case.
                .Text = MonthName(n_mese_numerico, True).ToUpper
                .Font.Bold = False
                .TextColor = Color.Black
                .HorizontalAlignment = GridHorizontalAlignment.Center
            End With
        Next

        ' The cursor now stands at row 6. Every quantity row below is addressed as numero_riga
        ' plus an offset, without moving the cursor again.
        numero_riga = numero_riga + 1


        ' Chooses the analytic layout (six rows) or the tabular layout (five rows). The test asks
        ' the freshly loaded S whether it holds analytic hydronic systems or any aeraulic systems
        ' for service H.
        If S.PresentiSI_Analitici_perServizio(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico, clDati.E_SINGOLO_SERVIZIO.H) _
        OrElse S.PresentiSI_perServizio(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, clDati.E_SINGOLO_SERVIZIO.H) Then 'se ci sono si deve cambiare la dicitura

            ' With the cursor at 6, numero_riga - 5 is row 1, so this replaces the title written
            ' at the top with the analytic label.
            griglia(numero_riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_ANALITICA

            ' Columns are filled one at a time: column 1 gets the labels, column 2 the units, and
            ' columns 3 to 14 the twelve monthly values.
            For numero_colonna = 1 To 14
                Select Case numero_colonna

                    Case 1
                        griglia(numero_riga, 1).Text = "Qd,out"
                        griglia(numero_riga + 1, 1).Text = "Ql,d"
                        griglia(numero_riga + 2, 1).Text = "Qlrh,d"
                        griglia(numero_riga + 3, 1).Text = "Qd,in"
                        ' Offset 4 (row 10) is left empty in the label and unit columns, and no
                        ' value is written to it, so it acts as a gap before the Qaux,d row.
                        griglia(numero_riga + 4, 1).Text = ""
                        griglia(numero_riga + 5, 1).Text = "Qaux,d"

                        ' Alignment is set on the column style, so it applies to every row in
                        ' column 1, headers included.
                        griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                    Case 2
                        griglia(numero_riga, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 2, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 3, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 4, numero_colonna).Text = ""
                        griglia(numero_riga + 5, numero_colonna).Text = Me.pUM

                        griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center

                    Case Else

                        ' The value source depends on the kind of system. numero_colonna - 3 maps
                        ' column 3 to index 0 and column 14 to index 11; column 5, under the third
                        ' month header, reads index 2. If si is neither hydronic nor aeraulic,
                        ' columns 3 to 14 stay unwritten.
                        If si.IsIdronico Then
                            griglia(numero_riga, numero_colonna).Text = (Me.pC * si.outDISIdro.Qd_out(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * si.outDISIdro.Ql_d_pr(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * si.outDISIdro.Qlrh_d_pr(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 3, numero_colonna).Text = (Me.pC * si.outDISIdro.Qd_in_pr(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 5, numero_colonna).Text = (Me.pC * si.outDISIdro.Qaux_d_pr(numero_colonna - 3)).ToString(cForma)
                        Else
                            ' For aeraulic systems, Qd,out shows Qd_in_sc and Ql,d shows
                            ' Ql_d_pr_trasmissione from outDISAria. The Qlrh,d row gets a dash
                            ' instead of a number.
                            If si.IsAeraulico Then
                                griglia(numero_riga, numero_colonna).Text = (Me.pC * si.outDISAria.Qd_in_sc(numero_colonna - 3)).ToString(cForma)
                                griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * si.outDISAria.Ql_d_pr_trasmissione(numero_colonna - 3)).ToString(cForma)
                                griglia(numero_riga + 2, numero_colonna).Text = "-"
                                griglia(numero_riga + 3, numero_colonna).Text = (Me.pC * si.outDISAria.Qd_in_pr(numero_colonna - 3)).ToString(cForma)
                                griglia(numero_riga + 5, numero_colonna).Text = (Me.pC * si.outDISAria.Qaux_d_pr(numero_colonna - 3)).ToString(cForma)
                            End If
                        End If
                        ' The Static cell type shows the text without in-place editing. It is
                        ' applied once for each value column, on that column's pass through the
                        ' loop.
                        griglia.ColStyles(numero_colonna).CellType = "Static"
                End Select
            Next

            ' The closing spacer sits at offset 6, which is row 12. RowCount is then set to that
            ' same row, so the grid ends right after the spacer.
            griglia(numero_riga + 6, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga + 6, 1, numero_riga + 6, 14))
            griglia.RowHeights(numero_riga + 6) = 10
            griglia.RowCount = numero_riga + 6
        Else
            '2) V*C -> DISTR TABELLARE A/I
            griglia(numero_riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_TABELLARE

            ' Tabular branch: the same column-by-column pass, but with one row fewer, because
            ' there is no Qlrh,d row.
            For numero_colonna = 1 To 14
                Select Case numero_colonna

                    Case 1

                        ' The rows run from 6 to 10: Qd,out, Ql,d, Qd,in, a blank gap at row 9,
                        ' and Qaux,d.
                        griglia(numero_riga, 1).Text = "Qd,out"
                        griglia(numero_riga + 1, 1).Text = "Ql,d"
                        griglia(numero_riga + 2, 1).Text = "Qd,in"
                        griglia(numero_riga + 3, 1).Text = ""
                        griglia(numero_riga + 4, 1).Text = "Qaux,d"

                        griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                    Case 2
                        griglia(numero_riga, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 2, numero_colonna).Text = Me.pUM
                        griglia(numero_riga + 3, numero_colonna).Text = ""
                        griglia(numero_riga + 4, numero_colonna).Text = Me.pUM

                        griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center

                    Case Else

                        ' Here only hydronic systems get values, taken from the _Tab arrays for
                        ' loss, input and auxiliary figures. For any other system the labels and
                        ' units are still shown, but the value cells remain empty.
                        If si.IsIdronico Then
                            griglia(numero_riga, numero_colonna).Text = (Me.pC * si.outDISIdro.Qd_out(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * si.outDISIdro.Ql_d_Tab(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * si.outDISIdro.Qd_in_Tab(numero_colonna - 3)).ToString(cForma)
                            griglia(numero_riga + 4, numero_colonna).Text = (Me.pC * si.outDISIdro.Qaux_d_Tab(numero_colonna - 3)).ToString(cForma)

                        End If
                        griglia.ColStyles(numero_colonna).CellType = "Static"
                End Select
            Next

            ' The spacer goes at offset 5, which is row 11, and RowCount 11 ends the grid there,
            ' one row shorter than the analytic layout.
            griglia(numero_riga + 5, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga + 5, 1, numero_riga + 5, 14))
            griglia.RowHeights(numero_riga + 5) = 10
            griglia.RowCount = numero_riga + 5
        End If

    End Sub

    '==================================================================================================================================
    'ACCUMULO - H
    '==================================================================================================================================

    Private Sub Risultati_Accumulo_H(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidacc As String)

        ' The error handling is the same as in the distribution view. If either lookup below
        ' yields no object, each statement that dereferences it raises an error and is skipped,
        ' leaving that row's values unwritten.
        On Error Resume Next
        'verifico la metodo di calcolo dell'impianto
        Dim Scenario As ClGlobal.E_COSA_CALCOLO
        ' This is the same scenario step and fresh XML reload as in the distribution view,
        ' repeated on every call.
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Scenario)
        Dim S As New clSalvataggio_DettagliImpianto_2013(Scenario, Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, Me.Edificio, Me.Progetto, Me.FolderTemp)
        Call S.CaricaDaXML()

        Dim numero_riga As Integer = 1
        ' initGrid_Accumulo prepares the grid. Unlike the distribution view, this routine never
        ' sets RowCount afterwards.
        Call initGrid_Accumulo(griglia)

        ' Both objects come from the S just loaded. si supplies the Qd,in and Qs,in rows, and
        ' accumulo supplies the two loss rows.
        Dim si As cl_SistemaImpiantistico_H = S.SistemiImpiantistici_H.Find(guidsi)
        Dim accumulo As cl_Accumulo = S.Accumuli.Find(guidacc)

        griglia(numero_riga, 1).Text = My.Resources.ACCUMULO0
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center

        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10

        numero_riga = numero_riga + 1
        ' Row 3 carries the storage item's own name rather than the system name used in the
        ' distribution view.
        griglia(numero_riga, 1).Text = accumulo.Nome
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10


        ' The month header row uses the same mapping: month m goes to column m + 2.
        numero_riga = numero_riga + 1
        For n_mese_numerico = 1 To 12
            With griglia(numero_riga, n_mese_numerico + 2)
                .BackColor = Color.WhiteSmoke

                .Text = MonthName(n_mese_numerico, True).ToUpper
                .Font.Bold = False
                .TextColor = Color.Black
                .HorizontalAlignment = GridHorizontalAlignment.Center
            End With
        Next

        ' The cursor stands at 6. The four quantity rows, 6 to 9, follow with no blank gap and no
        ' closing spacer.
        numero_riga = numero_riga + 1

        ' Column 1 gets the labels, column 2 the Me.pUM text, and columns 3 to 14 the values.
        For numero_colonna = 1 To 14
            Select Case numero_colonna
                Case 1
                    griglia(numero_riga, 1).Text = "Qd,in"
                    griglia(numero_riga + 1, 1).Text = "Ql,s"
                    griglia(numero_riga + 2, 1).Text = "Qlrh,s"
                    griglia(numero_riga + 3, 1).Text = "Qs,in"

                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                Case 2
                    griglia(numero_riga, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 2, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 3, numero_colonna).Text = Me.pUM
                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center

                Case Else

                    ' Qd,in and Qs,in come from the system's out_ arrays, while Ql,s and Qlrh,s
                    ' come from accumulo.outH. For example, column 14 reads index 11, the last
                    ' month, multiplied by Me.pC and formatted with cForma.
                    griglia(numero_riga, numero_colonna).Text = (Me.pC * si.out_Qd_in(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * accumulo.outH.Ql_s(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * accumulo.outH.Qlrh_s(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 3, numero_colonna).Text = (Me.pC * si.out_Qs_in(numero_colonna - 3)).ToString(cForma)
                    griglia.ColStyles(numero_colonna).CellType = "Static"
            End Select
        Next
    End Sub

    '==================================================================================================================================
    'ACCUMULO - C
    '==================================================================================================================================

    Private Sub Risultati_Accumulo_C(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidacc As String)

        ' The error handling is the same: a failing lookup or index only skips the statements that
        ' depend on it.
        On Error Resume Next
        'verifico la metodo di calcolo dell'impianto
        Dim Scenario As ClGlobal.E_COSA_CALCOLO
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Scenario)
        Dim S As New clSalvataggio_DettagliImpianto_2013(Scenario, Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, Me.Edificio, Me.Progetto, Me.FolderTemp)
        ' The loader is rebuilt and reloaded here, just as in the other views, before
        ' SistemiImpiantistici_C and Accumuli are searched.
        Call S.CaricaDaXML()

        Dim numero_riga As Integer = 1
        Call initGrid_Accumulo(griglia)

        ' The layout matches Risultati_Accumulo_H, but si is looked up in SistemiImpiantistici_C,
        ' and the loss rows further down read accumulo.outC instead of outH.
        Dim si As cl_SistemaImpiantistico_C = S.SistemiImpiantistici_C.Find(guidsi)
        Dim accumulo As cl_Accumulo = S.Accumuli.Find(guidacc)

        griglia(numero_riga, 1).Text = My.Resources.ACCUMULO0
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center

        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10

        numero_riga = numero_riga + 1
        ' Row 3 shows the storage item's name. As in the other storage views, a failed lookup
        ' leaves this title row empty.
        griglia(numero_riga, 1).Text = accumulo.Nome
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10


        numero_riga = numero_riga + 1
        For n_mese_numerico = 1 To 12
            With griglia(numero_riga, n_mese_numerico + 2)
                .BackColor = Color.WhiteSmoke

                .Text = MonthName(n_mese_numerico, True).ToUpper
                .Font.Bold = False
                .TextColor = Color.Black
                .HorizontalAlignment = GridHorizontalAlignment.Center
            End With
        Next

        numero_riga = numero_riga + 1

        ' The same four rows, 6 to 9, are written: labels in column 1, units in column 2, and
        ' monthly values in columns 3 to 14.
        For numero_colonna = 1 To 14
            Select Case numero_colonna
                Case 1
                    griglia(numero_riga, 1).Text = "Qd,in"
                    griglia(numero_riga + 1, 1).Text = "Ql,s"
                    griglia(numero_riga + 2, 1).Text = "Qlrh,s"
                    griglia(numero_riga + 3, 1).Text = "Qs,in"

                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                Case 2
                    griglia(numero_riga, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 2, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 3, numero_colonna).Text = Me.pUM
                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center

                Case Else

                    ' Each value column reads index numero_colonna - 3. The two loss rows come
                    ' from accumulo.outC, and the other two rows from si.
                    griglia(numero_riga, numero_colonna).Text = (Me.pC * si.out_Qd_in(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * accumulo.outC.Ql_s(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * accumulo.outC.Qlrh_s(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 3, numero_colonna).Text = (Me.pC * si.out_Qs_in(numero_colonna - 3)).ToString(cForma)
                    griglia.ColStyles(numero_colonna).CellType = "Static"
            End Select
        Next
    End Sub

    '==================================================================================================================================
    'SOLARE TERMICO - H
    '==================================================================================================================================

    Private Sub Risultati_Solare_H(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidsol As String)

        ' The error handling is the same: any statement that fails is skipped and drawing
        ' continues.
        On Error Resume Next
        'verifico la metodo di calcolo dell'impianto
        Dim Scenario As ClGlobal.E_COSA_CALCOLO
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Scenario)
        Dim S As New clSalvataggio_DettagliImpianto_2013(Scenario, Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, Me.Edificio, Me.Progetto, Me.FolderTemp)
        Call S.CaricaDaXML()

        Dim numero_riga As Integer = 1
        ' initGrid_Solare prepares the grid for this view. RowCount is not changed anywhere in
        ' this routine.
        Call initGrid_Solare(griglia)


        Dim si As cl_SistemaImpiantistico_H = S.SistemiImpiantistici_H.Find(guidsi)
        ' solare is found by guidsol in SolariTermici, and every value row below reads its outH
        ' arrays.
        Dim solare As cl_SolareTermico = S.SolariTermici.Find(guidsol)

        griglia(numero_riga, 1).Text = My.Resources.SOLARE_TERMICO
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        ' Unlike the other spacers, row 2 gets no text before it is merged across 14 columns and
        ' set to height 10.
        numero_riga = numero_riga + 1
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10

        numero_riga = numero_riga + 1
        ' Row 3 shows the solar item's own name.
        griglia(numero_riga, 1).Text = solare.Nome
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10


        numero_riga = numero_riga + 1
        For n_mese_numerico = 1 To 12
            With griglia(numero_riga, n_mese_numerico + 2)
                .BackColor = Color.WhiteSmoke

                .Text = MonthName(n_mese_numerico, True).ToUpper
                .Font.Bold = False
                .TextColor = Color.Black
                .HorizontalAlignment = GridHorizontalAlignment.Center
            End With
        Next

        ' The cursor stands at 6. The rows run from 6 to 10: Qgn,out, Qsol,out, Qsol,st,out, a
        ' blank gap at row 9, and Qsol,aux.
        numero_riga = numero_riga + 1

        For numero_colonna = 1 To 14
            Select Case numero_colonna

                Case 1
                    griglia(numero_riga, 1).Text = "Qgn,out"
                    griglia(numero_riga + 1, 1).Text = "Qsol,out"
                    griglia(numero_riga + 2, 1).Text = "Qsol,st,out"

                    griglia(numero_riga + 3, 1).Text = ""

                    griglia(numero_riga + 4, 1).Text = "Qsol,aux"
                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                Case 2
                    griglia(numero_riga, numero_colonna).Text = Me.pUM
                    griglia(numero_riga, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 2, numero_colonna).Text = Me.pUM

                    griglia(numero_riga + 3, numero_colonna).Text = ""

                    griglia(numero_riga + 4, numero_colonna).Text = Me.pUM

                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center

                Case Else

                    ' The values map column to index as column minus 3; column 3 reads index 0,
                    ' the first month. Row 9 gets no value, so the gap stays empty.
                    griglia(numero_riga, numero_colonna).Text = (Me.pC * solare.outH.Qgn_out(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * solare.outH.Q_sol_out(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * solare.outH.Q_sol_st_out(numero_colonna - 3)).ToString(cForma)

                    griglia(numero_riga + 4, numero_colonna).Text = (Me.pC * solare.outH.Q_sol_aux(numero_colonna - 3)).ToString(cForma)

                    griglia.ColStyles(numero_colonna).CellType = "Static"
            End Select
        Next

        ' The gap row at offset 3 is merged and set to height 10 only after the loop, once the
        ' labels and units of the other rows have been written.
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga + 3, 1, numero_riga + 3, 14))
        griglia.RowHeights(numero_riga + 3) = 10

    End Sub


    ''' <summary>
    ''' Builds a three-row storage view for an _W system. The table is like the _H and _C storage
    ''' views, except that there is no Qlrh,s row and the data comes from outDIS and outW.
    ''' </summary>
    Private Sub Risultati_Accumulo_W(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String, ByVal guidacc As String)

        On Error Resume Next
        'verifico la metodo di calcolo dell'impianto
        Dim Scenario As ClGlobal.E_COSA_CALCOLO
        Call ClGlobal.OutputXML_IMPIANTO_ParametriDefault(Scenario)
        Dim S As New clSalvataggio_DettagliImpianto_2013(Scenario, Me.Confronta, Me.Diagnosi, Me.GUID_Scenario, Me.Edificio, Me.Progetto, Me.FolderTemp)
        ' As in the other views, a new loader reads the XML before SistemiImpiantistici_W and
        ' Accumuli are searched.
        Call S.CaricaDaXML()

        Dim numero_riga As Integer = 1
        Call initGrid_Accumulo(griglia)


        ' si is found by guidsi in SistemiImpiantistici_W, and accumulo by guidacc in Accumuli.
        Dim si As cl_SistemaImpiantistico_W = S.SistemiImpiantistici_W.Find(guidsi)
        Dim accumulo As cl_Accumulo = S.Accumuli.Find(guidacc)

        griglia(numero_riga, 1).Text = My.Resources.ACCUMULO0
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Center
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10

        numero_riga = numero_riga + 1
        ' Row 3 shows the storage item's name. If no item was found, the statement fails, is
        ' skipped, and the row stays blank.
        griglia(numero_riga, 1).Text = accumulo.Nome
        griglia(numero_riga, 1).Font.Bold = True
        griglia(numero_riga, 1).TextColor = Color.Black
        griglia(numero_riga, 1).BackColor = Color.WhiteSmoke
        griglia(numero_riga, 1).HorizontalAlignment = GridHorizontalAlignment.Left
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        numero_riga = numero_riga + 1
        griglia(numero_riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(numero_riga, 1, numero_riga, 14))
        griglia.RowHeights(numero_riga) = 10


        numero_riga = numero_riga + 1
        For n_mese_numerico = 1 To 12
            With griglia(numero_riga, n_mese_numerico + 2)
                .BackColor = Color.WhiteSmoke

                .Text = MonthName(n_mese_numerico, True).ToUpper
                .Font.Bold = False
                .TextColor = Color.Black
                .HorizontalAlignment = GridHorizontalAlignment.Center
            End With
        Next

        ' The cursor stands at 6. Rows 6 to 8 hold Qd,in, Ql,s and Qs,in, with no gap row and no
        ' closing spacer.
        numero_riga = numero_riga + 1

        For numero_colonna = 1 To 14
            Select Case numero_colonna
                Case 1
                    griglia(numero_riga, 1).Text = "Qd,in"
                    griglia(numero_riga + 1, 1).Text = "Ql,s"
                    griglia(numero_riga + 2, 1).Text = "Qs,in"
                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Left

                Case 2
                    griglia(numero_riga, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 1, numero_colonna).Text = Me.pUM
                    griglia(numero_riga + 2, numero_colonna).Text = Me.pUM

                    griglia.ColStyles(numero_colonna).HorizontalAlignment = GridHorizontalAlignment.Center
                Case Else

                    ' Qd,in and Qs,in read si.outDIS.Qd_W_in and Qs_W_in, and Ql,s reads
                    ' accumulo.outW.Ql_W_s. Each is indexed by column minus 3, multiplied by Me.pC
                    ' and formatted with cForma.
                    griglia(numero_riga, numero_colonna).Text = (Me.pC * si.outDIS.Qd_W_in(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 1, numero_colonna).Text = (Me.pC * accumulo.outW.Ql_W_s(numero_colonna - 3)).ToString(cForma)
                    griglia(numero_riga + 2, numero_colonna).Text = (Me.pC * si.outDIS.Qs_W_in(numero_colonna - 3)).ToString(cForma)
                    griglia.ColStyles(numero_colonna).CellType = "Static"
            End Select
        Next
    End Sub

End Class
