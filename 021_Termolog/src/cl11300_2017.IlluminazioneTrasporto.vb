' Computes, for each building unit, its monthly share of each cooling system and its monthly
' auxiliary electricity for heating, and copies lighting and transport results from worker threads
' into the zones. The cooling routine writes a per-month percentuale_el on each cooling-system
' output of a unit. The heating routine reads the same field on the unit's heating-system outputs
' to split system and plant electricity. The lighting and transport routines wait for their worker
' thread if its flag is False, then pair zones by position. Each routine runs under On Error
' Resume Next, and the two unit routines write a text trace through swrScriviTXT.
Imports System.Runtime.InteropServices
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports System.Math
Imports TERMOLOG.LogErrori
Imports System.Runtime.InteropServices.StructLayoutAttribute
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports System.Threading
Partial Public Class cl11300_2017
    Inherits TERMOLOG.cl11300
    ''' <summary>
    ''' Sets outputSI.percentuale_el for each cooled month as the unit's share of the cooling
    ''' system's energy. Mixed air-water systems compare net cooling need QC_nd of the linked zones.
    ''' Other systems compare the unit's zone Qprimo with the system's total Qprimo. The result is a
    ''' ratio, normally between 0 and 1.
    ''' </summary>
    Private Sub Epix5_C_PercentualeElettrico_UnitaImmobiliari()
        ' A statement that raises an error is skipped and execution goes on with the next one, so
        ' a failed lookup or assignment leaves the target with its previous value and the loops
        ' still run to the end.
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_percentuale_elettrico_)
        Dim strb As New System.Text.StringBuilder
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
            For Each outputSI As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_C_2013
                ' Outputs whose system GUID gives Nothing from SI_C_Dict get no percentage and no
                ' trace block.
                Dim SI As cl_SistemaImpiantistico_C = SI_C_Dict(outputSI.GUID_SI)
                If SI Is Nothing Then Continue For
                strb.AppendLine("Unità immobiliare: " & UI.Nome & " - Sistema impiantistico C: " & SI.Nome)
                For mese = 0 To 11
                    ' Only cooled months are written; percentuale_el for the other months keeps
                    ' whatever it held before.
                    If Me.progettoCorrente.MeseRaffrescato(mese) Then
                        strb.Append("Mese: ")
                        strb.AppendLine(MonthName(mese + 1))
                        If SI.IsAeraulicoMistoAriaAcqua Then
                            Dim EnergiaNettaSistemaElaboratoSI As Double = 0
                            Dim EnergiaNettaSistemaElaboratoUI As Double = 0
                            ' Every heated zone of the building is scanned, not only this unit's,
                            ' because the denominator must cover all zones served by the system.
                            For Each ZT As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                                If ZT.coll_OUT_PerOgni_SI_C_2013.Count > 0 Then
                                    ' A zone counts only if it has an output record for this
                                    ' cooling system; the same test feeds both sums, so the unit
                                    ' sum can never exceed the system sum.
                                    If ZT.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(outputSI.GUID_SI) Is Nothing Then Continue For
                                    EnergiaNettaSistemaElaboratoSI += ZT.outINV.Get_QC_nd_IMPIANTO(CosaCalcolo, mese)
                                    ' The numerator takes only zones whose GUID_UI matches this
                                    ' unit.
                                    If ZT.GUID_UI = UI.GUID Then EnergiaNettaSistemaElaboratoUI += ZT.outINV.Get_QC_nd_IMPIANTO(CosaCalcolo, mese)
                                End If
                            Next
                            strb.Append("QCND tutte le ZR che hanno a che fare con questo SI C: ")
                            strb.AppendLine(EnergiaNettaSistemaElaboratoSI)
                            strb.Append("QCND ZR della UI che hanno a che fare con questo SI C: ")
                            strb.AppendLine(EnergiaNettaSistemaElaboratoUI)
                            strb.AppendLine(String.Empty)
                            ' Guards against division by zero. Example: linked zones total 1000,
                            ' this unit's zones 250, share 250/1000 = 0.25; with no demand on the
                            ' system the share is 0.
                            If EnergiaNettaSistemaElaboratoSI > 0 Then
                                outputSI.percentuale_el(mese) = EnergiaNettaSistemaElaboratoUI / EnergiaNettaSistemaElaboratoSI
                            Else
                                outputSI.percentuale_el(mese) = 0
                            End If
                        Else
                            Dim EnergiaNettaSistemaElaboratoUI As Double = 0
                            ' Only this unit's cooled zones are visited, since the denominator
                            ' comes from the system's own Qprimo rather than from a zone sum.
                            For Each ZT As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate.Get_Zone_DiUI(UI.GUID)
                                If ZT.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(outputSI.GUID_SI) Is Nothing Then Continue For
                                ' The lookup is repeated for the trace and the sum; each call
                                ' searches the same collection with the same GUID.
                                strb.AppendLine("Zona raffrescata: " & ZT.Descrizione & " - Qprimo per questo SI C: " & ZT.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(outputSI.GUID_SI).Qprimo(mese))
                                EnergiaNettaSistemaElaboratoUI += ZT.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(outputSI.GUID_SI).Qprimo(mese)
                            Next
                            strb.Append("Qprimo SI C: ")
                            strb.AppendLine(SI.outFABB.Qprimo(mese))
                            strb.Append("Qprimo ZR della UI che hanno a che fare con questo SI C: ")
                            strb.AppendLine(EnergiaNettaSistemaElaboratoUI)
                            ' Example: system Qprimo 800 and unit zones summing 200 give 200/800 =
                            ' 0.25; a system with zero or negative Qprimo gets 0.
                            If SI.outFABB.Qprimo(mese) > 0 Then
                                outputSI.percentuale_el(mese) = EnergiaNettaSistemaElaboratoUI / SI.outFABB.Qprimo(mese)
                            Else
                                outputSI.percentuale_el(mese) = 0
                            End If
                        End If
                        strb.Append("percentuale_el: ")
                        strb.AppendLine(outputSI.percentuale_el(mese))
                        strb.AppendLine(String.Empty)
                    End If
                Next
                strb.AppendLine(String.Empty)
            Next
            strb.AppendLine(String.Empty)
        Next
        ' The whole trace for all units is written once, after the loops finish.
        swrScriviTXT("C_PercentualeElettrico_UnitaImmobiliari", strb.ToString)
        strb.Clear()
        strb = Nothing
    End Sub
    ''' <summary>
    ''' Takes lighting results computed on a separate thread and copies them into this calculation's
    ''' zones and their rooms.
    ''' </summary>
    Private Sub Epix5_Calcola_Illuminazione()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_alla_i)
        ' A False flag means the worker may still be running, so Join blocks until it ends and its
        ' outputs are complete before they are read.
        If illuminazione_Calcolato_Thread = False Then
            ThreadIlluminazione.Join()
        End If

        ' Zones and rooms are matched by index, so the thread's collections must hold the same
        ' zones and rooms in the same order as ZoneRiscaldate and collLocali.
        For iZR = 0 To Me.ZoneRiscaldate.Count - 1
            Dim ZR As Archivi.Edificio.clZonaRiscaldata_11300 = Me.ZoneRiscaldate(iZR)
            ZR.outILL = illuminazione_Thread.ZoneRiscaldate(iZR).outILL
            For iL = 0 To ZR.collLocali.Count - 1
                ' Each room receives both its lighting input and output from the thread's matching
                ' room.
                ZR.collLocali(iL).inpILL = illuminazione_Thread.ZoneRiscaldate(iZR).collLocali(iL).inpILL
                ZR.collLocali(iL).outILL = illuminazione_Thread.ZoneRiscaldate(iZR).collLocali(iL).outILL
            Next
            ZR = Nothing
        Next
        ' Unheated zones and sunspaces are paired by position with the thread's ZoneNONRiscaldate
        ' list.
        For iZC = 0 To Me.ZoneNON_e_SerreSolari.Count - 1
            Dim ZC As Archivi.Edificio.clZonaConfinante = Me.ZoneNON_e_SerreSolari(iZC)
            ZC.outILL = illuminazione_Thread.ZoneNONRiscaldate(iZC).outILL
            ZC = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Same wait-then-copy pattern as the lighting step, for transport results; only heated zones
    ''' receive outTRA.
    ''' </summary>
    Private Sub Epix5_Calcola_Trasporto()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_valori_relativi_al_tra)
        ' Join waits for the transport worker only while its completion flag is False.
        If trasporto_Calcolato_Thread = False Then
            ThreadTrasporto.Join()
        End If

        For iZR = 0 To Me.ZoneRiscaldate.Count - 1
            ' Pairing is by index, so both zone lists must share order and length.
            Me.ZoneRiscaldate(iZR).outTRA = trasporto_Thread.ZoneRiscaldate(iZR).outTRA
        Next
    End Sub
    ''' <summary>
    ''' For each heated month, adds up the unit's auxiliary electricity for heating. Its own zones
    ''' count in full. System-level terms for air handling units, solar, distribution and plant are
    ''' scaled by percentuale_el. The result goes into three monthly values on UI.outPhv_H_2013. The
    ''' percentuale_el of each heating-system output is only read here, so it must already hold each
    ''' month's share.
    ''' </summary>
    Private Sub Epix5_H_Elettrico_UnitaImmobiliari()
        On Error Resume Next
        AggiornaStato(My.Resources.Calcolo_elettrico_unità_immobi)
        Dim strb As New System.Text.StringBuilder
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
            strb.Append("Unità immobiliare: ")
            strb.AppendLine(UI.Nome)
            strb.AppendLine(String.Empty)

            '***3 Verifica se nel progetto è dotata di sistema impiantistico a solo elettrico
            Dim HaImpiantoElettrico As Boolean = False
            ' Looks for a vapour-compression heat pump in any plant serving the unit's heating
            ' systems; Exit For leaves only the generator loop, but the flag stays True for the
            ' rest of the scan.
            For Each outputSI As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_H_2013
                Dim SI_H As TERMOLOG.Archivi.cl_SistemaImpiantistico_H = SI_H_Dict(outputSI.GUID_SI)
                If SI_H Is Nothing Then Continue For
                Dim CT As Archivi.cl_CentraleTermica = Me.CentraliTermiche.Find_By_GUID_SI_H(SI_H.GUID, "")
                If CT Is Nothing Then Continue For
                For Each generatore As Archivi.clGeneratore_DB In CT.generatori_DB
                    If generatore.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                        HaImpiantoElettrico = True
                        Exit For
                    End If
                Next
            Next
            If HaImpiantoElettrico = False Then
                ' Hot-water plants are checked only when no heat pump was found among the heating
                ' plants.
                For Each outputSI As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_W_2013
                    Dim SI_W As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = SI_W_Dict(outputSI.GUID_SI)
                    If SI_W Is Nothing Then Continue For
                    Dim CT As Archivi.cl_CentraleTermica = Me.CentraliTermiche.Find_By_GUID_SI_W(SI_W.GUID, "")
                    If CT Is Nothing Then Continue For
                    For Each generatore As Archivi.clGeneratore_DB In CT.generatori_DB
                        If generatore.Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                            HaImpiantoElettrico = True
                            Exit For
                        End If
                    Next
                Next
            End If

            ' Stays 1, a neutral multiplier, unless the calculation is DOMANDASTANDARD_e_ECOBONUS
            ' and the building has BACS systems.
            Dim correzioneBACS As Single = 1
            If Me.CosaCalcolo = ClGlobal.E_COSA_CALCOLO.DOMANDASTANDARD_e_ECOBONUS Then
                If Not Me.progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
                    Dim destinazioneUso_UI As Archivi.clProgetto.E_CLASSIFICAZIONE = UI.function_DestinazioneUso(progettoCorrente)
                    ' The factor depends on the unit's prevailing use and is taken for the heating
                    ' service.
                    correzioneBACS = Me.progettoCorrente.BACS.Output.FElettrico(clDati.E_SINGOLO_SERVIZIO.H, destinazioneUso_UI)
                    strb.AppendLine("Correzione per sistemi BACS installati")
                    strb.Append("- Destinazione prevalente: ")
                    strb.AppendLine(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(destinazioneUso_UI))
                    strb.Append("- fbacs,el: ")
                    strb.AppendLine(correzioneBACS.ToString)
                    strb.AppendLine(String.Empty)

                    ' The trace shows the raw factor, but a zero or negative factor is replaced by
                    ' 1 before use.
                    If correzioneBACS <= 0 Then correzioneBACS = 1
                End If

            End If

            ' Only heated months are calculated; outPhv values of other months are not touched.
            For mese = 0 To 11
                If Me.progettoCorrente.MeseRiscaldato(mese) Then
                    strb.Append("Mese: ")
                    strb.AppendLine(MonthName(mese + 1))

                    ' The three sums restart at zero each month: non-generation auxiliaries, the
                    ' electric-generator part and the rest of the plant electricity.
                    Dim Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione As Double = 0
                    Dim Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Elettrico As Double = 0
                    Dim Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Generazione As Double = 0

                    '***4.1. Si calcola l’energia elettrica impiegata dai servizi in ausilio all’evento energetico C.1
                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                        ' Zone terms are added in full, with no percentage, because these zones
                        ' belong to this unit.
                        Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += ZR.outEMI_H_2013.Qaux_e(mese)
                        Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += ZR.outEMI_H_2013.Qaux_Wv(mese)
                        Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += ZR.outDISIdro_H_2013.Qaux_d_utenza(mese)
                        Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += ZR.outDISAria_H_2013.Qaux_d_sc(mese)
                        strb.Append("Elettrico da Zona riscaldata: ")
                        strb.AppendLine(ZR.Descrizione)
                        strb.Append("- Qaux_e: ")
                        strb.AppendLine(ZR.outEMI_H_2013.Qaux_e(mese))
                        strb.Append("- Qaux_Wv: ")
                        strb.AppendLine(ZR.outEMI_H_2013.Qaux_Wv(mese))
                        strb.Append("- Qaux_d_utenza idronico: ")
                        strb.AppendLine(ZR.outDISIdro_H_2013.Qaux_d_utenza(mese))
                        strb.Append("- Qaux_d_utenza aeraulico: ")
                        strb.AppendLine(ZR.outDISAria_H_2013.Qaux_d_sc(mese))
                        strb.AppendLine(String.Empty)
                    Next
                    For Each outputSI As Archivi.Edificio.clUI_OUTPUT_PerOgni_SI_2013 In UI.coll_OUT_PerOgni_SI_H_2013
                        Dim SI_H As TERMOLOG.Archivi.cl_SistemaImpiantistico_H = SI_H_Dict(outputSI.GUID_SI)
                        If SI_H Is Nothing Then Continue For
                        strb.AppendLine("Elettrico da SI H: " & SI_H.Nome & " - percentuale_el: " & outputSI.percentuale_el(mese))
                        '***4.2 Si calcola l’energia elettrica impiegata dai servizi in ausilio all’evento energetico C.2
                        If SI_H.IsAeraulico Then
                            ' The air handling unit is looked up only for air-based systems that
                            ' have one, using the STATODIFATTO case.
                            If Me.Edificio.Get_SistemaImpiantistico_HaUTA(clDati.E_SINGOLO_SERVIZIO.H, SI_H.GUID, "STATODIFATTO") Then
                                Dim UTA As cl_UTA = Me.Edificio.Get_UTA_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, SI_H.GUID, "STATODIFATTO")
                                If UTA.boolUmidificazione Then
                                    ' Electric humidification energy of the unit is split by the
                                    ' unit's share of the system.
                                    Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += UTA.OUT_H.Qh_hum_el(mese) * outputSI.percentuale_el(mese)
                                    strb.Append("- Qh_hum_el UTA: ")
                                    strb.AppendLine(UTA.OUT_H.Qh_hum_el(mese))
                                    strb.Append("- Qh_hum_el spettante alla UI: ")
                                    strb.AppendLine(UTA.OUT_H.Qh_hum_el(mese) * outputSI.percentuale_el(mese))
                                End If
                                ' An electric pre/post-heating coil counts the coil's heating need
                                ' Qh_risc_nd as electricity, scaled by the share.
                                If UTA.boolPrePostRiscaldamento And UTA.PrePostRiscaldamento_Tipo = cl_UTA.E_TIPO_BATTERIA_RISC.ELETTRICA Then
                                    Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += UTA.OUT_H.Qh_risc_nd(mese) * outputSI.percentuale_el(mese)
                                    strb.Append("- Qh_risc_nd UTA: ")
                                    strb.AppendLine(UTA.OUT_H.Qh_risc_nd(mese))
                                    strb.Append("- Qh_risc_nd spettante alla UI: ")
                                    strb.AppendLine(UTA.OUT_H.Qh_risc_nd(mese) * outputSI.percentuale_el(mese))
                                End If
                                strb.AppendLine(String.Empty)
                            End If
                        End If
                        '***4.3 Si calcola l’energia elettrica impiegata dai servizi in ausilio al fabbisogno sanitario FACS
                        Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += SI_H.outSOL.Q_sol_aux(mese) * outputSI.percentuale_el(mese)
                        strb.Append("- Q_sol_aux SI H: ")
                        strb.AppendLine(SI_H.outSOL.Q_sol_aux(mese))
                        strb.Append("- Q_sol_aux spettante alla UI: ")
                        strb.AppendLine(SI_H.outSOL.Q_sol_aux(mese) * outputSI.percentuale_el(mese))
                        '***4.4 Si calcola l’energia elettrica impiegata dai servizi in ausilio alla distribuzione e2,d
                        Select Case SI_H.Tipologia
                            Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                ' Hydronic systems add tabulated plus primary distribution
                                ' auxiliaries; air-based systems add primary only; other types add
                                ' nothing here.
                                Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += (SI_H.outDISIdro.Qaux_d_Tab(mese) + SI_H.outDISIdro.Qaux_d_pr(mese)) * outputSI.percentuale_el(mese)
                                strb.Append("- Qaux_d Tabellare SI H: ")
                                strb.AppendLine(SI_H.outDISIdro.Qaux_d_Tab(mese))
                                strb.Append("- Qaux_d Primario SI H: ")
                                strb.AppendLine(SI_H.outDISIdro.Qaux_d_pr(mese))
                                strb.Append("- Qaux_d spettante alla UI: ")
                                strb.AppendLine((SI_H.outDISIdro.Qaux_d_Tab(mese) + SI_H.outDISIdro.Qaux_d_pr(mese)) * outputSI.percentuale_el(mese))
                            Case TERMOLOG.Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione += (SI_H.outDISAria.Qaux_d_pr(mese)) * outputSI.percentuale_el(mese)
                                strb.Append("- Qaux_d Primario SI H: ")
                                strb.AppendLine(SI_H.outDISAria.Qaux_d_pr(mese))
                                strb.Append("- Qaux_d spettante alla UI: ")
                                strb.AppendLine((SI_H.outDISAria.Qaux_d_pr(mese)) * outputSI.percentuale_el(mese))
                        End Select
                        strb.AppendLine(String.Empty)
                        '***4.5 Si calcola l’energia elettrica impiegata dal generatore elettrico per alimentare le pompe di calore
                        Dim CT As Archivi.cl_CentraleTermica = Me.CentraliTermiche.Find_By_GUID_SI_H(SI_H.GUID, "")
                        ' A system with no connected plant contributes no generation electricity
                        ' and only leaves a note in the trace.
                        If CT IsNot Nothing Then
                            ' The zero applies to this unit only. The value stored on the plant is
                            ' left as it is for later units sharing this plant.
                            Dim Qel_GeneratoreElettrico_CT As Double = CT.outH.Qel_GeneratoreElettrico(mese)
                            If HaImpiantoElettrico Then Qel_GeneratoreElettrico_CT = 0
                            ' Plant electricity minus the electric-generator part goes to
                            ' generation, and that part goes to Solo_Elettrico. Example: Qel 500,
                            ' generator 200, share 0.3 gives 90 and 60. With a heat pump found, it
                            ' gives 150 and 0.
                            Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Generazione += (CT.outH.Qel(mese) - Qel_GeneratoreElettrico_CT) * outputSI.percentuale_el(mese)
                            Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Elettrico += Qel_GeneratoreElettrico_CT * outputSI.percentuale_el(mese)
                            strb.Append("Elettrico da Centrale termica: ")
                            strb.AppendLine(CT.Nome)
                            strb.Append("- Qel CT: ")
                            strb.AppendLine(CT.outH.Qel(mese))
                            strb.Append("- Qel solo elettrico CT: ")
                            strb.AppendLine(Qel_GeneratoreElettrico_CT)
                            strb.Append("- Qel spettante alla UI: ")
                            ' The amount traced as the unit's share is only the generation part;
                            ' the Solo_Elettrico part is not printed per unit.
                            strb.AppendLine((CT.outH.Qel(mese) - Qel_GeneratoreElettrico_CT) * outputSI.percentuale_el(mese))
                        Else
                            strb.Append("Elettrico da Centrale termica: nessuna centrale connessa a ")
                            strb.AppendLine(SI_H.Codice)
                        End If
                        strb.AppendLine(String.Empty)
                    Next
                    ' The BACS factor scales only the non-generation sum. Example: 100 with a
                    ' factor of 0.9 becomes 90, while generation electricity stays uncorrected.
                    If Me.progettoCorrente.EdificioNonDotatoDiSistemi_BACS = False Then Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione *= correzioneBACS
                    ' The stored total is the corrected non-generation sum plus generation; the
                    ' Solo_Elettrico sum is stored separately and not added to the total.
                    UI.outPhv_H_2013.Qel_AlLordo_Phv(mese) = Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione + Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Generazione
                    UI.outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(mese) = Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Esclusa_Generazione
                    UI.outPhv_H_2013.Qel_AlLordo_Phv_SoloElettrico(mese) = Qel_AlLordo_Phv_tutte_le_zone_riscaldate_Solo_Elettrico

                    strb.AppendLine("Totali per " & MonthName(mese + 1) & " per la UI:")
                    strb.Append("Qel_AlLordo_Phv H della UI: ")
                    strb.AppendLine(UI.outPhv_H_2013.Qel_AlLordo_Phv(mese))
                    strb.Append("Qel_AlLordo_Phv_EsclusaGenerazione H della UI: ")
                    strb.AppendLine(UI.outPhv_H_2013.Qel_AlLordo_Phv_EsclusaGenerazione(mese))
                    strb.Append("Qel_AlLordo_Phv_SoloElettrico H della UI: ")
                    strb.AppendLine(UI.outPhv_H_2013.Qel_AlLordo_Phv_SoloElettrico(mese))
                    strb.AppendLine(String.Empty)
                End If
            Next
            strb.AppendLine(String.Empty)
        Next
        ' The trace for all units and months is written in one call after every unit is processed.
        swrScriviTXT("H_Elettrico_UnitaImmobiliari", strb.ToString)
        strb.Clear()
        strb = Nothing
    End Sub
End Class
