' Fills one plant entry of the certificate calculation data for each call, using a thermal plant,
' its served systems and the stored calculation results. The method appends slot i to
' daticalcolo.impianti and fills it in a fixed order: generation, air handling units, the heating,
' hot water and cooling services, ventilation, solar thermal and storage. It then advances i so
' that the next call appends after it. Class-level state it reads (prg, ed, risultati,
' DettagliImpianto, cnn, GUID_UI, loccount and the CentraliDellaUnità dictionaries) must be ready
' before the call. The helper methods Generazione, uta, DistribuzioneAria, DistribuzioneAcqua,
' DistribuzioneACS, SolareTermico and accumulo fill sub-parts of the same entry.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClMaterialeUNI10351
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare.ArchiviClimiHT.SolareTermico
Imports System
Imports System.Windows.Forms

Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Interactive

Imports RensaTra

Imports TERMOLOG.SACE2016
Imports TERMOLOG.Archivi.Solare

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Builds entry i for plant cen. The caller's i is advanced by one at the end, so consecutive
    ''' calls fill consecutive slots. zona is a scratch object that is reloaded from the database
    ''' for each zone examined, so the caller's instance ends up holding the last zone read.
    ''' </summary>
    Private Sub impianti(cen As cl_CentraleTermica, ByRef daticalcolo As Cert2016DatiCalcolo, ByRef i As Integer, zona As Edificio.clZonaRiscaldata_11300)

        ' Any statement that raises an error is skipped and execution carries on with the next
        ' one, so a failed lookup leaves that part of the entry unset instead of stopping the
        ' whole entry.
        On Error Resume Next

        ' tot counts zones added to a service's zone list and is reset before each service. tot1
        ' counts zones for the ventilation list.
        Dim tot As Integer, tot1 As Integer

        ' Running index of the storage tanks attached to this entry. It starts at the Integer
        ' default of 0 and rises by one for each matching tank.
        Dim pippo As Integer


        tot = 0 'conteggio zone
        tot1 = 0  'conteggio zone

        ' Grows the array to upper bound i while keeping earlier entries, so slot i is the new
        ' last element. For example, with i = 2 the array ends up with three entries.
        ReDim Preserve daticalcolo.impianti(i)

        daticalcolo.impianti(i) = New Cert2016DatiCalcoloImpianto

        daticalcolo.impianti(i).descrizione = cen.Nome


        ' And binds tighter than Or, so the test reads (no heating system and cen serves heating)
        ' Or (no hot water and cen serves hot water). In that case a single placeholder generator
        ' is written instead of the real generation data.
        If prg.EdificioNonDotatoDiImpianto_RISC_2013 And cen.Serve_H Or Not HaACS And cen.Serve_W Then
            'generazione
            ReDim daticalcolo.impianti(i).generazione(-1)
            ' generazione is a jagged array. The placeholder is a single list holding a single
            ' generator, at (0)(0).
            ReDim daticalcolo.impianti(i).generazione(0)
            ReDim daticalcolo.impianti(i).generazione(0)(0)
            daticalcolo.impianti(i).generazione(0)(0) = New Cert2016DatiCalcoloImpiantoListaGeneratoriGeneratore
            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore = New typeGeneratore
            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.descrizione = "EDIFICIO SENZA IMPIANTO"

            Dim capiente As Double = 0
            For j = 0 To prg.IstanzaProprieta.gb_numZone - 1
                ' gb_Zone is indexed from 1, hence j + 1. The nominal power is the sum of the
                ' design value of every zone, taken over all zones and not only those served by
                ' cen.
                capiente += ctrZONA_Emissione_2013.CalcolaFieDes(ed, prg, foldertemp, prg.IstanzaProprieta.gb_Zone(j + 1).Id)
            Next
            ' The summed zone value is scaled down by 1000, so 12500 becomes 12.5.
            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.potenzaNominale = capiente / 1000

            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati = New typeGeneratoreRisultati
            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriAnnuali = New typeRisultatiSottosistema
            ReDim daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriMensili(11)
            For index = 0 To 11
                daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriMensili(index) = New typeRisultatiSottosistema
                ' Monthly efficiency depends on the service of cen. Hot water and cooling use 95.
                ' Heating uses the first generator's Eta100 times 100 when the building has no
                ' heating system, for example 0.9 becomes 90. Otherwise heating uses 85.
                Select Case cen.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriMensili(index).efficienza = 95
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        If prg.EdificioNonDotatoDiImpianto_RISC_2013 Then
                            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriMensili(index).efficienza = ed.CentraliTermiche(0).generatori_XML(0).Eta100 * 100
                        Else
                            daticalcolo.impianti(i).generazione(0)(0).datiGeneratore.risultati.valoriMensili(index).efficienza = 85
                        End If
                End Select
            Next
            ' The Item assigned first is replaced at once by gcomb, so the placeholder carries an
            ' empty combustion generator.
            Dim gcomb As New typeGeneratoreCombustione
            daticalcolo.impianti(i).generazione(0)(0).Item = New typeGeneratoreCombustione
            daticalcolo.impianti(i).generazione(0)(0).Item = gcomb
        Else
            ' Normal path: Generazione builds the real generator list for slot i.
            Generazione(cen, i, daticalcolo.impianti)
        End If


        ' Air handling unit data is added only for plants flagged with boolUTA.
        If cen.boolUTA Then
            uta(ed, cen, i, daticalcolo.impianti)
        End If


        ' A fresh service object is created, and the heating, hot water, cooling and ventilation
        ' branches below each hang their data on it.
        daticalcolo.impianti(i).servizio = New Cert2016DatiCalcoloImpiantoServizio

        If cen.Serve_H Then


            daticalcolo.impianti(i).servizio.riscaldamento = New Cert2016DatiCalcoloImpiantoServizioRiscaldamento

            ' Pre-sizes the zone list to upper bound loccount. Each matching zone then resizes it
            ' to tot, so with three matches the list ends with exactly three entries. With no
            ' match it keeps loccount + 1 empty slots.
            ReDim Preserve daticalcolo.impianti(i).servizio.riscaldamento.listaZone(loccount)

            For index = 0 To prg.IstanzaProprieta.gb_numZone - 1

                ' Or does not short-circuit here. A zone is included when it belongs to the
                ' current unit, or for every zone when intero is set.
                If prg.IstanzaProprieta.gb_Zone(index + 1).GUIDUI_ZR = GUID_UI Or intero Then
                    zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(index + 1).Id, True, False)
                    For Each rama As Archivi.cl_Ramificazione_H In zona.Ramificazioni_H
                        ' Exit For adds a zone once, even if several of its heating branches
                        ' belong to the system of cen. Zones are keyed as "keyZona" followed by
                        ' their description.
                        If rama.GUID_SI = cen.GUID_SI_H Then
                            ReDim Preserve daticalcolo.impianti(i).servizio.riscaldamento.listaZone(tot)
                            daticalcolo.impianti(i).servizio.riscaldamento.listaZone(tot) = "keyZona" & zona.Descrizione
                            tot = tot + 1
                            Exit For
                        End If
                    Next
                End If
            Next


            ' Distribution is reset to a single circuit. The hot water and cooling branches reset
            ' it the same way, so for a plant with several services the last branch that runs
            ' decides the circuit.
            ReDim daticalcolo.impianti(i).distribuzione(0)

            daticalcolo.impianti(i).distribuzione(0) = New Cert2016DatiCalcoloImpiantoCircuito
            ' The kind of heating system chooses the distribution writer. Air systems go to
            ' DistribuzioneAria. Water systems go to DistribuzioneAcqua with False for heating.
            ' Solar systems get an empty air circuit shell.
            Select Case ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).Tipologia

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO
                    DistribuzioneAria(ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).DistribuzioneAeraulica, i, daticalcolo.impianti(i).distribuzione(0))


                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO
                    DistribuzioneAcqua(cen.GUID_SI_H, ed.SistemiImpiantistici_H.Find(cen.GUID_SI_H).DistribuzioneIdronica, i, daticalcolo.impianti(i).distribuzione(0), False)

                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.SOLARE
                    ' Solar shell: one channel and twelve monthly result slots, with no values
                    ' filled in.
                    Dim item2 As New typeCircuitoAeraulico
                    item2.descrizione = ""

                    ReDim item2.listaCanali(0)
                    item2.listaCanali(0) = New typeCircuitoAeraulicoCanale

                    ReDim item2.listaCanali(0).temperatureUbicazione(11)

                    item2.risultati = New typeCircuitoAeraulicoRisultati

                    ReDim item2.temperaturaAria(11)
                    item2.risultati.valoriAnnuali = New typeRisultatiSottosistema
                    ReDim item2.risultati.valoriMensili(11)

                    For w = 0 To 11
                        item2.risultati.valoriMensili(w) = New typeRisultatiSottosistema

                    Next

                    daticalcolo.impianti(i).distribuzione(0).Item = New typeCircuitoAeraulico
                    daticalcolo.impianti(i).distribuzione(0).Item = item2

            End Select


            daticalcolo.impianti(i).servizio.riscaldamento.fabbisogno = New typeValoriMensiliAnnuale

            ' Auxiliaries are created here and are created again in the hot water and cooling
            ' branches. A plant that serves more than one service keeps the auxiliaries of the
            ' last branch that ran.
            daticalcolo.impianti(i).ausiliariElettrici = New Cert2016DatiCalcoloImpiantoAusiliariElettrici
            daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)


            Dim capiente As Double
            ' Only the result plant whose GUID matches cen contributes. Its generators are summed,
            ' both for the seasonal total and month by month.
            For s = 0 To risultati.CentraliTermiche_H.Count - 1
                If risultati.CentraliTermiche_H(s).GUID = cen.GUID Then

                    capiente = 0

                    ReDim daticalcolo.impianti(i).servizio.riscaldamento.fabbisogno.valoriMensili(11)

                    For y = 0 To risultati.CentraliTermiche_H(s).generatori_CALCOLO.Count - 1

                        Dim gen As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_H(s).generatori_CALCOLO(y)
                        ' The seasonal output of all generators is summed and divided by 3.6 after
                        ' the loop. For example, 360 and 180 give 540, and 540 / 3.6 = 150.
                        capiente += gen.outH.Qgn_out_Stagionale

                        For w = 0 To 11
                            If IsNothing(daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w)) Then daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w) = New Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
                            ' Format rounds to two decimals and returns text with group
                            ' separators, which is turned back into a number by the addition. The
                            ' auxiliary value is read from the DettagliImpianto plant at the same
                            ' position y, so both generator lists must be in the same order.
                            daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).generazione += (Format(DettagliImpianto.CentraliTermiche.Find(risultati.CentraliTermiche_H(s).GUID).generatori_CALCOLO(y).outH.Qaux_gn(w) / 3.6, "#,##0.00"))
                            ' Monthly need is the sum over all generators of Qgn_out divided by
                            ' 3.6 and rounded to four decimals, for example 36 gives 10.0000.
                            daticalcolo.impianti(i).servizio.riscaldamento.fabbisogno.valoriMensili(w) += CDec(Format(risultati.CentraliTermiche_H(s).generatori_CALCOLO(y).outH.Qgn_out(w) / 3.6, "#,##0.0000"))

                        Next

                    Next


                    daticalcolo.impianti(i).servizio.riscaldamento.fabbisogno.valoreAnnuale = CDec(Format(capiente / 3.6, "#,##0.0000"))

                End If

            Next


            ' Distribution auxiliaries come from the hydronic output of the heating system of cen,
            ' whatever kind of system it is.
            Dim CenDis As cl_SistemaImpiantistico_H = DettagliImpianto.SistemiImpiantistici_H.Find(cen.GUID_SI_H)

            ' Any month not created in the generator loop, for example when no result plant
            ' matches, is created here before the sums.
            For t = 0 To 11

                If IsNothing(daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t)) Then
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t) = New Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
                End If

                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).distribuzione += Format(CenDis.outDISIdro.Qaux_d(t) / 3.6, "#,##0.00")

                ' Emission auxiliaries add up every heating branch in listaramH.
                For Each RamH In listaramH
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).emissione += Format(RamH.outEMI.Qaux_e(t) / 3.6, "#,##0.00")
                Next


                'ricerca uta che sono collegate alle centrali 
                For Each utaItem As cl_UTA In DettagliImpianto.UTA
                    ' An air handling unit counts only when its heating system GUID is a key of
                    ' CentraliDellaUnità_H. Supply and return electric energy are summed and
                    ' divided by 3.6, without rounding.
                    If CentraliDellaUnità_H.ContainsKey(utaItem.GUID_SI_H) Then
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).uta += (utaItem.OUT_H.Qve_el_Mandata(t) + utaItem.OUT_H.Qve_el_Ripresa(t)) / 3.6
                    End If
                Next


                ' The yearly auxiliaries are the sum of the twelve months, built up on the fresh
                ' valoriAnnuali object.
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).generazione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).distribuzione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).emissione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).uta

            Next

        End If


        ' Resets the zone counter so the hot water zone list starts again at index 0.
        tot = 0

        If cen.Serve_W Then


            daticalcolo.impianti(i).servizio.acs = New Cert2016DatiCalcoloImpiantoServizioAcs
            ' Same pre-size and trim pattern as the heating zone list, using the hot water
            ' branches of each zone.
            ReDim Preserve daticalcolo.impianti(i).servizio.acs.listaZone(loccount)

            For index = 0 To prg.IstanzaProprieta.gb_numZone - 1

                If prg.IstanzaProprieta.gb_Zone(index + 1).GUIDUI_ZR = GUID_UI Or intero Then
                    zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(index + 1).Id, True, False)
                    For Each rama As Archivi.cl_Ramificazione_W In zona.Ramificazioni_W
                        If rama.GUID_SI = cen.GUID_SI_W Then
                            ReDim Preserve daticalcolo.impianti(i).servizio.acs.listaZone(tot)
                            daticalcolo.impianti(i).servizio.acs.listaZone(tot) = "keyZona" & zona.Descrizione
                            tot = tot + 1
                            Exit For
                        End If
                    Next
                End If
            Next

            ReDim daticalcolo.impianti(i).distribuzione(0)

            daticalcolo.impianti(i).distribuzione(0) = New Cert2016DatiCalcoloImpiantoCircuito


            ' Hot water distribution always goes through DistribuzioneACS, with no switch on the
            ' kind of system.
            DistribuzioneACS(ed.SistemiImpiantistici_W.Find(cen.GUID_SI_W), i, daticalcolo.impianti(i).distribuzione(0))

            daticalcolo.impianti(i).servizio.acs.fabbisogno = New typeValoriMensiliAnnuale


            Dim capienteacs As Double
            ' First fill of the hot water need: the yearly value from the summed generator output,
            ' and the monthly values from the plant-level outW.Qgn_out.
            For s = 0 To risultati.CentraliTermiche_W.Count - 1
                If risultati.CentraliTermiche_W(s).GUID = cen.GUID Then

                    capienteacs = 0

                    For Each gen As clGeneratore_Calcolo_2013 In risultati.CentraliTermiche_W(s).generatori_CALCOLO
                        capienteacs += gen.outW.Qgn_out_Stagionale
                    Next


                    daticalcolo.impianti(i).servizio.acs.fabbisogno.valoreAnnuale = CDec(Format(capienteacs / 3.6, "#,##0.0000"))

                    ReDim daticalcolo.impianti(i).servizio.acs.fabbisogno.valoriMensili(11)

                    For y = 0 To 11
                        daticalcolo.impianti(i).servizio.acs.fabbisogno.valoriMensili(y) = CDec(Format(risultati.CentraliTermiche_W(s).outW.Qgn_out(y) / 3.6, "#,##0.0000"))
                    Next

                End If
            Next

            ' Replaces the need object filled just above with an empty one. The generator loop
            ' below fills it again.
            daticalcolo.impianti(i).servizio.acs.fabbisogno = New typeValoriMensiliAnnuale

            daticalcolo.impianti(i).ausiliariElettrici = New Cert2016DatiCalcoloImpiantoAusiliariElettrici
            daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)


            ' All twelve months are created up front, so the loops below need no null check.
            For w = 0 To 11
                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w) = New Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
            Next



            ' Second fill: for the matching plant, the monthly need and the generation auxiliaries
            ' are summed over each generator. The yearly need again comes from the seasonal
            ' totals.
            For s = 0 To risultati.CentraliTermiche_W.Count - 1
                If risultati.CentraliTermiche_W(s).GUID = cen.GUID Then

                    capienteacs = 0

                    ReDim daticalcolo.impianti(i).servizio.acs.fabbisogno.valoriMensili(11)

                    For y = 0 To risultati.CentraliTermiche_W(s).generatori_CALCOLO.Count - 1

                        Dim gen As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_W(s).generatori_CALCOLO(y)
                        capienteacs += gen.outW.Qgn_out_Stagionale

                        For w = 0 To 11
                            daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).generazione += (Format(DettagliImpianto.CentraliTermiche.Find(risultati.CentraliTermiche_W(s).GUID).generatori_CALCOLO(y).outW.Qaux_gn(w) / 3.6, "#,##0.00"))
                            ' Each monthly term is rounded to four decimals as text before it is
                            ' added to the running value.
                            daticalcolo.impianti(i).servizio.acs.fabbisogno.valoriMensili(w) += Format(risultati.CentraliTermiche_W(s).generatori_CALCOLO(y).outW.Qgn_out(w) / 3.6, "#,##0.0000")
                        Next

                    Next

                    daticalcolo.impianti(i).servizio.acs.fabbisogno.valoreAnnuale = CDec(Format(capienteacs / 3.6, "#,##0.0000"))

                End If
            Next

            ' Recirculation auxiliaries are added from every hot water system whose own GUID is a
            ' key of CentraliDellaUnità_W. Emission is never set in this branch, so it stays at
            ' its default. The air handling unit share is forced to zero each month and for the
            ' year.
            For w = 0 To 11
                'il += di disdro è corretro
                For Each dis In DettagliImpianto.SistemiImpiantistici_W
                    If CentraliDellaUnità_W.ContainsKey(dis.GUID) Then
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).distribuzione += Format(dis.outDIS.Qaux_W_d_ricircolo(w) / 3.6, "#,##0.00")
                    End If

                Next
                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).uta = CDec(0)
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).generazione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).distribuzione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).emissione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta = CDec(0)
            Next

        End If


        ' Resets the zone counter for the cooling zone list.
        tot = 0

        ' Cooling is filled only when the plant serves cooling and HaRAFF holds.
        If cen.Serve_C And HaRAFF Then


            daticalcolo.impianti(i).servizio.raffrescamento = New Cert2016DatiCalcoloImpiantoServizioRaffrescamento
            ReDim Preserve daticalcolo.impianti(i).servizio.raffrescamento.listaZone(loccount)

            For W = 0 To prg.IstanzaProprieta.gb_numZone - 1

                ' Unlike heating and hot water, there is no intero alternative here, so only zones
                ' whose GUIDUI_ZR equals GUID_UI are scanned.
                If prg.IstanzaProprieta.gb_Zone(W + 1).GUIDUI_ZR = GUID_UI Then
                    zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(W + 1).Id, True, False)
                    For Each rama As Archivi.cl_Ramificazione_C In zona.Ramificazioni_C
                        If rama.GUID_SI = cen.GUID_SI_C Then
                            ReDim Preserve daticalcolo.impianti(i).servizio.raffrescamento.listaZone(tot)
                            daticalcolo.impianti(i).servizio.raffrescamento.listaZone(tot) = "keyZona" & zona.Descrizione
                            tot = tot + 1
                            Exit For
                        End If
                    Next
                End If
            Next


            ReDim daticalcolo.impianti(i).distribuzione(0)

            daticalcolo.impianti(i).distribuzione(0) = New Cert2016DatiCalcoloImpiantoCircuito
            ' Same dispatch as heating, using the cooling system. DistribuzioneAcqua gets True
            ' here where heating passes False.
            Select Case ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).Tipologia
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.AERAULICO
                    DistribuzioneAria(ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).DistribuzioneAeraulica, i, daticalcolo.impianti(i).distribuzione(0))
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO
                    DistribuzioneAcqua(cen.GUID_SI_C, ed.SistemiImpiantistici_C.Find(cen.GUID_SI_C).DistribuzioneIdronica, i, daticalcolo.impianti(i).distribuzione(0), True)
                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.SOLARE
                    Dim item2 As New typeCircuitoAeraulico
                    item2.descrizione = ""

                    ReDim item2.listaCanali(0)
                    item2.listaCanali(0) = New typeCircuitoAeraulicoCanale

                    ReDim item2.listaCanali(0).temperatureUbicazione(11)

                    item2.risultati = New typeCircuitoAeraulicoRisultati

                    ReDim item2.temperaturaAria(11)
                    item2.risultati.valoriAnnuali = New typeRisultatiSottosistema
                    ReDim item2.risultati.valoriMensili(11)

                    For J = 0 To 11
                        item2.risultati.valoriMensili(J) = New typeRisultatiSottosistema

                    Next

                    daticalcolo.impianti(i).distribuzione(0).Item = New typeCircuitoAeraulico
                    daticalcolo.impianti(i).distribuzione(0).Item = item2

            End Select

            daticalcolo.impianti(i).servizio.raffrescamento.fabbisogno = New typeValoriMensiliAnnuale

            daticalcolo.impianti(i).ausiliariElettrici = New Cert2016DatiCalcoloImpiantoAusiliariElettrici
            daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali = New Cert2016DatiCalcoloImpiantoAusiliariElettriciValoriAnnuali
            ReDim daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(11)

            Dim capienteraf As Double
            For s = 0 To risultati.CentraliTermiche_C.Count - 1
                If risultati.CentraliTermiche_C(s).GUID = cen.GUID Then

                    capienteraf = 0

                    ReDim daticalcolo.impianti(i).servizio.raffrescamento.fabbisogno.valoriMensili(11)

                    ' Mirrors the heating loop with the outC outputs. Generation auxiliaries again
                    ' come from the DettagliImpianto generator at the same index y.
                    For y = 0 To risultati.CentraliTermiche_C(s).generatori_CALCOLO.Count - 1
                        Dim gen As clGeneratore_Calcolo_2013 = risultati.CentraliTermiche_C(s).generatori_CALCOLO(y)

                        capienteraf += gen.outC.Qgn_out_Stagionale

                        For w = 0 To 11
                            If IsNothing(daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w)) Then daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w) = New Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
                            daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(w).generazione += (Format(DettagliImpianto.CentraliTermiche.Find(risultati.CentraliTermiche_C(s).GUID).generatori_CALCOLO(y).outC.Qaux_gn(w) / 3.6, "#,##0.00"))
                            daticalcolo.impianti(i).servizio.raffrescamento.fabbisogno.valoriMensili(w) += Format(risultati.CentraliTermiche_C(s).generatori_CALCOLO(y).outC.Qgn_out(w) / 3.6, "#,##0.0000")
                        Next
                    Next

                    daticalcolo.impianti(i).servizio.raffrescamento.fabbisogno.valoreAnnuale = CDec(Format(capienteraf / 3.6, "#,##0.0000"))

                End If

            Next

            ' Distribution auxiliaries use the hydronic output of the cooling system of cen.
            Dim CenDis As cl_SistemaImpiantistico_C = DettagliImpianto.SistemiImpiantistici_C.Find(cen.GUID_SI_C)


            For t = 0 To 11

                If IsNothing(daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t)) Then
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t) = New Cert2016DatiCalcoloImpiantoAusiliariElettriciMese
                End If

                daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).distribuzione += Format(CenDis.outDISIdro.Qaux_d(t) / 3.6, "#,##0.00")

                ' Emission auxiliaries add up every cooling branch in listaramC.
                For Each RamC In listaramC
                    daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).emissione += Format(RamC.outEMI.Qaux_e(t) / 3.6, "#,##0.00")
                Next

                'ricerca uta che sono collegate alle centrali 
                For Each utaItem As cl_UTA In DettagliImpianto.UTA
                    ' Air handling units count here when their cooling system GUID is a key of
                    ' CentraliDellaUnità_C.
                    If CentraliDellaUnità_C.ContainsKey(utaItem.GUID_SI_C) Then
                        daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).uta += (utaItem.OUT_C.Qve_el_Mandata(t) + utaItem.OUT_C.Qve_el_Ripresa(t)) / 3.6
                    End If
                Next

                ' The yearly totals are the month-by-month sums, as in the heating branch.
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.generazione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).generazione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.distribuzione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).distribuzione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.emissione += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).emissione
                daticalcolo.impianti(i).ausiliariElettrici.valoriAnnuali.uta += daticalcolo.impianti(i).ausiliariElettrici.valoriMensili(t).uta

            Next

        End If

        'conta le zone 3.1 (ZoneScaldate)
        For J = 0 To prg.IstanzaProprieta.gb_numZone - 1

            ' A zone counts when it belongs to ui, or when ui is the whole building, or when
            ' GUID_UI is empty. In the whole-building case every zone counts.
            If prg.IstanzaProprieta.gb_Zone(J + 1).GUIDUI_ZR = ui.GUID OrElse ui.GUID = Archivi.ClGlobal.edificio.GUID OrElse GUID_UI = "" Then
                tot1 = tot1 + 1
            End If
        Next

        daticalcolo.impianti(i).servizio.ventilazione = New Cert2016DatiCalcoloImpiantoServizioVentilazione
        ' Sizes the ventilation list to tot1 entries. With tot1 = 0 the upper bound is -1, which
        ' gives an empty array.
        ReDim Preserve daticalcolo.impianti(i).servizio.ventilazione.listaZone(tot1 - 1)
        Dim trovato As Boolean
        ' trovato stays True only when no zone passes the test. That gives tipoFlusso 0 with no
        ' zone and 1 with at least one zone.
        trovato = True
        Dim k As Integer
        k = 0
        For j = 0 To prg.IstanzaProprieta.gb_numZone - 1


            ' Same test as the counting loop, so k ends equal to tot1 and every slot of the list
            ' is written.
            If prg.IstanzaProprieta.gb_Zone(j + 1).GUIDUI_ZR = ui.GUID OrElse ui.GUID = Archivi.ClGlobal.edificio.GUID OrElse GUID_UI = "" Then
                zona.readFromDB(cnn, prg.IstanzaProprieta.gb_Zone(j + 1).Id, True, False)
                daticalcolo.impianti(i).servizio.ventilazione.listaZone(k) = "keyZona" & zona.Descrizione
                Dim trovata = True
                trovato = False
                k += 1
            End If

        Next

        If trovato Then
            daticalcolo.impianti(i).servizio.ventilazione.tipoFlusso = 0
        Else
            daticalcolo.impianti(i).servizio.ventilazione.tipoFlusso = 1
        End If

        ' Ventilation need is written as zero for the year and for each month.
        daticalcolo.impianti(i).servizio.ventilazione.fabbisogno = New typeValoriMensiliAnnuale
        daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoreAnnuale = 0

        ReDim daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoriMensili(11)

        For w = 0 To 11
            daticalcolo.impianti(i).servizio.ventilazione.fabbisogno.valoriMensili(w) = 0
        Next


        ' Only active solar thermal systems of the "STATODIFATTO" set are scanned. One is attached
        ' when it serves heating through the heating system of cen, or hot water through its hot
        ' water system.
        If ed.SolariTermici.Count <> 0 Then

            For Each sol As cl_SolareTermico In ed.Get_SolariTermici_Attivi("STATODIFATTO")

                If (sol.boolServoH And (cen.Serve_H AndAlso cen.GUID_SI_H = sol.GUID_SI_H)) Or (sol.boolServoW And (cen.Serve_W AndAlso cen.GUID_SI_W = sol.GUID_SI_W)) Then

                    ' The solar project is built from its file in foldertemp and loaded before
                    ' SolareTermico copies its data into slot i.
                    Dim solare_iniziale As New TERMOLOG.Archivi.Solare.clSolare(sol.nomeFileSlrX(foldertemp), "", foldertemp, True, False, False, True)
                    solare_iniziale.Carica(True)
                    SolareTermico(solare_iniziale, i, daticalcolo.impianti)

                End If
            Next


        End If

        ' utilizzato anche se il num sist stessi e accumuli di zona perchè 
        ' lo uso per pes energia rinnovabile
        ' vedi REVISION 52
        If Not (prg.EdificioNonDotatoDiImpianto_RISC_2013 And cen.Serve_H Or Not HaACS And cen.Serve_W) Then
            ' This is the negation of the placeholder test above, so storage is attached only when
            ' real generation data was built. A tank matches when any of its heating, hot water or
            ' cooling system GUIDs equals the one of cen.
            For Each acc As cl_Accumulo In ed.Get_Accumuli_Attivi("STATODIFATTO")

                'qui considero le centrali al posto degli accumuli perchè
                'quest'ultimi potrebbero servire impianti diversi (da verificare)

                If acc.GUID_SI_H = cen.GUID_SI_H Or acc.GUID_SI_W = cen.GUID_SI_W Or acc.GUID_SI_C = cen.GUID_SI_C Then
                    ' pippo passes the tank's position within this entry, so the first match gets
                    ' 0, the next 1, and so on.
                    accumulo(acc, i, pippo, daticalcolo.impianti)
                    pippo = pippo + 1
                End If

            Next
        End If


        ' Because i is ByRef, the caller sees the next free slot, ready for the next call.
        i += 1


    End Sub

End Class
