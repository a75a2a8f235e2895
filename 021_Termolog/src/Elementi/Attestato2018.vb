' Builds the system table of the energy certificate as a TabellaImpiantiJSON from the imported
' CENED calculation and the project data held in ClGlobal. First it reads the heated zones from
' the report database and gathers the GUIDs of the active heating, hot-water and cooling branches
' that serve the chosen unit or the whole building. APE2015_Generatori_CENED then supplies up to
' seven generator summaries. Each one that is present becomes rows in the risc, raff, acs or fer
' lists, matched to local generators, solar collectors, wind or photovoltaic systems through the
' branch GUID lists. The method ends by adding efficiency and primary-energy figures from
' risultati_2013 and the transport, lighting and ventilation rows.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.export_IFC

Namespace Elementi

    Partial Public Class Attestato


        ''' <summary>
        ''' Returns a table whose lists stay Nothing for each section with no data, so callers must
        ''' test each list before reading it. GUID_UI selects the unit whose zones count; when
        ''' interoEdificio is set, every zone and every system is taken instead.
        ''' </summary>
        Private Function creaTabellaImpiantiJsonCened(ByVal GUID_UI As String, ByVal pXmlCened As CENED_2_0.calcolo) As TabellaImpiantiJSON
            ' With no impianti element in the CENED input, an empty table comes back at once, and
            ' the database is never opened.
            If IsNothing(pXmlCened.datiInput.certificazione.datiEdificio.impianti) Then
                Return New TabellaImpiantiJSON
            End If
            Dim risultato As TabellaImpiantiJSON = New TabellaImpiantiJSON

            ' One zone object is built for each matching zone and is read from the database only
            ' so that its active branches can be listed.
            Dim p_zr As Archivi.Edificio.clZonaRiscaldata_11300

            ' These three lists hold the GUID_SI values of the branches that serve the selected
            ' zones, for heating (H), hot water (W) and cooling (C). They are filled once and
            ' later filter which generators and solar systems count as serving this unit.
            Dim list_GUID_RAMS_H As New List(Of String)
            Dim list_GUID_RAMS_W As New List(Of String)
            Dim list_GUID_RAMS_C As New List(Of String)

            Dim cn As SqlServerCe.SqlCeConnection = Nothing
            ' One connection is opened for the whole zone loop, and every readFromDB call below
            ' uses it. It is closed only after the loop ends.
            Archivi.clHelperDBSqlCE.ApriConnessione(cn, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)
            ' gb_Zone is indexed from 1 to gb_numZone. A zone counts when its GUIDUI_ZR equals
            ' GUID_UI, or always when interoEdificio is set.
            For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
                If (ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = GUID_UI OrElse interoEdificio) Then
                    p_zr = New Archivi.Edificio.clZonaRiscaldata_11300(ClGlobal.prog, folderTemp)
                    p_zr.readFromDB(cn, CInt(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id), True, False)


                    ' A building flagged as having no heating system takes its branches from the
                    ' "SENZAIMPIANTO" state, so that the simulated system is matched. Otherwise
                    ' the "STATODIFATTO" branches are used. The Contains test keeps each GUID
                    ' once, even when several zones share a branch.
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        ' se senza riscaldamento allora metto quella senza riscaldamento SENZAIMPIANTO

                        For Each rami_H As Archivi.cl_Ramificazione_H In p_zr.Get_Ramificazioni_H_Attive("SENZAIMPIANTO")
                            If Not list_GUID_RAMS_H.Contains(rami_H.GUID_SI) Then
                                list_GUID_RAMS_H.Add(rami_H.GUID_SI)
                            End If
                        Next
                    Else
                        For Each rami_H As Archivi.cl_Ramificazione_H In p_zr.Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If Not list_GUID_RAMS_H.Contains(rami_H.GUID_SI) Then
                                list_GUID_RAMS_H.Add(rami_H.GUID_SI)
                            End If
                        Next
                    End If

                    ' The no-system state is used for hot water only when the building both lacks
                    ' a hot-water system and is residential. A non-residential building without
                    ' hot water still collects its "STATODIFATTO" branches.
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 AndAlso ClGlobal.prog.E_Residenziale Then
                        For Each rami_W As Archivi.cl_Ramificazione_W In p_zr.Get_Ramificazioni_W_Attive("SENZAIMPIANTO")
                            If Not list_GUID_RAMS_W.Contains(rami_W.GUID_SI) Then
                                list_GUID_RAMS_W.Add(rami_W.GUID_SI)
                            End If
                        Next
                    Else
                        For Each rami_W As Archivi.cl_Ramificazione_W In p_zr.Get_Ramificazioni_W_Attive("STATODIFATTO")
                            If Not list_GUID_RAMS_W.Contains(rami_W.GUID_SI) Then
                                list_GUID_RAMS_W.Add(rami_W.GUID_SI)
                            End If
                        Next
                    End If

                    ' Cooling has no no-system variant here: the active "STATODIFATTO" cooling
                    ' branches are always taken.
                    For Each rami_C As Archivi.cl_Ramificazione_C In p_zr.Get_Ramificazioni_C_Attive("STATODIFATTO")
                        If Not list_GUID_RAMS_C.Contains(rami_C.GUID_SI) Then
                            list_GUID_RAMS_C.Add(rami_C.GUID_SI)
                        End If
                    Next

                End If
            Next
            ' From here on, the three GUID lists are final and are only read.
            Archivi.clHelperDBSqlCE.ChiudiDB(cn)


            Dim impRisc, impRiscInt, impRaff, impRaffInt, impAcs, impFer, impFerAcs As Attestato.cl_L90_DATI_DETTAGLIO_IMPIANTO
            impRisc = Nothing
            impRiscInt = Nothing
            impRaff = Nothing
            impRaffInt = Nothing
            impAcs = Nothing
            impFer = Nothing
            impFerAcs = Nothing
            ' The seven summaries start as Nothing. Any summary that is still Nothing after this
            ' call skips its section below: heating, integrated heating, cooling, integrated
            ' cooling, hot water, renewable, and renewable for hot water.
            APE2015_Generatori_CENED(GUID_UI, pXmlCened, impRisc, impRiscInt, impRaff, impRaffInt, impAcs, impFer, impFerAcs)

            ''@@@@@@  RISCALDAMENTO 
            If Not IsNothing(impRisc) Then
                ' The heating list is created only when a main heating summary exists. The
                ' integrated-heating section below appends to this same list.
                risultato.risc = New List(Of TabellaImpiantiRiscJSON)
                ' TipoDiImpianto is lower-cased before the Select, so the Case labels must be
                ' written in lower case.
                Select Case impRisc.TipoDiImpianto.ToLower
                    Case "solare termico"

                        ' For solar thermal, id_cened is read as a 1-based position in the list of
                        ' active collectors. With id_cened = 2, cont reaches 2 on the second
                        ' collector, and that collector is the only one examined.
                        If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                            Dim cont As Integer = 0
                            For Each impST As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                                Dim run As Archivi.cl_SolareTermico = impST
                                cont += 1
                                If impRisc.id_cened = cont Then
                                    ' If the collector at the matching position is not in the
                                    ' "STATODIFATTO" state, the loop moves on. Because cont then
                                    ' grows past id_cened, no later collector can match, and no
                                    ' row is added.
                                    If run.Stato <> "STATODIFATTO" Then
                                        Continue For
                                    End If
                                    ' The collector is listed when the whole building is
                                    ' certified, or when its heating branch or its hot-water
                                    ' branch is among those collected from the selected zones.
                                    If interoEdificio OrElse list_GUID_RAMS_H.Contains(impST.GUID_SI_H) Or list_GUID_RAMS_W.Contains(impST.GUID_SI_W) Then
                                        Dim AnnoI As String = ""
                                        Dim AnnoU As String = ""
                                        Dim codC As String = ""
                                        ' A collector named "Solare termico scenario" has no file
                                        ' to load, so its installation year, maintenance year and
                                        ' cadastre code stay blank. Any other collector reads them
                                        ' from its solar file through Carica.
                                        If run.Nome <> "Solare termico scenario" Then
                                            Dim solare As Archivi.Solare.clSolare = New Archivi.Solare.clSolare(run.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                            solare.Carica(True)
                                            AnnoI = solare.AnnoInstallazione
                                            AnnoU = solare.AnnoUltimaManutenzione
                                            codC = solare.CodiceCatastoRegionale
                                        End If
                                        ' The nominal power comes from the CENED summary and not
                                        ' from the collector. It is formatted with digit grouping
                                        ' and two decimals, so 12345.678 gives 12,345.68 with the
                                        ' current culture's separators. The third constructor
                                        ' argument is 1 for solar rows.
                                        risultato.risc.Add(New TabellaImpiantiRiscJSON(run.GUID, "", 1, "Solare Termico", AnnoI, AnnoU, codC, "Solare Termico", Format(impRisc.Pn, "#,##0.00"), True, True, False, ""))
                                    End If
                                    ' The search ends at the matched position whether or not a row
                                    ' was added.
                                    Exit For
                                End If
                            Next
                        End If

                    Case "impianto simulato in quanto assente"
                        ' Simulated systems get a fixed row with no GUID, Gas naturale as the
                        ' energy carrier and no power. Its last flag is True, while rows for real
                        ' systems pass False there.
                        risultato.risc.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato in quanto assente", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case "impianto simulato per sottodimensionamento"
                        risultato.risc.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato per sottodimensionamento", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case Else
                        ' Any other heating type is resolved to a local generator through
                        ' id_cened, restricted to the heating branches gathered above. If no
                        ' generator is found, nothing is added.
                        Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impRisc.id_cened, True, list_GUID_RAMS_H)

                        If Not IsNothing(genBase) Then
                            ' The row built by creaRigaImpianto is then overwritten with the CENED
                            ' power, type, carrier and cadastre code. It is marked checked and
                            ' bloccato.
                            Dim IMPriscJSON As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                            IMPriscJSON.potenzaNom = Format(impRisc.Pn, "#,##0.00")
                            IMPriscJSON.tipo = impRisc.TipoDiImpianto
                            IMPriscJSON.vettore = impRisc.VettoreEnergetico
                            IMPriscJSON.codiceCatasto = impRisc.CodiceCatastoRegionaleImpiantiTermici
                            IMPriscJSON.checked = True
                            IMPriscJSON.bloccato = True
                            risultato.risc.Add(IMPriscJSON)
                        End If
                End Select
            End If

            ''@@@@@@  INTEGRATO
            If Not IsNothing(impRiscInt) Then
                ' The integrated heating generator follows the same steps as the main one and adds
                ' its rows to the risc list created in the heating section.
                Select Case impRiscInt.TipoDiImpianto.ToLower
                    Case "solare termico"

                        If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                            Dim cont As Integer = 0
                            For Each impST As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                                Dim run As Archivi.cl_SolareTermico = impST
                                cont += 1
                                If impRiscInt.id_cened = cont Then
                                    If run.Stato <> "STATODIFATTO" Then
                                        Continue For
                                    End If
                                    If interoEdificio OrElse list_GUID_RAMS_H.Contains(impST.GUID_SI_H) Or list_GUID_RAMS_W.Contains(impST.GUID_SI_W) Then
                                        Dim AnnoI As String = ""
                                        Dim AnnoU As String = ""
                                        Dim codC As String = ""
                                        If run.Nome <> "Solare termico scenario" Then
                                            Dim solare As Archivi.Solare.clSolare = New Archivi.Solare.clSolare(run.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                            solare.Carica(True)
                                            AnnoI = solare.AnnoInstallazione
                                            AnnoU = solare.AnnoUltimaManutenzione
                                            codC = solare.CodiceCatastoRegionale
                                        End If
                                        risultato.risc.Add(New TabellaImpiantiRiscJSON(run.GUID, "", 1, "Solare Termico", AnnoI, AnnoU, codC, "Solare Termico", Format(impRiscInt.Pn, "#,##0.00"), True, True, False, ""))
                                    End If
                                    Exit For
                                End If
                            Next
                        End If

                    Case "impianto simulato in quanto assente"
                        risultato.risc.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato in quanto assente", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case "impianto simulato per sottodimensionamento"
                        risultato.risc.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato per sottodimensionamento", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case Else
                        Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impRiscInt.id_cened, True, list_GUID_RAMS_H)

                        If Not IsNothing(genBase) Then
                            Dim IMPriscJSON As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                            IMPriscJSON.potenzaNom = Format(impRiscInt.Pn, "#,##0.00")
                            IMPriscJSON.tipo = impRiscInt.TipoDiImpianto
                            IMPriscJSON.vettore = impRiscInt.VettoreEnergetico
                            IMPriscJSON.codiceCatasto = impRiscInt.CodiceCatastoRegionaleImpiantiTermici
                            IMPriscJSON.checked = True
                            IMPriscJSON.bloccato = True
                            risultato.risc.Add(IMPriscJSON)
                        End If
                End Select
            End If

            ''@@@@@@   RAFFRESCAMENTO 
            If Not IsNothing(impRaff) Then
                risultato.raff = New List(Of TabellaImpiantiRiscJSON)
                ' Cooling generators are looked up with False as the second argument, unlike
                ' heating and hot water, and only among the cooling branch GUIDs. The cadastre
                ' code is not copied for cooling.
                Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impRaff.id_cened, False, list_GUID_RAMS_C)

                If Not IsNothing(genBase) Then
                    Dim IMPraffrJSON As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                    IMPraffrJSON.potenzaNom = Format(impRaff.Pn, "#,##0.00")
                    IMPraffrJSON.tipo = impRaff.TipoDiImpianto
                    IMPraffrJSON.vettore = impRaff.VettoreEnergetico
                    IMPraffrJSON.checked = True
                    IMPraffrJSON.bloccato = True
                    risultato.raff.Add(IMPraffrJSON)
                End If
            End If
            ''@@@@@@   INTEGRATO  RAFFRESCAMENTO +++
            If Not IsNothing(impRaffInt) Then
                ' The integrated cooling generator adds its row to the raff list created in the
                ' cooling section.
                Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impRaffInt.id_cened, False, list_GUID_RAMS_C)

                If Not IsNothing(genBase) Then
                    Dim IMPraffintJSON As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                    IMPraffintJSON.potenzaNom = Format(impRaffInt.Pn, "#,##0.00")
                    IMPraffintJSON.tipo = impRaffInt.TipoDiImpianto
                    IMPraffintJSON.vettore = impRaffInt.VettoreEnergetico
                    IMPraffintJSON.checked = True
                    IMPraffintJSON.bloccato = True
                    risultato.raff.Add(IMPraffintJSON)
                End If
            End If


            ''@@@@@@   ACS 
            If Not IsNothing(impAcs) Then

                ' The hot-water section keeps the same three-way split as heating. It writes into
                ' its own acs list.
                risultato.acs = New List(Of TabellaImpiantiRiscJSON)
                Select Case impAcs.TipoDiImpianto.ToLower
                    Case "solare termico"

                        If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                            Dim cont As Integer = 0
                            For Each impST As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                                Dim run As Archivi.cl_SolareTermico = impST
                                cont += 1
                                If impAcs.id_cened = cont Then
                                    If run.Stato <> "STATODIFATTO" Then
                                        Continue For
                                    End If
                                    ' For hot water, only the collector's hot-water branch is
                                    ' tested, not its heating branch.
                                    If interoEdificio OrElse list_GUID_RAMS_W.Contains(impST.GUID_SI_W) Then
                                        Dim AnnoI As String = ""
                                        Dim AnnoU As String = ""
                                        Dim codC As String = ""
                                        If run.Nome <> "Solare termico scenario" Then
                                            Dim solare As Archivi.Solare.clSolare = New Archivi.Solare.clSolare(run.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                            solare.Carica(True)
                                            AnnoI = solare.AnnoInstallazione
                                            AnnoU = solare.AnnoUltimaManutenzione
                                            codC = solare.CodiceCatastoRegionale
                                        End If
                                        risultato.acs.Add(New TabellaImpiantiRiscJSON(run.GUID, "", 1, "Solare Termico", AnnoI, AnnoU, codC, "Solare Termico", Format(impAcs.Pn, "#,##0.00"), True, True, False, ""))
                                    End If
                                    Exit For
                                End If
                            Next
                        End If

                    Case "impianto simulato in quanto assente"
                        risultato.acs.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato in quanto assente", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case "impianto simulato per sottodimensionamento"
                        risultato.acs.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto simulato per sottodimensionamento", 0, 0, "", "Gas naturale", "", True, True, True, ""))
                    Case Else
                        Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impAcs.id_cened, True, list_GUID_RAMS_W)

                        If Not IsNothing(genBase) Then
                            ' The hot-water row is built with True as the second argument of
                            ' creaRigaImpianto, while every other generator row passes False.
                            Dim IMPriscJSON As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, True, False, Nothing, False, "")
                            IMPriscJSON.potenzaNom = Format(impAcs.Pn, "#,##0.00")
                            IMPriscJSON.tipo = impAcs.TipoDiImpianto
                            IMPriscJSON.vettore = impAcs.VettoreEnergetico
                            IMPriscJSON.checked = True
                            IMPriscJSON.bloccato = True
                            risultato.acs.Add(IMPriscJSON)
                        End If
                End Select
            End If

            '@@@@@ da rinnovabili es. biomassa
            If Not IsNothing(impFer) Then
                ' The renewable list is created by this section. The next section reuses it when
                ' it already exists.
                risultato.fer = New List(Of TabellaImpiantiRiscJSON)
                Select Case impFer.TipoDiImpianto.ToLower
                    Case "impianto eolico"
                        If Archivi.ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO").Count > 0 Then
                            Dim sist_EO As Archivi.cl_MiniEolico
                            For Each sist_E As Archivi.cl_MiniEolico In Archivi.ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO")
                                sist_EO = sist_E
                                If sist_EO.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If
                                ' A wind system is matched against the certification GUID from
                                ' risultati_2013, not against GUID_UI. The first matching active
                                ' system produces the only row.
                                If interoEdificio OrElse sist_EO.listGUID_UI.Contains(risultati_2013.GUID_Certificazione) Then
                                    Dim annoInstallazione As String = ""
                                    ' An installation year of 0 is replaced by the project's
                                    ' construction year.
                                    If sist_E.AnnoInstallazione = 0 Then
                                        annoInstallazione = Archivi.ClGlobal.prog.AnnoCostruzione
                                    Else
                                        annoInstallazione = sist_E.AnnoInstallazione
                                    End If
                                    ' Wind rows carry 2 as the third constructor argument and have
                                    ' no maintenance year, cadastre code or carrier.
                                    risultato.fer.Add(New TabellaImpiantiRiscJSON(sist_EO.GUID, "", 2, impFer.TipoDiImpianto, annoInstallazione, "", "", "", Format(impFer.Pn, "#,##0.00"), True, True, False, ""))
                                    Exit For
                                Else
                                    sist_EO = Nothing
                                End If

                            Next
                        End If
                    Case "impianto fotovoltaico"
                        ' For photovoltaics, the first active system that is in "STATODIFATTO",
                        ' not marked as serving common parts, and serving this unit, or any system
                        ' when the whole building is certified, is loaded from its file. Its years
                        ' and cadastre code are read from there.
                        If Archivi.ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                            Dim IDphv As String = ""
                            Dim phv As Archivi.Solare.clSolarePhv = Nothing

                            Dim sist_E As Archivi.cl_SolareFotovoltaico
                            Dim sist_EO As Archivi.cl_SolareFotovoltaico

                            For Each ff As Archivi.cl_SolareFotovoltaico In Archivi.ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

                                sist_E = ff
                                sist_EO = sist_E
                                If sist_EO.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If

                                ' Systems flagged DiPartiComuni are passed over in this renewable
                                ' section.
                                If sist_EO.DiPartiComuni Then
                                    Continue For
                                End If
                                If interoEdificio OrElse sist_EO.ServeUI(GUID_UI) Then
                                    IDphv = sist_EO.GUID
                                    phv = New Archivi.Solare.clSolarePhv(sist_EO.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                                    phv.Carica()
                                    Exit For
                                Else
                                    sist_EO = Nothing
                                End If
                            Next

                            ' If no system qualified, phv stays Nothing and no photovoltaic row is
                            ' written.
                            If Not IsNothing(phv) Then
                                risultato.fer.Add(New TabellaImpiantiRiscJSON(IDphv, "", 0, impFer.TipoDiImpianto, phv.AnnoInstallazione, phv.AnnoUltimaManutenzione, phv.CodiceCatastoRegionale, "", Format(impFer.Pn, "#,##0.00"), True, True, False, ""))
                            End If
                        End If

                    ' Biomass generators and heat pumps can serve either heating or hot water. For
                    ' that reason, the lookup searches the heating and hot-water branch GUIDs
                    ' joined into one list.
                    Case "generatore a biomassa", "pompa di calore"
                        Dim la_lista_guid As New List(Of String)
                        la_lista_guid.AddRange(list_GUID_RAMS_H)
                        la_lista_guid.AddRange(list_GUID_RAMS_W)
                        Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impFer.id_cened, True, la_lista_guid)

                        If Not IsNothing(genBase) Then
                            Dim rigaIH As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                            rigaIH.potenzaNom = Format(impFer.Pn, "#,##0.00")
                            rigaIH.tipo = impFer.TipoDiImpianto
                            rigaIH.vettore = impFer.VettoreEnergetico
                            rigaIH.checked = True
                            rigaIH.bloccato = True
                            ' The row's categoria is set by type: 3 for biomass and 4 for heat
                            ' pump. Both tests repeat the lower-casing used by the Select.
                            If impFer.TipoDiImpianto.ToLower = "generatore a biomassa" Then
                                rigaIH.categoria = 3
                            ElseIf impFer.TipoDiImpianto.ToLower = "pompa di calore" Then
                                rigaIH.categoria = 4
                            End If
                            risultato.fer.Add(rigaIH)
                        End If
                    Case "solare termico"
                        ' Unlike the heating and hot-water cases, renewable solar thermal does not
                        ' use id_cened as a position. It adds one row for every active collector
                        ' that passes the state and branch tests.
                        If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                            For Each impST As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                                Dim run As Archivi.cl_SolareTermico = impST
                                If run.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If
                                If interoEdificio OrElse list_GUID_RAMS_H.Contains(impST.GUID_SI_H) Or list_GUID_RAMS_W.Contains(impST.GUID_SI_W) Then
                                    Dim AnnoI As String = ""
                                    Dim AnnoU As String = ""
                                    Dim codC As String = ""
                                    If run.Nome <> "Solare termico scenario" Then
                                        Dim solare As Archivi.Solare.clSolare = New Archivi.Solare.clSolare(run.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                        solare.Carica(True)
                                        AnnoI = solare.AnnoInstallazione
                                        AnnoU = solare.AnnoUltimaManutenzione
                                        codC = solare.CodiceCatastoRegionale
                                    End If
                                    risultato.fer.Add(New TabellaImpiantiRiscJSON(run.GUID, "", 1, impFer.TipoDiImpianto, AnnoI, AnnoU, codC, "Solare Termico", Format(impFer.Pn, "#,##0.00"), True, True, False, ""))
                                End If
                                run = Nothing
                            Next
                        End If
                End Select
            End If
            ''@@@@@   da rinnovabili es. pompa di calore per ACS
            If Not IsNothing(impFerAcs) Then
                ' The renewable hot-water summary appends to the list started by the renewable
                ' section. It creates the list only when that section had no summary.
                If IsNothing(risultato.fer) Then risultato.fer = New List(Of TabellaImpiantiRiscJSON)
                Select Case impFerAcs.TipoDiImpianto.ToLower
                    Case "impianto eolico"
                        If Archivi.ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO").Count > 0 Then
                            Dim sist_EO As Archivi.cl_MiniEolico
                            For Each sist_E As Archivi.cl_MiniEolico In Archivi.ClGlobal.edificio.Get_MiniEolici_Attivi(False, "STATODIFATTO")
                                sist_EO = sist_E
                                If sist_EO.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If
                                If interoEdificio OrElse sist_EO.listGUID_UI.Contains(risultati_2013.GUID_Certificazione) Then
                                    Dim annoInstallazione As String = ""
                                    If sist_E.AnnoInstallazione = 0 Then
                                        annoInstallazione = Archivi.ClGlobal.prog.AnnoCostruzione
                                    Else
                                        annoInstallazione = sist_E.AnnoInstallazione
                                    End If
                                    risultato.fer.Add(New TabellaImpiantiRiscJSON(sist_EO.GUID, "", 2, impFerAcs.TipoDiImpianto, annoInstallazione, "", "", "", Format(impFerAcs.Pn, "#,##0.00"), True, True, False, ""))
                                    Exit For
                                Else
                                    sist_EO = Nothing
                                End If

                            Next
                        End If
                    Case "impianto fotovoltaico"
                        If Archivi.ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count > 0 Then
                            Dim IDphv As String = ""
                            Dim phv As Archivi.Solare.clSolarePhv = Nothing

                            Dim sist_E As Archivi.cl_SolareFotovoltaico
                            Dim sist_EO As Archivi.cl_SolareFotovoltaico

                            ' This photovoltaic search has no DiPartiComuni test, so a system
                            ' serving common parts can be picked here.
                            For Each ff As Archivi.cl_SolareFotovoltaico In Archivi.ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

                                sist_E = ff
                                sist_EO = sist_E
                                If sist_EO.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If

                                If interoEdificio OrElse sist_EO.ServeUI(GUID_UI) Then
                                    IDphv = sist_EO.GUID
                                    phv = New Archivi.Solare.clSolarePhv(sist_EO.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                                    phv.Carica()
                                    Exit For
                                Else
                                    sist_EO = Nothing
                                End If
                            Next

                            If Not IsNothing(phv) Then
                                risultato.fer.Add(New TabellaImpiantiRiscJSON(IDphv, "", 0, impFerAcs.TipoDiImpianto, phv.AnnoInstallazione, phv.AnnoUltimaManutenzione, phv.CodiceCatastoRegionale, "", Format(impFerAcs.Pn, "#,##0.00"), True, True, False, ""))
                            End If

                        End If
                    Case "generatore a biomassa", "pompa di calore"
                        Dim la_lista_guid As New List(Of String)
                        la_lista_guid.AddRange(list_GUID_RAMS_H)
                        la_lista_guid.AddRange(list_GUID_RAMS_W)
                        Dim genBase = daIdGeneratoreCenedAGeneratoreBase(impFerAcs.id_cened, True, la_lista_guid)

                        If Not IsNothing(genBase) Then
                            Dim rigaIH As TabellaImpiantiRiscJSON = creaRigaImpianto(genBase, False, False, Nothing, False, "")
                            rigaIH.potenzaNom = Format(impFerAcs.Pn, "#,##0.00")
                            rigaIH.tipo = impFerAcs.TipoDiImpianto
                            rigaIH.vettore = impFerAcs.VettoreEnergetico
                            rigaIH.checked = True
                            rigaIH.bloccato = True
                            If impFerAcs.TipoDiImpianto.ToLower = "generatore a biomassa" Then
                                rigaIH.categoria = 3
                            ElseIf impFerAcs.TipoDiImpianto.ToLower = "pompa di calore" Then
                                rigaIH.categoria = 4
                            End If
                            risultato.fer.Add(rigaIH)
                        End If
                    Case "solare termico"
                        If ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then
                            For Each impST As Archivi.cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                                Dim run As Archivi.cl_SolareTermico = impST
                                If run.Stato <> "STATODIFATTO" Then
                                    Continue For
                                End If
                                If interoEdificio OrElse list_GUID_RAMS_H.Contains(impST.GUID_SI_H) Or list_GUID_RAMS_W.Contains(impST.GUID_SI_W) Then
                                    Dim AnnoI As String = ""
                                    Dim AnnoU As String = ""
                                    Dim codC As String = ""
                                    If run.Nome <> "Solare termico scenario" Then
                                        Dim solare As Archivi.Solare.clSolare = New Archivi.Solare.clSolare(run.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                                        solare.Carica(True)
                                        AnnoI = solare.AnnoInstallazione
                                        AnnoU = solare.AnnoUltimaManutenzione
                                        codC = solare.CodiceCatastoRegionale
                                    End If
                                    risultato.fer.Add(New TabellaImpiantiRiscJSON(run.GUID, "", 1, impFerAcs.TipoDiImpianto, AnnoI, AnnoU, codC, "Solare Termico", Format(impFerAcs.Pn, "#,##0.00"), True, True, False, ""))
                                End If
                                run = Nothing
                            Next
                        End If

                End Select
            End If

            ' qsym is appended after every renewable and non-renewable figure except transport.
            ' The transport figures carry their unit text written out.
            Dim qsym As String = ""

            ' SoloCERTIFICAZIONE selects the non-renewable efficiencies (nren); otherwise the
            ' total ones are used. Each is formatted with three decimals, so 0.91234 becomes
            ' 0.912.
            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                risultato.emsH = risultati_2013.Eta_g_H_nren.ToString("N3")
                risultato.emsC = risultati_2013.Eta_g_C_nren.ToString("N3")
                ' The hot-water efficiency is filled only for a residential building or for one
                ' that has a hot-water system. Otherwise emsW keeps its default.
                If risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) OrElse Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                    risultato.emsW = risultati_2013.Eta_g_W_nren.ToString("N3")
                End If
            Else
                risultato.emsH = risultati_2013.Eta_g_H_tot.ToString("N3")
                risultato.emsC = risultati_2013.Eta_g_C_tot.ToString("N3")
                If risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) OrElse Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                    risultato.emsW = risultati_2013.Eta_g_W_tot.ToString("N3")
                End If
            End If
            ' Renewable primary-energy figures use two decimals. Heating is always written, and
            ' every other service depends on whether it applies to the building.
            risultato.eprenH = risultati_2013.Ep_H_ren.ToString("N2") & qsym
            ' The cooling figure is written only when HaClimatizzazioneEstiva reports summer
            ' cooling for the project.
            If risultati_2013.HaClimatizzazioneEstiva(ClGlobal.prog) Then risultato.eprenC = risultati_2013.Ep_C_ren.ToString("N2") & qsym
            If risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) OrElse Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                risultato.eprenW = risultati_2013.Ep_W_ren.ToString("N2") & qsym
            End If
            ' The ventilation figure is written only when the building is not flagged as lacking
            ' mechanical ventilation.
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                risultato.eprenV = risultati_2013.Ep_V_ren.ToString("N2") & qsym
            End If

            ' Lighting is reported only for non-residential buildings that have a lighting system
            ' that is not judged absent by boolILLassente.
            If Not risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) AndAlso (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not risultati_2013.boolILLassente(ClGlobal.edificio, ClGlobal.prog)) Then
                risultato.eprenL = risultati_2013.Ep_L_ren.ToString("N2") & qsym
            End If
            ' Transport follows the same non-residential rule, with boolTRAassente as the absence
            ' test.
            If Not risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) AndAlso (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not risultati_2013.boolTRAassente(ClGlobal.edificio, ClGlobal.prog)) Then
                risultato.eprenT = risultati_2013.Ep_T_ren.ToString("N2") & " kWh/m²anno"
            End If

            ' The non-renewable figures repeat the same conditions as the renewable ones, so each
            ' service shows both values or neither.
            risultato.epnrenH = risultati_2013.Ep_H_nren.ToString("N2") & qsym
            If risultati_2013.HaClimatizzazioneEstiva(ClGlobal.prog) Then risultato.epnrenC = risultati_2013.Ep_C_nren.ToString("N2") & qsym
            If risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) OrElse Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                risultato.epnrenW = risultati_2013.Ep_W_nren.ToString("N2") & qsym
            End If


            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                risultato.epnrenV = risultati_2013.Ep_V_nren.ToString("N2") & qsym
            End If

            If Not risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not risultati_2013.boolILLassente(ClGlobal.edificio, ClGlobal.prog) Then
                risultato.epnrenL = risultati_2013.Ep_L_nren.ToString("N2") & qsym
            End If

            If Not risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not risultati_2013.boolTRAassente(ClGlobal.edificio, ClGlobal.prog) Then
                risultato.epnrenT = risultati_2013.Ep_T_nren.ToString("N2") & " kWh/m²anno"
            End If


            ' The transport rows come from dammiTrasportoCENED. A Nothing result leaves tras
            ' unset.
            Dim ListTrasporto As List(Of pfr) = dammiTrasportoCENED(pXmlCened)
            If Not IsNothing(ListTrasporto) Then
                If ListTrasporto.Count > 0 Then
                    risultato.tras = New List(Of TabellaImpiantiRiscJSON)
                    ' The tras list is created only when at least one entry exists, which the
                    ' second-row check below relies on.
                    risultato.tras.Add(New TabellaImpiantiRiscJSON("", "", 0, ListTrasporto(0).Tipo, ListTrasporto(0).Anno, "", ListTrasporto(0).Codice, "", (ListTrasporto(0).Potenza).ToString("N2"), True, True, False, ""))
                End If
                ' At most two transport entries are listed, and any entry after the second is
                ' ignored.
                If ListTrasporto.Count > 1 Then
                    risultato.tras.Add(New TabellaImpiantiRiscJSON("", "", 0, ListTrasporto(1).Tipo, ListTrasporto(1).Anno, "", ListTrasporto(1).Codice, "", (ListTrasporto(1).Potenza).ToString("N2"), True, True, False, ""))
                End If
            End If


            ' The lighting row uses the same conditions as the lighting energy figures above, so a
            ' lighting row appears only when those figures are present.
            If Not risultati_2013.E_Residenziale(True, ClGlobal.prog.Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX) AndAlso
                Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not risultati_2013.boolILLassente(ClGlobal.edificio, ClGlobal.prog) Then
                risultato.ill = New List(Of TabellaImpiantiRiscJSON)
                ' The installation year and cadastre code come from the project. The stored
                ' lighting power is divided by 1000 before formatting, so 2500 is shown as 2.50.
                risultato.ill.Add(New TabellaImpiantiRiscJSON("", "", 0, "Impianto di illuminazione", ClGlobal.prog.Ill_AnnoInstallazione, "", ClGlobal.prog.Ill_CodiceCatasto, "", (risultati_2013.PotIll / 1000).ToString("N2"), True, True, False, ""))
            End If
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                ' The ventilation row carries only the power, which is also divided by 1000, and
                ' it is created only when the building has ventilation.
                risultato.vent = New List(Of TabellaImpiantiRiscJSON)
                risultato.vent.Add(New TabellaImpiantiRiscJSON("", "", 0, "Ventilazione meccanica", "", "", "", "", (risultati_2013.PotVent / 1000).ToString("N2"), True, True, False, ""))
            End If

            ' The lists risc, raff, acs, fer, tras, ill and vent may each still be Nothing here.
            Return risultato
        End Function

    End Class


End Namespace
