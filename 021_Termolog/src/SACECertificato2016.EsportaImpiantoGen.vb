' Fills one SACE 2016 system record (building-plant system) from a single generator of a heating
' central, for a certificate export. The effective service (H, W, HW or C) is taken from the
' central, or forced to HW by the caller. That service chooses which calculation results, solar
' data and pump energies are copied. The record's FontiEnergeticheUtilizzate array is rebuilt from
' scratch on every call, with the primary energy carrier at index 0. Optional rows for a second
' carrier, photovoltaic, solar thermal and pump energy are appended one slot at a time. The
' caller's IDsistimp counter is used as the record ID and then advanced by one.
Imports Termolog.SACE2016
Imports Termolog.Certificazione.CertificazioneEnergetica
Imports Termolog.SACE2016.Cert2016Risposta
Imports Termolog.SACE2016.SegnatureFirma

Partial Public Class SACECertificato2016


#Region "Funzioni ausiliarie esportazione XML 2016"

    'Parametri in ingresso:
    'qgnouttot = sommatoria dell'output energetico
    'cen = centrale termica
    'ngen = numero del generatore
    'sisteimp = classe di interscambio dei dati con SACE
    ' IDsistimp = indice sistema impianto
    'In uscita compila la classe di interscambio dei dati con SACE
    Private Sub EsportaImpiantoGen(ByVal qgnouttot As Double, ByVal cen As cl_CentraleTermica, ByVal ngen As Integer _
                              , ByRef sisteimp As Cert2016CertificatoSistemaEdificioImpianto, ByRef IDsistimp As Integer, Optional ByVal forzaHW As Boolean = False)

        'Copia una CT nella classe di interscambio
        'Lo spirito della classe di interscambio è che contenga le informazioni minime per la scrittura della risposta
        On Error Resume Next


        ' Set up as 0 and never assigned again in this method, so any nonzero value can only come
        ' back through the VettoreEnergetico calls. It is later the multiplier for every appended
        ' row's EnergiaTermicaUtile. The method runs under On Error Resume Next, so a runtime
        ' error skips the failing statement and the export carries on with whatever fields were
        ' already set.
        Dim energiaEffettivamenteHaricevutoEdificio As Double = 0
        ' Holds the service's useful thermal energy as read back from the record after two-decimal
        ' formatting. It is passed to each VettoreEnergetico call so every carrier row is computed
        ' against the same figure.
        Dim energiaUtileicevutoEdificio As Double = 0
        ' Electric input of this generator for the chosen service, as returned by the
        ' CalcolaQgnIn_EL_* helpers. It is the numerator of the share used to split photovoltaic
        ' coverage.
        Dim energiaScambioPrimaFonte As Double = 0
        ' Total electric input for the service from CalcolaQgnINelTot. It is the denominator of
        ' that share, so a zero here makes the share NaN (0/0) or infinite.
        Dim fer As Double

        ' The service drives the whole Select below. When forzaHW is True it is replaced by HW
        ' whatever the central declares, so a central serving only W can be exported as a combined
        ' record.
        Dim servizioCentraleTermica As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = cen.Servizio
        If forzaHW Then servizioCentraleTermica = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

        ' All assignments below go into the caller's object, which is passed ByRef. Fields that no
        ' branch sets keep whatever values the object already held.
        With sisteimp
            ' The record ID is the caller's current counter; it is only advanced at the very end
            ' of the method.
            .IDSistemaEdificioImpianto = IDsistimp
            .IDCertificato = 0
            ' Description is the central name and the generator name separated by one space. The H
            ' and W standard-plant branches later overwrite it.
            .DescrizioneImpianto = cen.Nome & " " & cen.generatori_XML(ngen).NomeGeneratore
            ' A year of 0 means not entered and is replaced by the current year. For example, a
            ' generator with AnnoInstallazione 0 exported during 2024 reports 2024; any other
            ' value passes through unchanged.
            .AnnoInstallazione = IIf(cen.generatori_XML(ngen).AnnoInstallazione = 0, Now.Year, cen.generatori_XML(ngen).AnnoInstallazione)
            .AnnoInstallazioneSpecified = True

            ' Only the first Case whose value equals the service runs. A service outside H, W, HW
            ' and C fills no service fields and leaves FontiEnergeticheUtilizzate untouched, but
            ' the counter is still advanced.
            Select Case servizioCentraleTermica
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                    ' Stays Nothing when no zone has an active heating branch for this central.
                    ' Nothing is then passed to the winter emission and regulation helpers.
                    Dim ramp As Archivi.cl_Ramificazione_H = Nothing

                    'MSGIPOTESI: non è più ncessario prendere il primo generatore collegato ad una ramificazione ma è permesso associare a 
                    'sistema emissivo + sistema regolazione + sistema distribuzione Inv un SEI H almeno 1 GEN termico qualsiasi...(il primo se è 
                    'disponibile lo piglia senno guarda anche gli altri NO Split!)

                    Dim Zona As New Archivi.Edificio.clZonaRiscaldata_11300(prg, foldertemp)
                    ' Zones are visited in order and the first active heating branch attached to
                    ' this central's SI_H GUID is kept. One Zona object is reused and reloaded
                    ' from the database for each zone. gb_Zone is indexed from 1, hence nz + 1.
                    Dim nz As Integer
                    'ramificazioni
                    For nz = 0 To prg.IstanzaProprieta.gb_numZone - 1
                        Zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(nz + 1).id, True, False)
                        ' Only the first branch returned for a zone is taken; the inner loop exits
                        ' at once.
                        For Each r In Zona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(cen.GUID_SI_H)
                            ramp = r
                            Exit For
                        Next
                        ' Stops scanning zones once a branch has been found, so later zones are
                        ' never read from the database.
                        If ramp IsNot Nothing Then Exit For
                    Next

                    ' Service type 1 is written for heating-only records. W uses 3, C uses 2 and
                    ' HW uses 4.
                    .IDTipoServizio = 1


                    ' Maps the generator category to a SACE generation-system ID. If the category
                    ' matches no Case, IDSistemaDiGenerazione keeps its previous value but is
                    ' still flagged as specified just after.
                    Select Case cen.generatori_XML(ngen).categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.teleriscaldamento : .IDSistemaDiGenerazione = 25
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 19
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 19
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE : .IDSistemaDiGenerazione = 20
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO : .IDSistemaDiGenerazione = 21
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA : .IDSistemaDiGenerazione = 24


                    End Select
                    .IDSistemaDiGenerazioneSpecified = True
                    ' Two ways to fill the power. With a real heating plant, the generator's
                    ' nominal power is used. Without one, a standard plant is described and its
                    ' power is derived from the zones' design demand.
                    If Not prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        ' Adds to the existing Potenza rather than assigning it, so a record
                        ' reused by the caller accumulates power across calls. Pn is rounded to
                        ' two decimals before it is added.
                        .Potenza += Math.Round(cen.generatori_XML(ngen).Pn(), 2)
                        If Not intero Then
                            ' For a single unit (not intero) served by a centralised heating
                            ' plant, the total power is shared out by gross heated volume. For
                            ' example, 24 kW with building volume 1000 and unit volume 250 gives
                            ' 24/1000*250 = 6 kW.
                            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then .Potenza = .Potenza / ClGlobal.edificio.VolumeLordo_H_2013 * ui.VolumeLordo_H_2013
                        End If
                    Else
                        ' Without a heating plant, the record is labelled as a standard plant and
                        ' the generator name is dropped from the description.
                        .DescrizioneImpianto = "IMPIANTO STANDARD"
                        Dim pot As Double = 0
                        For nz = 0 To prg.IstanzaProprieta.gb_numZone - 1
                            ' Sums CalcolaFieDes for every zone of the project. The zones are read
                            ' by 1-based index, as in the branch search above.
                            pot += ctrZONA_Emissione_2013.CalcolaFieDes(ed, prg, Me.foldertemp, prg.IstanzaProprieta.gb_Zone(nz + 1).id)
                        Next
                        ' The zone sum is divided by 1000 and then assigned, not added. For
                        ' example, a sum of 4500 gives 4.5.
                        .Potenza = pot / 1000
                    End If
                    .PotenzaSpecified = True

                    ' Heating useful area is written both as the area and as the average area,
                    ' rounded to two decimals.
                    .SuperficieUtile = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileSpecified = True
                    .SuperficieUtileMedia = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileMediaSpecified = True

                    ' Heating CO2 index is taken directly from the project results.
                    .IndiceEmissioneCO2 = risultati.CO2_Generatori_H_2014
                    .IndiceEmissioneCO2Specified = True
                    ' Emission and regulation IDs come from the branch found above, which may be
                    ' Nothing. The distribution fields come from values already held by the class.
                    .IDSistemaDiEmissione = function_Emissione_Invernale(ramp, "")
                    .IDSistemaDiDistribuzione = IDSistemaDiDistribuzioneInvernale
                    .AltroSistemaDiDistribuzione = AltroSistemaDiDistribuzioneInvernale
                    .IDSistemaDiRegolazione = function_Regolazione_Invernale(ramp)

                    .IDSistemaDiEmissioneSpecified = True
                    .IDSistemaDiRegolazioneSpecified = True
                    .IDSistemaDiDistribuzioneSpecified = True


                    ' Seasonal efficiency is stored as a percentage with two decimals. For
                    ' example, Eta_g_H_tot 0.9234 becomes 92.34.
                    .EfficienzaMediaStagionale = Math.Round(100.0# * risultati.Eta_g_H_tot, 2)
                    .EfficienzaMediaStagionaleSpecified = True

                    ' Regional cadastre code of this generator; no default is applied when it is
                    ' empty.
                    .CodiceImpianto = cen.generatori_XML(ngen).CodiceCatastoRegionaleImpiantiTermici

                    ' The useful heat is formatted to two decimals with thousands grouping and
                    ' converted back on assignment. The effect is rounding to two decimals:
                    ' 12345.678 becomes 12345.68 under the same culture.
                    .EnergiaTermicaUtile = Format(CalcolaQgnoutH(cen, ngen, False), "#,##0.00")
                    .EnergiaTermicaUtileSpecified = True
                    ' Reads the rounded value back, so the carrier rows below use exactly what is
                    ' written in the record.
                    energiaUtileicevutoEdificio = .EnergiaTermicaUtile

                    ' This generator's electric input for heating. The flag passed says whether it
                    ' drives an electric pump.
                    energiaScambioPrimaFonte = CalcolaQgnIn_EL_H(cen, ngen, False, cen.generatori_XML(ngen).PompaElettrica)
                    fer = CalcolaQgnINelTot(servizioCentraleTermica)

                    ' Photovoltaic electricity covering heating, summed over the 12 months. It
                    ' stays 0 unless the building has PV panels and the results say PV is used.
                    Dim Qel_CopertoDaPhv_H As Double = 0
                    If ClGlobal.edificio.SolariFotovoltaici.Count > 0 Then
                        If risultati.boolUsoSolareFotovoltaico Then

                            Dim pFV As cl_SolareFotovoltaico = Nothing
                            Dim phvClasse13 As Archivi.Solare.clSolarePhv = Nothing
                            Dim ferPhv As Single

                            ' Looks up the PV panel data. Its output arguments are not read again
                            ' in this branch; the monthly coverage comes from the unit results.
                            Call RecuperaDatiPannelloSolareFotovoltaico_2013(ed, foldertemp, risultati, 0, ferPhv, pFV, phvClasse13)

                            ' With intero, every unit's coverage is summed. Otherwise only the
                            ' unit whose GUID matches ui is counted.
                            For Each unita In DettagliImpianto.UnitàImmobiliari
                                If Not intero And unita.GUID <> ui.GUID Then Continue For
                                For i = 0 To 11
                                    ' Each monthly value is divided by 3.6 before it is added.
                                    Qel_CopertoDaPhv_H += unita.outPhv_H_2013.Qel_CopertoDaPhv(i) / 3.6
                                Next
                            Next
                        End If
                    End If

                    'type="Cert2016EnergieUtilizzate"
                    .FontiEnergeticheUtilizzate = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate(0) {}
                    ' The carrier array is recreated with one element, so rows from earlier calls
                    ' on the same record are discarded. Slot 0 is always the primary carrier.
                    .FontiEnergeticheUtilizzate(0) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                    Dim pompeElettricheSTAGIONALIPerOutput As Double = 0

                    ' The PV share is this generator's fraction of the service's electric input
                    ' applied to the PV coverage. For example, coverage 300 with input 400 of 1000
                    ' gives 300*0.4 = 120.
                    If Qel_CopertoDaPhv_H > 0 Then
                        pompeElettricheSTAGIONALIPerOutput = Qel_CopertoDaPhv_H * (energiaScambioPrimaFonte / fer)
                        ' Only the 0/0 case (NaN) is reset to zero; a nonzero coverage divided by
                        ' a zero total yields Infinity, which is passed on.
                        If Double.IsNaN(pompeElettricheSTAGIONALIPerOutput) Then pompeElettricheSTAGIONALIPerOutput = 0
                    End If
                    ' Fills the primary carrier row at index 0, with the second-row flag False and
                    ' the PV share passed as-is.
                    VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(0), IDsistimp, 0, False, cen, pompeElettricheSTAGIONALIPerOutput, forzaHW)
                    ' ReDim Preserve to Count + 1 - 1 sets the upper bound to the old Count. Each
                    ' such call grows the array by exactly one slot while keeping existing rows,
                    ' so one element becomes two.
                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                    ' The bound is fixed when the loop starts, so only index 1 is visited. Index 0
                    ' is skipped because it was filled above.
                    For i = 0 To .FontiEnergeticheUtilizzate.Count - 1
                        If i = 0 Then Continue For 'Solo per emettitore portare la ripartizione del fabbisogno ACS e Riscaldamento
                        'SE sono nello schema riscaldamento
                        If Not .FontiEnergeticheUtilizzate(0).IDTipoFonteEnergetica = 2 And Not prg.EdificioNonDotatoDiImpianto_RISC_2013 Then 'Diverso scala non visibile da SACE
                            .FontiEnergeticheUtilizzate(i) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                            ' Second-row call: index i and flag True. The PV share is passed
                            ' multiplied by energiaEffettivamenteHaricevutoEdificio.
                            VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(i), IDsistimp, i, True, cen, pompeElettricheSTAGIONALIPerOutput * energiaEffettivamenteHaricevutoEdificio, forzaHW)

                        End If
                    Next
                    ' A PV row is added only when the building has PV panels, this generator is
                    ' not electric, and the results say PV is used.
                    If ClGlobal.edificio.SolariFotovoltaici.Count > 0 AndAlso Not cen.generatori_XML(ngen).GeneratoreElettrico Then
                        If risultati.boolUsoSolareFotovoltaico Then
                            ' Grows the array by one and fills the new last slot. Its
                            ' IDFontiEnergeticheUtilizzate is that slot's index; with two earlier
                            ' slots it becomes 2.
                            ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                            ' Heating PV carrier type is 10. The same kind of row uses 31 for W,
                            ' 44 for HW and 18 for C.
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 10
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                            ' PV energy is the PV share times the energy returned for the
                            ' building, rounded to four decimals. It is 0 whenever either factor
                            ' is 0.
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(pompeElettricheSTAGIONALIPerOutput * energiaEffettivamenteHaricevutoEdificio, 4)
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                        End If
                    End If

                    ' The solar thermal row depends on panels being present, on solar thermal
                    ' being in use, and on this being generator 0.
                    If ClGlobal.edificio.SolariTermici.Count > 0 Then
                        If risultati.boolUsoSolareTermico Then
                            ' Restricting this to generator 0 means a central with several
                            ' generators gets the solar thermal row once, on its first generator's
                            ' record.
                            If ngen = 0 Then
                                ' The lookup is keyed on the heating system GUID only, with an
                                ' empty water-system GUID; its results arrive in ST and
                                ' phtClasse13.
                                Dim ST As cl_SolareTermico = Nothing
                                Dim phtClasse13 As Archivi.Solare.clSolare = Nothing
                                Dim ferSolare As Single
                                '31 gennaio 2014 ATTENZIONE DISCORDANZA SPIRITO CONSENTENDochiede l'acs anche in riscaldamento!!!!
                                Call RecuperaDatiPannelloSolareTermico_2013(prg, ed, foldertemp, cen.GUID_SI_H, "", 0, ferSolare, ST, phtClasse13)

                                ' Requires the solar class data and the panel's heating-service
                                ' flag. AndAlso keeps ST from being read when phtClasse13 is
                                ' Nothing.
                                If Not IsNothing(phtClasse13) AndAlso ST.boolServoH Then
                                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 11
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                                    ' Solar thermal energy is the panel's total heating output,
                                    ' rounded to four decimals. Type 11 marks this heating solar
                                    ' thermal row.
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(phtClasse13.Q_sol_out_H_TOTALE, 4)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True

                                End If
                            End If
                        End If
                    End If

                    'è emettitore, la fonte rinnovabile, se presente, è dedicata solo all'acs nel caso AUL e all'acs+risc in questo caso

                    Dim pompeElettricheSTAGIONALI As Double = 0
                    ' Equals 1/3.6, so multiplying the pump energies matches the division by 3.6
                    ' used for the PV sums.
                    Dim pompefissaeElettrica As Double = 0.2777777777777777777777777777778
                    ' All centrals are scanned, but only this one (matching GUID) contributes, and
                    ' only when it serves heating alone. A central serving more than heating
                    ' leaves the sum at 0 and adds no pump row.
                    For Each cc As cl_CentraleTermica In DettagliImpianto.CentraliTermiche
                        If cc.Serve_SoloH AndAlso cc.GUID = cen.GUID Then
                            For i = 0 To 11
                                ' Reads the calculation generator at the same index ngen as the
                                ' XML generator, so both lists must be in the same order.
                                pompeElettricheSTAGIONALI += cc.generatori_CALCOLO(ngen).outH.Qos_POMPE(i) * pompefissaeElettrica
                            Next
                        End If
                    Next
                    ' A pump row is appended only for a positive total. It has type 1 plus a
                    ' free-text description, and all-renewable conversion factors.
                    If pompeElettricheSTAGIONALI > 0 Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).AltroFonteEnergeticaUtilizzata = "Energia estratta dalla pompa di calore"
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        ' Pump energy is the seasonal pump sum times the building energy from
                        ' VettoreEnergetico, rounded to four decimals.
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(pompeElettricheSTAGIONALI * energiaEffettivamenteHaricevutoEdificio, 4)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If


                ' Domestic hot water only. This branch mirrors the heating one, with W results,
                ' fixed emission, distribution and regulation IDs, and HaACS in place of the
                ' heating-plant check.
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

                    ' Service type 3. The specified flag for the generation system is set before
                    ' the category lookup below.
                    .IDTipoServizio = 3
                    .IDSistemaDiGenerazioneSpecified = True

                    ' Maps the category to W generation IDs. An unmatched category keeps the
                    ' previous ID while still being flagged as specified.
                    Select Case cen.generatori_XML(ngen).categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.teleriscaldamento : .IDSistemaDiGenerazione = 34
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 29
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 29
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE : .IDSistemaDiGenerazione = 30
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO : .IDSistemaDiGenerazione = 31
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA : .IDSistemaDiGenerazione = 33
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 35


                    End Select
                    ' With hot water present, the generator power is added and possibly
                    ' apportioned. Without it, the standard-plant power is derived from the zones'
                    ' CalcolaFieDes values, as in the heating branch.
                    If HaACS Then
                        .Potenza += Math.Round(cen.generatori_XML(ngen).Pn(), 2)
                        If Not intero Then
                            If ClGlobal.edificio.CENTRALIZZATO_ACS Then
                                ' Apportionment for a unit uses the heating gross volumes, applied
                                ' when hot water is centralised. For example, 30 kW with volumes
                                ' 1200 and 300 gives 7.5 kW.
                                .Potenza = (.Potenza / ClGlobal.edificio.VolumeLordo_H_2013) * ui.VolumeLordo_H_2013
                            End If
                        End If
                    Else
                        ' Standard-plant label, with power summed over all zones and divided by
                        ' 1000, as in the heating branch.
                        .DescrizioneImpianto = "IMPIANTO STANDARD"
                        Dim pot As Double = 0
                        For nz = 0 To prg.IstanzaProprieta.gb_numZone - 1
                            pot += ctrZONA_Emissione_2013.CalcolaFieDes(ed, prg, Me.foldertemp, prg.IstanzaProprieta.gb_Zone(nz + 1).id)
                        Next
                        .Potenza = pot / 1000
                    End If
                    ' Water records report the heating useful area (SNetta_H).
                    .SuperficieUtile = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileSpecified = True
                    .SuperficieUtileMedia = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileMediaSpecified = True
                    .PotenzaSpecified = True

                    .IndiceEmissioneCO2 = risultati.CO2_Generatori_W_2014
                    .IndiceEmissioneCO2Specified = True
                    ' Emission, distribution and regulation are all fixed at ID 1 for hot water,
                    ' with no branch lookup.
                    .IDSistemaDiEmissione = 1
                    .IDSistemaDiDistribuzione = 1 'E' sempre presente sanitario
                    .IDSistemaDiRegolazione = 1
                    .IDSistemaDiEmissioneSpecified = True
                    .IDSistemaDiRegolazioneSpecified = True
                    .IDSistemaDiDistribuzioneSpecified = True

                    .EfficienzaMediaStagionale = Math.Round(100.0# * risultati.Eta_g_W_tot, 2)
                    .EfficienzaMediaStagionaleSpecified = True

                    .CodiceImpianto = cen.generatori_XML(ngen).CodiceCatastoRegionaleImpiantiTermici

                    ' Useful hot-water heat, rounded to two decimals through formatting and read
                    ' back right after, as in the heating branch.
                    .EnergiaTermicaUtile = Format(CalcolaQgnoutW(cen, ngen, False), "#,##0.00")
                    .EnergiaTermicaUtileSpecified = True
                    energiaUtileicevutoEdificio = .EnergiaTermicaUtile

                    ' The electric flag passed here is true for an electric generator or an
                    ' electric pump, unlike the heating branch, which checks only the pump.
                    energiaScambioPrimaFonte = CalcolaQgnIn_EL_W(cen, ngen, False, cen.generatori_XML(ngen).GeneratoreElettrico_o_PompaElettrica)
                    fer = CalcolaQgnINelTot(servizioCentraleTermica)

                    Dim Qel_CopertoDaPhv_W As Double = 0
                    ' Unlike the heating branch, the PV sum is not conditioned on the building's
                    ' PV panel count, only on the results' PV flag.
                    If risultati.boolUsoSolareFotovoltaico Then

                        Dim pFV As cl_SolareFotovoltaico = Nothing
                        Dim phvClasse13 As Archivi.Solare.clSolarePhv = Nothing
                        Dim ferPhv As Single

                        Call RecuperaDatiPannelloSolareFotovoltaico_2013(ed, foldertemp, risultati, 0, ferPhv, pFV, phvClasse13)

                        For Each unita In DettagliImpianto.UnitàImmobiliari
                            If Not intero And unita.GUID <> ui.GUID Then Continue For
                            For i = 0 To 11
                                ' Monthly W coverage of the selected units, each value divided by
                                ' 3.6.
                                Qel_CopertoDaPhv_W += unita.outPhv_W_2013.Qel_CopertoDaPhv(i) / 3.6
                            Next
                        Next

                    End If

                    'type="Cert2016EnergieUtilizzate"
                    .FontiEnergeticheUtilizzate = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate(0) {}
                    ' The array is recreated with a single primary slot, discarding any rows from
                    ' earlier calls.
                    .FontiEnergeticheUtilizzate(0) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                    Dim pompeElettricheSTAGIONALIPerOutput As Double = 0

                    ' Same share as in heating: W coverage times the generator's fraction of the W
                    ' electric input. NaN is reset to 0.
                    If Qel_CopertoDaPhv_W > 0 Then
                        pompeElettricheSTAGIONALIPerOutput = Qel_CopertoDaPhv_W * (energiaScambioPrimaFonte / fer)
                        If Double.IsNaN(pompeElettricheSTAGIONALIPerOutput) Then
                            pompeElettricheSTAGIONALIPerOutput = 0
                        End If
                    End If

                    ' Primary carrier at index 0 with the W PV share.
                    VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(0), IDsistimp, 0, False, cen, pompeElettricheSTAGIONALIPerOutput, forzaHW)
                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                    For i = 0 To .FontiEnergeticheUtilizzate.Count - 1
                        If i = 0 Then Continue For 'Solo per emettitore portare la ripartizione del fabbisogno ACS e Riscaldamento
                        'SE sono nello schema riscaldamento
                        If Not .FontiEnergeticheUtilizzate(0).IDTipoFonteEnergetica = 23 And HaACS Then 'Diverso scala non visibile da SACE
                            .FontiEnergeticheUtilizzate(i) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                            VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(i), IDsistimp, i, True, cen, pompeElettricheSTAGIONALIPerOutput * energiaEffettivamenteHaricevutoEdificio, forzaHW)

                        End If
                    Next
                    ' The PV row needs PV panels, a non-electric generator and PV in use; its type
                    ' is 31.
                    If ClGlobal.edificio.SolariFotovoltaici.Count > 0 AndAlso Not cen.generatori_XML(ngen).GeneratoreElettrico Then
                        If risultati.boolUsoSolareFotovoltaico Then
                            ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 31
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(pompeElettricheSTAGIONALIPerOutput * energiaEffettivamenteHaricevutoEdificio, 4)
                            .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                        End If
                    End If

                    ' Solar thermal is again limited to generator 0. The lookup is keyed on the
                    ' water system GUID with an empty heating GUID.
                    If ClGlobal.edificio.SolariTermici.Count > 0 Then
                        If risultati.boolUsoSolareTermico Then
                            If ngen = 0 Then
                                Dim ST As cl_SolareTermico = Nothing
                                Dim phtClasse13 As Archivi.Solare.clSolare = Nothing
                                Dim ferSolare As Single
                                Call RecuperaDatiPannelloSolareTermico_2013(prg, ed, foldertemp, "", cen.GUID_SI_W, 0, ferSolare, ST, phtClasse13)

                                ' Requires the solar class data and the panel's water-service
                                ' flag, and adds a type 32 row with the total water output.
                                If Not IsNothing(phtClasse13) AndAlso ST.boolServoW Then
                                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 32
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(phtClasse13.Q_sol_out_W_TOTALE, 4)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                                End If
                            End If

                        End If

                    End If

                    ' Seasonal pump energy for a central that serves only hot water. totrdccsc is
                    ' only allocated here and is not filled in this branch.
                    Dim pompeElettricheACS As Double = 0
                    ' Also 1/3.6, written with fewer digits than in the other branches.
                    Dim pompefissaeElettrica As Double = 0.2777777777777778
                    Dim totrdccsc(11) As Double 'Vettore dove ci stanno i valori dell'energia elettrica richiesta per le pompe
                    For Each cc As cl_CentraleTermica In DettagliImpianto.CentraliTermiche
                        ' Only this central, and only when it serves hot water alone, contributes
                        ' its W pump energy over the 12 months.
                        If cc.Serve_SoloW AndAlso cc.GUID = cen.GUID Then
                            For i = 0 To 11
                                pompeElettricheACS += cc.generatori_CALCOLO(ngen).outW.Qos_POMPE(i) * pompefissaeElettrica
                            Next
                        End If
                    Next
                    ' A positive pump total adds a type 1 row whose energy is the total times the
                    ' building energy, rounded to four decimals.
                    If pompeElettricheACS > 0 Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).AltroFonteEnergeticaUtilizzata = "Energia estratta dalla pompa di calore"
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(pompeElettricheACS * energiaEffettivamenteHaricevutoEdificio, 4)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If


                ' Combined heating and hot water, also reached through forzaHW. Power, CO2,
                ' efficiency, PV and solar values merge the H and W results.
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                    ' Service type 4. There is no standard-plant branch, so the power always comes
                    ' from the generator.
                    .IDTipoServizio = 4
                    Select Case cen.generatori_XML(ngen).categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.teleriscaldamento : .IDSistemaDiGenerazione = 41
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 35
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 36
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE : .IDSistemaDiGenerazione = 37
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO : .IDSistemaDiGenerazione = 38
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA : .IDSistemaDiGenerazione = 40
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA_INTEGRATIVO : .IDSistemaDiGenerazione = 1


                    End Select
                    .IDSistemaDiGenerazioneSpecified = True
                    ' Adds the rounded nominal power. For a unit in a building with centralised
                    ' heating, it is apportioned by heating gross volume.
                    .Potenza += Math.Round(cen.generatori_XML(ngen).Pn(), 2)
                    If Not intero Then
                        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                            .Potenza = (.Potenza / ClGlobal.edificio.VolumeLordo_H_2013) * ui.VolumeLordo_H_2013
                        End If
                    End If
                    .PotenzaSpecified = True

                    .SuperficieUtile = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileSpecified = True
                    .SuperficieUtileMedia = Math.Round(risultati.SNetta_H, 2)
                    .SuperficieUtileMediaSpecified = True

                    ' CO2 index is the sum of the heating and water generator indexes.
                    .IndiceEmissioneCO2 = risultati.CO2_Generatori_H_2014 + risultati.CO2_Generatori_W_2014
                    .IndiceEmissioneCO2Specified = True
                    .IDSistemaDiEmissione = 1
                    .IDSistemaDiDistribuzione = 1 'E' sempre presente sanitario
                    .IDSistemaDiRegolazione = 1
                    .IDSistemaDiEmissioneSpecified = True
                    .IDSistemaDiRegolazioneSpecified = True
                    .IDSistemaDiDistribuzioneSpecified = True
                    ' Efficiency is the combined ratio of the two Ep_invol values to the two
                    ' non-renewable primary energies. For example, (8000+2000)/(10000+2500) = 0.8.
                    ' A zero denominator yields NaN or Infinity, which the rounding just after
                    ' passes through.
                    Dim prdNUM As Double = ((risultati.Ep_invol_H + risultati.Ep_invol_W) / (risultati.Ep_H_nren + risultati.Ep_W_nren))

                    ' Stored as a percentage with two decimals, so 0.8 becomes 80.
                    .EfficienzaMediaStagionale = Math.Round(100.0# * prdNUM, 2)
                    .EfficienzaMediaStagionaleSpecified = True

                    .CodiceImpianto = cen.generatori_XML(ngen).CodiceCatastoRegionaleImpiantiTermici
                    ' A W-only generator forced into HW takes its heat and electric input from the
                    ' W calculations, with the W total as the denominator. Every other case uses
                    ' the H calculations, with the HW total.
                    If cen.generatori_XML(ngen).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso forzaHW Then

                        .EnergiaTermicaUtile = Format(CalcolaQgnoutW(cen, ngen, False), "#,##0.00")
                        energiaScambioPrimaFonte = CalcolaQgnIn_EL_W(cen, ngen, False, cen.generatori_XML(ngen).PompaElettrica)
                        fer = CalcolaQgnINelTot(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
                    Else
                        ' Heat from CalcolaQgnoutH, electric input from CalcolaQgnIn_EL_H, and the
                        ' denominator from CalcolaQgnINelTot for HW.
                        .EnergiaTermicaUtile = Format(CalcolaQgnoutH(cen, ngen, False), "#,##0.00")
                        energiaScambioPrimaFonte = CalcolaQgnIn_EL_H(cen, ngen, False, cen.generatori_XML(ngen).PompaElettrica)
                        fer = CalcolaQgnINelTot(servizioCentraleTermica)

                    End If

                    .EnergiaTermicaUtileSpecified = True
                    energiaUtileicevutoEdificio = .EnergiaTermicaUtile


                    ' Reset to a single slot before the PV sum; slot 0 is filled just before
                    ' VettoreEnergetico.
                    .FontiEnergeticheUtilizzate = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate(0) {}

                    ' Both the H and W monthly PV coverages of the selected units are added, each
                    ' divided by 3.6, whenever the results say PV is used.
                    Dim Qel_CopertoDaPhv_HW As Double = 0
                    If risultati.boolUsoSolareFotovoltaico Then

                        Dim pFV As cl_SolareFotovoltaico = Nothing
                        Dim phvClasse13 As Archivi.Solare.clSolarePhv = Nothing
                        Dim ferPhv As Single

                        Call RecuperaDatiPannelloSolareFotovoltaico_2013(ed, foldertemp, risultati, 0, ferPhv, pFV, phvClasse13)

                        For Each unita In DettagliImpianto.UnitàImmobiliari
                            If Not intero And unita.GUID <> ui.GUID Then Continue For
                            For i = 0 To 11
                                Qel_CopertoDaPhv_HW += unita.outPhv_H_2013.Qel_CopertoDaPhv(i) / 3.6
                                Qel_CopertoDaPhv_HW += unita.outPhv_W_2013.Qel_CopertoDaPhv(i) / 3.6
                            Next
                        Next
                    End If

                    'type="Cert2016EnergieUtilizzate"

                    'è emettitore, la fonte rinnovabile, se presente, è dedicata solo all'acs nel caso AUL e all'acs+risc in questo caso

                    .FontiEnergeticheUtilizzate(0) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                    ' The PV share for HW, computed as in the other branches; the NaN case is
                    ' reset to 0.
                    Dim percuo As Double = 0
                    If Qel_CopertoDaPhv_HW > 0 Then
                        percuo = Qel_CopertoDaPhv_HW * (energiaScambioPrimaFonte / fer)
                        If Double.IsNaN(percuo) Then percuo = 0

                    End If
                    ' Primary carrier row at index 0, with the HW PV share.
                    VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(0), IDsistimp, 0, False, cen, percuo, forzaHW)

                    ' Grows the array to two slots, ready for the optional second carrier.
                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)

                    For i = 0 To .FontiEnergeticheUtilizzate.Count - 1
                        If i = 0 Then Continue For
                        ' The second row is written when the primary type is not 36 and the
                        ' building has a heating plant; otherwise slot 1 stays Nothing.
                        If Not .FontiEnergeticheUtilizzate(0).IDTipoFonteEnergetica = 36 And Not prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
                            .FontiEnergeticheUtilizzate(i) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                            VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(i), IDsistimp, i, True, cen, percuo * energiaEffettivamenteHaricevutoEdificio, forzaHW)

                        End If
                    Next

                    ' The PV row depends only on the results' PV flag, with no panel count or
                    ' electric-generator check. Its type is 44.
                    If risultati.boolUsoSolareFotovoltaico Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 44
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        ' PV share times the building energy, rounded to four decimals.
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(percuo * energiaEffettivamenteHaricevutoEdificio, 4)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If


                    If ClGlobal.edificio.SolariTermici.Count > 0 Then
                        If risultati.boolUsoSolareTermico Then
                            ' Solar thermal is limited to generator 0, as in the other branches.
                            If ngen = 0 Then

                                Dim ST As cl_SolareTermico = Nothing
                                Dim phtClasse13 As Archivi.Solare.clSolare = Nothing
                                Dim ferSolare As Single
                                ' The lookup passes both the heating and water system GUIDs.
                                Call RecuperaDatiPannelloSolareTermico_2013(prg, ed, foldertemp, cen.GUID_SI_H, cen.GUID_SI_W, 0, ferSolare, ST, phtClasse13)
                                ' Only the class data is checked; no heating or water service flag
                                ' is required for HW.
                                If Not IsNothing(phtClasse13) Then
                                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 45
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                                    ' Energy is the sum of the heating and water solar outputs.
                                    ' Type 45 marks the combined solar thermal row.
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(phtClasse13.Q_sol_out_H_TOTALE + phtClasse13.Q_sol_out_W_TOTALE, 4)
                                    .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                                End If
                            End If

                        End If

                    End If

                    ' Pump energies for this central, with the H pumps collected when it serves
                    ' heating and the W pumps when it serves water. Each is scaled by 1/3.6.
                    Dim qua_elettric_pompeACSINVERNO As Double = 0
                    Dim qua_elettric_pompeHSTAGIONALI As Double = 0
                    Dim pompefissaeElettrica As Double = 0.2777777777777777777777777777778
                    Dim totrdccsc As Double() = {} 'Vettore dove ci stanno i valori dell'energia elettrica richiesta per le pompe e non distribuita dalle solari
                    ReDim totrdccsc(11)

                    ' The H pump loop requires Serve_H and a matching GUID, and adds this
                    ' generator's 12 monthly heating pump values.
                    For Each cc As cl_CentraleTermica In DettagliImpianto.CentraliTermiche
                        If cc.Serve_H AndAlso cc.GUID = cen.GUID Then
                            For i = 0 To 11
                                qua_elettric_pompeACSINVERNO += cc.generatori_CALCOLO(ngen).outH.Qos_POMPE(i) * pompefissaeElettrica
                            Next
                        End If
                    Next
                    ' The W pump loop requires Serve_W and the same GUID match, and adds the 12
                    ' monthly water pump values.
                    For Each cc As cl_CentraleTermica In DettagliImpianto.CentraliTermiche
                        If cc.Serve_W AndAlso cc.GUID = cen.GUID Then
                            For i = 0 To 11
                                qua_elettric_pompeHSTAGIONALI += cc.generatori_CALCOLO(ngen).outW.Qos_POMPE(i) * pompefissaeElettrica
                            Next
                        End If
                    Next
                    ' One pump row covers both services; it is added only if their sum is
                    ' positive.
                    If qua_elettric_pompeACSINVERNO + qua_elettric_pompeHSTAGIONALI > 0 Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).AltroFonteEnergeticaUtilizzata = "Energia estratta dalla pompa di calore"
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        ' The combined pump energy is multiplied by the building energy and
                        ' rounded to four decimals. For example, with sums 90 and 36 and a factor
                        ' of 1, it is 126.
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round((qua_elettric_pompeACSINVERNO + qua_elettric_pompeHSTAGIONALI) * energiaEffettivamenteHaricevutoEdificio, 4)


                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If

                ' Cooling. The branch search and record fields mirror the heating branch, using
                ' cooling data, SI_C, SNetta_C and cooling volumes.
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                    'a chi va la pendenza percentuale....
                    Dim ramp As Archivi.cl_Ramificazione_C = Nothing

                    'MSGIPOTESI: non è più ncessario prendere il primo generatore collegato ad una ramificazione ma è permesso associare a 
                    'sistema emissivo+regolazione+distribuzione un SEI C almeno 1 GEN termico qualsiasi...(il primo se è disponibile lo piglia senno 
                    'guarda anche gli altri (NO Split!)

                    Dim Zona As New Archivi.Edificio.clZonaRiscaldata_11300(prg, foldertemp)
                    ' Scans the zones in order and keeps the first active cooling branch of this
                    ' central's SI_C GUID. Zone lookup is 1-based and the Zona object is reused.
                    Dim nz As Integer
                    'ramificazioni
                    For nz = 0 To prg.IstanzaProprieta.gb_numZone - 1
                        Zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(nz + 1).id, True, False)
                        ' Only the first cooling branch of a zone is taken. Later zones are
                        ' skipped once one is found.
                        For Each r In Zona.Get_Ramificazioni_C_Attive_Di_Un_SI_C(cen.GUID_SI_C)
                            ramp = r
                            Exit For
                        Next
                        If ramp IsNot Nothing Then Exit For
                    Next


                    ' Service type 2. Only three generator categories are mapped; any other keeps
                    ' the previous generation ID.
                    .IDTipoServizio = 2

                    Select Case cen.generatori_XML(ngen).categoria
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE : .IDSistemaDiGenerazione = 1
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE : .IDSistemaDiGenerazione = 26
                        Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO : .IDSistemaDiGenerazione = 26

                    End Select
                    .IDSistemaDiGenerazioneSpecified = True
                    ' Without a heating plant, only the description becomes standard; the power
                    ' below still comes from the generator.
                    If prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        .DescrizioneImpianto = "IMPIANTO STANDARD"
                    End If
                    ' Adds the generator power, then apportions it by cooling gross volume for a
                    ' unit when cooling is centralised. For example, 12 kW with volumes 800 and
                    ' 200 gives 3 kW.
                    .Potenza += Math.Round(cen.generatori_XML(ngen).Pn(), 2)
                    If Not intero Then
                        If ClGlobal.edificio.CENTRALIZZATO_Raffrescamento Then
                            .Potenza = (.Potenza / ClGlobal.edificio.VolumeLordo_C_2013) * ui.VolumeLordo_C_2013
                        End If
                    End If
                    .PotenzaSpecified = True

                    ' Cooling records report the cooling useful area as both area and average
                    ' area.
                    .SuperficieUtile = Math.Round(risultati.SNetta_C, 2)
                    .SuperficieUtileSpecified = True
                    .SuperficieUtileMedia = Math.Round(risultati.SNetta_C, 2)
                    .SuperficieUtileMediaSpecified = True

                    .IndiceEmissioneCO2 = risultati.CO2_Generatori_C_2014
                    .IndiceEmissioneCO2Specified = True
                    ' Emission and regulation come from the summer helpers using the branch found
                    ' above, which may be Nothing. Distribution is fixed at 1.
                    .IDSistemaDiEmissione = function_Emissione_Estivo(ramp)
                    .IDSistemaDiDistribuzione = 1
                    .IDSistemaDiRegolazione = function_Regolazione_Estiva(ramp)
                    .IDSistemaDiEmissioneSpecified = True
                    .IDSistemaDiRegolazioneSpecified = True
                    .IDSistemaDiDistribuzioneSpecified = True


                    .EfficienzaMediaStagionale = Math.Round(100.0# * risultati.Eta_g_C_tot, 2)
                    .EfficienzaMediaStagionaleSpecified = True

                    .CodiceImpianto = cen.generatori_XML(ngen).CodiceCatastoRegionaleImpiantiTermici

                    ' Useful cooling energy, rounded to two decimals through formatting and read
                    ' back right after.
                    .EnergiaTermicaUtile = Format(CalcolaQgnoutC(cen, ngen, False), "#,##0.00")
                    .EnergiaTermicaUtileSpecified = True
                    energiaUtileicevutoEdificio = .EnergiaTermicaUtile

                    ' Cooling electric input of this generator, based on the electric-pump flag.
                    ' The total for the service is taken right after.
                    energiaScambioPrimaFonte = CalcolaQgnIn_EL_C(cen, ngen, False, cen.generatori_XML(ngen).PompaElettrica)

                    fer = CalcolaQgnINelTot(servizioCentraleTermica)
                    ' Cooling PV coverage of the selected units over 12 months, each value divided
                    ' by 3.6, counted only when PV is used.
                    Dim Qel_CopertoDaPhv_C As Double = 0
                    If risultati.boolUsoSolareFotovoltaico Then

                        Dim pFV As cl_SolareFotovoltaico = Nothing
                        Dim phvClasse13 As Archivi.Solare.clSolarePhv = Nothing
                        Dim ferPhv As Single

                        Call RecuperaDatiPannelloSolareFotovoltaico_2013(ed, foldertemp, risultati, 0, ferPhv, pFV, phvClasse13)

                        For Each unita In DettagliImpianto.UnitàImmobiliari
                            If Not intero And unita.GUID <> ui.GUID Then Continue For
                            For i = 0 To 11
                                Qel_CopertoDaPhv_C += unita.outPhv_C_2013.Qel_CopertoDaPhv(i) / 3.6
                            Next
                        Next
                    End If
                    'type="Cert2016EnergieUtilizzate"
                    .FontiEnergeticheUtilizzate = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate(0) {}
                    ' The array is reset to a single primary slot.
                    .FontiEnergeticheUtilizzate(0) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                    Dim totrectutilizzataPerDistribuzioneSolarePerOutput As Double = 0
                    ' The cooling PV share, computed as the coverage times the generator's input
                    ' fraction, with NaN reset to 0.
                    If Qel_CopertoDaPhv_C > 0 Then
                        totrectutilizzataPerDistribuzioneSolarePerOutput = Qel_CopertoDaPhv_C * (energiaScambioPrimaFonte / fer)
                        If Double.IsNaN(totrectutilizzataPerDistribuzioneSolarePerOutput) Then totrectutilizzataPerDistribuzioneSolarePerOutput = 0

                    End If
                    ' Primary carrier at index 0 with the cooling PV share, before the array is
                    ' grown to two slots.
                    VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(0), IDsistimp, 0, False, cen, totrectutilizzataPerDistribuzioneSolarePerOutput, forzaHW)
                    ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                    For i = 0 To .FontiEnergeticheUtilizzate.Count - 1
                        If i = 0 Then Continue For
                        ' The second row is written when the primary type is not 15 and the
                        ' building has cooling; otherwise slot 1 stays Nothing.
                        If Not .FontiEnergeticheUtilizzate(0).IDTipoFonteEnergetica = 15 And HaRAFF Then
                            .FontiEnergeticheUtilizzate(i) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()

                            VettoreEnergetico(energiaUtileicevutoEdificio, energiaEffettivamenteHaricevutoEdificio, cen.generatori_XML(ngen), .FontiEnergeticheUtilizzate(i), IDsistimp, i, True, cen, totrectutilizzataPerDistribuzioneSolarePerOutput * energiaEffettivamenteHaricevutoEdificio, forzaHW)

                        End If
                    Next

                    ' The PV row depends only on the results' PV flag; its type is 18.
                    If risultati.boolUsoSolareFotovoltaico Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 18
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(totrectutilizzataPerDistribuzioneSolarePerOutput * energiaEffettivamenteHaricevutoEdificio, 4)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If

                    'Energia pompe Raff
                    Dim tpompa2016 As Double = 0.2777777777777778
                    ' Cooling pump energy is taken from the primary-energy grid helper instead of
                    ' looping over this central's generators. The helper fills the 12 monthly
                    ' values of service C, using the 1/3.6 factor.
                    Dim pompastagionale2016 As Double = 0

                    Dim totrdccsc As Double() = {} 'Vettore dove ci stanno i valori dell'energia elettrica richiesta per le pompe e non distribuita dalle solari
                    ReDim totrdccsc(11)

                    ' The helper writes into the freshly sized 12-element array. Any month it
                    ' leaves untouched stays 0.
                    clGriglia_EnergiaPrimaria.SettaValoreOutput_PerServizio(DettagliImpianto, tpompa2016, totrdccsc, clGriglia_EnergiaPrimaria.E_TABELLA.Producibilita_InSitu_PerServizio_Pompe, clDati.E_SINGOLO_SERVIZIO.C)
                    ' Adds the 12 monthly values into one seasonal total.
                    For i = 0 To 11
                        pompastagionale2016 += totrdccsc(i)

                    Next

                    ' A positive total adds a type 1 pump row, with the energy equal to the total
                    ' times the building energy, rounded to four decimals.
                    If pompastagionale2016 > 0 Then
                        ReDim Preserve sisteimp.FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count + 1 - 1)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1) = New Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDFontiEnergeticheUtilizzate = .FontiEnergeticheUtilizzate.Count - 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).IDTipoFonteEnergetica = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).AltroFonteEnergeticaUtilizzata = "Energia estratta dalla pompa di calore"
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRen = 1
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnen = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaRnenSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotale = 1 'Espresso in kWh
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneEnergiaPrimariaTotaleSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettore = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneVettoreSpecified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2 = 0
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).FattoreConversioneCO2Specified = True
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtile = Math.Round(pompastagionale2016 * energiaEffettivamenteHaricevutoEdificio, 4)
                        .FontiEnergeticheUtilizzate(.FontiEnergeticheUtilizzate.Count - 1).EnergiaTermicaUtileSpecified = True
                    End If
            End Select
        End With
        ' Runs after any branch, or none, so the caller's counter moves on by exactly one for each
        ' exported generator, and the next record gets the next ID.
        IDsistimp += 1
    End Sub

#End Region

End Class
