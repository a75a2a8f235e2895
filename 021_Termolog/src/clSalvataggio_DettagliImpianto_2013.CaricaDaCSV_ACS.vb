' Loads results produced by an external calculation back into the class's domestic hot water
' objects and thermal plants. CaricaDaCSV_ACS reads four CSV tables from the DistAcs subfolder,
' each row keyed by an ID, a variable name and a VALORE column. It writes monthly series into the
' systems in SistemiImpiantistici_W, their pipes, the user-side pipes reached through
' ZoneRiscaldate, and the storages in Accumuli. The storage pass runs after the system pass and
' overwrites Qd_W_in for systems that have a storage. CaricaDaReport_Generatori copies solar
' results from a report object into CentraliTermiche, and CaricaDaCSV_Generatori empties each
' plant's generator collection before running the per-type loaders.
Imports System.IO

Partial Public Class clSalvataggio_DettagliImpianto_2013


#Region "CARICA DA CSV"

    Private Function CaricaDaCSV_ACS() As Boolean
        ' Any runtime error is recorded and execution goes on with the next statement, so the
        ' method reaches the final assignment, which returns False when a read or a lookup
        ' failed.
        Dim caricamentoOk As Boolean = True
        On Error GoTo ErroreCaricamento
        CaricaDaCSV_ACS = False

        ' All four tables are read from the DistAcs subfolder of
        ' Strumenti.Programma.Folder_CENED_2_0_logsCopia.
        Dim folderSalvataggio As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0_logsCopia, "DistAcs")

        Dim fn As String

#Region "ERO"
        fn = IO.Path.Combine(folderSalvataggio, "Erogazioni.ZC.csv")
        fn = IO.Path.Combine(folderSalvataggio, "PerditeRecuperi.SI.csv")
        ' dt_ero holds the system-level variables used by both the ERO and ACCUMULI regions, and
        ' each block that uses it first checks it for Nothing and for rows.
        Dim dt_ero As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fn, True, ",")

        fn = IO.Path.Combine(folderSalvataggio, "Semplificato.SI.csv")

        Dim dt_sem_si As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fn, True, ",")

        fn = IO.Path.Combine(folderSalvataggio, "Analitico.Ricircolo.SI.csv")

        Dim dt_an_rs_si As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fn, True, ",")

        fn = IO.Path.Combine(folderSalvataggio, "Analitico.Utenze.ZC.csv")
        Dim dt_an_u_si As DataTable = RensaTra.Excel.CSVReader.CSV_toTable(fn, True, ",")


        ' Without rows in dt_ero nothing in this region runs, including the pipe and user-pipe
        ' passes that read the other tables.
        If dt_ero IsNot Nothing AndAlso dt_ero.Rows.Count > 0 Then

            For Each sis As TERMOLOG.Archivi.cl_SistemaImpiantistico_W In SistemiImpiantistici_W

                ' Systems without a CENED ID have no rows to match and keep their current outputs.
                If String.IsNullOrEmpty(sis.ID_Cened) Then Continue For
                ' The filter fixes the system's ID and leaves the variable name as {0}, so one
                ' string serves every lookup for this system through String.Format.
                Dim cons = "ID = '" & sis.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"

                Dim Colname = "VALORE"
                Dim res(11) As DataRow
                res = dt_ero.Select(String.Format(cons, "sum_qw_e_in"))
                ' A monthly variable must yield exactly twelve rows, taken as months 0 to 11 in
                ' the order Select returns them; any other count leaves the target array
                ' unchanged. Each value is parsed with Val, which reads a period as the decimal
                ' separator, and is scaled by 3.6, so a VALORE of 10 becomes 36.
                If res.Count = 12 Then
                    For ind = 0 To 11
                        sis.outERO.Q_w_er_in(ind) = Val(res(ind)(Colname)) * 3.6
                    Next
                End If


                ' The simplified-method table is optional: when it is empty its two series are
                ' skipped while the rest of the system still loads.
                If dt_sem_si IsNot Nothing AndAlso dt_sem_si.Rows.Count > 0 Then

                    res = dt_sem_si.Select(String.Format(cons, "qz_rl_d")) 'Riscaldamento Qlrh_W_d_TAB
                    If res.Count = 12 Then
                        For ind = 0 To 11
                            sis.outDIS.Qlrh_W_d_TAB(ind) = Val(res(ind)(Colname)) * 3.6
                        Next
                    End If

                    res = dt_sem_si.Select(String.Format(cons, "qw_d_l"))
                    If res.Count = 12 Then
                        For ind = 0 To 11
                            sis.outDIS.Ql_W_d(ind) = Val(res(ind)(Colname)) * 3.6
                        Next
                    End If


                End If
                res = dt_ero.Select(String.Format(cons, "qw_d_in")) 'sum_qw_A_d_in 
                If res.Count = 12 Then
                    For ind = 0 To 11
                        sis.outDIS.Qd_W_in(ind) = Val(res(ind)(Colname)) * 3.6
                    Next
                End If
                res = dt_ero.Select(String.Format(cons, "sum_qw_du_ls")) ' Q_utenza
                If res.Count = 12 Then
                    For ind = 0 To 11
                        sis.outDIS.Ql_W_d_utenza(ind) = Val(res(ind)(Colname)) * 3.6
                    Next
                End If
                res = dt_ero.Select(String.Format(cons, "qw_dr_ls")) ' Ricircolo 
                If res.Count = 12 Then
                    For ind = 0 To 11
                        sis.outDIS.Ql_W_d_ricircolo(ind) = Val(res(ind)(Colname)) * 3.6
                    Next
                End If

                res = dt_ero.Select(String.Format(cons, "ww_dr")) 'Qaux_W_d_ricircolo 
                If res.Count = 12 Then
                    For ind = 0 To 11
                        sis.outDIS.Qaux_W_d_ricircolo(ind) = Val(res(ind)(Colname)) * 3.6
                    Next
                End If

                res = dt_ero.Select(String.Format(cons, "kw_dr"))
                If res.Count = 12 Then
                    For ind = 0 To 11
                        ' Unlike the other series this one is not scaled by 3.6 but multiplied
                        ' month by month by Qaux_W_d_ricircolo, so it depends on the ww_dr block
                        ' above having run first; a kw_dr of 0.5 with an auxiliary value of 20
                        ' gives 10. If ww_dr did not yield twelve rows, the product uses whatever
                        ' Qaux_W_d_ricircolo already held.
                        sis.outDIS.Qlrh_W_d_DETT(ind) = Val(res(ind)(Colname)) * sis.outDIS.Qaux_W_d_ricircolo(ind)
                    Next
                End If


                'qw_dr_ls_i tutti 
                If dt_an_rs_si IsNot Nothing AndAlso dt_an_rs_si.Rows.Count > 0 Then

                    ' Each pipe of this system's distribution is looked up by its own IDCened,
                    ' which replaces the system filter in cons for the rest of this iteration.
                    For Each tub As TERMOLOG.Archivi.clTubazione In sis.Distribuzione.Tubazioni


                        cons = "ID = '" & CStr(tub.IDCened) & "' AND [NOME VARIABILE] = '{0}'"


                        res = dt_an_rs_si.Select(String.Format(cons, "li_calc_lsl")) 'Lunghezza 
                        ' Scalar variables must yield exactly one row; zero or duplicate rows
                        ' leave the field as it was.
                        If res.Count = 1 Then
                            tub.OUT.LunghezzaFinale = Val(res(0)(Colname))
                        End If

                        res = dt_an_rs_si.Select(String.Format(cons, "kr_i")) 'kr 
                        If res.Count = 1 Then
                            tub.OUT.Krh = Val(res(0)(Colname))
                        End If

                        res = dt_an_rs_si.Select(String.Format(cons, "theta_w")) 'theta_w 
                        If res.Count = 1 Then
                            ' theta_w is one value for the whole year, so it is copied into all
                            ' twelve monthly slots of T_InAria.
                            For ind = 0 To 11
                                tub.OUT.T_InAria(ind) = Val(res(0)(Colname))
                            Next
                        End If

                        res = dt_an_rs_si.Select(String.Format(cons, "psi_i")) 'psi_i 
                        If res.Count = 1 Then
                            ' psi_i is likewise a single value repeated across the twelve months
                            ' of U.
                            For ind = 0 To 11
                                tub.OUT.U(ind) = Val(res(0)(Colname))
                            Next
                        End If


                        res = dt_an_rs_si.Select(String.Format(cons, "qw_dr_ls_i")) 'Tubazione
                        If res.Count = 12 Then
                            For ind = 0 To 11
                                tub.OUT.Ql_d(ind) = Val(res(ind)(Colname)) * 3.6
                            Next
                        End If

                        res = dt_an_rs_si.Select(String.Format(cons, "qz_rl_dr_i")) 'Tubazione
                        If res.Count = 12 Then
                            For ind = 0 To 11
                                tub.OUT.Qlrh_d(ind) = Val(res(ind)(Colname)) * 3.6
                            Next
                        End If

                    Next

                    'qw_dr_ls_i  utenze
                    '   Le distribuzioni che partono da utenze possono essere collegate a ZR xLM o XLS.

                    If dt_an_u_si IsNot Nothing AndAlso dt_an_u_si.Rows.Count > 0 Then

                        ' User-side pipes are reached through the heated zones: only branches
                        ' whose GUID_SI equals this system's GUID contribute, and every zone and
                        ' branch is visited again for each system.
                        For Each zr In ZoneRiscaldate
                            For Each ram In zr.Ramificazioni_W
                                If ram.GUID_SI = sis.GUID Then
                                    'serve per retrocompatibilita 2013>2012 
                                    Dim tubs As TERMOLOG.Archivi.clCollezioneTubazioni = Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.H, zr.Id, ram.GUID)
                                    If tubs.Count > 0 Then

                                        For Each tub As TERMOLOG.Archivi.clTubazione In tubs
                                            ' Results are written to the matching object in
                                            ' Tubazioni_ACQUA_Utenza_Secondario_W, found by GUID,
                                            ' rather than to the pipe returned by Edificio, whose
                                            ' only use here is supplying that GUID.
                                            Dim tub_out As TERMOLOG.Archivi.clTubazione = Tubazioni_ACQUA_Utenza_Secondario_W.FindByGUID(tub.GUID)

                                            cons = "ID = '" & CStr(tub_out.IDCened) & "' AND [NOME VARIABILE] = '{0}'"


                                            'Tubazione
                                            res = dt_an_u_si.Select(String.Format(cons, "li_calc_lsl"))
                                            If res.Count = 1 Then
                                                tub_out.OUT.LunghezzaFinale = Val(res(0)(Colname))
                                            End If
                                            'Tubazione
                                            res = dt_an_u_si.Select(String.Format(cons, "kr_i"))
                                            If res.Count = 1 Then
                                                tub_out.OUT.Krh = Val(res(0)(Colname))
                                            End If

                                            'theta_w 1 valore (per tutto l'anno) letto in data table tutto anno il primo valore
                                            res = dt_an_u_si.Select(String.Format(cons, "theta_w"))
                                            If res.Count = 1 Then
                                                For ind = 0 To 11
                                                    tub_out.OUT.T_InAria(ind) = Val(res(0)(Colname))
                                                Next
                                            End If
                                            'ta_i 
                                            res = dt_an_u_si.Select(String.Format(cons, "theta_a_i"))
                                            ' theta_a_i, unlike theta_w, is monthly; it is stored
                                            ' unscaled, as are the length, kr, theta_w and psi_i
                                            ' values.
                                            If res.Count = 12 Then
                                                For ind = 0 To 11
                                                    tub_out.OUT.Ta(ind) = Val(res(ind)(Colname))
                                                Next
                                            End If
                                            'qw_d_lu 
                                            res = dt_an_u_si.Select(String.Format(cons, "qw_du_ls_i"))
                                            If res.Count = 12 Then
                                                For ind = 0 To 11
                                                    tub_out.OUT.Ql_d(ind) = Val(res(ind)(Colname)) * 3.6
                                                Next
                                            End If
                                            'qz_rl_du_i 
                                            res = dt_an_u_si.Select(String.Format(cons, "qz_rl_du_i"))
                                            If res.Count = 12 Then
                                                For ind = 0 To 11
                                                    tub_out.OUT.Qlrh_d(ind) = Val(res(ind)(Colname)) * 3.6
                                                Next
                                            End If

                                            tub_out = Nothing
                                        Next
                                    End If
                                    tubs = Nothing
                                End If
                            Next
                        Next

                    End If
                End If

                res = Nothing
            Next

        End If

#End Region

#Region "ACCUMULI"

        ' Storages are processed only when dt_ero has rows, since their values come from the same
        ' table as the systems'.
        If dt_ero IsNot Nothing AndAlso dt_ero.Rows.Count > 0 Then
            For Each A As TERMOLOG.Archivi.cl_Accumulo In Accumuli
                ' Storages with Serve_W False are left untouched.
                If A.Serve_W Then


                    ' The storage's system is found through GUID_SI_W and its ID_Cened filters the
                    ' rows, so two storages on one system read the same rows and the second
                    ' rewrites that system's values.
                    Dim SW As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = SistemiImpiantistici_W.Find(A.GUID_SI_W)


                    Dim cons = "ID = '" & SW.ID_Cened & "' AND [NOME VARIABILE] = '{0}'"

                    Dim Colname = "VALORE"
                    Dim res(11) As DataRow

                    res = dt_ero.Select(String.Format(cons, "qw_s_ls"))
                    If res.Count = 12 Then
                        For ind = 0 To 11
                            A.outW.Ql_W_s(ind) = Val(res(ind)(Colname)) * 3.6

                        Next
                    End If


                    res = dt_ero.Select(String.Format(cons, "qw_s_in"))
                    If res.Count = 12 Then
                        For ind = 0 To 11
                            SW.outDIS.Qs_W_in(ind) = Val(res(ind)(Colname)) * 3.6
                        Next
                    End If

                    For ind = 0 To 11
                        ' Distribution input is derived as storage input minus storage loss for
                        ' every month, replacing the qw_d_in value read in the system pass; with
                        ' Qs_W_in 100 and Ql_W_s 8 the month gets 92. The loop runs even when
                        ' either read above found no twelve rows, using the arrays' current
                        ' contents.
                        SW.outDIS.Qd_W_in(ind) = SW.outDIS.Qs_W_in(ind) - A.outW.Ql_W_s(ind)
                    Next

                    res = Nothing
                    SW = Nothing
                End If
            Next
        End If

#End Region
        dt_ero = Nothing
        dt_sem_si = Nothing
        dt_an_rs_si = Nothing
        dt_an_u_si = Nothing

        CaricaDaCSV_ACS = caricamentoOk
        ' Exit Function keeps the normal path from falling into the handler label below.
        Exit Function
ErroreCaricamento:
        caricamentoOk = False
        Resume Next
    End Function

    Private Sub CaricaDaReport_Generatori(report As CENED_2_0_Report.report)
        ' With Resume Next a failing statement is skipped, so one plant with incomplete report
        ' data does not stop the others from being read.
        On Error Resume Next
        If report Is Nothing Then Exit Sub

        ' The report is walked from valoriIntermedi down to risultatiImpianto, leaving at the
        ' first level that is Nothing.
        If report.valoriIntermedi Is Nothing Then Exit Sub
        If report.valoriIntermedi.risultatiImpianto Is Nothing Then Exit Sub

        For indCT = 0 To report.valoriIntermedi.risultatiImpianto.centraliTermiche.Count - 1
            Dim CentraleCENED As CENED_2_0.risultatiCentraleTermicaType = report.valoriIntermedi.risultatiImpianto.centraliTermiche(indCT)
            ' Report plants are matched to local ones by their CENED id; unmatched ones are
            ' skipped.
            Dim central = CentraliTermiche.Find_By_IDCened(CentraleCENED.id)
            If central Is Nothing Then Continue For
            'Se il generatore è uno solo, non occorre controllare  GUID

            'salvo qui, anche se fosse centrale combinata con PDC...
            If CentraleCENED.risultatiGeneratori.risultatiGruppoSolareTermico IsNot Nothing Then
                ' Heating and water solar outputs for months 0 to 11 are copied from
                ' risultatiMensili and scaled by 3.6; plants without solar results keep their
                ' previous Q_sol_out arrays.
                For i As Int16 = 0 To 11
                    central.outH.Q_sol_out(i) = CentraleCENED.risultatiGeneratori.risultatiGruppoSolareTermico.risultatiMensili(i).qh_stg * 3.6
                    central.outW.Q_sol_out(i) = CentraleCENED.risultatiGeneratori.risultatiGruppoSolareTermico.risultatiMensili(i).qw_stg * 3.6
                Next
            End If
            CentraleCENED = Nothing
        Next
    End Sub

    Private Function CaricaDaCSV_Generatori() As Boolean
        On Error Resume Next
        CaricaDaCSV_Generatori = False

        For Each central In CentraliTermiche
            ' Each plant gets a new, empty generator collection before any loader runs, so entries
            ' from an earlier load are not kept alongside the new ones.
            central.generatori_CALCOLO = New TERMOLOG.Archivi.clCollezioneGeneratoreCalcolo_2013

        Next


        ' The six loaders run in this fixed order; because Resume Next covers this function, an
        ' error raised out of one of them moves on to the next call.
        CaricaDaCSV_PDC()

        CaricaDaCSV_GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE()

        CaricaDaCSV_GENERATORE_A_BIOMASSA()

        CaricaDaCSV_GENERATORE_A_ENERGIA_ELETTRICA()

        CaricaDaCSV_COGENERAZIONE()

        CaricaDaCSV_TELERISCALDAMENTO()

        ' Reached after the six calls whatever they raise, because Resume Next carries control
        ' past failures.
        CaricaDaCSV_Generatori = True

    End Function


#End Region

End Class
