' Reads monthly heating results from CSV logs under the folder given by
' Strumenti.Programma.Folder_CENED_2_0_logsCopia and copies them into the output arrays of this
' class's heated zones, branches, heating systems and storages. It makes three passes in a fixed
' order: emission, load and tertiary/secondary distribution per active branch of each heated zone;
' then primary and tabulated distribution per heating system; then storage losses per storage
' serving heating. The storage pass reads Qd_in_pr, which the system pass computes, so the order
' must stay. Every lookup keeps a value only when exactly 12 rows, one per month, match its
' filter.
Imports System.Data
Imports System.Data.SqlClient
Imports TERMOLOG.Moduli.Strumenti.DataTableUtility
Imports System.Data.OleDb
Partial Public Class clSalvataggio_DettagliImpianto_2013
    ''' <summary>
    ''' Returns True whenever execution reaches the end; because errors resume at the next
    ''' statement, the result does not show whether any file or value was read.
    ''' </summary>
    Private Function CaricaDaCSV_Riscaldamento() As Boolean
        ' A statement that raises an error is skipped and execution continues with the next one,
        ' so one unreadable table or bad row does not stop the other passes.
        On Error Resume Next
        Dim outTrue As Boolean = False
        Dim percorso As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "EmRisc")
        Dim file As String = IO.Path.Combine(percorso, "PerditeEmissioni.csv")
        ' Emission losses and heating loads come from the EmRisc subfolder; each CSV is loaded
        ' whole into a DataTable and queried later with Select.
        Dim DT_Eme As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
        file = IO.Path.Combine(percorso, "Carichi.csv")
        Dim DT_carico As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")

        ' Tertiary and secondary distribution logs come from the DistRisc subfolder and are read
        ' before the branch pass that uses them.
        percorso = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "DistRisc")
        file = IO.Path.Combine(percorso, "CircuitoTerziarioLogger.csv")
        Dim DT_DistT As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
        file = IO.Path.Combine(percorso, "CircuitoSecondarioLogger.csv")
        Dim DT_DistS As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")

        'tabella 2.1a CARICHI
        'tabella 2.2 Emissione
        'tabella (1345) PERDITE 
        'tabella (1345) CARICHI
        'tabelle 1347
        If DT_Eme IsNot Nothing AndAlso DT_Eme.Rows.Count > 0 Then
            ' Only the emission table's row count is checked; the load and distribution tables are
            ' queried without their own check.
            For Each zona As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                For Each RT As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                    ' Branches without a CENED ID are skipped because the filter below matches
                    ' rows on that ID.
                    If String.IsNullOrEmpty(RT.ID_Cened) Then Continue For
                    ' For zone 3 and branch ID 5, the filter becomes "ID = '3' AND INDICE = '5'
                    ' AND [NOME VARIABILE] = 'eta_e_x'"; the brackets are needed because the
                    ' column name contains a space.
                    Dim Format0 As String = "ID = '" & zona.Id & "' AND INDICE = '" & RT.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                    Dim FieldName As String = "VALORE"

                    Dim arr_R() As DataRow
                    ' This allocation is replaced at once by the array that Select returns.
                    ReDim arr_R(11)
                    arr_R = DT_carico.Select(String.Format(Format0, "qstar_nh_s_adj_i_j"))
                    ' Any row count other than 12 leaves the target array as it was. Rows are read
                    ' in Select order as months 0 to 11, and Val turns text into a number, so a
                    ' raw value of 10 is stored as 36 after the 3.6 scaling.
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISCarichi_2013.Qprimo(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_Eme.Select(String.Format(Format0, "eta_e_x"))
                    If arr_R.Count = 12 Then
                        ' Twelve rows are required, but only the first row's value is kept as a
                        ' single efficiency.
                        RT.outEMI.Eta_e = Val(arr_R(0).Item(FieldName))
                    End If
                    arr_R = DT_Eme.Select(String.Format(Format0, "qh_e_ls_i_j"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outFABB_EFF_H_2013.Ql_e(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_Eme.Select(String.Format(Format0, "qh_e_in_i_j"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outFABB_EFF_H_2013.Qhr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_Eme.Select(String.Format(Format0, "fc_e_i_j"))
                    If arr_R.Count = 12 Then
                        ' These load factors are copied without the 3.6 scaling.
                        For j = 0 To 11 : RT.outDISCarichi_2013.Fc_ue(j) = Val(arr_R(j).Item(FieldName)) : Next
                    End If

                    arr_R = DT_Eme.Select(String.Format(Format0, "wh_e_i_j"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outEMI.Qaux_e(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_Eme.Select(String.Format(Format0, "k_h_e"))
                    If arr_R.Count = 12 Then
                        ' Multiplies by the already scaled Qaux_e from the block above, so it must
                        ' come after it; k = 0.5 with wh = 10 gives Qaux_e = 36 and 18 here.
                        For j = 0 To 11 : RT.outEMI.Qlrh_aux_e(j) = Val(arr_R(j).Item(FieldName)) * RT.outEMI.Qaux_e(j) : Next
                    End If

                    arr_R = DT_DistT.Select(String.Format(Format0, "qd3_ls_h"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Ql_d_tr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_DistT.Select(String.Format(Format0, "qh_rl_d3"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qlrh_d_tr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    ' Recoverable auxiliary losses of the tertiary circuit are always zeroed here,
                    ' not read from a file.
                    For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qaux_lrh_d_tr(j) = 0 : Next
                    ' Tertiary input is the emission input Qhr plus the tertiary losses, for
                    ' example 100 + 5 = 105, so both blocks above must have run first.
                    For j = 0 To 11
                        RT.outDISIdro_DETT_2013.Qd_in_tr(j) = RT.outFABB_EFF_H_2013.Qhr(j) + RT.outDISIdro_DETT_2013.Ql_d_tr(j)
                    Next
                    arr_R = DT_DistT.Select(String.Format(Format0, "wh_d3"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qaux_d_tr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If

                    arr_R = DT_DistS.Select(String.Format(Format0, "qd2_ls_h"))
                    If arr_R.Count = 12 Then
                        ' Qd_in_sc first holds the secondary losses; the loop below adds the
                        ' tertiary input to it, turning it into the secondary circuit input.
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qd_in_sc(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_DistS.Select(String.Format(Format0, "qh_rl_d2"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qlrh_d_sc(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qaux_lrh_d_sc(j) = 0 : Next
                    For j = 0 To 11
                        ' With secondary losses of 4 and a tertiary input of 105, the secondary
                        ' input becomes 109; the sum builds on whatever Qd_in_sc held before this
                        ' loop.
                        RT.outDISIdro_DETT_2013.Qd_in_sc(j) = RT.outDISIdro_DETT_2013.Qd_in_tr(j) + RT.outDISIdro_DETT_2013.Qd_in_sc(j)
                    Next
                    arr_R = DT_DistS.Select(String.Format(Format0, "wh_d2"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : RT.outDISIdro_DETT_2013.Qaux_d_sc(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = Nothing
                Next
            Next
        End If

        ' The second group of tables also comes from DistRisc: simplified distribution, primary
        ' circuit and distribution losses.
        percorso = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "DistRisc")
        file = IO.Path.Combine(percorso, "Semplificato.Si.csv")
        Dim DT_SempH As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
        file = IO.Path.Combine(percorso, "CircuitoPrimarioLogger.csv")
        Dim DT_DistP As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")
        file = IO.Path.Combine(percorso, "PerditeDistribuzione.Si.csv")
        Dim DT_DistPdist As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(file, True, ",")

        'tabella (1345) Hcirc_Pr
        If DT_SempH IsNot Nothing AndAlso DT_SempH.Rows.Count > 0 Then
            For Each RS As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                If String.IsNullOrEmpty(RS.ID_Cened) Then Continue For
                ' Systems are matched by their own CENED ID only, with no INDICE term, for example
                ' "ID = '7' AND [NOME VARIABILE] = 'qd1_ls_h'".
                Dim Format0 As String = "ID = '" & RS.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                Dim FieldName As String = "VALORE"

                Dim arr_R() As DataRow
                ReDim arr_R(11)
                arr_R = DT_SempH.Select(String.Format(Format0, "qh_d1_out"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qd_out(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                arr_R = DT_SempH.Select(String.Format(Format0, "qh_d_tab_ls"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Ql_d_Tab(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                arr_R = DT_SempH.Select(String.Format(Format0, "qh_d1_tab_in"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qd_in_Tab(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                arr_R = DT_SempH.Select(String.Format(Format0, "wh_d1_tab"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qaux_d_Tab(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If

                ' When the distribution-loss file has 12 rows, this replaces the Qd_out read from
                ' the simplified table above, and the replaced value feeds Qd_in_pr below.
                arr_R = DT_DistPdist.Select(String.Format(Format0, "qh_d1_tab_in"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qd_out(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If

                arr_R = DT_DistP.Select(String.Format(Format0, "qd1_ls_h"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Ql_d_pr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                arr_R = DT_DistP.Select(String.Format(Format0, "qh_rl_d1"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qlrh_d_pr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                ' Primary input is the final Qd_out plus primary losses, for example 80 + 6 = 86.
                For j = 0 To 11
                    RS.outDISIdro.Qd_in_pr(j) = RS.outDISIdro.Qd_out(j) + RS.outDISIdro.Ql_d_pr(j)
                Next
                arr_R = DT_DistP.Select(String.Format(Format0, "wh_d1"))
                If arr_R.Count = 12 Then
                    For j = 0 To 11 : RS.outDISIdro.Qaux_d_pr(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                End If
                arr_R = Nothing
            Next
        End If

        'tabella (1345) Accumulo
        If DT_DistPdist IsNot Nothing AndAlso DT_DistPdist.Rows.Count > 0 Then
            For Each A As Archivi.cl_Accumulo In Accumuli
                If A.Serve_H Then
                    ' Finds the heating system this storage serves through its GUID; the filter
                    ' below uses that system's ID, not an ID of the storage.
                    Dim RS As Archivi.cl_SistemaImpiantistico_H = SistemiImpiantistici_H.Find(A.GUID_SI_H)
                    Dim Format0 As String = "ID = '" & RS.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"
                    Dim FieldName As String = "VALORE"
                    Dim arr_R() As DataRow
                    ReDim arr_R(11)
                    ' The system's overall input is set to its primary distribution input before
                    ' the storage values are read.
                    For j = 0 To 11 : RS.out_Qd_in(j) = RS.outDISIdro.Qd_in_pr(j) : Next
                    arr_R = DT_DistPdist.Select(String.Format(Format0, "qh_s_ls"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : A.outH.Ql_s(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_DistPdist.Select(String.Format(Format0, "qh_rl_s"))
                    If arr_R.Count = 12 Then
                        For j = 0 To 11 : A.outH.Qlrh_s(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = DT_DistPdist.Select(String.Format(Format0, "qh_s_in"))
                    If arr_R.Count = 12 Then
                        ' Storage input is written on the system, so when several storages serve
                        ' one system, the last storage processed sets it.
                        For j = 0 To 11 : RS.out_Qs_in(j) = Val(arr_R(j).Item(FieldName)) * 3.6 : Next
                    End If
                    arr_R = Nothing
                    RS = Nothing
                End If
            Next
        End If


        ' Each table is released here, once every pass has read from it.
        DT_Eme = Nothing
        DT_carico = Nothing
        DT_DistT = Nothing
        DT_DistS = Nothing
        DT_DistP = Nothing
        DT_SempH = Nothing
        DT_DistPdist = Nothing
        ' Set without condition; see the note on the method about error handling.
        outTrue = True
        Return outTrue
    End Function
End Class
