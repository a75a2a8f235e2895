' Builds the plant table for the Attestato as a TabellaImpiantiJSON, either for one property unit
' or, when interoEdificio is set, for the whole building. It first reads the heated zones over one
' SQL CE connection and collects the system GUIDs of their active heating, hot-water and cooling
' branches. It then keeps the thermal plants whose systems are in those lists and turns each of
' their generators into heating, hot-water and cooling rows through creaRigaImpianto. Placeholder
' rows are added where the project declares a service absent. Ventilation, lighting, transport and
' renewable-source rows follow, except for AQE certificates on an Emilia-Romagna project, which
' get a condensed renewable summary instead. Season totals come from risultati_2013, rounded to
' two decimals.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace Elementi

    Partial Public Class Attestato

        ''' <summary>
        ''' Returns the filled table. Besides its arguments it reads the instance members
        ''' interoEdificio, folderTemp, GUID, risultati_2013, progress and stato, and the global
        ''' project and building in ClGlobal. apeConvenevlarix forces every generator row's
        ''' condensation flag to True. isAQE, together with an Emilia-Romagna project, changes both
        ''' which primary generators count and which final section runs.
        ''' </summary>
        Private Function creaTabellaImpiantiJson(ui As Archivi.Edificio.UnitàImmobiliare, codiceRegione As Archivi.Elementi.Comune.E_ID_REGIONE, apeConvenevlarix As Boolean, isAQE As Boolean) As TabellaImpiantiJSON
            ' With On Error Resume Next a failing statement is skipped and execution goes on with
            ' the next one. A duplicate dictionary key or an index past the end of a collection
            ' therefore drops only that statement's effect instead of aborting, and the connection
            ' opened below still reaches ChiudiDB at the end.
            On Error Resume Next

            ' Taken from the codiceRegione argument and passed to creaRigaImpianto only for
            ' hot-water rows; the AQE checks further down read prog.IsEmiliaRomagna instead.
            Dim isEmiliaRomagna As Boolean = codiceRegione = Archivi.Elementi.Comune.E_ID_REGIONE.EMILIA_ROMAGNA
            Dim tabella As New TabellaImpiantiJSON

            ' The three lists hold, without repeats, the GUID_SI of every active heating,
            ' hot-water and cooling branch found in the zones being certified. Plants, solar
            ' thermal systems and generator-based renewable sources are later kept only when one
            ' of their system GUIDs appears here.
            Dim GUID_SISTEMA_H_Assente As New List(Of String)
            Dim GUID_SISTEMA_W_Assente As New List(Of String)
            Dim GUID_SISTEMA_C_Assente As New List(Of String)
            ' Selected plants keyed by system GUID. The instantaneous dictionary takes W-service
            ' plants and is keyed by their heating system GUID, not by the hot-water one.
            Dim dictSistemiH As New Dictionary(Of String, Archivi.cl_CentraleTermica)
            Dim dictSistemiW As New Dictionary(Of String, Archivi.cl_CentraleTermica)
            Dim dictSistemiW_Istantanei As New Dictionary(Of String, Archivi.cl_CentraleTermica)
            Dim dictSistemiC As New Dictionary(Of String, Archivi.cl_CentraleTermica)
            Dim zona As Archivi.Edificio.clZonaRiscaldata_11300
            Dim conn As SqlCeConnection = Nothing
            ' One connection to the current relation database in folderTemp serves both
            ' zone-reading loops and is closed just before the return.
            Archivi.clHelperDBSqlCE.ApriConnessione(conn, Programma.Nome_dbRelazioneCorrente(folderTemp), False)
            Dim prog As Archivi.clProgetto = Archivi.ClGlobal.prog

            'check primario 
            Dim minNumPrimario As Byte
            If interoEdificio Then
                minNumPrimario = IIf(prog.E_Residenziale, 0, 1)
            Else
                minNumPrimario = IIf(ui.E_Residenziale(prog), 0, 1)
            End If

            ' GUIDs of the generators chosen as primary by APE2015_Generatori. Depending on the
            ' service, a row's condensation flag is set when its GUID_XML is in the heating list,
            ' in the cooling list, or equal to the secondary hot-water GUID.
            Dim listGUID_Primari As New List(Of String)
            Dim listGUID_PrimariC As New List(Of String)
            Dim GUI_SecondarioW As String = ""

            Dim G_PrimarioRiscaldamento As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim G_primarioWarm As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim G_PrimarioRaffrescamento As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim G_dettaglioimpiantoC As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing
            Dim G_Secondario As cl_L90_DATI_DETTAGLIO_IMPIANTO = Nothing

            ' The five generator variables start as Nothing and are read back after this call; any
            ' that is still Nothing adds nothing to the lists below.
            APE2015_Generatori(ui.GUID, G_PrimarioRiscaldamento, G_primarioWarm, G_PrimarioRaffrescamento, G_dettaglioimpiantoC, G_Secondario, False, False)

            If Not IsNothing(G_PrimarioRiscaldamento) Then listGUID_Primari.Add(G_PrimarioRiscaldamento.guid)
            ' For AQE certificates on an Emilia-Romagna project, the hot-water primary and the
            ' second cooling detail are left out. Their generators then get the condensation flag
            ' only when apeConvenevlarix is set.
            If Not IsNothing(G_primarioWarm) AndAlso Not (isAQE AndAlso TERMOLOG.Archivi.ClGlobal.prog.IsEmiliaRomagna) Then listGUID_Primari.Add(G_primarioWarm.guid)
            If Not IsNothing(G_PrimarioRaffrescamento) Then listGUID_PrimariC.Add(G_PrimarioRaffrescamento.guid)
            If Not IsNothing(G_dettaglioimpiantoC) AndAlso Not (isAQE AndAlso TERMOLOG.Archivi.ClGlobal.prog.IsEmiliaRomagna) Then listGUID_PrimariC.Add(G_dettaglioimpiantoC.guid)
            ' Stays empty when no secondary generator is returned, and then no hot-water generator
            ' rows are written.
            If Not IsNothing(G_Secondario) Then GUI_SecondarioW = G_Secondario.guid
            'tabella per ogni centrale termica                
            For i As Integer = 1 To prog.IstanzaProprieta.gb_numZone
                ' gb_Zone is indexed from 1 to gb_numZone here. A zone is read when it belongs to
                ' this unit or when the whole building is being certified.
                If prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = ui.GUID OrElse interoEdificio Then
                    zona = New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                    zona.readFromDB(conn, prog.IstanzaProprieta.gb_Zone(i).id, True, False)


                    ' When the project declares the building without heating, branches of the
                    ' SENZAIMPIANTO scenario are used; otherwise those of the actual state
                    ' (STATODIFATTO) are used.
                    If prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        For Each rami_h As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("SENZAIMPIANTO")
                            ' Checking Contains before Add keeps each system GUID once, even when
                            ' several zones share the same system.
                            If Not GUID_SISTEMA_H_Assente.Contains(rami_h.GUID_SI) Then GUID_SISTEMA_H_Assente.Add(rami_h.GUID_SI)
                        Next
                    Else
                        For Each rami_h As Archivi.cl_Ramificazione_H In zona.Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If Not GUID_SISTEMA_H_Assente.Contains(rami_h.GUID_SI) Then GUID_SISTEMA_H_Assente.Add(rami_h.GUID_SI)
                        Next
                    End If

                    ' The no-hot-water scenario applies only to residential projects. Otherwise
                    ' actual-state branches are taken, and only from zones that have hot water.
                    If prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso prog.E_Residenziale Then
                        For Each rami_w As Archivi.cl_Ramificazione_W In zona.Get_Ramificazioni_W_Attive("SENZAIMPIANTO")
                            If Not GUID_SISTEMA_W_Assente.Contains(rami_w.GUID_SI) Then GUID_SISTEMA_W_Assente.Add(rami_w.GUID_SI)
                        Next
                    Else
                        If Not zona.boolACSassente Then
                            For Each rami_w As Archivi.cl_Ramificazione_W In zona.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                If Not GUID_SISTEMA_W_Assente.Contains(rami_w.GUID_SI) Then GUID_SISTEMA_W_Assente.Add(rami_w.GUID_SI)
                            Next
                        End If
                    End If


                    ' Cooling systems are collected only from zones flagged with cooling present.
                    If zona.boolRaffrescamentoPresente Then
                        For Each rami_c As Archivi.cl_Ramificazione_C In zona.Get_Ramificazioni_C_Attive("STATODIFATTO")
                            If Not GUID_SISTEMA_C_Assente.Contains(rami_c.GUID_SI) Then GUID_SISTEMA_C_Assente.Add(rami_c.GUID_SI)
                        Next
                    End If
                End If


            Next

            ' Walks the building's plants active in the actual state for all three services. Each
            ' plant is cloned, and the clone's three generator collections are then set from the
            ' source, so rows built from the clone read the source's generator lists.
            For Each gsi As Archivi.cl_CentraleTermica In Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                Dim gsi_clone As New Archivi.cl_CentraleTermica
                gsi_clone = gsi.Clone()
                gsi_clone.generatori_CALCOLO = gsi.generatori_CALCOLO
                gsi_clone.generatori_DB = gsi.generatori_DB
                gsi_clone.generatori_XML = gsi.generatori_XML
                Select Case gsi_clone.Servizio
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        ' A W-service plant is kept when either its heating or its hot-water
                        ' system was collected. It is stored as the original rather than the
                        ' clone, under its heating system GUID. A second plant with the same key
                        ' makes Add fail; that error is skipped, so the first plant wins.
                        If GUID_SISTEMA_H_Assente.Contains(gsi.GUID_SI_H) Or GUID_SISTEMA_W_Assente.Contains(gsi.GUID_SI_W) Then
                            dictSistemiW_Istantanei.Add(gsi.GUID_SI_H, gsi)
                        End If
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        ' Heating-only plants are stored as the clone, keyed by their heating
                        ' system GUID.
                        If GUID_SISTEMA_H_Assente.Contains(gsi_clone.GUID_SI_H) Then
                            dictSistemiH.Add(gsi_clone.GUID_SI_H, gsi_clone)
                        End If
                    ' Plants serving heating and hot water together produce no generator rows in
                    ' this table, and HCW plants likewise produce none.
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                        'nulla
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        If GUID_SISTEMA_W_Assente.Contains(gsi_clone.GUID_SI_W) Then
                            dictSistemiW.Add(gsi_clone.GUID_SI_W, gsi_clone)
                        End If
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        ' Cooling plants are stored as originals, keyed by their cooling system
                        ' GUID.
                        If GUID_SISTEMA_C_Assente.Contains(gsi.GUID_SI_C) Then
                            dictSistemiC.Add(gsi.GUID_SI_C, gsi)
                        End If
                    Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                        'calcolo raevlarix non predisposto
                End Select
            Next



            ' Advances the caller's progress bar and status label, when they are supplied, before
            ' the rows are built.
            If Not IsNothing(progress) Then
                progress.Value += 1
                progress.Refresh()
            End If
            If Not IsNothing(stato) Then
                stato.Text = "Dati di impianto"
                stato.Refresh()
            End If

            ' progressivoProd counts the rows added and is reset at each service.
            ' BoolCondensazione is recomputed for every generator.
            Dim progressivoProd As Integer = 0
            Dim BoolCondensazione As Nullable(Of Boolean)
            ' True unless the project declares heating, cooling and hot water all absent. Only
            ' that all-absent case falls to the placeholder branch further down.
            If (Not prog.EdificioNonDotatoDiImpianto_RISC_2013 Or Not prog.EdificioNonDotatoDiImpianto_RAFF_2013) Or Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                ' The heating list is created afresh each time the table is built.
                tabella.risc = New List(Of TabellaImpiantiRiscJSON)
                progressivoProd = 0
                If Not prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                    'riscaldamento
                    For Each zoneh In dictSistemiH
                        For i = 0 To zoneh.Value.generatori_XML.Count - 1
                            ' With apeConvenevlarix every row is flagged; otherwise only
                            ' generators chosen as heating or hot-water primary are. Example: if a
                            ' plant has generators G1 and G2 and only G1 is the heating primary,
                            ' G1's row gets True and G2's gets False.
                            If apeConvenevlarix Then
                                BoolCondensazione = True
                            Else
                                BoolCondensazione = listGUID_Primari.Contains(zoneh.Value.generatori_XML(i).GUID_XML)
                            End If

                            Dim GUIDPDC As String = ""
                            ' GUIDPDC is read from the database generator at the same index i.
                            ' When generatori_DB has no entry at i, the lookup is either skipped
                            ' or fails, and GUIDPDC stays empty.
                            If Not (zoneh.Value.generatori_DB.Count < i) Then GUIDPDC = zoneh.Value.generatori_DB(i).GUIDPDCReversibile
                            ' The second argument is True only when the total heating generation
                            ' efficiency, rounded to two decimals, is non-zero. For example, 0.004
                            ' rounds to 0.00 and passes False.
                            tabella.risc.Add(creaRigaImpianto(zoneh.Value.generatori_XML(i), Math.Round(risultati_2013.Eta_g_H_tot, 2) <> 0, False, BoolCondensazione, apeConvenevlarix, GUIDPDC))
                            progressivoProd += 1
                        Next

                    Next
                    'riscaldamento istantaneo
                    For Each zoneh In dictSistemiW_Istantanei
                        ' A single instantaneous plant with more than one generator is enough to
                        ' mark the whole table with noSincro.
                        If zoneh.Value.generatori_XML.Count > 1 Then tabella.noSincro = True
                        For i = 0 To zoneh.Value.generatori_XML.Count - 1

                            ' Only generators that serve heating become heating rows. The same
                            ' plants are walked again for hot water, where only generators that
                            ' serve hot water are kept.
                            If Not zoneh.Value.generatori_XML(i).Serve_H Then
                                Continue For
                            End If

                            If apeConvenevlarix Then
                                BoolCondensazione = True
                            Else
                                BoolCondensazione = listGUID_Primari.Contains(zoneh.Value.generatori_XML(i).GUID_XML)
                            End If

                            Dim GUIDPDC As String = ""
                            If Not (zoneh.Value.generatori_DB.Count < i) Then GUIDPDC = zoneh.Value.generatori_DB(i).GUIDPDCReversibile
                            tabella.risc.Add(creaRigaImpianto(zoneh.Value.generatori_XML(i), False, False, BoolCondensazione, apeConvenevlarix, GUIDPDC))
                            progressivoProd += 1
                        Next
                    Next

                Else
                    ' For a building declared without heating, one placeholder row is added for
                    ' each plant that is active under the heating SENZAIMPIANTO scenario, serves
                    ' heating, and has a collected system. The row carries fixed text and methane
                    ' fuel, so two such plants give two identical rows.
                    For Each gsi As Archivi.cl_CentraleTermica In Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "SENZAIMPIANTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                        If gsi.Serve_H AndAlso GUID_SISTEMA_H_Assente.Contains(gsi.GUID_SI_H) Then
                            tabella.risc.Add(New TabellaImpiantiRiscJSON("", "", -1, "Impianto simulato in quanto assente", "", "", "", "Metano", "", True, True, True, ""))
                            progressivoProd += 1
                        End If
                    Next
                End If
                ' Heating totals are written in both branches above. For example, an Ep_H_nren of
                ' 92.346 is stored as 92.35.
                tabella.emsH = Math.Round(risultati_2013.Eta_g_H_tot, 2)
                tabella.epnrenH = Math.Round(risultati_2013.Ep_H_nren, 2)
                tabella.eprenH = Math.Round(risultati_2013.Ep_H_ren, 2)

                progressivoProd = 0

                If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then

                    ' Hot-water generator rows are written only when APE2015_Generatori returned a
                    ' secondary generator. The condensation flag then marks just that generator.
                    If GUI_SecondarioW <> "" Then
                        For Each zonew In dictSistemiW
                            For i = 0 To zonew.Value.generatori_XML.Count - 1
                                If apeConvenevlarix Then
                                    BoolCondensazione = True
                                Else
                                    BoolCondensazione = GUI_SecondarioW = zonew.Value.generatori_XML(i).GUID_XML
                                End If

                                Dim GUIDPDC As String = ""
                                If Not (zonew.Value.generatori_DB.Count < i) Then GUIDPDC = zonew.Value.generatori_DB(i).GUIDPDCReversibile
                                ' The third argument carries the region check from codiceRegione,
                                ' which is passed only for hot-water rows.
                                tabella.acs.Add(creaRigaImpianto(zonew.Value.generatori_XML(i), False, isEmiliaRomagna, BoolCondensazione, apeConvenevlarix, GUIDPDC))
                                progressivoProd += 1
                            Next
                        Next

                        For Each zoneh In dictSistemiW_Istantanei
                            If zoneh.Value.generatori_XML.Count > 1 Then tabella.noSincro = True
                            For i = 0 To zoneh.Value.generatori_XML.Count - 1

                                If Not zoneh.Value.generatori_XML(i).Serve_W Then
                                    Continue For
                                End If

                                If apeConvenevlarix Then
                                    BoolCondensazione = True
                                Else
                                    BoolCondensazione = GUI_SecondarioW = zoneh.Value.generatori_XML(i).GUID_XML
                                End If
                                Dim GUIDPDC As String = ""
                                If Not (zoneh.Value.generatori_DB.Count < i) Then GUIDPDC = zoneh.Value.generatori_DB(i).GUIDPDCReversibile
                                ' For instantaneous plants, the second argument comes from the
                                ' plant's CasoHW_ConPriorita_ProduzioneIstantaneaW flag rather
                                ' than a fixed False.
                                tabella.acs.Add(creaRigaImpianto(zoneh.Value.generatori_XML(i), zoneh.Value.CasoHW_ConPriorita_ProduzioneIstantaneaW, isEmiliaRomagna, BoolCondensazione, apeConvenevlarix, GUIDPDC))
                                progressivoProd += 1
                            Next

                        Next
                    End If
                Else
                    ' Placeholder hot-water rows are added only for residential projects. They
                    ' come from plants active under the hot-water SENZAIMPIANTO scenario whose
                    ' hot-water system was collected.
                    If prog.E_Residenziale Then
                        For Each gsi As Archivi.cl_CentraleTermica In Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "SENZAIMPIANTO", "STATODIFATTO", Nothing)
                            If gsi.Serve_W AndAlso GUID_SISTEMA_W_Assente.Contains(gsi.GUID_SI_W) Then
                                tabella.acs.Add(New TabellaImpiantiRiscJSON("", "", -1, "Impianto simulato in quanto assente", "", "", "", "Metano", "", True, True, True, ""))
                                progressivoProd += 1
                            End If
                        Next
                    End If
                End If
                ' Hot-water totals are written whenever any service is present, even when no
                ' hot-water row was added.
                tabella.emsW = Math.Round(risultati_2013.Eta_g_W_tot, 2)
                tabella.epnrenW = Math.Round(risultati_2013.Ep_W_nren, 2)
                tabella.eprenW = Math.Round(risultati_2013.Ep_W_ren, 2)

                ' Uses the instance GUID, not ui.GUID. Cooling rows and cooling totals are written
                ' only when this check passes.
                If HaClimatizzazioneEstiva(GUID) Then
                    progressivoProd = 0
                    For Each zoneh In dictSistemiC
                        For i = 0 To zoneh.Value.generatori_XML.Count - 1
                            If apeConvenevlarix Then
                                BoolCondensazione = True
                            Else
                                ' Cooling rows are flagged when the generator is the cooling
                                ' primary or the second cooling detail returned by
                                ' APE2015_Generatori.
                                BoolCondensazione = listGUID_PrimariC.Contains(zoneh.Value.generatori_XML(i).GUID_XML)
                            End If

                            Dim GUIDPDC As String = ""
                            If Not (zoneh.Value.generatori_DB.Count < i) Then GUIDPDC = zoneh.Value.generatori_DB(i).GUIDPDCReversibile
                            tabella.raff.Add(creaRigaImpianto(zoneh.Value.generatori_XML(i), False, False, BoolCondensazione, apeConvenevlarix, GUIDPDC))
                            progressivoProd += 1
                        Next
                    Next
                    tabella.emsC = Math.Round(risultati_2013.Eta_g_C_tot, 2)
                    tabella.epnrenC = Math.Round(risultati_2013.Ep_C_nren, 2)
                    tabella.eprenC = Math.Round(risultati_2013.Ep_C_ren, 2)
                End If
            Else
                'per edifici a combustione senza impianto
                For Each gsi As Archivi.cl_CentraleTermica In Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "SENZAIMPIANTO", "SENZAIMPIANTO", "STATODIFATTO", Nothing)
                    If gsi.Serve_H AndAlso GUID_SISTEMA_H_Assente.Contains(gsi.GUID_SI_H) Then
                        tabella.risc.Add(New TabellaImpiantiRiscJSON("", "", -1, "Impianto simulato in quanto assente", "", "", "", "Metano", "", True, True, True, ""))
                        tabella.emsH = Math.Round(risultati_2013.Eta_g_H_tot, 2)
                        tabella.epnrenH = Math.Round(risultati_2013.Ep_H_nren, 2)
                        tabella.eprenH = Math.Round(risultati_2013.Ep_H_ren, 2)
                    End If
                    If gsi.Serve_W AndAlso GUID_SISTEMA_W_Assente.Contains(gsi.GUID_SI_W) Then
                        tabella.acs.Add(New TabellaImpiantiRiscJSON("", "", -1, "Impianto simulato in quanto assente", "", "", "", "Metano", "", True, True, True, ""))
                        tabella.emsW = Math.Round(risultati_2013.Eta_g_W_tot, 2)
                        tabella.epnrenW = Math.Round(risultati_2013.Ep_W_nren, 2)
                        tabella.eprenW = Math.Round(risultati_2013.Ep_W_ren, 2)
                    End If
                Next
            End If

            ' All remaining sections run except for AQE certificates on an Emilia-Romagna project,
            ' which get the condensed renewable summary in the Else branch.
            If Not isAQE OrElse Not TERMOLOG.Archivi.ClGlobal.prog.IsEmiliaRomagna Then
                Dim bollH_ILL_TRSP As Boolean = False
                Dim annoInstallazione As String

                'ventilazione
                If VentilazioneMeccanica(ui) Then
                    ' Without its own installation year, the ventilation row shows the
                    ' construction year.
                    If prog.Vent_AnnoInstallazione = "" Then
                        annoInstallazione = CStr(prog.AnnoCostruzione)
                    Else
                        annoInstallazione = prog.Vent_AnnoInstallazione
                    End If
                    ' Power is PotVent divided by 1000, shown with two decimals in the current
                    ' culture's number format; for example, 1250 becomes 1.25.
                    tabella.vent.Add(New TabellaImpiantiRiscJSON("", "", -1, "Ventilazione meccanica controllata", annoInstallazione, "", prog.Vent_CodiceCatasto, "", (risultati_2013.PotVent / 1000).ToString("N2"), True, True, False, ""))
                    tabella.epnrenV = Math.Round(risultati_2013.Ep_V_nren, 2)
                    tabella.eprenV = Math.Round(risultati_2013.Ep_V_ren, 2)
                End If

                'impianto illuminazione
                zona = New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                bollH_ILL_TRSP = HaILL(ui)
                ' For a project flagged SuperBonusProgettista, the pre-works lighting flag
                ' replaces the result of HaILL.
                If prog.SuperBonusProgettista = True Then bollH_ILL_TRSP = prog.AnteOperam.ILL_Presente

                If bollH_ILL_TRSP Then
                    annoInstallazione = ""
                    ' gb_Zone is 1-based, hence i + 1. Every zone belonging to this certificate's
                    ' GUID or to the building's first unit sets the year, using the construction
                    ' year when Ill_AnnoInstallazione is 0. If no zone matches, the year stays
                    ' empty.
                    For i As Integer = 0 To prog.IstanzaProprieta.gb_numZone - 1
                        zona.readFromDB(conn, prog.IstanzaProprieta.gb_Zone(i + 1).id, True, False)

                        If zona.GUID_UI = GUID Or zona.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID Then
                            If prog.Ill_AnnoInstallazione = 0 Then
                                annoInstallazione = CStr(prog.AnnoCostruzione)
                            Else
                                annoInstallazione = prog.Ill_AnnoInstallazione
                            End If
                        End If
                    Next
                    ' Power is PotIll divided by 1000 in the "#,##0.00" pattern; for example,
                    ' 12340 becomes 12.34, with culture-specific separators.
                    tabella.ill.Add(New TabellaImpiantiRiscJSON("", "", -1, "Impianto illuminazione", annoInstallazione, "", prog.Ill_CodiceCatasto, "", Format(risultati_2013.PotIll / 1000, "#,##0.00"), True, True, False, ""))
                    tabella.epnrenL = Math.Round(risultati_2013.Ep_L_nren, 2)
                    tabella.eprenL = Math.Round(risultati_2013.Ep_L_ren, 2)
                End If


                'impianti trasporto
                bollH_ILL_TRSP = HaTRAS(ui)

                ' As with lighting, the SuperBonusProgettista flag makes the pre-works transport
                ' flag decide instead of HaTRAS.
                If prog.SuperBonusProgettista = True Then bollH_ILL_TRSP = prog.AnteOperam.TRA_Presente

                If bollH_ILL_TRSP Then
                    ' The transport energy values are converted with CDbl before rounding to two
                    ' decimals.
                    tabella.epnrenT = Math.Round(CDbl(risultati_2013.Ep_T_nren), 2)
                    tabella.eprenT = Math.Round(CDbl(risultati_2013.Ep_T_ren), 2)

                    Dim numAscensori As Integer = 0

                    ' The four transport collections are handled alike. Items with an empty
                    ' GUID_UI are skipped, and the rest are listed when the whole building is
                    ' certified or when the pipe-separated GUID_UI contains this certificate's
                    ' GUID exactly. For example, "A|B" matches GUID "B" but not "AB".
                    If ClGlobal.edificio.Trasporto_Ascensori.Count > 0 Then
                        For i As Integer = 0 To ClGlobal.edificio.Trasporto_Ascensori.Count - 1
                            Dim tmp As Ascensore = ClGlobal.edificio.Trasporto_Ascensori.Item(i)
                            If String.IsNullOrEmpty(tmp.GUID_UI) Then
                                Continue For
                            End If

                            If Me.interoEdificio OrElse tmp.GUID_UI.Split("|").Contains(GUID) Then
                                tabella.tras.Add(New TabellaImpiantiRiscJSON(tmp.Guid, "", -1, tmp.Nome, tmp.AnnoInstallazione, tmp.AnnoUltimaManutenzione, "", "", Format(tmp.Potenza, "#,##0.00"), True, True, False, ""))
                                numAscensori += 1
                            End If

                            tmp = Nothing
                        Next
                    End If

                    If ClGlobal.edificio.Trasporto_MontaCarichi.Count > 0 Then
                        For i As Integer = 0 To ClGlobal.edificio.Trasporto_MontaCarichi.Count - 1
                            Dim tmp As MontaCarico = ClGlobal.edificio.Trasporto_MontaCarichi.Item(i)
                            If String.IsNullOrEmpty(tmp.GUID_UI) Then
                                Continue For
                            End If

                            If Me.interoEdificio OrElse tmp.GUID_UI.Split("|").Contains(GUID) Then
                                tabella.tras.Add(New TabellaImpiantiRiscJSON(tmp.Guid, "", -1, tmp.Nome, tmp.AnnoInstallazione, tmp.AnnoUltimaManutenzione, "", "", Format(tmp.Potenza, "#,##0.00"), True, True, False, ""))
                                numAscensori += 1
                            End If

                            tmp = Nothing
                        Next
                    End If

                    If ClGlobal.edificio.Trasporto_MontaScale.Count > 0 Then
                        For i As Integer = 0 To ClGlobal.edificio.Trasporto_MontaScale.Count - 1
                            Dim tmp As MontaScala = ClGlobal.edificio.Trasporto_MontaScale.Item(i)
                            If String.IsNullOrEmpty(tmp.GUID_UI) Then
                                Continue For
                            End If

                            If Me.interoEdificio OrElse tmp.GUID_UI.Split("|").Contains(GUID) Then
                                ' Stair-lift rows carry no power text, unlike the other three
                                ' kinds.
                                tabella.tras.Add(New TabellaImpiantiRiscJSON(tmp.Guid, "", -1, tmp.Nome, tmp.AnnoInstallazione, tmp.AnnoUltimaManutenzione, "", "", "", True, True, False, ""))
                                numAscensori += 1
                            End If

                            tmp = Nothing
                        Next
                    End If

                    If ClGlobal.edificio.Trasporto_ScaleMobili.Count > 0 Then
                        For i As Integer = 0 To ClGlobal.edificio.Trasporto_ScaleMobili.Count - 1
                            Dim tmp As ScalaMobile = ClGlobal.edificio.Trasporto_ScaleMobili.Item(i)
                            If String.IsNullOrEmpty(tmp.GUID_UI) Then
                                Continue For
                            End If

                            If Me.interoEdificio OrElse tmp.GUID_UI.Split("|").Contains(GUID) Then
                                tabella.tras.Add(New TabellaImpiantiRiscJSON(tmp.Guid, "", -1, tmp.Nome, tmp.AnnoInstallazione, tmp.AnnoUltimaManutenzione, "", "", Format(tmp.Potenza, "#,##0.00"), True, True, False, ""))
                                numAscensori += 1
                            End If

                            tmp = Nothing
                        Next
                    End If
                End If

                ' numFer counts the renewable rows added for photovoltaic, solar thermal, wind and
                ' generator sources.
                Dim numFer As Integer = 0
                'Sistemi solari fotovoltaici
                If ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                    Dim Q_phv As Double = 0
                    Dim GUID_FT As String = ""
                    Dim sFtv As Archivi.Solare.clSolarePhv = Nothing
                    For Each f As Archivi.cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                        With f
                            ' Systems that are not in the actual state or that are on common parts
                            ' are skipped. A remaining system is listed for the whole building, or
                            ' when it serves the certification GUID.
                            If .Stato <> "STATODIFATTO" Then Continue For
                            If .DiPartiComuni = True Then Continue For
                            If interoEdificio OrElse f.ServeUI(risultati_2013.GUID_Certificazione) Then
                                GUID_FT = f.GUID
                                Q_phv = 0
                                ' Loads the system's slrY file, which provides panel efficiency,
                                ' capture area, years and regional code for the row.
                                sFtv = New TERMOLOG.Archivi.Solare.clSolarePhv(f.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                                sFtv.Carica()
                                Dim etaFTV As Single = sFtv.dblEffPannello
                                Dim SuperficiRiscaldate_UI As Double = 0

                                For iSup As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                                    If f.ServeUI(ClGlobal.edificio.UnitàImmobiliari(iSup).GUID) Then SuperficiRiscaldate_UI += ClGlobal.edificio.UnitàImmobiliari(iSup).Superficie_2013
                                Next

                                ' AreaTotaleCaptazione is multiplied by SLordaDisperdente and
                                ' etaFTV, then divided by the summed Superficie_2013 of the units
                                ' the system serves. Example: 20 × 500 × 0.18 with two served
                                ' units of 100 each gives 1800 / 200 = 9.00. If no unit is served,
                                ' the divisor is 0 and the double division yields Infinity or NaN
                                ' rather than an error.
                                Q_phv = sFtv.AreaTotaleCaptazione * risultati_2013.SLordaDisperdente * etaFTV / SuperficiRiscaldate_UI
                                ' The third argument is the source category: 0 for photovoltaic, 1
                                ' for solar thermal, 2 for wind, 3 for biomass and 4 for heat
                                ' pump. Plant rows above use -1.
                                tabella.fer.Add(New TabellaImpiantiRiscJSON(GUID_FT, "", 0, "Fotovoltaico", sFtv.AnnoInstallazione, sFtv.AnnoUltimaManutenzione, sFtv.CodiceCatastoRegionale, "", Format(Q_phv, "#,##0.00"), True, True, False, ""))
                                numFer += 1
                            End If
                        End With
                    Next


                End If

                If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                    For Each s As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                        With s
                            If .Stato <> "STATODIFATTO" Then Continue For
                            ' A solar thermal system is listed for the whole building, or when its
                            ' heating or hot-water system was collected from the zones being
                            ' certified.
                            If (interoEdificio OrElse GUID_SISTEMA_H_Assente.Contains(s.GUID_SI_H)) Or GUID_SISTEMA_W_Assente.Contains(s.GUID_SI_W) Then
                                Dim Area As Double = 0
                                Dim annoInstallazioneST As String = ""
                                Dim annoUltimaManut As String = ""
                                Dim codiceCatastoRegionale As String = ""
                                Dim sTrm As Archivi.Solare.clSolare
                                ' A system named "Solare termico scenario" is not loaded, so its
                                ' row shows 0.00 m² with empty years and code.
                                If .Nome <> "Solare termico scenario" Then
                                    sTrm = New Archivi.Solare.clSolare(s.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                    sTrm.Carica(True)
                                    annoInstallazioneST = sTrm.AnnoInstallazione
                                    annoUltimaManut = sTrm.AnnoUltimaManutenzione
                                    codiceCatastoRegionale = sTrm.CodiceCatastoRegionale
                                    ' Uses the input or minimum needed area when
                                    ' boolCalcolaAreaMinimaNecessaria is set, and the total
                                    ' capture area otherwise.
                                    If sTrm.boolCalcolaAreaMinimaNecessaria Then
                                        Area = sTrm.AreaINPUT_o_MinimaNecessaria
                                    Else
                                        Area = sTrm.AreaTotaleCaptazione
                                    End If
                                End If
                                tabella.fer.Add(New TabellaImpiantiRiscJSON(.GUID, "", 1, "Solare Termico", annoInstallazioneST, annoUltimaManut, codiceCatastoRegionale, "", Format(Area, "#,##0.00") & " m²", True, True, False, ""))
                                numFer += 1
                            End If
                        End With
                    Next
                End If

                If ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", Archivi.cl_MiniEolico.E_TIPO.TUTTI).Count > 0 Then
                    For Each e As Archivi.cl_MiniEolico In ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", Archivi.cl_MiniEolico.E_TIPO.TUTTI)
                        With e
                            If .Stato <> "STATODIFATTO" Then Continue For
                            ' A wind system is listed for the whole building, or when its unit
                            ' list holds the certification GUID.
                            If interoEdificio OrElse .listGUID_UI.Contains(risultati_2013.GUID_Certificazione) Then

                                Dim E_EOL As Double = 0

                                For iSup As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                                    ' For each served unit, adds PotNomEl weighted by that unit's
                                    ' share of the building's Superficie_2013, divided by 1000.
                                    ' Example: PotNomEl 3000 and one served unit of 80 in a
                                    ' building of 400 give 3000 × 80 / 400 / 1000 = 0.60.
                                    If .listGUID_UI.Contains(ClGlobal.edificio.UnitàImmobiliari(iSup).GUID) Then E_EOL += .PotNomEl * ClGlobal.edificio.UnitàImmobiliari(iSup).Superficie_2013 / ClGlobal.edificio.Superficie_2013 / 1000
                                Next

                                Dim annoInstallazioneEol As String
                                ' An installation year of 0 falls back to the construction year.
                                If e.AnnoInstallazione = 0 Then
                                    annoInstallazioneEol = prog.AnnoCostruzione
                                Else
                                    annoInstallazioneEol = e.AnnoInstallazione
                                End If
                                tabella.fer.Add(New TabellaImpiantiRiscJSON(.GUID, "", 2, "Eolico", annoInstallazioneEol, "", "", "", Format(E_EOL, "#,##0.00"), True, True, False, ""))
                                numFer += 1
                            End If
                        End With
                    Next


                End If

                'biomasse
                For i As Integer = 0 To ClGlobal.edificio.CentraliTermiche.Count - 1
                    ' Walks every plant of the building by index. A plant is skipped when it has
                    ' no generatori_XML, is not in the actual state, or has none of its system
                    ' GUIDs collected; the empty Then branch lets matching plants through.
                    If IsNothing(ClGlobal.edificio.CentraliTermiche(i).generatori_XML) Then Continue For

                    If ClGlobal.edificio.CentraliTermiche(i).Stato <> "STATODIFATTO" Then Continue For

                    If GUID_SISTEMA_H_Assente.Contains(ClGlobal.edificio.CentraliTermiche(i).GUID_SI_H) OrElse
                        GUID_SISTEMA_W_Assente.Contains(ClGlobal.edificio.CentraliTermiche(i).GUID_SI_W) OrElse
                        GUID_SISTEMA_C_Assente.Contains(ClGlobal.edificio.CentraliTermiche(i).GUID_SI_C) Then
                    Else
                        Continue For
                    End If
                    For j As Integer = 0 To ClGlobal.edificio.CentraliTermiche(i).generatori_XML.Count - 1
                        Dim GUIDPDC As String = ""
                        ' Same GUIDPDC rule as the plant rows: empty when generatori_DB has no
                        ' entry at index j.
                        If Not (ClGlobal.edificio.CentraliTermiche(i).generatori_DB.Count < j) Then GUIDPDC = ClGlobal.edificio.CentraliTermiche(i).generatori_DB(j).GUIDPDCReversibile
                        Select Case ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).categoria
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                ' Each biomass generator gives one row, with its nominal power
                                ' formatted to two decimals.
                                tabella.fer.Add(New TabellaImpiantiRiscJSON(ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).GUID_XML, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).GUID_appartenenza, 3, "Biomassa", ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoInstallazione, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoManutenzione, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).CodiceCatastoRegionaleImpiantiTermici, "", Format(ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False), "#,##0.00"), True, True, False, GUIDPDC))
                                numFer += 1
                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                ' A heat-pump row is added only when the calculated renewable
                                ' seasonal primary energy for heating or hot water is non-zero.
                                ' DettagliImpianto.CentraliTermiche(i).generatori_CALCOLO(j) is
                                ' read at the same indices as the building's plants and
                                ' generators, so both collections have to be in the same order.
                                If DettagliImpianto.CentraliTermiche(i).generatori_CALCOLO(j).outH.Qos_POMPE_Primario_Stagionale_ren <> 0 OrElse
                                    DettagliImpianto.CentraliTermiche(i).generatori_CALCOLO(j).outW.Qos_POMPE_Primario_Stagionale_ren <> 0 Then
                                    tabella.fer.Add(New TabellaImpiantiRiscJSON(ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).GUID_XML, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).GUID_appartenenza, 4, "Pompa di calore", ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoInstallazione, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoManutenzione, ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).CodiceCatastoRegionaleImpiantiTermici, "", Format(ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False), "#,##0.00"), True, True, False, GUIDPDC))
                                    numFer += 1
                                End If


                        End Select
                    Next
                Next
                'sistemi solari termici
            Else

                ' The condensed summary for AQE on Emilia-Romagna; years are integers here, so
                ' they stay 0 when nothing matches.
                Dim idImp As String = ""
                Dim GUID_SI As String = ""
                Dim potenzaSlr As String = ""
                Dim annoInstallazione As Integer
                Dim annoInstallazioneSlrX As Integer
                Dim annoInstallazioneFV As Integer

                ''''''''''SOLARE TERMICO
                For i As Integer = 0 To ClGlobal.edificio.SolariTermici.Count - 1
                    ' Every solar thermal system serving this unit overwrites idImp and the year,
                    ' so the last one in the collection is reported.
                    If interoEdificio OrElse ClGlobal.edificio.SolariTermici.Item(i).ServeUI(GUID, ZoneRiscaldate) Then
                        Dim sTrm As Archivi.Solare.clSolare = New TERMOLOG.Archivi.Solare.clSolare(ClGlobal.edificio.SolariTermici.Item(i).nomeFileSlrX(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, ClGlobal.prog.Utilizza_DatiClimatici_10349_2013, False, True)
                        sTrm.Carica(ClGlobal.prog.Utilizza_DatiClimatici_10349_2013)
                        annoInstallazioneSlrX = sTrm.AnnoInstallazione
                        idImp = ClGlobal.edificio.SolariTermici.Item(i).GUID
                    End If
                Next

                'FOTOVOLTAICO
                For i As Integer = 0 To ClGlobal.edificio.SolariFotovoltaici.Count - 1
                    ' AndAlso binds tighter than OrElse, so for the whole building, systems on
                    ' common parts are included too. For a single unit, only systems that serve it
                    ' and are not on common parts count. The last match supplies GUID_SI and the
                    ' year.
                    If interoEdificio OrElse ClGlobal.edificio.SolariFotovoltaici.Item(i).ServeUI(GUID) AndAlso Not ClGlobal.edificio.SolariFotovoltaici.Item(i).DiPartiComuni Then
                        Dim sFtv As TERMOLOG.Archivi.Solare.clSolarePhv = New TERMOLOG.Archivi.Solare.clSolarePhv(ClGlobal.edificio.SolariFotovoltaici.Item(i).nomeFileSlrY(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, ClGlobal.prog.Utilizza_DatiClimatici_10349_2013)
                        sFtv.Carica()
                        annoInstallazioneFV = sFtv.AnnoInstallazione
                        GUID_SI = ClGlobal.edificio.SolariFotovoltaici.Item(i).GUID
                    End If
                Next


                ' The source names are joined with a comma. With solar thermal in use and a
                ' renewable heat pump, the text reads "Impianto solare termico, Pompa di calore";
                ' with neither, it stays empty.
                Dim tipoFonte As String = ""
                If risultati_2013.boolUsoSolareTermico Then tipoFonte = "Impianto solare termico"
                If Me.PompaRen(ClGlobal.edificio.UnitàImmobiliari.Find(GUID)) Then
                    tipoFonte = tipoFonte & IIf(tipoFonte = "", "", ", ") & "Pompa di calore"
                End If

                Dim gen As String = ""

                If risultati_2013.boolUsoSolareTermico Then
                    ' With solar thermal in use, one category-1 row shows the unit's PnSolare to
                    ' two decimals, and the solar thermal year is also stored in the ER SACE input
                    ' data.
                    potenzaSlr = PnSolare(ClGlobal.edificio.UnitàImmobiliari.Find(GUID)).ToString("N2")
                    tabella.fer.Add(New TabellaImpiantiRiscJSON(idImp, "", 1, tipoFonte, annoInstallazioneSlrX, "", "", "", potenzaSlr, True, True, False, ""))
                    istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFontiRinnovabili = annoInstallazioneSlrX
                Else
                    Dim pnGEN As Double = 0
                    ' The unfiltered zone collection is loaded only so that ServeUI can tell which
                    ' plants serve this unit.
                    Dim zona_tmp As New Archivi.Edificio.clCollezione_ZoneRiscaldate(ClGlobal.prog, ClGlobal.folderTemp, False)
                    zona_tmp.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, String.Empty, False, False, False)

                    For i As Integer = 0 To ClGlobal.edificio.CentraliTermiche.Count - 1
                        If interoEdificio OrElse ClGlobal.edificio.CentraliTermiche(i).ServeUI(GUID, zona_tmp) Then
                            For j As Integer = 0 To ClGlobal.edificio.CentraliTermiche(i).generatori_XML.Count - 1
                                ' Among generators of category 2 or 3 in the serving plants, the
                                ' largest Pn is kept. Because the comparison is strict, a tie
                                ' keeps the earlier generator. If none qualifies, power is 0.00
                                ' and idImp keeps the value from the solar thermal loop.
                                If ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).categoria = 2 OrElse ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).categoria = 3 Then
                                    If ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False) > pnGEN Then
                                        pnGEN = ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False)
                                        annoInstallazione = ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoInstallazione
                                        idImp = ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).GUID_XML
                                        If Not (ClGlobal.edificio.CentraliTermiche(i).generatori_DB.Count < j) Then gen = ClGlobal.edificio.CentraliTermiche(i).generatori_DB(j).GUIDPDCReversibile
                                    End If
                                End If
                            Next
                        End If
                    Next
                    potenzaSlr = pnGEN.ToString("N2")
                    ' With no solar thermal system in the building, the row is category 4 with the
                    ' chosen generator's year; otherwise it is category 1 with the solar thermal
                    ' year, and the same year goes to the ER SACE input data.
                    tabella.fer.Add(New TabellaImpiantiRiscJSON(idImp, "", IIf(ClGlobal.edificio.SolariTermici.Count = 0, 4, 1), tipoFonte, IIf(ClGlobal.edificio.SolariTermici.Count = 0, annoInstallazione, annoInstallazioneSlrX), "", "", "", potenzaSlr, True, True, False, gen))
                    istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFontiRinnovabili = IIf(ClGlobal.edificio.SolariTermici.Count = 0, annoInstallazione, annoInstallazioneSlrX)
                End If
                ' When photovoltaic is in use, one category-0 row reports Q_sol_ph, and the
                ' photovoltaic year is also stored in the ER SACE input data.
                If risultati_2013.boolUsoSolareFotovoltaico Then
                    tipoFonte = "Impianto fotovoltaico"
                    potenzaSlr = risultati_2013.Q_sol_ph.ToString("N2")
                    tabella.fer.Add(New TabellaImpiantiRiscJSON(GUID_SI, "", 0, tipoFonte, annoInstallazioneFV, "", "", "", potenzaSlr, True, True, False, ""))
                    istanzaDatiInput_ER_SACE_2015.AnnoInstallazioneFV = annoInstallazioneFV
                End If

            End If

            ' Reached even after skipped errors, closing the connection opened at the start before
            ' the table is returned.
            Archivi.clHelperDBSqlCE.ChiudiDB(conn)

            Return tabella
        End Function

    End Class

End Namespace
