' Turns one thermal central and its calculated results into one entry of the impianti array of an
' APEV5 calculation-data document. After checking the central against the building flags and the
' selected system lists, it allocates slot i and then handles heating, hot water and cooling in
' that order. Each service builds a zone list, appends a distribution circuit, fills monthly and
' annual demand from the matching calculated generators, and adds its electric auxiliaries into
' one monthly object that all three share. Heating is written to service slot 0 and the other
' services are appended after it. Ventilation, solar thermal and storage data follow, and i is
' advanced so the next call writes the next slot.
Imports System.Math
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.Solare
Imports STRUMENTI
Imports Newtonsoft.Json

Partial Public Class EstesoV5

#Region "Impianto"

#Region "estrapolazione elementi datidicalcolo"

    ''' <summary>
    ''' Estrapolazione della sezione &lt;impianti&gt;
    ''' </summary>
    ''' <param name="cen">centrale termica oggetto dell'estrazione</param>
    ''' <param name="listaSI_C">Lista dei sistemi impiantistici</param>
    ''' <param name="i">Indice dell'impianto nella sezione &lt;impianti&gt;</param>
    ''' <param name="zona">zona oggetto dell'estrazione</param>
    ''' <remarks></remarks>
    Private Sub impianti(ByVal cen As cl_CentraleTermica, ByRef listaSI_H As List(Of String), ByVal listaSI_W As List(Of String), ByVal listaSI_C As List(Of String), ByRef daticalcolo As APEV5.documentoDatiCalcolo, ByRef i As Integer, ByVal zona As clZonaRiscaldata_11300, Optional ByVal assente As Boolean = False)

        ' With On Error Resume Next a failing statement, such as one that dereferences a Find
        ' result that came back Nothing, is skipped and the next statement runs, so the entry can
        ' be left partly filled while i is still incremented at the end.
        On Error Resume Next

        'se l'edificio è non dotato di impianto non esporto il sottosistema centrale termica
        Dim jk As Integer = 0
        Dim j As Integer
        ' Unless assente is set, a central that serves a service the building is marked as lacking
        ' produces no entry; leaving here keeps i unchanged and allocates no slot.
        If Not assente Then
            If cen.Serve_H AndAlso prg.EdificioNonDotatoDiImpianto_RISC_2013 Then Exit Sub
            If cen.Serve_C AndAlso prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then Exit Sub
            If cen.Serve_SoloW AndAlso prg.EdificioNonDotatoDiImpianto_ACS_2013 Then Exit Sub
        End If

        'se il sistema impiantistico non è stato selezionato o non è definito esporto, altrimenti no
        If cen.Serve_H And Not prg.EdificioNonDotatoDiImpianto_RISC_2013 And Not listaSI_H.Contains(cen.GUID_SI_H) Then Exit Sub
        ' As with heating, the hot water selection check is waived when the building is marked as
        ' lacking hot water.
        If cen.Serve_W And Not prg.EdificioNonDotatoDiImpianto_ACS_2013 And Not listaSI_W.Contains(cen.GUID_SI_W) Then Exit Sub
        ' Cooling is filtered by listaSI_C with no such waiver, so an unselected cooling system
        ' drops the whole central, heating and hot water included.
        If cen.Serve_C And Not listaSI_C.Contains(cen.GUID_SI_C) Then Exit Sub

        ' ReDim Preserve sizes the array to i + 1 elements and keeps the earlier entries; slot i
        ' is then replaced by a fresh entry that the rest of the method fills.
        ReDim Preserve daticalcolo.impianti(i)
        daticalcolo.impianti(i) = New APEV5.documentoDatiCalcoloImpianto

        'descrizione
        daticalcolo.impianti(i).descrizione = cen.Nome

        'impianto
        If Not assente Then
            ' Generation data is written only for a present system; an absent one still gets its
            ' description, service and ventilation data.
            Generazione(cen, i, daticalcolo.impianti)
        End If

        ' uta receives ed, which is not among the parameters, together with slot i.
        If cen.boolUTA Then
            Me.uta(ed, cen, i, daticalcolo.impianti)
        End If

        ' A new service object is created here, so Items and ventilation start as Nothing for this
        ' entry.
        daticalcolo.impianti(i).servizio = New APEV5.documentoDatiCalcoloImpiantoServizio

        'Riscaldamento
        If cen.Serve_H Then

            Dim H = New APEV5.documentoDatiCalcoloImpiantoServizioRiscaldamento
            Dim ramificazionePresente As Boolean = False
            ' jk is the running write position shared by all zones, so ids are added in zone order
            ' and jk ends at the list length; it is reset to 0 before the hot water and cooling
            ' lists.
            For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
                ' gb_Zone is read at j + 1, so its entries 1 through gb_numZone are visited; a
                ' zone whose GUIDUI_ZR differs from GUID is skipped unless interoEdificio is set.
                If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR <> GUID AndAlso Not interoEdificio Then Continue For
                ' The zona parameter is replaced here before each use, so the value passed by the
                ' caller is not what the service loops read.
                zona = GetZona(prg.IstanzaProprieta.gb_Zone(j + 1).id)

                ' A zone's GetCampoID id is added once per matching branch, so a zone with two
                ' branches on this heating system is listed twice.
                For Each ramificazione In zona.Ramificazioni_H
                    If ramificazione.GUID_SI = cen.GUID_SI_H Then
                        ReDim Preserve H.listaZone(jk)
                        H.listaZone(jk) = GetCampoID("H_" & zona.Descrizione)
                        jk = jk + 1
                        ramificazionePresente = True
                    End If

                Next
            Next
            ' impiantoSimulato is written only when at least one zone branch belongs to this
            ' system and the system is present; otherwise it is left unset.
            If ramificazionePresente And Not assente Then
                H.impiantoSimulato = ""
            End If


            If Not assente Then
                'IMPIANTO
                If daticalcolo.impianti(i).distribuzione Is Nothing Then
                    ' One circuit is appended to distribuzione, and the array is created when it
                    ' does not exist yet.
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(0)
                    daticalcolo.impianti(i).distribuzione(0) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                Else
                    Dim n = daticalcolo.impianti(i).distribuzione.Length
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(n)
                    daticalcolo.impianti(i).distribuzione(n) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                End If
                ' The heating circuit is always filled into element 0 of distribuzione, whereas
                ' hot water and cooling fill the element they have just appended.
                Select Case ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        'ESTRAZIONE IMPIANTO AERAULICO
                        DistribuzioneAria(ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).DistribuzioneAeraulica, i, daticalcolo.impianti(i).distribuzione(0), False)
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        'ESTRAZIONE IMPIANTO IDRONICO
                        DistribuzioneAcqua(cen.GUID_SI_H, ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).DistribuzioneIdronica, i, daticalcolo.impianti(i).distribuzione(0), False)
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        'estrazione sistema impiantistico di test
                        Dim test As New APEV5.typeCircuitoAeraulico
                        ' No distribution routine is called for a direct system; a placeholder air
                        ' circuit is built instead, with one channel, twelve monthly location
                        ' temperatures, twelve air temperatures, and empty annual and twelve
                        ' monthly result objects.
                        test.descrizione = "Sistema Impiantistico H diretto"
                        ReDim test.listaCanali(0)
                        test.listaCanali(0) = New APEV5.typeCircuitoAeraulicoCanale
                        ReDim test.listaCanali(0).temperatureUbicazione(11)
                        test.risultati = New APEV5.typeCircuitoAeraulicoRisultati
                        ReDim test.temperaturaAria(11)
                        test.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema
                        ReDim test.risultati.valoriMensili(11)
                        For k = 0 To 11
                            test.risultati.valoriMensili(k) = New APEV5.typeRisultatiSottosistema
                        Next
                        ' The second assignment replaces the freshly created circuit with the
                        ' placeholder.
                        daticalcolo.impianti(i).distribuzione(0).Item = New APEV5.typeCircuitoAeraulico
                        daticalcolo.impianti(i).distribuzione(0).Item = test
                End Select

            End If

            'dati generali
            H.fabbisogno = New APEV5.typeValoriMensiliAnnuale
            ' The twelve monthly slots start at zero so that the share of each generator can be
            ' added to them.
            ReDim H.fabbisogno.valoriMensili(11)
            'Ausiliario elettrico
            If Not assente Then
                ' Heating creates the auxiliaries object; hot water and cooling add their monthly
                ' values to it and recompute the annual totals from the months.
                daticalcolo.impianti(i).ausiliariElettrici = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettrici
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
                ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)
                For j = 0 To 11
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j) = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciMese
                Next
            End If

            ' Only the calculated central with the same GUID contributes; if none matches, the
            ' monthly demand and the generation auxiliaries stay zero and the annual demand is
            ' left unset.
            For clTER = 0 To risultati.CentraliTermiche_H.Count - 1
                If risultati.CentraliTermiche_H(clTER).GUID = cen.GUID Then
                    Dim annuale As Double = 0
                    For k0 = 0 To risultati.CentraliTermiche_H(clTER).generatori_CALCOLO.Count - 1
                        Dim generatoreCalcolo As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_H(clTER).generatori_CALCOLO(k0)
                        annuale = annuale + generatoreCalcolo.outH.Qgn_out_Stagionale

                        ' Each generator's monthly output and auxiliary energy are divided by 3.6
                        ' and rounded before being added, demand to 4 decimals and auxiliaries to
                        ' 2: a monthly output of 36 adds 10 to that month.
                        For j = 0 To 11
                            If Not assente Then
                                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione += GetCampoRound(risultati.CentraliTermiche_H(clTER).generatori_CALCOLO(k0).outH.Qaux_gn(j) / 3.6, 2)
                            End If
                            H.fabbisogno.valoriMensili(j) += GetCampoRound(risultati.CentraliTermiche_H(clTER).generatori_CALCOLO(k0).outH.Qgn_out(j) / 3.6, 4)
                        Next

                    Next
                    ' The annual demand comes from the summed seasonal outputs, not from the
                    ' rounded months, so the two can differ in the last digits; seasonal outputs
                    ' of 100 and 80 give 180 / 3.6 = 50.
                    H.fabbisogno.valoreAnnuale = GetCampoRound(annuale / 3.6, 4)
                End If
            Next

            If Not assente Then


                ' Distribution auxiliaries come from the system found in DettagliImpianto, not
                ' from the one in ed that was used for the circuit.
                Dim sistImpCalc = DettagliImpianto.SistemiImpiantistici_H.Find(cen.GUID_SI_H)

                For j = 0 To 11
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione += GetCampoRound(sistImpCalc.outDISIdro.Qaux_d(j) / 3.6, 2)

                    ' Emission auxiliaries add up every branch in listaramH, with no filter on
                    ' this central's system.
                    For Each ramificazione In listaramH
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).emissione += GetCampoRound(ramificazione.outEMI.Qaux_e(j) / 3.6, 2)
                    Next

                    For Each xuTA As cl_UTA In DettagliImpianto.UTA
                        ' Fan energy, supply plus return, is taken from each unit whose heating
                        ' system is in listaSI_H, and it is divided by 3.6 without rounding.
                        If listaSI_H.Contains(xuTA.GUID_SI_H) Then daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).uta += (xuTA.OUT_H.Qve_el_Mandata(j) + xuTA.OUT_H.Qve_el_Ripresa(j)) / 3.6
                    Next

                    ' valoriAnnuali was just created, so after the twelve months each annual field
                    ' equals the sum of its monthly values.
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).emissione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).uta

                Next
            End If

            'assegnazione
            If daticalcolo.impianti(i).servizio.Items Is Nothing OrElse daticalcolo.impianti(i).servizio.Items.Length = 0 Then
                ' Heating always takes service slot 0, and hot water and cooling are appended
                ' after it.
                ReDim daticalcolo.impianti(i).servizio.Items(0)
            End If
            daticalcolo.impianti(i).servizio.Items(0) = H

        End If

        'ACS
        jk = 0

        ' Hot water is exported when the building has it, or whenever assente is set, whatever
        ' that flag says.
        If (cen.Serve_W And Not prg.EdificioNonDotatoDiImpianto_ACS_2013) Or (cen.Serve_W And assente) Then
            Dim W = New APEV5.documentoDatiCalcoloImpiantoServizioAcs
            Dim ramificazionePresente As Boolean = False
            ' This is the same zone scan as for heating, matching hot water branches against
            ' GUID_SI_W and prefixing the ids with W_.
            For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
                If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR <> GUID AndAlso Not interoEdificio Then Continue For
                zona = GetZona(prg.IstanzaProprieta.gb_Zone(j + 1).id)

                For Each ramificazione In zona.Ramificazioni_W
                    If ramificazione.GUID_SI = cen.GUID_SI_W Then
                        ReDim Preserve W.listaZone(jk)
                        W.listaZone(jk) = GetCampoID("W_" & zona.Descrizione)
                        jk = jk + 1
                        ramificazionePresente = True
                    End If
                Next
            Next
            If ramificazionePresente And Not assente Then
                W.impiantoSimulato = ""
            End If


            If Not assente Then
                'IMPIANTO

                If daticalcolo.impianti(i).distribuzione Is Nothing Then
                    ' The hot water circuit goes into the element just created, whether that
                    ' element is the first one or an appended one.
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(0)
                    daticalcolo.impianti(i).distribuzione(0) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                    'Impianto
                    DistribuzioneACS(ed.SistemiImpiantistici_W.Find(cen.GUID_SI_W), i, daticalcolo.impianti(i).distribuzione(0))
                Else
                    Dim n = daticalcolo.impianti(i).distribuzione.Length
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(n)
                    daticalcolo.impianti(i).distribuzione(n) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                    'Impianto
                    DistribuzioneACS(ed.SistemiImpiantistici_W.Find(cen.GUID_SI_W), i, daticalcolo.impianti(i).distribuzione(n))
                End If

            End If

            W.fabbisogno = New APEV5.typeValoriMensiliAnnuale
            ReDim W.fabbisogno.valoriMensili(11)

            'Ausiliario elettrico
            If Not assente Then
                ' The object is created only when heating has not already created it, so the
                ' heating monthly auxiliaries are kept and hot water adds to them.
                If daticalcolo.impianti(i).ausiliariElettrici Is Nothing Then
                    daticalcolo.impianti(i).ausiliariElettrici = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettrici
                    ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)
                    For j = 0 To 11
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j) = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciMese
                    Next
                End If
                ' The annual totals are reset and rebuilt below from the months, which already
                ' hold any heating share: with 2 per month of heating generation the total is 24,
                ' and adding 1 per month for hot water makes each month 3 and the rebuilt total
                ' 36, not 24 + 36.
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            End If

            ' Same generator loop and rounding as for heating, reading outW instead of outH.
            For clTER = 0 To risultati.CentraliTermiche_W.Count - 1
                If risultati.CentraliTermiche_W(clTER).GUID = cen.GUID Then
                    Dim annuale As Double = 0
                    For k0 = 0 To risultati.CentraliTermiche_W(clTER).generatori_CALCOLO.Count - 1
                        Dim generatoreCalcolo As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_W(clTER).generatori_CALCOLO(k0)
                        annuale = annuale + generatoreCalcolo.outW.Qgn_out_Stagionale

                        For j = 0 To 11
                            If Not assente Then
                                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione += GetCampoRound(risultati.CentraliTermiche_W(clTER).generatori_CALCOLO(k0).outW.Qaux_gn(j) / 3.6, 2)
                            End If
                            W.fabbisogno.valoriMensili(j) += GetCampoRound(risultati.CentraliTermiche_W(clTER).generatori_CALCOLO(k0).outW.Qgn_out(j) / 3.6, 4)
                        Next

                    Next
                    W.fabbisogno.valoreAnnuale = GetCampoRound(annuale / 3.6, 4)
                End If
            Next

            If Not assente Then
                For j = 0 To 11
                    ' Recirculation auxiliaries are summed over every hot water system in
                    ' listaSI_W, not only over this central's own system.
                    For Each sistImp As cl_SistemaImpiantistico_W In DettagliImpianto.SistemiImpiantistici_W
                        If listaSI_W.Contains(sistImp.GUID) Then daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione += GetCampoRound(sistImp.outDIS.Qaux_W_d_ricircolo(j) / 3.6, 2)
                    Next
                    ' Hot water carries no air handling unit share: the uta values keep only what
                    ' was already added. Emission keeps the values already present.
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).emissione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).uta
                Next
            End If

            ' The hot water item is appended after any heating item, so with both services heating
            ' is Items(0) and hot water is Items(1).
            If daticalcolo.impianti(i).servizio.Items Is Nothing Then
                ReDim daticalcolo.impianti(i).servizio.Items(0)
                'scomposizione impianto
                daticalcolo.impianti(i).servizio.Items(0) = W
            Else
                Dim n = daticalcolo.impianti(i).servizio.Items.Length
                ReDim Preserve daticalcolo.impianti(i).servizio.Items(n)
                'scomposizione impianto
                daticalcolo.impianti(i).servizio.Items(n) = W
            End If
        End If

        'Raffrescamento
        jk = 0
        ' Cooling has no assente exception and is exported only when the building is not marked as
        ' lacking cooling.
        If cen.Serve_C And Not prg.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Dim C = New APEV5.documentoDatiCalcoloImpiantoServizioRaffrescamento
            ' The cooling zone list uses the C_ prefix and, unlike heating and hot water, never
            ' sets impiantoSimulato.
            For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
                If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR <> GUID AndAlso Not interoEdificio Then Continue For
                zona = GetZona(prg.IstanzaProprieta.gb_Zone(j + 1).id)

                For Each ramificazione In zona.Ramificazioni_C
                    If ramificazione.GUID_SI = cen.GUID_SI_C Then
                        ReDim Preserve C.listaZone(jk)
                        C.listaZone(jk) = GetCampoID("C_" & zona.Descrizione)
                        jk = jk + 1
                    End If
                Next
            Next
            If Not assente Then


                'IMPIANTO
                If daticalcolo.impianti(i).distribuzione Is Nothing Then
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(0)
                    daticalcolo.impianti(i).distribuzione(0) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                Else
                    Dim n = daticalcolo.impianti(i).distribuzione.Length
                    ReDim Preserve daticalcolo.impianti(i).distribuzione(n)
                    daticalcolo.impianti(i).distribuzione(n) = New APEV5.documentoDatiCalcoloImpiantoCircuito
                End If
                ' nC points at the circuit just appended, so the cooling circuit lands after any
                ' heating or hot water circuit.
                Dim nC = daticalcolo.impianti(i).distribuzione.Length - 1
                ' The final True passed to DistribuzioneAria and DistribuzioneAcqua marks the
                ' cooling call, whereas the heating calls pass False.
                Select Case ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        'ESTRAZIONE IMPIANTO AERAULICO

                        DistribuzioneAria(ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).DistribuzioneAeraulica, i, daticalcolo.impianti(i).distribuzione(nC), True)

                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        'ESTRAZIONE IMPIANTO IDRONICO
                        DistribuzioneAcqua(cen.GUID_SI_C, ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).DistribuzioneIdronica, i, daticalcolo.impianti(i).distribuzione(nC), True)
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        'estrazione sistema impiantistico di test
                        Dim test As New APEV5.typeCircuitoAeraulico
                        test.descrizione = "Sistema Impiantistico C diretto"
                        ReDim test.listaCanali(0)
                        test.listaCanali(0) = New APEV5.typeCircuitoAeraulicoCanale
                        ReDim test.listaCanali(0).temperatureUbicazione(11)
                        test.risultati = New APEV5.typeCircuitoAeraulicoRisultati
                        ReDim test.temperaturaAria(11)
                        test.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema
                        ReDim test.risultati.valoriMensili(11)
                        For k = 0 To 11
                            test.risultati.valoriMensili(k) = New APEV5.typeRisultatiSottosistema
                        Next
                        daticalcolo.impianti(i).distribuzione(nC).Item = New APEV5.typeCircuitoAeraulico
                        daticalcolo.impianti(i).distribuzione(nC).Item = test
                End Select

            End If

            'dati generali
            C.fabbisogno = New APEV5.typeValoriMensiliAnnuale
            ReDim C.fabbisogno.valoriMensili(11)
            'Ausiliario elettrico
            If Not assente Then
                ' This uses the same lazy creation and annual reset as hot water, so the cooling
                ' annual totals also include the heating and hot water monthly shares.
                If daticalcolo.impianti(i).ausiliariElettrici Is Nothing Then
                    daticalcolo.impianti(i).ausiliariElettrici = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettrici
                    ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)
                    For j = 0 To 11
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j) = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciMese
                    Next
                End If
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New APEV5.documentoDatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            End If

            For clTER = 0 To risultati.CentraliTermiche_C.Count - 1
                If risultati.CentraliTermiche_C(clTER).GUID = cen.GUID Then
                    Dim annuale As Double = 0
                    For k0 = 0 To risultati.CentraliTermiche_C(clTER).generatori_CALCOLO.Count - 1
                        Dim generatoreCalcolo As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_C(clTER).generatori_CALCOLO(k0)
                        annuale = annuale + generatoreCalcolo.outC.Qgn_out_Stagionale

                        For j = 0 To 11
                            If Not assente Then
                                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione += GetCampoRound(risultati.CentraliTermiche_C(clTER).generatori_CALCOLO(k0).outC.Qaux_gn(j) / 3.6, 2)
                            End If

                            C.fabbisogno.valoriMensili(j) += GetCampoRound(risultati.CentraliTermiche_C(clTER).generatori_CALCOLO(k0).outC.Qgn_out(j) / 3.6, 4)
                        Next

                    Next
                    ' As for heating, the annual cooling demand comes from the summed seasonal
                    ' generator outputs.
                    C.fabbisogno.valoreAnnuale = GetCampoRound(annuale / 3.6, 4)
                End If
            Next

            If Not assente Then
                ' Cooling distribution auxiliaries come from the system with GUID_SI_C in
                ' DettagliImpianto, and emission sums every branch in listaramC.
                Dim sistImpCalc = DettagliImpianto.SistemiImpiantistici_C.Find(cen.GUID_SI_C)

                For j = 0 To 11
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione += GetCampoRound(sistImpCalc.outDISIdro.Qaux_d(j) / 3.6, 2)

                    For Each ramifcc As cl_Ramificazione_C In listaramC
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).emissione += GetCampoRound(ramifcc.outEMI.Qaux_e(j) / 3.6, 2)
                    Next
                    For Each xuTA As cl_UTA In DettagliImpianto.UTA
                        ' Only units whose cooling system is in listaSI_C add their cooling supply
                        ' and return fan energy.
                        If listaSI_C.Contains(xuTA.GUID_SI_C) Then
                            daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).uta += (xuTA.OUT_C.Qve_el_Mandata(j) + xuTA.OUT_C.Qve_el_Ripresa(j)) / 3.6
                        End If
                    Next
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).generazione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).distribuzione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).emissione
                    daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(j).uta

                Next


            End If

            'assegnazione
            If daticalcolo.impianti(i).servizio.Items Is Nothing Then
                ' Cooling is appended last, for example as Items(2) when heating and hot water are
                ' also served.
                ReDim daticalcolo.impianti(i).servizio.Items(0)
                'assegnazione
                daticalcolo.impianti(i).servizio.Items(0) = C
            Else
                Dim n = daticalcolo.impianti(i).servizio.Items.Length
                ReDim Preserve daticalcolo.impianti(i).servizio.Items(n)
                'assegnazione
                daticalcolo.impianti(i).servizio.Items(n) = C
            End If
        End If

        'ventilazione Meccanica
        Dim n2 = 0
        ' n2 counts the zones kept by the ventilation filter, which differs from the service
        ' loops: a zone is skipped only when its GUIDUI_ZR differs from ui.GUID, ui.GUID is not
        ' the building's GUID, and GUID is not an empty string.
        For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
            If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR <> ui.GUID AndAlso ui.GUID <> Archivi.ClGlobal.edificio.GUID AndAlso GUID <> "" Then Continue For
            n2 = n2 + 1
        Next
        ' listaZone is sized below to n2 entries; when n2 is 0 the upper bound is -1, which gives
        ' an empty array.
        daticalcolo.impianti(i).servizio.ventilazione = New APEV5.documentoDatiCalcoloImpiantoServizioVentilazione
        'ventilazione Meccanica
        ReDim daticalcolo.impianti(i).servizio.ventilazione.listaZone(n2 - 1)
        ' ventMeccOK is shared by all zones and, once set to False, stays False; it becomes False
        ' at the first room service with mechanical ventilation and enumFunzionamentoVentilatori 0
        ' or 1, which turns tipoFlusso to OUT instead of IN.
        Dim ventMeccOK As Boolean = True
        Dim j3 As Integer = 0
        For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
            ' This loop uses the same filter as the counting loop, so j3 stays within the n2
            ' entries.
            If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR <> ui.GUID AndAlso ui.GUID <> Archivi.ClGlobal.edificio.GUID AndAlso GUID <> "" Then Continue For
            zona = GetZona(prg.IstanzaProprieta.gb_Zone(j + 1).id)
            daticalcolo.impianti(i).servizio.ventilazione.listaZone(j3) = GetCampoID("V_" & zona.Descrizione)

            For k2 = 0 To zona.collLocali.Count - 1
                For vent = 0 To zona.collLocali(k2).collVentilazione_Servizi.Count - 1
                    Dim esp As Integer = zona.collLocali(k2).collVentilazione_Servizi(vent).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori
                    ' Exit For leaves the service loop, and the check after it then leaves the
                    ' room loop, so the remaining rooms of this zone are not scanned.
                    If zona.collLocali(k2).collVentilazione_Servizi(vent).boolVentilazioneMeccanica = True AndAlso (esp = 0 Or esp = 1) Then
                        ventMeccOK = False : Exit For
                    End If
                Next
                If ventMeccOK = False Then Exit For
            Next
            ' The zone loop continues after a match, so every zone gets its entry in listaZone.
            j3 = j3 + 1
        Next
        'calcolo Phv
        daticalcolo.impianti(i).servizio.ventilazione.tipoFlusso = If(ventMeccOK, enum_tipo_flusso.IN, enum_tipo_flusso.OUT)
        ' The monthly values are the gross electric demand divided by 3.6 without rounding, and
        ' the annual value is their sum: twelve months of 7.2 give 2 each and 24 in total.
        daticalcolo.impianti(i).servizio.ventilazione.fabbisogno = New APEV5.typeValoriMensiliAnnuale
        daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoreAnnuale = 0
        ReDim daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoriMensili(11)
        For j2 = 0 To 11
            daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoriMensili(j2) = UIImpianto.outPhv_V_2013.Qel_AlLordo_Phv(j2) / 3.6
            daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoreAnnuale += daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoriMensili(j2)
        Next
        'Solare
        'H
        If ed.SolariTermici.Count <> 0 Then
            ' Only solar systems that Get_SolariTermici_Attivi returns for STATODIFATTO are
            ' considered.
            For Each impiantoSolare In ed.Get_SolariTermici_Attivi("STATODIFATTO")
                ' A solar system is exported when it serves heating, shares this central's heating
                ' system GUID and the central serves heating, or when the same holds for hot
                ' water.
                If ((impiantoSolare.boolServoH AndAlso cen.GUID_SI_H = impiantoSolare.GUID_SI_H) And (cen.Serve_H AndAlso cen.GUID_SI_H = impiantoSolare.GUID_SI_H)) Or ((impiantoSolare.boolServoW AndAlso cen.GUID_SI_W = impiantoSolare.GUID_SI_W) And (cen.Serve_W = True AndAlso cen.GUID_SI_W = impiantoSolare.GUID_SI_W)) Then

                    ' The solar data is loaded from its file in foldertemp before SolareTermico
                    ' writes it into entry i, and each match adds its own solar block.
                    Dim slr As New Archivi.Solare.clSolare(impiantoSolare.nomeFileSlrX(foldertemp), File_DB, foldertemp, True, False, False, True)
                    slr.Carica(True)
                    SolareTermico(slr, i, daticalcolo.impianti)
                End If
            Next
        End If

        'Accumulo
        Dim indiceAccumulo As Integer = 0
        ' And binds tighter than Or here, so storage is skipped when the building lacks heating
        ' and the central serves heating, or when it lacks hot water and the central serves hot
        ' water.
        If Not (prg.EdificioNonDotatoDiImpianto_RISC_2013 And cen.Serve_H Or prg.EdificioNonDotatoDiImpianto_ACS_2013 And cen.Serve_W) Then
            For Each accumuloCorrente As cl_Accumulo In DettagliImpianto.Accumuli
                ' Only storages in state STATODIFATTO are considered, and a storage matches when
                ' any of its heating, hot water or cooling system GUIDs equals the central's.
                If accumuloCorrente.Stato <> "STATODIFATTO" Then Continue For
                'Scorro tutti gli accumuli
                If (accumuloCorrente.GUID_SI_H = cen.GUID_SI_H Or accumuloCorrente.GUID_SI_W = cen.GUID_SI_W Or accumuloCorrente.GUID_SI_C = cen.GUID_SI_C) Then
                    ' indiceAccumulo gives each matched storage the next position within entry i,
                    ' starting from 0.
                    accumulo(accumuloCorrente, i, indiceAccumulo, daticalcolo.impianti, cen.Servizio)
                    indiceAccumulo = indiceAccumulo + 1
                End If


            Next

        End If

        ' i moves to the next free slot only after an export; the early exits above leave it
        ' unchanged.
        i = i + 1

    End Sub

#End Region

#End Region

End Class
