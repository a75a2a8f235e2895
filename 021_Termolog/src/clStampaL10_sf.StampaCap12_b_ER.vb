' Builds the chapter 12b section of schema 1 for one building unit by copying a .doc template to
' the working path and filling its mail-merge groups with Syncfusion DocIO. Results from an
' earlier calculation are reloaded into dett_schema. Together with the building p_ed, they feed
' the solar thermal and photovoltaic tables, the two coverage percentages, a single-row
' descriptive table drawn from dizionario, the heating emission rows, and the on-site, nearby and
' exported energy tables. The groups are merged one after another into the same open document,
' which is then saved over the working copy. When a table's source data is missing, a row of
' dashes is merged in its place.
Imports System.Data.SqlServerCe
Imports System.IO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Emissione
Imports TERMOLOG.Archivi.SistemaImpiantistico


Partial Public Class clStampaL10_sf


#Region "SCHEMA 1 - da carta il cap 12b NUOVA VERSIONE"

    ''' <summary>
    ''' Fills the chapter 12b template for the unit uI and writes the result to TemplateLavoro. The
    ''' percentages are computed while the solar tables are built, so those blocks must run before
    ''' the Schema1_ER row is assembled. dizionario supplies the descriptive fields and the
    ''' comma-separated emitter counts. risultati_2013 limits which photovoltaic systems count
    ''' toward coverage. The schema argument is not read here.
    ''' </summary>
    Private Sub stampaCap12_b_ER(ByVal TemplateLavoro As String,
                                 ByVal dizionario As Dictionary(Of String, String),
                                 ByVal uI As Edificio.UnitàImmobiliare,
                                 risultati_2013 As clCertificazione_OUTPUT,
                                 schema As Byte)

        ' With On Error Resume Next, a failing statement is skipped and execution continues with
        ' the next line. A failed copy, load or merge step therefore does not stop the remaining
        ' groups from being merged and the document from being saved.
        On Error Resume Next

        ' The master template stays untouched: it is copied over the working path with overwrite
        ' enabled, and only the copy is opened and later saved.
        Dim nomeTemplate_cap12b_ER As String = Path.Combine(Programma.Folder_Templates, "L10_Schema1_CAP_12b_ER_sf.doc")

        File.Copy(nomeTemplate_cap12b_ER, TemplateLavoro, True)

        Dim documento As New WordDocument
        documento.Open(TemplateLavoro, FormatType.Doc)

        ' RemoveEmptyGroup and RemoveEmptyParagraphs drop template groups and paragraphs that
        ' receive no data. ClearFields blanks merge fields left without a value. Clearing
        ' MappedFields makes every field bind directly to a column or key of the same name.
        documento.MailMerge.RemoveEmptyGroup = True
        documento.MailMerge.RemoveEmptyParagraphs = True
        documento.MailMerge.ClearFields = True
        documento.MailMerge.MappedFields.Clear()

        'LISTA CHE ASSOCIA IL DATATABLE AL RISPETTIVO BOOKMARK
        Dim parsNome As New ArrayList
        ' Reused for every DataSet merge below. Each time it is cleared and given one entry whose
        ' key is the table name that ExecuteNestedGroup matches to a group in the template.
        Dim par As DictionaryEntry

        Dim ds As Data.DataSet


        Dim listaSolariDiScenario As List(Of String) = Me.solariDiScenario()

        ' The scenario GUID is passed only in SuperBonus certifier mode, otherwise an empty
        ' string. CaricaDaXML then fills dett_schema with the per-unit and centralized outputs
        ' read throughout the rest of the method.
        Dim dett_schema As New clSalvataggio_DettagliImpianto_2013(Nothing, p_prog.SuperBonusCertificatore, False, IIf(p_prog.SuperBonusCertificatore, p_prog.SuperBonus_GUID_Scenario, ""), p_ed, p_prog, Me.P_foldertemp, False)
        dett_schema.CaricaDaXML()

        Dim dati As New List(Of IDictionary(Of String, Object))

        'Solare termico

        Dim esito_sol_termico_2013 As Boolean = False
        Dim perc_Cop_Sol_termico_2013 As Double = 0

        ' Only solar thermal systems active in the "STATODIFATTO" state are considered. The same
        ' query is run again to drive the loop.
        If p_ed.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then

            For Each slrT As cl_SolareTermico In p_ed.Get_SolariTermici_Attivi("STATODIFATTO")

                ' Three filters apply. A system named "Solare termico scenario" is skipped unless
                ' certifier mode is on and its GUID is in the scenario list. Any system whose GUID
                ' is not in that list is skipped. Any system that does not serve uI is skipped.
                If slrT.Nome = "Solare termico scenario" AndAlso (Not p_prog.SuperBonusCertificatore OrElse Not solariDiScenario.Contains(slrT.GUID)) Then
                    Continue For
                ElseIf Not solariDiScenario.Contains(slrT.GUID) Then
                    Continue For
                ElseIf Not serveUI(slrT, uI) Then
                    Continue For
                End If

                ' Only systems flagged with boolServoW are loaded from their file and produce a
                ' table row. The coverage calculation below still reads slr and slr_cl for every
                ' system that passes the filters.
                If slrT.boolServoW = True Then

                    Dim slr As New Archivi.Solare.clSolare(slrT.nomeFileSlrX(P_foldertemp), "", P_foldertemp, False, False, False, True)

                    If slr.Carica(True) Then

                        Dim row As New Dictionary(Of String, Object)
                        row.Add("Tipocollettore", slr.NomeCollettore)

                        ' For the ALTRO installation type, the free text is appended to the
                        ' standard label, giving "<label> - <free text>". The same pattern is used
                        ' for the support type below.
                        If slr.TipoInstallazione = Archivi.Solare.clSolarePhv.E_INSTALLAZIONE.ALTRO Then
                            row.Add("Tipoinstallazione", Archivi.Solare.clSolarePhv.InstallazioneToString(slr.TipoInstallazione) & " - " + slr.TipoInstallazioneAltro)
                        Else
                            row.Add("Tipoinstallazione", Archivi.Solare.clSolarePhv.InstallazioneToString(slr.TipoInstallazione))
                        End If

                        If slr.TipoSupporto = Archivi.Solare.clSolarePhv.E_SUPPORTO.ALTRO Then
                            row.Add("Tiposupporto", Archivi.Solare.clSolarePhv.SupportoToString(slr.TipoSupporto) & " - " + slr.TipoSupportoAltro)
                        Else
                            row.Add("Tiposupporto", Archivi.Solare.clSolarePhv.SupportoToString(slr.TipoSupporto))
                        End If

                        row.Add("InclCol", slr.Inclinazione)
                        row.Add("Orientamento", slr.Azimut)
                        row.Add("PotSol", slr.AreaTotaleCaptazione.ToString("N2"))

                        ' The storage capacity is taken from the accumulator whose GUID equals
                        ' GUID_ACCUMULO. If no accumulator matches, the row has no CapAccCol key
                        ' at all. If the system has no storage, a dash is shown.
                        If slrT.boolHoAccumulo = True Then
                            For i As Integer = 0 To p_ed.Accumuli.Count - 1
                                If p_ed.Accumuli(i).GUID = slrT.GUID_ACCUMULO Then
                                    row.Add("CapAccCol", p_ed.Accumuli(i).VolumeAccumulo.ToString("N2"))
                                End If
                            Next
                        Else
                            row.Add("CapAccCol", "-")
                        End If

                        dati.Add(row)

                    End If

                    ' Looks up this system's calculated results by GUID in dett_schema. Without
                    ' saved results, the system adds a table row but does not count toward
                    ' coverage.
                    Dim slr_cl As cl_SolareTermico = dett_schema.SolariTermici.Find(slrT.GUID)

                    If slr_cl IsNot Nothing Then

                        Dim q_sol As Double
                        Dim q_g As Double

                        ' Solar yield q_sol and total demand q_g are summed over the services the
                        ' system serves: heating (H), hot water (W), or both (HW). Q_sol_out and
                        ' Q_sol_st_out are divided by 3.6; Qgn_out is added as is.
                        Select Case slr.cmbACS_Riscaldamento
                            Case Archivi.Solare.clSolare.E_SERVIZIO.H
                                q_sol += slr_cl.outH.Q_sol_out_Stagionale / 3.6
                                q_g += slr_cl.outH.Qgn_out_Stagionale
                                q_g += slr_cl.outH.Q_sol_st_out_Stagionale / 3.6
                            Case Archivi.Solare.clSolare.E_SERVIZIO.W
                                q_sol += slr_cl.outW.Q_sol_out_Stagionale / 3.6
                                q_g += slr_cl.outW.Qgn_out_Stagionale
                                q_g += slr_cl.outW.Q_sol_st_out_Stagionale / 3.6
                            Case Archivi.Solare.clSolare.E_SERVIZIO.HW
                                q_sol += slr_cl.outH.Q_sol_out_Stagionale / 3.6
                                q_sol += slr_cl.outW.Q_sol_out_Stagionale / 3.6
                                q_g += slr_cl.outH.Qgn_out_Stagionale
                                q_g += slr_cl.outH.Q_sol_st_out_Stagionale / 3.6
                                q_g += slr_cl.outW.Qgn_out_Stagionale
                                q_g += slr_cl.outW.Q_sol_st_out_Stagionale / 3.6
                        End Select

                        ' Worked example: Q_sol_out = 1800 gives q_sol = 500. Qgn_out = 300 and
                        ' Q_sol_st_out = 1800 give q_g = 300 + 500 = 800. Coverage is then 500 /
                        ' 800 × 100 = 62.5. The highest value over all systems is kept and capped
                        ' at 100. When q_g is 0, the percentage is left unchanged.
                        If q_g > 0 Then
                            perc_Cop_Sol_termico_2013 = Math.Max(perc_Cop_Sol_termico_2013, q_sol / q_g * 100)
                            If perc_Cop_Sol_termico_2013 > 100 Then
                                perc_Cop_Sol_termico_2013 = 100
                            End If
                        End If

                        ' Marks that at least one system had results, so PercFoto/QR_ACS show a
                        ' number instead of a dash. A system whose q_g is 0 still sets this flag,
                        ' so its percentage can print as 0.00.
                        esito_sol_termico_2013 = True

                    End If

                End If

            Next

        End If

        '*********************
        If dati.Count = 0 Then
            ' With no qualifying solar thermal system, one row of dashes is merged so the table
            ' still prints. RemoveEmptyGroup would otherwise remove the group.
            Dim r1 As New Dictionary(Of String, Object)
            r1.Add("Tipocollettore", "-")
            r1.Add("Tipoinstallazione", "-")
            r1.Add("Tiposupporto", "-")
            r1.Add("InclCol", "-")
            r1.Add("Orientamento", "-")
            r1.Add("CapAccCol", "-")
            r1.Add("PotSol", "-")
            dati.Add(r1)
        End If
        '***************************
        Dim mgdt As Syncfusion.DocIO.DLS.MailMergeDataTable = New Syncfusion.DocIO.DLS.MailMergeDataTable("Schema1_termico", dati)
        ' The MailMergeDataTable name "Schema1_termico" must match the group name in the template.
        ' Each dictionary becomes one repeated row, with its keys as field names.
        documento.MailMerge.ExecuteNestedGroup(mgdt)
        '****************************************************************
        dati = New List(Of IDictionary(Of String, Object))

        Dim esito_sol_fotovoltaico As Boolean = False
        Dim perc_Cop_Sol_fotovoltaico As Double = 0

        ' Active photovoltaic systems for "STATODIFATTO" are queried with the second argument
        ' False. Each one must be in the scenario list and serve uI.
        If p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then

            For Each slrT As cl_SolareFotovoltaico In p_ed.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

                If Not solariDiScenario.Contains(slrT.GUID) Then Continue For
                If Not serveUI(slrT, uI) Then Continue For


                Dim slr As New Archivi.Solare.clSolarePhv(slrT.nomeFileSlrY(P_foldertemp), "", P_foldertemp, False, True)

                If slr.Carica() Then
                    Dim row As New Dictionary(Of String, Object)
                    row.Add("Connessioneimpianto", Archivi.Solare.clSolarePhv.ImpiantoToString(slr.TipoImpianto))
                    Dim TipoModulo As String = ""
                    ' The module type is read from the panel record when IdCollettore is positive,
                    ' otherwise from the embedded pannelloFv when present. If neither exists,
                    ' Tipomoduli is just the collector name followed by a space.
                    If slr.IdCollettore > 0 Then
                        Dim pannello As New Archivi.Elementi.clPannelloFotovoltaico
                        pannello.readFromDB(slr.IdCollettore, Nothing)
                        TipoModulo = Archivi.Solare.clSolarePhv.FromTipoToStringa(pannello.Tipo)
                    Else
                        If Not IsNothing(slr.pannelloFv) Then
                            TipoModulo = Archivi.Solare.clSolarePhv.FromTipoToStringa(slr.pannelloFv.Tipo)
                        End If
                    End If
                    row.Add("Tipomoduli", slr.NomeCollettore & " " & TipoModulo)

                    If slr.TipoInstallazione = Archivi.Solare.clSolarePhv.E_INSTALLAZIONE.ALTRO Then
                        row.Add("TipoinstallazioneFoto", Archivi.Solare.clSolarePhv.InstallazioneToString(slr.TipoInstallazione) & " - " + slr.TipoInstallazioneAltro)
                    Else
                        row.Add("TipoinstallazioneFoto", Archivi.Solare.clSolarePhv.InstallazioneToString(slr.TipoInstallazione))
                    End If

                    If slr.TipoSupporto = Archivi.Solare.clSolarePhv.E_SUPPORTO.ALTRO Then
                        row.Add("TiposupportoFoto", Archivi.Solare.clSolarePhv.SupportoToString(slr.TipoSupporto) & " - " + slr.TipoSupportoAltro)
                    Else
                        row.Add("TiposupportoFoto", Archivi.Solare.clSolarePhv.SupportoToString(slr.TipoSupporto))
                    End If

                    row.Add("InclColFot", slr.intInclinazione)
                    row.Add("OrientColFot", slr.intAzimut)
                    ' Peak power is the unit's share computed by WPiccoUI from the system's total
                    ' WPicco, formatted with two decimals.
                    row.Add("PFoto", Me.WPiccoUI(slrT, uI, slr.WPicco).ToString("N2"))

                    dati.Add(row)

                End If

                ' Coverage is computed when no certification results are given, when the
                ' certification GUID is the building's own GUID, or when the system serves that
                ' certification. The short-circuit stops ServeUI from being called when
                ' risultati_2013 is Nothing.
                If (risultati_2013 Is Nothing OrElse p_ed.GUID = risultati_2013.GUID_Certificazione) OrElse slrT.ServeUI(risultati_2013.GUID_Certificazione) = True Then

                    Dim newent_tot_designphv As Double = 0 'energia elettrica delivered
                    Dim newent_tot_phv As Double = 0 'energia elettrica delivered + exported

                    ' Units are skipped when the class indexer returns False for their GUID,
                    ' unless the GUID equals the building GUID.
                    For Each uigr As Edificio.UnitàImmobiliare In dett_schema.UnitàImmobiliari
                        If Me(uigr.GUID) = False AndAlso uigr.GUID <> p_ed.GUID Then
                            Continue For
                        End If

                        ' Sums the 12 monthly values for the six services H, W, C, L, V and T. The
                        ' numerator takes energy covered plus surplus from both photovoltaic and
                        ' CG. The denominator takes covered energy plus the CG uncovered part.
                        For i As Integer = 0 To 11
                            newent_tot_phv += uigr.outPhv_H_2013.Qel_CopertoDaPhv(i) + uigr.outCG_H_2013.Qel_CopertoDaCG(i) + uigr.outPhv_H_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_H_2013.Qel_EccedenzaDaCG(i)
                            newent_tot_phv += uigr.outPhv_W_2013.Qel_CopertoDaPhv(i) + uigr.outCG_W_2013.Qel_CopertoDaCG(i) + uigr.outPhv_W_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_W_2013.Qel_EccedenzaDaCG(i)
                            newent_tot_phv += uigr.outPhv_C_2013.Qel_CopertoDaPhv(i) + uigr.outCG_C_2013.Qel_CopertoDaCG(i) + uigr.outPhv_C_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_C_2013.Qel_EccedenzaDaCG(i)
                            newent_tot_phv += uigr.outPhv_L_2013.Qel_CopertoDaPhv(i) + uigr.outCG_L_2013.Qel_CopertoDaCG(i) + uigr.outPhv_L_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_L_2013.Qel_EccedenzaDaCG(i)
                            newent_tot_phv += uigr.outPhv_V_2013.Qel_CopertoDaPhv(i) + uigr.outCG_V_2013.Qel_CopertoDaCG(i) + uigr.outPhv_V_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_V_2013.Qel_EccedenzaDaCG(i)
                            newent_tot_phv += uigr.outPhv_T_2013.Qel_CopertoDaPhv(i) + uigr.outCG_T_2013.Qel_CopertoDaCG(i) + uigr.outPhv_T_2013.Qel_EccedenzaDaPhv(i) + uigr.outCG_T_2013.Qel_EccedenzaDaCG(i)

                            newent_tot_designphv += uigr.outPhv_H_2013.Qel_CopertoDaPhv(i) + uigr.outCG_H_2013.Qel_CopertoDaCG(i) + uigr.outCG_H_2013.Qel_ScopertoDaCG(i)
                            newent_tot_designphv += uigr.outPhv_W_2013.Qel_CopertoDaPhv(i) + uigr.outCG_W_2013.Qel_CopertoDaCG(i) + uigr.outCG_W_2013.Qel_ScopertoDaCG(i)
                            newent_tot_designphv += uigr.outPhv_C_2013.Qel_CopertoDaPhv(i) + uigr.outCG_C_2013.Qel_CopertoDaCG(i) + uigr.outCG_C_2013.Qel_ScopertoDaCG(i)
                            newent_tot_designphv += uigr.outPhv_L_2013.Qel_CopertoDaPhv(i) + uigr.outCG_L_2013.Qel_CopertoDaCG(i) + uigr.outCG_L_2013.Qel_ScopertoDaCG(i)
                            newent_tot_designphv += uigr.outPhv_V_2013.Qel_CopertoDaPhv(i) + uigr.outCG_V_2013.Qel_CopertoDaCG(i) + uigr.outCG_V_2013.Qel_ScopertoDaCG(i)
                            newent_tot_designphv += uigr.outPhv_T_2013.Qel_CopertoDaPhv(i) + uigr.outCG_T_2013.Qel_CopertoDaCG(i) + uigr.outCG_T_2013.Qel_ScopertoDaCG(i)
                        Next

                    Next

                    ' Worked example: 1200 covered-plus-surplus over 1500 design gives 80. A ratio
                    ' above 100, such as 1800/1500 = 120, is capped at 100. The maximum over
                    ' systems is kept. The sums do not depend on the system, so every system that
                    ' passes the check yields the same value.
                    If newent_tot_designphv > 0 Then
                        perc_Cop_Sol_fotovoltaico = Math.Max(perc_Cop_Sol_fotovoltaico, newent_tot_phv / newent_tot_designphv * 100)
                        If perc_Cop_Sol_fotovoltaico > 100 Then
                            perc_Cop_Sol_fotovoltaico = 100
                        End If
                    End If

                    esito_sol_fotovoltaico = True

                End If

            Next

        End If

        '*************************************************************
        If dati.Count = 0 Then
            ' Placeholder row of dashes for the photovoltaic group when no system produced a row.
            Dim r1 As New Dictionary(Of String, Object)
            r1.Add("Connessioneimpianto", "-")
            r1.Add("Tipomoduli", "-")
            r1.Add("TipoinstallazioneFoto", "-")
            r1.Add("TiposupportoFoto", "-")
            r1.Add("InclColFot", "-")
            r1.Add("OrientColFot", "-")
            r1.Add("PFoto", "-")
            dati.Add(r1)
        End If

        '*****************************************************************
        mgdt = New Syncfusion.DocIO.DLS.MailMergeDataTable("Schema1_fotovoltaico", dati)
        documento.MailMerge.ExecuteNestedGroup(mgdt)

        '---------------------------------------------------------------------------


        ds = New DataSet
        ' Single-row table. Every column except the two percentages is copied from dizionario
        ' through GetField with an empty default. The 37 values passed to Rows.Add are positional,
        ' so they must stay in the same order as these Columns.Add calls.
        ds.Tables.Add("Schema1_ER")

        ds.Tables("Schema1_ER").Columns.Add("Cond1", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Cond2", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Inter", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Est1", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Est2", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("EstInter", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Desc_telege", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("CentralinaReg", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("NlivregCentr", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("AltraReg", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescAltro", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescReg", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescAppContZona", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("NappReg", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescReg2", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("NlivregZona", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescRegZona", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescBACS", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("CondEvac", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("TrattAcqua", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("IsolTubaz", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PPT", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PTG", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PTD", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PTC", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PTS", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Deschschema", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Deschfotovoltaico", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("PercFoto", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Deschsolare", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("Integrazione", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("QR_ACS", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DescIllumina", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("DeschASC", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("ASC1", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("ASC2", GetType(String))
        ds.Tables("Schema1_ER").Columns.Add("sistemiAltaEff", GetType(String))

        parsNome.Clear()
        par = New DictionaryEntry("Schema1_ER", String.Empty)
        parsNome.Add(par)

        Dim templNome1 As String
        Dim templNome2 As String
        Dim templNome3 As String
        Dim templNome4 As String
        Dim templNome5 As String
        Dim templNome6 As String
        Dim templNome7 As String
        Dim templNome8 As String
        Dim templNome9 As String
        Dim templNome10 As String
        Dim templNome11 As String
        Dim templNome12 As String
        Dim templNome13 As String
        Dim templNome14 As String
        Dim templNome15 As String
        Dim templNome16 As String
        Dim templNome17 As String
        Dim templNome18 As String
        Dim templNome19 As String
        Dim templNome20 As String
        Dim templNome21 As String
        Dim templNome22 As String
        Dim templNome23 As String
        Dim templNome24 As String
        Dim templNome25 As String
        Dim templNome26 As String
        Dim templNome27 As String
        Dim templNome28 As String
        Dim templNome29 As String
        Dim templNome30 As String
        Dim templNome31 As String
        Dim templNome32 As String
        Dim templNome33 As String
        Dim templNome34 As String


        templNome1 = GetField("Cond1", dizionario, "")
        templNome2 = GetField("Cond2", dizionario, "")
        templNome3 = GetField("Inter", dizionario, "")
        templNome4 = GetField("Est1", dizionario, "")
        templNome5 = GetField("Est2", dizionario, "")
        templNome6 = GetField("EstInter", dizionario, "")
        templNome7 = GetField("Desc_telege", dizionario, "")
        templNome8 = GetField("CentralinaReg", dizionario, "")
        templNome9 = GetField("NlivregCentr", dizionario, "")
        templNome10 = GetField("AltraReg", dizionario, "")
        templNome11 = GetField("DescAltro", dizionario, "")
        templNome12 = GetField("DescReg", dizionario, "")
        templNome13 = GetField("DescAppContZona", dizionario, "")
        templNome14 = GetField("NappReg", dizionario, "")
        templNome15 = GetField("DescReg2", dizionario, "")
        templNome16 = GetField("NlivregZona", dizionario, "")
        templNome17 = GetField("DescRegZona", dizionario, "")
        templNome18 = GetField("DescBACS", dizionario, "")
        templNome19 = GetField("CondEvac", dizionario, "")
        templNome20 = GetField("TrattAcqua", dizionario, "")
        templNome21 = GetField("IsolTubaz", dizionario, "")
        templNome22 = GetField("PPT", dizionario, "")
        templNome23 = GetField("PTG", dizionario, "")
        templNome24 = GetField("PTD", dizionario, "")
        templNome25 = GetField("PTC", dizionario, "")
        templNome26 = GetField("PTS", dizionario, "")
        templNome27 = GetField("Deschschema", dizionario, "")
        templNome28 = GetField("Deschfotovoltaico", dizionario, "")
        ' PercFoto shows the coverage with thousands separator and two decimals, for example 62.5
        ' → "62.50". It shows "-" when no photovoltaic system reached the coverage step.
        templNome29 = CStr(IIf(esito_sol_fotovoltaico = True, Format(perc_Cop_Sol_fotovoltaico, "#,##0.00"), "-"))
        templNome30 = GetField("Deschsolare", dizionario, "")
        templNome31 = GetField("Integrazione", dizionario, "")
        ' QR_ACS is filled the same way from the solar thermal coverage. The column named
        ' Deschsolare sits between the two in the row order.
        templNome32 = CStr(IIf(esito_sol_termico_2013 = True, Format(perc_Cop_Sol_termico_2013, "#,##0.00"), "-"))
        templNome33 = GetField("DescIllumina", dizionario, "")
        templNome34 = GetField("DeschASC", dizionario, "")
        Dim templNome35 As String = GetField("ASC1", dizionario, "")
        Dim templNome36 As String = GetField("ASC2", dizionario, "")

        Dim templNome37 As String = GetField("sistemiAltaEff", dizionario, "")


        ds.Tables("Schema1_ER").Rows.Add(templNome1, templNome2, templNome3, templNome4, templNome5, templNome6, templNome7, templNome8, templNome9, templNome10, templNome11, templNome12, templNome13, templNome14, templNome15, templNome16, templNome17, templNome18, templNome19, templNome20, templNome21, templNome22, templNome23, templNome24, templNome25, templNome26, templNome27, templNome28, templNome29, templNome30, templNome31, templNome32, templNome33, templNome34, templNome35, templNome36, templNome37)

        documento.MailMerge.ExecuteNestedGroup(ds, parsNome)

        '*************************emissione e regolazione*******************************
        ds = New DataSet
        '' Aggiungiamo una tabella al DataSet
        ds.Tables.Add("Emissione")

        ds.Tables("Emissione").Columns.Add("ZonaEmis", GetType(String))
        ds.Tables("Emissione").Columns.Add("Si", GetType(String))
        ds.Tables("Emissione").Columns.Add("N", GetType(String))
        ds.Tables("Emissione").Columns.Add("Tipologia", GetType(String))
        ds.Tables("Emissione").Columns.Add("Potenza", GetType(String))

        parsNome.Clear()
        par = New DictionaryEntry("Emissione", String.Empty)
        parsNome.Add(par)

        Dim cnta As Integer = 0

        ' Active heating systems keyed by GUID. The map both filters the branches below and
        ' supplies each row's system code and type. A repeated GUID would make Add throw.
        Dim templSist_H As Dictionary(Of String, cl_SistemaImpiantistico_H) = New Dictionary(Of String, cl_SistemaImpiantistico_H)

        For Each sist As cl_SistemaImpiantistico_H In p_ed.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
            templSist_H.Add(sist.GUID, sist)
        Next


        ' Maps each included unit GUID to its 1-based position in p_ed.UnitàImmobiliari. Excluded
        ' units still take up a position: if only the third unit is included, its label is
        ' "U.I.3".
        Dim idUI_UI As New Dictionary(Of String, Integer)

        For i As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
            If Me(p_ed.UnitàImmobiliari(i).GUID) = False Then Continue For
            idUI_UI.Add(p_ed.UnitàImmobiliari(i).GUID, i + 1)
        Next


        Dim parametri_2013 As CollEmissione = New CollEmissione
        parametri_2013.CaricaDaXML(IIf(p_ed.CENTRALIZZATO_Riscaldamento = True, "", uI.GUID))


        ' The loop starts at index 1, so entry 0 of gb_Zone is never read. With centralized
        ' heating every zone is listed; otherwise only zones whose GUIDUI_ZR equals uI.
        For i As Integer = 1 To p_prog.IstanzaProprieta.gb_Zone.Count - 1

            If p_prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = uI.GUID OrElse p_ed.CENTRALIZZATO_Riscaldamento = True Then

                '**************qui inizia emissione*******************
                Dim zona As New Edificio.clZonaRiscaldata_11300(p_prog, Me.P_foldertemp)
                ' Recupera_Ramificazioni_2013 must run after readFromDB and before Ramificazioni_H
                ' is read, because the branches come from the loaded zone.
                zona.readFromDB(Nothing, p_prog.IstanzaProprieta.gb_Zone(i).id, True, False)
                zona.Recupera_Ramificazioni_2013()


                For ii As Integer = 0 To zona.Ramificazioni_H.Count - 1
                    ' A branch produces a row only when it is active for 2013 and its heating
                    ' system is in templSist_H.
                    If CType(zona.Ramificazioni_H(ii), cl_Ramificazione).boolAttiva_2013 = True AndAlso templSist_H.ContainsKey(CType(zona.Ramificazioni_H(ii), cl_Ramificazione).GUID_SI) Then

                        ' The upper-cased key "NAPPEMZONA" holds comma-separated emitter counts.
                        ' They are consumed in row order across all zones by the counter cnta.
                        ' With "3,2" the first two rows get "3" and "2" and any further row gets
                        ' an empty string.
                        Dim nomi_em() As String = dizionario("NappEmZona".ToUpper()).Split(",")
                        Dim nome_em As String
                        If (nomi_em.Length - 1) >= cnta Then
                            nome_em = nomi_em(cnta)
                        Else
                            nome_em = ""
                        End If

                        ' Row: zone label such as "U.I.2-<zone name>", system code plus type,
                        ' emitter count, emitter description, and design power Fi_des with one
                        ' decimal. The description uses the below-4 m or above-4 m converter,
                        ' chosen by LocaliHMinore4m.
                        ds.Tables("Emissione").Rows.Add("U.I." & idUI_UI(p_prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR) & "-" & p_prog.IstanzaProprieta.gb_Zone(i).Nome, CType(templSist_H(CType(zona.Ramificazioni_H(ii), cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Codice & " " & CType(templSist_H(CType(zona.Ramificazioni_H(ii), cl_Ramificazione).GUID_SI), cl_SistemaImpiantistico).Tipologia.ToString(), nome_em, IIf(CType(zona.Ramificazioni_H(ii), cl_Ramificazione_H).LocaliHMinore4m = True, convertiTipologiaErogazioneHminore4(CType(zona.Ramificazioni_H(ii), cl_Ramificazione_H).enum_Descrizione_Minore4), convertiTipologiaErogazioneHmaggiore4(CType(zona.Ramificazioni_H(ii), cl_Ramificazione_H).enum_Descrizione_Maggiore4)), CType(zona.Ramificazioni_H(ii), cl_Ramificazione_H).Fi_des.ToString("N1"))

                        cnta += 1
                    End If

                Next

            End If
        Next

        ' No matching branch in any zone leaves cnta at 0, so a row of five dashes is merged
        ' instead.
        If cnta = 0 Then
            ds.Tables("Emissione").Rows.Add("-", "-", "-", "-", "-")
        End If

        documento.MailMerge.ExecuteNestedGroup(ds, parsNome)


        'on site
        ds = New DataSet
        '' Aggiungiamo una tabella al DataSet
        ds.Tables.Add("en_del_onsite")

        ds.Tables("en_del_onsite").Columns.Add("en_del_onsite", GetType(String))
        ds.Tables("en_del_onsite").Columns.Add("udmen_del_onsite", GetType(String))
        ds.Tables("en_del_onsite").Columns.Add("Qdel_onsite", GetType(String))

        '*************************************************************************

        parsNome.Clear()
        par = New DictionaryEntry("en_del_onsite", String.Empty)
        parsNome.Add(par)


        ' Declared with bound 6, so there are seven slots. Only indices 0–5 (H, W, C, L, V, T) are
        ' used, and Array.Clear resets exactly those six.
        Dim Q_tot(6) As Double


        ' UnitàImmobiliari here is the class's own list, not p_ed's. All three conditions must
        ' hold, otherwise a single dash row is merged.
        If Not (dett_schema.UnitàImmobiliari Is Nothing) AndAlso dett_schema.UnitàImmobiliari.Count > 0 AndAlso UnitàImmobiliari.Count > 0 Then

            Array.Clear(Q_tot, 0, 6)

            ' Bound 12. Indices 0–5 hold photovoltaic electricity and 6–11 hold solar thermal
            ' energy, each in the order H, W, C, L, V, T.
            Dim Q_tot_Cap_6_5(12) As Double

            ' Pass 1 gathers photovoltaic output and pass 2 solar thermal output, each divided by
            ' 3.6 before being shown as kWh. With centralized heating, pass 1 sums all included
            ' units and pass 2 reads the centralized calculation units.
            For i As Integer = 1 To 2
                Array.Clear(Q_tot, 0, 6)
                If p_ed.CENTRALIZZATO_Riscaldamento = True Then
                    If i = 1 Then

                        For Each uidi As Edificio.UnitàImmobiliare In dett_schema.UnitàImmobiliari
                            If Me(uidi.GUID) = False Then Continue For
                            Q_tot(0) += uidi.outPhv_H_2013.Qel_Phv_out_Stagionale / 3.6
                            Q_tot(1) += uidi.outPhv_W_2013.Qel_Phv_out_Stagionale / 3.6
                            Q_tot(2) += uidi.outPhv_C_2013.Qel_Phv_out_Stagionale / 3.6
                            Q_tot(3) += uidi.outPhv_L_2013.Qel_Phv_out_Stagionale / 3.6
                            Q_tot(4) += uidi.outPhv_V_2013.Qel_Phv_out_Stagionale / 3.6
                            Q_tot(5) += uidi.outPhv_T_2013.Qel_Phv_out_Stagionale / 3.6
                        Next
                    Else

                        Q_tot(0) += dett_schema.UnitaCalcoloH_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        Q_tot(1) += dett_schema.UnitaCalcoloW_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        Q_tot(2) += dett_schema.UnitaCalcoloC_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        Q_tot(3) += dett_schema.UnitaCalcoloL_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        Q_tot(4) += dett_schema.UnitaCalcoloV_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6
                        Q_tot(5) += dett_schema.UnitaCalcoloT_CENTRALIZZATA.Q_sol_out_Stagionale / 3.6

                    End If
                Else
                    ' Finds uI's index among p_ed's units and reads the same index in
                    ' dett_schema.UnitàImmobiliari, so both lists must keep the same order. If uI
                    ' is not found, j stays 0 and the first unit's values are used.
                    Dim j As Integer = 0
                    For jj As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                        If Me(p_ed.UnitàImmobiliari(jj).GUID) = False Then Continue For
                        If uI.GUID = p_ed.UnitàImmobiliari(jj).GUID Then
                            j = jj
                        End If
                    Next

                    If i = 1 Then

                        Q_tot(0) += dett_schema.UnitàImmobiliari(j).outPhv_H_2013.Qel_Phv_out_Stagionale / 3.6
                        Q_tot(1) += dett_schema.UnitàImmobiliari(j).outPhv_W_2013.Qel_Phv_out_Stagionale / 3.6
                        Q_tot(2) += dett_schema.UnitàImmobiliari(j).outPhv_C_2013.Qel_Phv_out_Stagionale / 3.6
                        Q_tot(3) += dett_schema.UnitàImmobiliari(j).outPhv_L_2013.Qel_Phv_out_Stagionale / 3.6
                        Q_tot(4) += dett_schema.UnitàImmobiliari(j).outPhv_V_2013.Qel_Phv_out_Stagionale / 3.6
                        Q_tot(5) += dett_schema.UnitàImmobiliari(j).outPhv_T_2013.Qel_Phv_out_Stagionale / 3.6

                    Else

                        Q_tot(0) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloH_2013.Q_sol_out_Stagionale / 3.6
                        Q_tot(1) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloW_2013.Q_sol_out_Stagionale / 3.6
                        Q_tot(2) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloC_2013.Q_sol_out_Stagionale / 3.6
                        Q_tot(3) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloL_2013.Q_sol_out_Stagionale / 3.6
                        Q_tot(4) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloV_2013.Q_sol_out_Stagionale / 3.6
                        Q_tot(5) += dett_schema.UnitàImmobiliari(j).out_UnitaCalcoloT_2013.Q_sol_out_Stagionale / 3.6
                    End If
                End If

                If i = 1 Then
                    Q_tot_Cap_6_5(0) = Q_tot(0)
                    Q_tot_Cap_6_5(1) = Q_tot(1)
                    Q_tot_Cap_6_5(2) = Q_tot(2)
                    Q_tot_Cap_6_5(3) = Q_tot(3)
                    Q_tot_Cap_6_5(4) = Q_tot(4)
                    Q_tot_Cap_6_5(5) = Q_tot(5)
                Else
                    Q_tot_Cap_6_5(6) = Q_tot(0)
                    Q_tot_Cap_6_5(7) = Q_tot(1)
                    Q_tot_Cap_6_5(8) = Q_tot(2)
                    Q_tot_Cap_6_5(9) = Q_tot(3)
                    Q_tot_Cap_6_5(10) = Q_tot(4)
                    Q_tot_Cap_6_5(11) = Q_tot(5)
                End If
            Next


            ' Choose(i + 1, …) selects the "no system" flag for service i (RISC, ACS, RAFF, ILL,
            ' VENT, TRA). A row is written only for services the building has. If all six flags
            ' are set, the table ends up with no rows.
            For i As Integer = 0 To 5
                'qui visualizziamo 
                If Not Choose(i + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                    ds.Tables("en_del_onsite").Rows.Add("Energia elettrica da solare fotovoltaico " & Choose(i + 1, "H", "W", "C", "L", "V", "T"), "kWh", Q_tot_Cap_6_5(i).ToString("N2"))
                End If
            Next


            'qui la tipologai e aggiungo le 6 righe
            For i As Integer = 0 To 5
                'qui visualizziamo 

                If Not Choose(i + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                    ' The second block reads the solar thermal half of the array, so i = 0 maps to
                    ' index 6.
                    ds.Tables("en_del_onsite").Rows.Add("Energia termica da solare termico " & Choose(i + 1, "H", "W", "C", "L", "V", "T"), "kWh", Q_tot_Cap_6_5(i + 6).ToString("N2"))
                End If

            Next

        Else

            ds.Tables("en_del_onsite").Rows.Add("-", "", "")

        End If


        documento.MailMerge.ExecuteNestedGroup(ds, parsNome)

        'nearby
        ds = New DataSet
        '' Aggiungiamo una tabella al DataSet
        ds.Tables.Add("en_del_nearby")

        ds.Tables("en_del_nearby").Columns.Add("en_del_nearby", GetType(String))
        ds.Tables("en_del_nearby").Columns.Add("udmen_del_nearby", GetType(String))
        ds.Tables("en_del_nearby").Columns.Add("Qdel_nearby", GetType(String))
        '*************************************************************************

        parsNome.Clear()
        par = New DictionaryEntry("en_del_nearby", String.Empty)
        parsNome.Add(par)

        Dim unita As String = String.Empty

        Dim srp As String = String.Empty

        Dim tipoNearby As String = String.Empty

        Dim lista_righe_aggiunte_6_B As New List(Of String)
        Dim lista_righe_aggiunte_6_B_temp As New List(Of String)

        ' Ten fuel categories are tried. For each, CalcolaNearby gives a value per service, and
        ' unita is read after each call. Rows are first collected in a temporary list as
        ' "category|service|value|unit" strings.
        If Not (dett_schema.UnitàImmobiliari Is Nothing) AndAlso dett_schema.UnitàImmobiliari.Count > 0 Then

            'qui ciclo sulle 10 tipologie di combustibile
            Dim cnt_tp As Integer = 0
            For cnt_tp = 0 To 9
                'qui pulisco l'array che conterrà le energie dei 6 tipi di consumo (H, W, C, L, V, T)
                Array.Clear(Q_tot, 0, 6)
                'qui preparo le variabili per richiamare la funzione che calcola la produzione nearbye per ogni Qi, fare riferimento al documento della funzione di calcolo
                Dim tipologia As clGriglia_EnergiaPrimaria.E_TABELLA
                Dim TipologiaNearby As clCombustibile.E_CATEGORIA

                Select Case cnt_tp

                    Case 0
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GAS_NATURALE
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Gas_naturale
                    Case 1
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GPL
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Gpl
                    Case 2
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_GASOLIO
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Gasolio
                    Case 3
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_OLIO_COMBUSTIBILE
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Olio_combustibile
                    Case 4
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_LIQUIDA_GASSOSA
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Case 5
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_BIOMASSA_SOLIDA
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Biomassa_solida
                    Case 6
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_CARBONE
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Carbone
                    Case 7
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_Energia_elettrica_rete
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Energia_elettrica
                    Case 8
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_RIFIUTI_SOLIDI_URBANI
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                    Case 9
                        tipologia = clGriglia_EnergiaPrimaria.E_TABELLA.Delivered_Nearby_TELERISCALDAMENTO
                        TipologiaNearby = clCombustibile.E_CATEGORIA.Teleriscaldamento

                End Select

                ' The display name of the category becomes the first column of every row for that
                ' category.
                tipoNearby = clCombustibile.NomeCategoria(TipologiaNearby)

                Dim serve As Boolean = True

                lista_righe_aggiunte_6_B_temp.Clear()

                'qui coro sui 6 consumi elettrici (H, W, C, L, V, T)
                For i As Integer = 0 To 5

                    'qui determino il tipo di servizio
                    Dim tipoServizio As clDati.E_SINGOLO_SERVIZIO

                    Select Case i

                        Case 0
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.H
                            srp = "H"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_RISC_2013
                        Case 1
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.W
                            srp = "W"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_ACS_2013
                        Case 2
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.C
                            srp = "C"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_RAFF_2013
                        Case 3
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.L
                            srp = "L"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_ILL_2013
                        Case 4
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.V
                            srp = "V"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_VENT_2013
                        Case 5
                            tipoServizio = clDati.E_SINGOLO_SERVIZIO.T
                            srp = "T"
                            serve = Not p_prog.EdificioNonDotatoDiImpianto_TRA_2013
                    End Select

                    'qui richiamo la funzione che mi calcola il valore di nearby unitario in termini di energia primaria
                    Q_tot(i) = CalcolaNearby(tipoServizio, tipologia, unita, dett_schema, uI.GUID)

                    ' Non-kWh values are divided by 3.6 and labelled kWh. For example, 36 becomes
                    ' "10.00|kWh". Values already in kWh keep their unit as returned.
                    If serve = True Then
                        If unita <> "kWh" Then
                            lista_righe_aggiunte_6_B_temp.Add(tipoNearby & "|" & srp & "|" & (Q_tot(i) / 3.6).ToString("N2") & "|kWh")
                        Else
                            lista_righe_aggiunte_6_B_temp.Add(tipoNearby & "|" & srp & "|" & Q_tot(i).ToString("N2") & "|" & unita)
                        End If

                    End If

                Next

                ' A category's rows are kept only when some service has a positive value. Values
                ' of unserved services count as well: a positive C with heating-only rows still
                ' adds the heating row, even if it shows 0.00.
                If (Q_tot(0) > 0 OrElse Q_tot(1) > 0 OrElse Q_tot(2) > 0 OrElse Q_tot(3) > 0 OrElse Q_tot(4) > 0) OrElse Q_tot(5) > 0 Then
                    lista_righe_aggiunte_6_B.AddRange(lista_righe_aggiunte_6_B_temp)
                End If

            Next


            ' Each kept string is split on "|". Column 1 takes the category name, column 2 the
            ' unit (arr(3)) and column 3 the value (arr(2)); the service letter arr(1) is not
            ' printed. If no category passes, the nearby table gets no rows.
            For j As Integer = 0 To lista_righe_aggiunte_6_B.Count - 1
                Dim arr() As String = lista_righe_aggiunte_6_B(j).Split("|")
                ds.Tables("en_del_nearby").Rows.Add(arr(0), arr(3), arr(2))
            Next

        Else
            ds.Tables("en_del_nearby").Rows.Add("-", "", "")
        End If

        documento.MailMerge.ExecuteNestedGroup(ds, parsNome)


        'export
        ds = New DataSet
        '' Aggiungiamo una tabella al DataSet
        ds.Tables.Add("en_del_exp")

        ds.Tables("en_del_exp").Columns.Add("en_exp", GetType(String))
        ds.Tables("en_del_exp").Columns.Add("udmen_del_exp", GetType(String))
        ds.Tables("en_del_exp").Columns.Add("Qdel_exp", GetType(String))

        '*************************************************************************

        parsNome.Clear()
        par = New DictionaryEntry("en_del_exp", String.Empty)
        parsNome.Add(par)


        ' Exported energy uses the seasonal photovoltaic surplus. It is summed over included units
        ' when heating is centralized, otherwise read at uI's index, under the same ordering rule
        ' as the on-site table.
        If Not (dett_schema.UnitàImmobiliari Is Nothing) AndAlso dett_schema.UnitàImmobiliari.Count > 0 AndAlso UnitàImmobiliari.Count > 0 Then

            Array.Clear(Q_tot, 0, 6)

            If p_ed.CENTRALIZZATO_Riscaldamento = True Then
                For Each uidi As Edificio.UnitàImmobiliare In dett_schema.UnitàImmobiliari
                    If Me(uidi.GUID) = False Then Continue For
                    Q_tot(0) += uidi.outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                    Q_tot(1) += uidi.outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                    Q_tot(2) += uidi.outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                    Q_tot(3) += uidi.outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                    Q_tot(4) += uidi.outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                    Q_tot(5) += uidi.outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
                Next
            Else
                Dim j As Integer = 0
                For jj As Integer = 0 To p_ed.UnitàImmobiliari.Count - 1
                    If Me(p_ed.UnitàImmobiliari(jj).GUID) = False Then Continue For
                    If uI.GUID = p_ed.UnitàImmobiliari(jj).GUID Then
                        j = jj
                    End If
                Next
                Q_tot(0) += dett_schema.UnitàImmobiliari(j).outPhv_H_2013.Qel_EccedenzaDaPhv_Stagionale
                Q_tot(1) += dett_schema.UnitàImmobiliari(j).outPhv_W_2013.Qel_EccedenzaDaPhv_Stagionale
                Q_tot(2) += dett_schema.UnitàImmobiliari(j).outPhv_C_2013.Qel_EccedenzaDaPhv_Stagionale
                Q_tot(3) += dett_schema.UnitàImmobiliari(j).outPhv_L_2013.Qel_EccedenzaDaPhv_Stagionale
                Q_tot(4) += dett_schema.UnitàImmobiliari(j).outPhv_V_2013.Qel_EccedenzaDaPhv_Stagionale
                Q_tot(5) += dett_schema.UnitàImmobiliari(j).outPhv_T_2013.Qel_EccedenzaDaPhv_Stagionale
            End If

            For i As Integer = 0 To 5
                'qui visualizziamo 
                If Not Choose(i + 1, p_prog.EdificioNonDotatoDiImpianto_RISC_2013, p_prog.EdificioNonDotatoDiImpianto_ACS_2013, p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, p_prog.EdificioNonDotatoDiImpianto_ILL_2013, p_prog.EdificioNonDotatoDiImpianto_VENT_2013, p_prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                    ' Exported energy is the seasonal photovoltaic surplus divided by 3.6, one row
                    ' per served service. Each row is labelled with its service letter.
                    ds.Tables("en_del_exp").Rows.Add("Energia elettrica esportata " & Choose(i + 1, "H", "W", "C", "L", "V", "T"), "kWh", (Q_tot(i) / 3.6).ToString("N2"))
                End If

            Next

        Else
            ' Placeholder row when dett_schema or the class holds no units.
            ds.Tables("en_del_exp").Rows.Add("-", "", "")
        End If

        documento.MailMerge.ExecuteNestedGroup(ds, parsNome)
        '*******************************

        '******************************************************************
        documento.Save(TemplateLavoro)

        documento.Close()

    End Sub

#End Region

End Class
