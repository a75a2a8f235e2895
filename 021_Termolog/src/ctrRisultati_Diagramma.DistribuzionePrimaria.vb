' Fills a Syncfusion GridControl with monthly distribution results for one system, identified by
' guidsi. There is one method for each system collection of Edificio: _C, _H and _W. Each method
' starts the same way: it calls OutputXML_IMPIANTO_ParametriDefault, builds
' clSalvataggio_DettagliImpianto_2013 from the control's shared state and loads it from XML, then
' resets the grid with initGrid_DistribuzioneAnalitica. It then writes header rows, row labels in
' column 1, the unit pUM in column 2 and twelve monthly values in columns 3 to 14. Each value is
' multiplied by pC and formatted with cForma, and RowCount is set last to match the rows written.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Writes one block per ramification of zone numZona whose GUID_SI equals guidsi; ramifications
    ''' of other systems are skipped. With no match, the grid keeps only what
    ''' initGrid_DistribuzioneAnalitica set up. Each block is a title row, a month header row and
    ''' seven value rows (one blank), followed by spare rows before the next block.
    ''' </summary>
    Private Sub Risultati_DistribuzioneSecondaria_C(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String)
        ' Any runtime error in the statements below is ignored and execution continues with the
        ' next statement, so a failing lookup or array read does not reach the caller and the grid
        ' may end up only partly filled.
        On Error Resume Next
        Dim E_COSA_CALCOLO As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_COSA_CALCOLO)
        Dim clSalvataggio As New clSalvataggio_DettagliImpianto_2013(E_COSA_CALCOLO, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        ' The ramifications and their result arrays are read from this loaded object, so
        ' CaricaDaXML must run before the loop below.
        clSalvataggio.CaricaDaXML()

        Dim riga As Integer = 1

        initGrid_DistribuzioneAnalitica(griglia, False)

        ' The system record only decides whether hydronic or aeraulic rows are written; the
        ' figures themselves come from each ramification.
        Dim si As TERMOLOG.Archivi.cl_SistemaImpiantistico_C = Edificio.SistemiImpiantistici_C.Find(guidsi)


        For Each Ramificazione As TERMOLOG.Archivi.cl_Ramificazione_C In clSalvataggio.ZoneRiscaldate(numZona).Ramificazioni_C
            If Ramificazione.GUID_SI <> guidsi Then Continue For

            ' The title joins zone description, ramification name and system name, and the covered
            ' range below spans it across all 14 columns.
            griglia(riga, 1).Text = clSalvataggio.ZoneRiscaldate(numZona).Descrizione & " - " & Ramificazione.Nome & " - " & getNomeSI(guidsi)
            With griglia(riga, 1)
                .Font.Bold = True
                .TextColor = Color.Black
                .BackColor = Color.WhiteSmoke
                .HorizontalAlignment = GridHorizontalAlignment.Left
            End With
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))

            riga += 1

            griglia(riga, 2).Text = ""
            ' Column c shows MonthName(c - 2) abbreviated and upper-cased: column 3 is month 1 and
            ' column 14 is month 12.
            For c As Integer = 3 To 14
                griglia(riga, c).BackColor = Color.WhiteSmoke
                griglia(riga, c).Text = MonthName(c - 2, True).ToUpper
                griglia(riga, c).Font.Bold = False
                griglia(riga, c).TextColor = Color.Black
            Next

            riga += 1

            ' Column 1 gets the labels and column 2 the unit for rows riga to riga+6; row riga+5
            ' is left blank in both, separating the energy rows from Qaux,d.
            For c As Integer = 1 To 14
                Select Case c
                    Case 1
                        griglia(riga, 1).Text = "Qd,out"
                        griglia(riga + 1, 1).Text = "Ql,d"
                        griglia(riga + 2, 1).Text = "Qlrh,d"
                        griglia(riga + 3, 1).Text = "Qlrh,aux,d"
                        griglia(riga + 4, 1).Text = "Qd,in"
                        griglia(riga + 5, 1).Text = ""
                        griglia(riga + 6, 1).Text = "Qaux,d"
                        ' Alignment is set on the column style, so it applies to every row of that
                        ' column where a cell does not set its own alignment.
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                    Case 2
                        griglia(riga, c).Text = pUM
                        griglia(riga + 1, c).Text = pUM
                        griglia(riga + 2, c).Text = pUM
                        griglia(riga + 3, c).Text = pUM
                        griglia(riga + 4, c).Text = pUM
                        griglia(riga + 5, c).Text = ""
                        griglia(riga + 6, c).Text = pUM
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    ' Monthly arrays are zero-based and read at index c - 3: column 3 uses index
                    ' 0, column 14 uses index 11. If the system is neither hydronic nor aeraulic,
                    ' nothing is written to these cells.
                    Case Else
                        If si.IsIdronico Then
                            griglia(riga, c).Text = (pC * Ramificazione.outDISIdro_DETT_2013.Qd_in_tr(c - 3)).ToString(cForma) ' Qd_in_tr
                            griglia(riga + 1, c).Text = (pC * Ramificazione.outDISIdro_DETT_2013.Ql_d_sc(c - 3)).ToString(cForma) ' Ql_d_sc
                            griglia(riga + 2, c).Text = (pC * Ramificazione.outDISIdro_DETT_2013.Qlrh_d_tr(c - 3)).ToString(cForma) ' Qlrh_d_tr
                            griglia(riga + 3, c).Text = (pC * Ramificazione.outDISIdro_DETT_2013.Qaux_lrh_d_tr(c - 3)).ToString(cForma) ' Qaux_lrh_d_tr
                            griglia(riga + 4, c).Text = (pC * Ramificazione.outFABB_EFF_C_2013.Qrg_out(c - 3)).ToString(cForma) ' Qrg_out
                            griglia(riga + 6, c).Text = (pC * Ramificazione.outDISIdro_DETT_2013.Qaux_d_sc(c - 3)).ToString(cForma) ' Qaux_d_sc

                        ElseIf si.IsAeraulico Then
                            ' Aeraulic branches have no Qlrh terms, so rows riga+2 and riga+3 show
                            ' a dash; the first row takes Qhr from the effective demand output.
                            griglia(riga, c).Text = (pC * Ramificazione.outFABB_EFF_C_2013.Qhr(c - 3)).ToString(cForma)
                            griglia(riga + 1, c).Text = (pC * Ramificazione.outDISAria_2013.Ql_d_sc_trasmissione(c - 3)).ToString(cForma)
                            griglia(riga + 2, c).Text = "-"
                            griglia(riga + 3, c).Text = "-"
                            griglia(riga + 4, c).Text = (pC * Ramificazione.outFABB_EFF_C_2013.Qrg_out(c - 3)).ToString(cForma)
                            griglia(riga + 6, c).Text = (pC * Ramificazione.outDISAria_2013.Qaux_d_sc(c - 3)).ToString(cForma)
                        End If
                        ' Month columns get the Static cell type so results are shown as plain,
                        ' non-editable text.
                        griglia.ColStyles(c).CellType = "Static"
                End Select
            Next

            ' Tracing the first block: title in row 1, months in row 2, values in rows 3 to 9.
            ' riga becomes 13 for the next title, and RowCount 23 leaves room for that block's
            ' rows 13 to 21.
            riga += 10
            griglia.RowCount = riga + 10
        Next

    End Sub

    ''' <summary>
    ''' Builds a fixed header in rows 1 to 5 (title, spacer, system name, spacer, months), then
    ''' writes values from row 6. It picks either the analytic or the tabular set of rows; numZona
    ''' is not read.
    ''' </summary>
    Private Sub Risultati_DistribuzionePrimaria_H(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String)
        On Error Resume Next
        Dim E_COSA_CALCOLO As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_COSA_CALCOLO)
        Dim clSalvataggio As New clSalvataggio_DettagliImpianto_2013(E_COSA_CALCOLO, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        clSalvataggio.CaricaDaXML()

        Dim riga As Integer = 1

        initGrid_DistribuzioneAnalitica(griglia, False)

        ' The values below are read from this system's own output objects, not from the loaded
        ' plant details.
        Dim si As TERMOLOG.Archivi.cl_SistemaImpiantistico_H = Edificio.SistemiImpiantistici_H.Find(guidsi)

        ' This title is overwritten through riga - 5 once the analytic or tabular layout has been
        ' chosen.
        griglia(riga, 1).Text = My.Resources.DISTRIBUZIONE1
        With griglia(riga, 1)
            .Font.Bold = True
            .TextColor = Color.Black
            .BackColor = Color.WhiteSmoke
            .HorizontalAlignment = GridHorizontalAlignment.Center
        End With
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))

        riga += 1

        griglia(riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))
        ' Empty row with height 10, merged across all columns as a visual gap.
        griglia.RowHeights(riga) = 10

        riga += 1

        griglia(riga, 1).Text = getNomeSI(guidsi)
        With griglia(riga, 1)
            .Font.Bold = True
            .TextColor = Color.Black
            .BackColor = Color.WhiteSmoke
            .HorizontalAlignment = GridHorizontalAlignment.Left
        End With
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))

        riga += 1

        griglia(riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))
        griglia.RowHeights(riga) = 10

        riga += 1

        For c As Integer = 3 To 14
            griglia(riga, c).BackColor = Color.WhiteSmoke
            griglia(riga, c).Text = MonthName(c - 2, True).ToUpper
            griglia(riga, c).Font.Bold = False
            griglia(riga, c).TextColor = Color.Black
            griglia(riga, c).HorizontalAlignment = GridHorizontalAlignment.Center
        Next

        riga += 1

        ' The layout is decided by querying the loaded plant. It is analytic when it reports
        ' analytic Riscaldamento systems, or any Aeraulico systems, for service ALTRO; the
        ' properties of si itself are not checked.
        If clSalvataggio.PresentiSI_Analitici_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Riscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.ALTRO) OrElse clSalvataggio.PresentiSI_perServizio(TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.ALTRO) Then
            ' riga is 6 here, so riga - 5 targets row 1 and replaces the DISTRIBUZIONE1 title.
            griglia(riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_ANALITICA
            For c As Integer = 1 To 14
                Select Case c
                    Case 1
                        griglia(riga, 1).Text = "Qd,out"
                        griglia(riga + 1, 1).Text = "Ql,d"
                        griglia(riga + 2, 1).Text = "Qlrh,d"
                        griglia(riga + 3, 1).Text = "Qd,in"
                        griglia(riga + 4, 1).Text = ""
                        griglia(riga + 5, 1).Text = "Qaux,d"
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                    Case 2
                        griglia(riga, c).Text = pUM
                        griglia(riga + 1, c).Text = pUM
                        griglia(riga + 2, c).Text = pUM
                        griglia(riga + 3, c).Text = pUM
                        griglia(riga + 4, c).Text = ""
                        griglia(riga + 5, c).Text = pUM
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    Case Else
                        ' Hydronic systems show primary-circuit terms (_pr) from outDISIdro.
                        ' Aeraulic systems take theirs from outDISAria, where Qlrh has no value
                        ' and shows a dash.
                        If si.IsIdronico Then
                            griglia(riga, c).Text = (pC * si.outDISIdro.Qd_out(c - 3)).ToString(cForma)
                            griglia(riga + 1, c).Text = (pC * si.outDISIdro.Ql_d_pr(c - 3)).ToString(cForma)
                            griglia(riga + 2, c).Text = (pC * si.outDISIdro.Qlrh_d_pr(c - 3)).ToString(cForma)
                            griglia(riga + 3, c).Text = (pC * si.outDISIdro.Qd_in_pr(c - 3)).ToString(cForma)
                            griglia(riga + 5, c).Text = (pC * si.outDISIdro.Qaux_d_pr(c - 3)).ToString(cForma)
                        ElseIf si.IsAeraulico Then
                            griglia(riga, c).Text = (pC * si.outDISAria.Qd_in_sc(c - 3)).ToString(cForma)
                            griglia(riga + 1, c).Text = (pC * si.outDISAria.Ql_d_pr_trasmissione(c - 3)).ToString(cForma)
                            griglia(riga + 2, c).Text = "-"
                            griglia(riga + 3, c).Text = (pC * si.outDISAria.Qd_in_pr(c - 3)).ToString(cForma)
                            griglia(riga + 5, c).Text = (pC * si.outDISAria.Qaux_d_pr(c - 3)).ToString(cForma)
                        End If
                        griglia.ColStyles(c).CellType = "Static"
                End Select
            Next

            ' Row riga+4 (row 10) is the blank separator before Qaux,d, merged and shortened like
            ' the header gaps.
            griglia(riga + 4, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga + 4, 1, riga + 4, 14))
            griglia.RowHeights(riga + 4) = 10

            ' With riga = 6, RowCount 11 makes the Qaux,d row the last one in the grid.
            griglia.RowCount = riga + 5

        Else
            ' Tabular layout: one row fewer than the analytic one, because there is no Qlrh,d row.
            griglia(riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_TABELLARE
            For c As Integer = 1 To 14
                Select Case c
                    Case 1
                        griglia(riga, 1).Text = "Qd,out"
                        griglia(riga + 1, 1).Text = "Ql,d"
                        griglia(riga + 2, 1).Text = "Qd,in"
                        griglia(riga + 3, 1).Text = ""
                        griglia(riga + 4, 1).Text = "Qaux,d"
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                    Case 2
                        griglia(riga, c).Text = pUM
                        griglia(riga + 1, c).Text = pUM
                        griglia(riga + 2, c).Text = pUM
                        griglia(riga + 3, c).Text = ""
                        griglia(riga + 4, c).Text = pUM
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    Case Else
                        ' Only hydronic systems get monthly values here. For any other system,
                        ' labels and units still appear but the month cells are not written.
                        If si.IsIdronico Then
                            griglia(riga, c).Text = (pC * si.outDISIdro.Qd_out(c - 3)).ToString(cForma)
                            griglia(riga + 1, c).Text = (pC * si.outDISIdro.Ql_d_Tab(c - 3)).ToString(cForma)
                            griglia(riga + 2, c).Text = (pC * si.outDISIdro.Qd_in_Tab(c - 3)).ToString(cForma)
                            griglia(riga + 4, c).Text = (pC * si.outDISIdro.Qaux_d_Tab(c - 3)).ToString(cForma)
                        End If
                        griglia.ColStyles(c).CellType = "Static"
                End Select
            Next

            ' Row 9 is the separator before Qaux,d in row 10, which RowCount 10 makes the final
            ' row.
            griglia(riga + 3, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga + 3, 1, riga + 3, 14))
            griglia.RowHeights(riga + 3) = 10

            griglia.RowCount = riga + 4

        End If
    End Sub

    ''' <summary>
    ''' Uses the same header layout as the _H method. Here the analytic or tabular choice comes from
    ''' the system's own Distribuzione_E_Analitica flag, and the values come from its outERO and
    ''' outDIS outputs.
    ''' </summary>
    Private Sub Risultati_DistribuzionePrimaria_W(ByVal griglia As GridControl, ByVal numZona As Integer, ByVal guidsi As String)
        On Error Resume Next
        Dim E_COSA_CALCOLO As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(E_COSA_CALCOLO)
        Dim clSalvataggio As New clSalvataggio_DettagliImpianto_2013(E_COSA_CALCOLO, Confronta, Diagnosi, GUID_Scenario, Edificio, Progetto, FolderTemp, False)
        clSalvataggio.CaricaDaXML()

        Dim riga As Integer = 1

        initGrid_DistribuzioneAnalitica(griglia, False)

        Dim si As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = Edificio.SistemiImpiantistici_W.Find(guidsi)

        griglia(riga, 1).Text = My.Resources.DISTRIBUZIONE1
        With griglia(riga, 1)
            .Font.Bold = True
            .TextColor = Color.Black
            .BackColor = Color.WhiteSmoke
            .HorizontalAlignment = GridHorizontalAlignment.Center
        End With
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))

        riga += 1

        griglia(riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))
        griglia.RowHeights(riga) = 10

        riga += 1

        griglia(riga, 1).Text = getNomeSI(guidsi)
        With griglia(riga, 1)
            .Font.Bold = True
            .TextColor = Color.Black
            .BackColor = Color.WhiteSmoke
            .HorizontalAlignment = GridHorizontalAlignment.Left
        End With
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))

        riga += 1

        griglia(riga, 2).Text = ""
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 1, riga, 14))
        griglia.RowHeights(riga) = 10

        riga += 1

        For c As Integer = 3 To 14
            griglia(riga, c).BackColor = Color.WhiteSmoke
            griglia(riga, c).Text = MonthName(c - 2, True).ToUpper
            griglia(riga, c).Font.Bold = False
            griglia(riga, c).TextColor = Color.Black
            griglia(riga, c).HorizontalAlignment = GridHorizontalAlignment.Center
        Next

        riga += 1

        ' riga is again 6, so riga - 5 below rewrites the title in row 1.
        If si.Distribuzione_E_Analitica Then
            griglia(riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_ANALITICA
            For c As Integer = 1 To 14
                Select Case c
                    Case 1
                        ' The analytic layout has five consecutive value rows with no blank
                        ' separator; the two recirculation labels come from resources.
                        griglia(riga, 1).Text = "Qw,er,in"
                        griglia(riga + 1, 1).Text = "Ql,d"
                        griglia(riga + 2, 1).Text = My.Resources.Ql_d_ricircolo
                        griglia(riga + 3, 1).Text = "Qd,in"
                        griglia(riga + 4, 1).Text = My.Resources.Qaux_d_ricircolo
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                    Case 2
                        griglia(riga, c).Text = pUM
                        griglia(riga + 1, c).Text = pUM
                        griglia(riga + 2, c).Text = pUM
                        griglia(riga + 3, c).Text = pUM
                        griglia(riga + 4, c).Text = pUM
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    Case Else
                        ' In this branch values are written whatever IsIdronico says, unlike the
                        ' tabular branch below.
                        griglia(riga, c).Text = (pC * si.outERO.Q_w_er_in(c - 3)).ToString(cForma)
                        griglia(riga + 1, c).Text = (pC * si.outDIS.Ql_W_d(c - 3)).ToString(cForma)
                        griglia(riga + 2, c).Text = (pC * si.outDIS.Ql_W_d_ricircolo(c - 3)).ToString(cForma)
                        griglia(riga + 3, c).Text = (pC * si.outDIS.Qd_W_in(c - 3)).ToString(cForma)
                        griglia(riga + 4, c).Text = (pC * si.outDIS.Qaux_W_d_ricircolo(c - 3)).ToString(cForma)
                        griglia.ColStyles(c).CellType = "Static"
                End Select
            Next

            ' The separator sits at riga+5 (row 11), and RowCount riga+5 keeps it as the last grid
            ' row.
            griglia(riga + 5, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga + 5, 1, riga + 5, 14))
            griglia.RowHeights(riga + 5) = 10

            griglia.RowCount = riga + 5

        Else
            griglia(riga - 5, 1).Text = My.Resources.DISTRIBUZIONE_TABELLARE
            For c As Integer = 1 To 14
                Select Case c
                    Case 1
                        ' The tabular layout has four rows; row riga+2 carries Qlrh,d, which the
                        ' analytic layout does not show.
                        griglia(riga, 1).Text = "Qw,er,in"
                        griglia(riga + 1, 1).Text = "Ql,d"
                        griglia(riga + 2, 1).Text = "Qlrh,d"
                        griglia(riga + 3, 1).Text = "Qd,in"
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                    Case 2
                        griglia(riga, c).Text = pUM
                        griglia(riga + 1, c).Text = pUM
                        griglia(riga + 2, c).Text = pUM
                        griglia(riga + 3, c).Text = pUM
                        griglia.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    Case Else
                        ' Monthly values are written only for hydronic systems; otherwise only
                        ' labels and units are shown.
                        If si.IsIdronico Then
                            griglia(riga, c).Text = (pC * si.outERO.Q_w_er_in(c - 3)).ToString(cForma)
                            griglia(riga + 1, c).Text = (pC * si.outDIS.Ql_W_d(c - 3)).ToString(cForma)
                            griglia(riga + 2, c).Text = (pC * si.outDIS.Qlrh_W_d_TAB(c - 3)).ToString(cForma)
                            griglia(riga + 3, c).Text = (pC * si.outDIS.Qd_W_in(c - 3)).ToString(cForma)
                        End If
                        griglia.ColStyles(c).CellType = "Static"
                End Select
            Next

            ' Row 10 is a trailing separator, and RowCount riga+4 = 10 makes it the final row.
            griglia(riga + 4, 2).Text = ""
            griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga + 4, 1, riga + 4, 14))
            griglia.RowHeights(riga + 4) = 10

            griglia.RowCount = riga + 4

        End If
    End Sub


End Class
