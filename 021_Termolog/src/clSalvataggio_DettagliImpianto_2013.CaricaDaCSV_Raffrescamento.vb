' Fills the monthly cooling and domestic hot water results of the plant objects from calculation
' outputs produced elsewhere. CaricaDaCSV_Raffrescamento reads six CSV tables from the EmRaf and
' DistRaf subfolders of the logs copy folder. It then walks three passes in turn: zones and their
' active cooling branches, then cooling plant systems, then storages that serve cooling. In each
' pass it copies twelve-value variables multiplied by 3.6 and derives sums from values already
' loaded. The storage pass reuses the Qd_in_pr values computed in the plant-system pass, so the
' two passes must stay in that order. CaricaDaReport_ACS takes the same kind of monthly data for
' hot-water branches from a parsed report object instead of CSV files.
Imports Utility = RensaTra.Math

Partial Public Class clSalvataggio_DettagliImpianto_2013

#Region "Procedure Private - Caricamento Dati"

    ''' <summary>
    ''' Rows are matched with DataTable.Select on ID, INDICE and NOME VARIABILE. A variable is
    ''' copied only when exactly twelve rows match, one per month, in the order Select returns them;
    ''' with any other count the target array is left as it was. Val parses the VALORE text with a
    ''' period as the decimal separator and yields 0 for text that is not numeric. Under On Error
    ''' Resume Next a failing statement is skipped, so the True result only means the end was
    ''' reached, not that any file was read.
    ''' </summary>
    Private Function CaricaDaCSV_Raffrescamento() As Boolean
        On Error Resume Next

        Dim ret As Boolean = False

        ' FolderOut is later reassigned to the DistRaf subfolder before the distribution tables
        ' are read.
        Dim FolderOut As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "EmRaf")
        Dim FilePath As String

        'Carica PerditeEmissioni.csv

        FilePath = IO.Path.Combine(FolderOut, "PerditeEmissioni.csv")
        Dim dtPerditeEmissioni_EmRaf As DataTable
        ' Each table is read with a header row and a comma separator; the column names used in the
        ' filters (ID, INDICE, NOME VARIABILE, VALORE) come from that header.
        dtPerditeEmissioni_EmRaf = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")

        'carica Carichi.csv

        FilePath = IO.Path.Combine(FolderOut, "Carichi.csv")
        Dim dtCarichi_EmRaf As DataTable
        dtCarichi_EmRaf = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")


        'OUT Distribuzione raff terziario
        FolderOut = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "DistRaf")
        FilePath = IO.Path.Combine(FolderOut, "CircuitoTerziarioLogger.csv")
        Dim dtCircuitoTerziarioLogger_DistRaf As DataTable
        dtCircuitoTerziarioLogger_DistRaf = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")


        'OUT Distribuzione raff secondario
        FilePath = IO.Path.Combine(FolderOut, "CircuitoSecondarioLogger.csv")
        Dim dtCircuitoSecondarioLogger_DistRaf As DataTable
        dtCircuitoSecondarioLogger_DistRaf = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")


        'carica carichi (EM)
        If dtPerditeEmissioni_EmRaf Is Nothing = False AndAlso dtPerditeEmissioni_EmRaf.Rows.Count > 0 Then

            ' The zone and branch pass runs only when PerditeEmissioni.csv produced at least one
            ' row.
            For Each ZR In ZoneRiscaldate
                For Each RR_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                    ' Branches without an ID_Cened cannot be matched against the INDICE column, so
                    ' they are skipped and keep their existing outputs.
                    If String.IsNullOrEmpty(RR_C.ID_Cened) Then Continue For

                    'filtro comune a tutte le variabili (al momento non per emissioni, ma le metto)
                    'filtro comune a tutte le variabili (al momento non per emissioni, ma le metto)
                    'filtro comune a tutte le variabili (al momento non per emissioni, ma le metto)
                    Dim filtro As String = "ID = '" & ZR.Id & "' AND INDICE = '" & RR_C.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                    Dim campovalore As String = "VALORE"

                    Dim RowsEm() As DataRow = New DataRow(11) {}


                    'CARICA CARICHI (EM)

                    'qstar_nc_s_adj_i_j
                    '[i] ingresso al sottosistema (si veda Figura 1) per il mese j-esimo 
                    '[kWh]

                    RowsEm = dtCarichi_EmRaf.Select(String.Format(filtro, "qstar_nc_s_adj_i_j"))
                    If RowsEm.Count = 12 Then

                        For j = 0 To 11
                            ' The 3.6 factor converts kWh to MJ (1 kWh = 3.6 MJ), so 10 kWh
                            ' becomes 36; the same factor is applied to every energy quantity
                            ' loaded below.
                            RR_C.outDISCarichi_2013.Qprimo(j) = Val(RowsEm(j).Item(campovalore)) * 3.6
                        Next

                    End If


                    'eta_e_x
                    'Sed
                    RowsEm = dtPerditeEmissioni_EmRaf.Select(String.Format(filtro, "eta_e_x"))
                    ' Eta_e holds a single value: twelve rows must still match, but only the
                    ' VALORE of the first row is stored, and it is not scaled.
                    If RowsEm.Count = 12 Then RR_C.outEMI.Eta_e = Val(RowsEm(0).Item(campovalore))


                    'qc_e_ls_i_j
                    ' Perdita di emissione dal mese j-esimo [kWh]
                    RowsEm = dtPerditeEmissioni_EmRaf.Select(String.Format(filtro, "qc_e_ls_i_j"))
                    If RowsEm.Count = 12 Then


                        For j = 0 To 11
                            RR_C.outFABB_EFF_C_2013.Ql_e(j) = Val(RowsEm(j).Item(campovalore)) * 3.6
                        Next

                    End If


                    'qc_e_in_i_j
                    ' calore recuperato emissione
                    '[kWh]

                    RowsEm = dtPerditeEmissioni_EmRaf.Select(String.Format(filtro, "qc_e_in_i_j"))
                    If RowsEm.Count = 12 Then


                        For j = 0 To 11
                            RR_C.outFABB_EFF_C_2013.Qhr(j) = Val(RowsEm(j).Item(campovalore)) * 3.6
                        Next

                    End If


                    'fc_e_i_j
                    ' fattore correttivo che tiene conto delle interruzioni
                    RowsEm = dtPerditeEmissioni_EmRaf.Select(String.Format(filtro, "fc_e_i_j"))
                    If RowsEm.Count = 12 Then


                        For j = 0 To 11
                            ' Fc_ue is a correction factor, so it is copied without the 3.6
                            ' conversion.
                            RR_C.outDISCarichi_2013.Fc_ue(j) = Val(RowsEm(j).Item(campovalore))
                        Next

                    End If


                    'wc_e_i_j
                    'Qaux Emissione Raff
                    RowsEm = dtPerditeEmissioni_EmRaf.Select(String.Format(filtro, "wc_e_i_j"))
                    ' wc_e_i_j goes to Qaux_e. The month loop after this block then derives
                    ' Qlrh_aux_e = Qprimo + Ql_e - Qhr from whatever the three arrays hold at that
                    ' point, e.g. 100 + 10 - 5 = 105.
                    If RowsEm.Count = 12 Then

                        For j = 0 To 11
                            RR_C.outEMI.Qaux_e(j) = Val(RowsEm(j).Item(campovalore)) * 3.6
                        Next

                    End If


                    'Ricavati EM
                    For j = 0 To 11
                        'qstar_nc_s_adj_i_j = qc_e_**
                        RR_C.outEMI.Qlrh_aux_e(j) = RR_C.outDISCarichi_2013.Qprimo(j) + RR_C.outFABB_EFF_C_2013.Ql_e(j) - RR_C.outFABB_EFF_C_2013.Qhr(j)
                    Next


                    'qd3_ls_c
                    'Qdispersione Terziario
                    Dim RowsStima() As DataRow


                    ' The tertiary circuit variables are read only if that table has columns;
                    ' otherwise Ql_d_tr, Qlrh_d_tr and Qaux_d_tr keep their earlier contents, and
                    ' those contents still feed the sum below.
                    If dtCircuitoTerziarioLogger_DistRaf.Columns.Count > 0 Then

                        RowsStima = dtCircuitoTerziarioLogger_DistRaf.Select(String.Format(filtro, "qd3_ls_c"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Ql_d_tr(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If


                        'qc_rl_d3
                        'Qrl Dist Terziario
                        RowsStima = dtCircuitoTerziarioLogger_DistRaf.Select(String.Format(filtro, "qc_rl_d3"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Qlrh_d_tr(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If


                        'wc_d3
                        'Qaux Dist Terziario
                        RowsStima = dtCircuitoTerziarioLogger_DistRaf.Select(String.Format(filtro, "wc_d3"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Qaux_d_tr(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If

                    End If


                    ' Qaux_lrh_d_tr is zeroed for every month whether or not the tertiary table
                    ' was read. The loop that follows sets Qd_in_tr = Qhr + Ql_d_tr, e.g. 5 + 2 =
                    ' 7.
                    For j = 0 To 11
                        RR_C.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j) = 0
                    Next


                    'Ricavati Distribuzione RAFF
                    For j = 0 To 11
                        'qd3_in_i_c
                        RR_C.outDISIdro_DETT_2013.Qd_in_tr(j) = RR_C.outFABB_EFF_C_2013.Qhr(j) + RR_C.outDISIdro_DETT_2013.Ql_d_tr(j)
                    Next


                    'qd2_ls_c
                    'Qdispersione Secondario
                    'qc_rl_d2
                    'Qrl Dist Secondario
                    'wc_d2
                    'Qaux Dist Secondario
                    If dtCircuitoSecondarioLogger_DistRaf.Columns.Count > 0 Then

                        ' qd2_ls_c is stored in Qd_in_sc itself, not in a separate loss array; the
                        ' sum after this block adds Qd_in_tr to it, so this load must come before
                        ' that sum.
                        RowsStima = dtCircuitoSecondarioLogger_DistRaf.Select(String.Format(filtro, "qd2_ls_c"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Qd_in_sc(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If


                        'qc_rl_d2
                        'Qrl Dist Secondario
                        RowsStima = dtCircuitoSecondarioLogger_DistRaf.Select(String.Format(filtro, "qc_rl_d2"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Qlrh_d_sc(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If


                        'wc_d2
                        'Qaux Dist Secondario
                        RowsStima = dtCircuitoSecondarioLogger_DistRaf.Select(String.Format(filtro, "wc_d2"))
                        If RowsStima.Count = 12 Then

                            For j = 0 To 11
                                RR_C.outDISIdro_DETT_2013.Qaux_d_sc(j) = Val(RowsStima(j).Item(campovalore)) * 3.6
                            Next

                        End If

                    End If


                    ' Qaux_lrh_d_sc is zeroed for every month. The next loop then adds Qd_in_tr to
                    ' the secondary value already in Qd_in_sc, e.g. 7 + 3 = 10; if qd2_ls_c did
                    ' not match twelve rows, Qd_in_tr is added to whatever Qd_in_sc held before.
                    For j = 0 To 11
                        RR_C.outDISIdro_DETT_2013.Qaux_lrh_d_sc(j) = 0
                    Next


                    'Ricavati Distribuzione RAFF
                    For j = 0 To 11
                        'qd2_in_i_c
                        RR_C.outDISIdro_DETT_2013.Qd_in_sc(j) = RR_C.outDISIdro_DETT_2013.Qd_in_tr(j) + RR_C.outDISIdro_DETT_2013.Qd_in_sc(j)
                    Next

                    RowsStima = Nothing
                    RowsEm = Nothing


                Next
            Next

        End If


        'carica SOTTOSISTEMI
        'Carica CircuitoPrimarioLogger.csv
        FolderOut = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "DistRaf")
        ' The plant-system tables come from the same DistRaf folder, so FolderOut is set again to
        ' the same path.
        FilePath = IO.Path.Combine(FolderOut, "CircuitoPrimarioLogger.csv")

        Dim dtCircuitoPrimarioLogger As DataTable
        dtCircuitoPrimarioLogger = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")


        'Carica PerditeDistribuzione.Si.csv
        FilePath = IO.Path.Combine(FolderOut, "PerditeDistribuzione.Si.csv")
        Dim dtPerditeDistribuzione_Si As DataTable
        dtPerditeDistribuzione_Si = RensaTra.Excel.CSVReader.CSV_toTable(FilePath, True, ",")


        'out sistema impiantistico
        If dtCircuitoPrimarioLogger Is Nothing = False AndAlso dtCircuitoPrimarioLogger.Rows.Count > 0 Then

            ' This pass is guarded only on the primary logger having rows;
            ' PerditeDistribuzione.Si.csv is queried inside it as well.
            For Each SI In SistemiImpiantistici_C
                If String.IsNullOrEmpty(SI.ID_Cened) Then Continue For


                ' Plant systems are matched on their ID_Cened alone; this filter has no INDICE
                ' term.
                Dim filtro As String = "ID = '" & SI.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                Dim campovalore As String = "VALORE"

                Dim Rows() As DataRow = New DataRow(11) {}


                'PerditaDistribuzione
                Rows = dtPerditeDistribuzione_Si.Select(String.Format(filtro, "qc_d1_tab_in"))
                ' Qd_out must be loaded before the Qd_in_pr sum below, which uses it.
                If Rows.Count = 12 Then

                    For j = 0 To 11
                        SI.outDISIdro.Qd_out(j) = Val(Rows(j).Item(campovalore)) * 3.6
                    Next

                End If


                'Carico PRIMARIO
                Rows = dtCircuitoPrimarioLogger.Select(String.Format(filtro, "qd1_ls_c"))
                If Rows.Count = 12 Then

                    For j = 0 To 11
                        SI.outDISIdro.Ql_d_pr(j) = Val(Rows(j).Item(campovalore)) * 3.6
                    Next

                End If

                'Qrl Carico PRIMARIO
                Rows = dtCircuitoPrimarioLogger.Select(String.Format(filtro, "qc_rl_d1"))
                If Rows.Count = 12 Then

                    For j = 0 To 11
                        SI.outDISIdro.Qlrh_d_pr(j) = Val(Rows(j).Item(campovalore)) * 3.6
                    Next

                End If


                ' Qd_in_pr = Qd_out + Ql_d_pr for each month, e.g. 50 + 4 = 54. The sum runs even
                ' when neither variable matched twelve rows, in which case it adds whatever the
                ' arrays already held.
                For j = 0 To 11
                    SI.outDISIdro.Qd_in_pr(j) = SI.outDISIdro.Qd_out(j) + SI.outDISIdro.Ql_d_pr(j)
                Next


                'Aux Carico PRIMARIO
                Rows = dtCircuitoPrimarioLogger.Select(String.Format(filtro, "wc_d1"))
                If Rows.Count = 12 Then

                    For j = 0 To 11
                        SI.outDISIdro.Qaux_d_pr(j) = Val(Rows(j).Item(campovalore)) * 3.6
                    Next

                End If

                Rows = Nothing

            Next

        End If


        'Calcola accumuli (serve per carichi)
        If dtPerditeDistribuzione_Si Is Nothing = False AndAlso dtPerditeDistribuzione_Si.Rows.Count > 0 Then

            ' Only storages with Serve_C set are processed; each one is linked to its plant system
            ' by GUID_SI_C through SistemiImpiantistici_C.Find.
            For Each Ac In Accumuli
                If Ac.Serve_C = True Then
                    Dim SI As Archivi.cl_SistemaImpiantistico_C = SistemiImpiantistici_C.Find(Ac.GUID_SI_C)

                    Dim filtro As String = "ID = '" & SI.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                    Dim campovalore As String = "VALORE"

                    Dim Rows() As DataRow = New DataRow(11) {}

                    ' out_Qd_in copies Qd_in_pr from the previous pass, so that pass must run
                    ' first for the copy to carry this file's values.
                    For j = 0 To 11
                        SI.out_Qd_in(j) = SI.outDISIdro.Qd_in_pr(j)
                    Next


                    ' qc_s_ls and qc_rl_s go to the storage's Ql_s and Qlrh_s, while qc_s_in goes
                    ' to the plant system's out_Qs_in. All three are looked up by the plant
                    ' system's ID_Cened, so storages sharing one system receive identical values.
                    Rows = dtPerditeDistribuzione_Si.Select(String.Format(filtro, "qc_s_ls"))
                    If Rows.Count = 12 Then
                        For j = 0 To 11
                            Ac.outC.Ql_s(j) = Val(Rows(j).Item(campovalore)) * 3.6
                        Next
                    End If

                    Rows = dtPerditeDistribuzione_Si.Select(String.Format(filtro, "qc_rl_s"))
                    If Rows.Count = 12 Then
                        For j = 0 To 11
                            Ac.outC.Qlrh_s(j) = Val(Rows(j).Item(campovalore)) * 3.6
                        Next
                    End If

                    Rows = dtPerditeDistribuzione_Si.Select(String.Format(filtro, "qc_s_in"))
                    If Rows.Count = 12 Then
                        For j = 0 To 11
                            SI.out_Qs_in(j) = Val(Rows(j).Item(campovalore)) * 3.6
                        Next
                    End If

                    Rows = Nothing
                    SI = Nothing
                End If
            Next

        End If

        'PULIZIA MEMORIA
        dtPerditeEmissioni_EmRaf = Nothing
        dtCarichi_EmRaf = Nothing

        dtCircuitoTerziarioLogger_DistRaf = Nothing
        dtCircuitoSecondarioLogger_DistRaf = Nothing

        dtCircuitoPrimarioLogger = Nothing
        dtPerditeDistribuzione_Si = Nothing

        ret = True

        Return ret

    End Function

    ''' <summary>
    ''' Copies monthly hot-water results from a parsed report into active hot-water branches. For
    ''' each subalterno, the id of the first zone selects the heated zone. Each sistemaAcs entry is
    ''' then matched to the branch whose ID_Cened, converted with CDbl, equals the entry id. A
    ''' matched branch gets eta_er = 1 and twelve months of q_nw_m, qw_e_ls and qw_e_in, each
    ''' multiplied by 3.6. If any of the report, valoriIntermedi or risultati is missing, the method
    ''' returns without changing anything.
    ''' </summary>
    Private Sub CaricaDaReport_ACS(Report As CENED_2_0_Report.report)
        On Error Resume Next

        If Report Is Nothing Then Return
        If Report.valoriIntermedi Is Nothing Then Return
        If Report.valoriIntermedi.risultati Is Nothing Then Return

        'preleva RACS

        For iSub = 0 To Report.valoriIntermedi.risultati.subalterno.Count - 1
            ' Only the first zone of each subalterno is read; any other zones in the same
            ' subalterno are ignored.
            Dim ZonaDEF As CENED_2_0_Report.risultatiZonaType = Report.valoriIntermedi.risultati.subalterno(iSub).zona(0)

            If ZonaDEF.sistemaAcs Is Nothing OrElse ZonaDEF.sistemaAcs.Count = 0 Then Continue For

            Dim ZR As Archivi.Edificio.clZonaRiscaldata_11300 = ZoneRiscaldate.Find(ZonaDEF.id)
            ' Report zones with no matching heated zone are skipped.
            If ZR Is Nothing Then Continue For

            For iRR As Integer = 0 To ZonaDEF.sistemaAcs.Count - 1

                For Each RACS_C In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")

                    If String.IsNullOrEmpty(RACS_C.ID_Cened) Then Continue For

                    ' CDbl converts the branch's text ID so it can be compared numerically with
                    ' the report id, e.g. "3" matches 3.
                    If CDbl(RACS_C.ID_Cened) = ZonaDEF.sistemaAcs(iRR).id Then

                        ' eta_er is fixed to 1 rather than taken from the report.
                        RACS_C.outERO_2013.eta_er = 1

                        ' The months are read by index 0 to 11, so risultatiMensili must hold at
                        ' least twelve entries.
                        For iMese As Int16 = 0 To 11
                            RACS_C.outERO_2013.Qhw(iMese) = ZonaDEF.sistemaAcs(iRR).risultatiMensili(iMese).q_nw_m * 3.6
                            RACS_C.outERO_2013.Ql_w_er(iMese) = ZonaDEF.sistemaAcs(iRR).risultatiMensili(iMese).qw_e_ls * 3.6
                            RACS_C.outERO_2013.Q_w_er_in(iMese) = ZonaDEF.sistemaAcs(iRR).risultatiMensili(iMese).qw_e_in * 3.6
                        Next

                        ' Exit For stops at the first branch with a matching ID, so any later
                        ' branch with the same ID is not filled.
                        Exit For
                    End If

                Next

            Next

            ZonaDEF = Nothing

        Next

    End Sub

#End Region


End Class
