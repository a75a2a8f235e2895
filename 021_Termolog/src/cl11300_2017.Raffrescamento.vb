' Performs the cooling part of the energy calculation for the building's cooled zones. Epix5_C
' runs the steps in a fixed order. It first fills each zone's clamped monthly ideal need Q' and
' the extra load of mixed air-water systems. Next it adds these into monthly totals and emission
' powers. Then either the detailed emission, distribution and storage chain runs for the
' actual-state calculation, or one combined distribution routine runs for reference buildings. The
' steps share state only through per-zone outputs (outFABB_IDEALE_C, outSI_C_2013,
' coll_OUT_PerOgni_SI_C_2013) and per-branch outEMI values, and each step writes its own text
' report through swrScriviTXT.
Partial Public Class cl11300_2017
    Inherits cl11300


#Region "FABBISOGNO_IDEALE_C: Sezione 5.1.1 - Raffrescamento"

    ''' <summary>
    ''' Routine principale da utilizzare per l'esecuzione del calcolo rapido (in una zona climatica),
    ''' relativamente al raffrescamento EDIFICIO - 11300:2008
    ''' </summary>
    Private Sub Epix5_C()

        ' Any runtime error moves execution to the following statement, so one failing step does
        ' not stop the remaining steps of the sequence.
        On Error Resume Next

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SISTEMI IMPIANTISTICI
        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then Exit Sub

        ' Must come before the totals step, because it fills the zone Q' and Qprimo_MistoAriaAcqua
        ' that the totals step adds together.
        Epix8_C_Fabbisogno_SI()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Epix5_C_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale()

        ' Comes after the totals step, so the zone's Fi_n_i_tot and each system's Fi_n_i_j are
        ' already set when it runs.
        Epix8_C_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico()

        ' Only the actual-state calculation runs the detailed chain below; the four
        ' reference-building values share one distribution routine, and any other value runs
        ' neither.
        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
                Epix8_C_Suddivisione_FabbisognoIdealeNetto_PerRamificazione()

                Epix8_C_Emissione_Elettrici()


                Epix5_C_FabbisognoEffettivo_Ramificazioni()

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Distribuzione Aeraulica Secondaria
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Epix5_C_Distribuzione_Aeraulica_Analitica_Secondaria_Temperature_e_Perdite()
                Epix5_C_Distribuzione_Aeraulica_Semplificata_Secondaria_Temperature_e_Perdite()
                Epix5_C_Distribuzione_Aeraulica_Analitica_Primaria_Temperature_e_Perdite()
                Epix5_C_Distribuzione_Aeraulica_Semplificata_Primaria_Temperature_e_Perdite()

                ' Input needs are computed only after all four aeraulic temperature-and-loss
                ' passes, and secondary comes before primary at each stage.
                Epix5_C_Distribuzione_Aeraulica_Secondaria_Fabbisogno_Ingresso_Sistema()
                Epix5_C_Distribuzione_Aeraulica_Primaria_Fabbisogno_Ingresso_Sistema()

                Epix5_C_Distribuzione_Aeraulica_Secondaria_Consumi_Elettrici()
                Epix5_C_Distribuzione_Aeraulica_Primaria_Consumi_Elettrici()

                'ventilatori UTA
                Epix8_C_UTA_Fabbisogno_Elettrico_Ventilatore()

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                'Distribuzione Idronica
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                Epix5_C_Distribuzione_Idronica_Terziaria_Perdite_e_Recuperi()
                ' Hydronic levels go from tertiary to secondary, then outlet and tabulated method,
                ' then primary; at each level losses and recoveries come first.
                Epix5_C_Distribuzione_Idronica_Terziaria_Consumi_Elettrici()
                Epix5_C_Distribuzione_Idronica_Terziaria_Fabbisogno_Ingresso_Sistema()

                Epix5_C_Distribuzione_Idronica_Secondaria_Perdite_e_Recuperi()
                Epix5_C_Distribuzione_Idronica_Secondaria_Consumi_Elettrici()
                Epix5_C_Distribuzione_Idronica_Secondaria_Fabbisogno_Ingresso_Sistema()

                Epix5_C_Distribuzione_Idronica_Uscita()
                Epix5_C_Distribuzione_Idronica_Tabellare_Perdite()
                Epix5_C_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema()


                ' Direct-distribution input need is computed only when the system collection
                ' reports direct systems.
                If SistemiImpiantistici_C.Ho_SI_Diretti Then
                    Epix5_C_Distribuzione_Diretta_Fabbisogno_Ingresso_Sistema()
                End If

                Epix5_C_Distribuzione_Idronica_Aeraulica_Fides_SistemiImpiantistici()
                Epix5_C_Distribuzione_Idronica_Tabellare_Consumi_Elettrici()

                Epix5_C_Distribuzione_Idronica_Primaria_Perdite_e_Recuperi()
                Epix5_C_Distribuzione_Idronica_Primaria_Fabbisogno_Ingresso_Sistema()
                Epix5_C_Distribuzione_Idronica_Primaria_Consumi_Elettrici()

                ' Reproportioning runs only once every distribution level, primary included, has
                ' produced its input need.
                Epix5_C_Distribuzione_Riproporzionamento_Fabbisogno_Ingresso_Sistema()

                ' Storage losses and recoveries come after all distribution steps in the
                ' actual-state branch.
                Epix5_C_Accumulo_Perdite_e_Recuperi()
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO,
             Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90,
             Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Dlgs_199

                ' When the centralized heating flag is set, one building-wide pass runs with empty
                ' unit name and GUID; otherwise one pass runs for each property unit, identified
                ' by its name and GUID.
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Epix5_H_o_C_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO(Archivi.clDati.E_SINGOLO_SERVIZIO.C, "", "")
                Else
                    For Each unit As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        Epix5_H_o_C_Distribuzione_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_PROGETTO(Archivi.clDati.E_SINGOLO_SERVIZIO.C, unit.Nome, unit.GUID)
                    Next
                End If
        End Select

        ' Runs for both branches, after whichever distribution path was taken.
        Epix5_C_Accumulo_Fabbisogno_Ingresso_Sistema()

        ' The steps below apply only to the actual-state calculation; reference buildings stop
        ' here.
        If CosaCalcolo <> Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then Exit Sub

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SOTTOPRODOTTI  PER ENERGETICO 

        Epix5_C_CentraliTermiche_CaricoAggiuntivo_daUta()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    End Sub

#Region "Fabbisogno_SI_C: Sezione 5.1.1.1 - Raffrescamento"

    ''' <summary>
    ''' Calcolo del fabbisogno da fornire ai singoli SI - Sezione 5.1.1 - Fabbisogno relativo al SI (C): Qve_f
    ''' </summary>
    Private Sub Epix8_C_Fabbisogno_SI()

        On Error Resume Next

        AggiornaStato("Calcolo fabbisogno Raffrescamento")

        ' Three reports are kept: zone ideal needs, extra load from mixed air-water systems, and
        ' emission power of air-only systems; each is written out under its own name at the end.
        Dim outZona_C As New System.Text.StringBuilder
        Dim outSI_C_Aeraulico_ImpiantoMistoAriaAcqua As New System.Text.StringBuilder
        Dim outSI_C_Aeraulico_ImpiantoSoloAria As New System.Text.StringBuilder
        Dim SistemaImpiantistico_C As Archivi.cl_SistemaImpiantistico_C
        Dim listaRamificazioni_AERAULICI As Archivi.cl_Collezione_Ramificazioni_C
        ' qve_f_aria sums qve_f * fc_ve over a branch's mechanical flows, while qve_sup_Max keeps
        ' the largest qve_sup when the system does not serve ventilation.
        Dim qve_f_aria, qve_sup_Max As Double
        ' Set by Get_PortataMeccanicaByGUID through its third argument and used only in report
        ' lines.
        Dim FriendlyNameSistemaImpiantisticoSenzaLocale As String = ""
        Dim curPortata_Ventilazione As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica

        For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
            outZona_C.Append("Zona raffrescata: ")
            outZona_C.AppendLine(z.Descrizione)
            For M As Short = 0 To 11
                ' Months with no cooling days are skipped, so their Q' keeps whatever value it
                ' already held.
                If z.outINV.ggMeseRaffrescamento(M) > 0.0 Then
                    With z.outFABB_IDEALE_C
                        .Qprimo(M) = z.outINV.Get_QC_nd_IMPIANTO(CosaCalcolo, M)
                        ' Negative net needs are clamped to zero: -350 becomes 0, while 1200 stays
                        ' 1200.
                        If .Qprimo(M) < 0 Then .Qprimo(M) = 0
                        outZona_C.Append("Mese: ")
                        outZona_C.AppendLine(MonthName(M + 1))
                        outZona_C.Append("QC nd EFFETTIVO:")
                        ' The report prints the value from a second call, so a clamped month shows
                        ' the negative figure next to Q' = 0.
                        outZona_C.AppendLine(z.outINV.Get_QC_nd_IMPIANTO(CosaCalcolo, M))
                        outZona_C.Append("Q'C:")
                        outZona_C.AppendLine(.Qprimo(M))
                        outZona_C.AppendLine(String.Empty)
                    End With
                End If
            Next M

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'GLOBAL: passo 3: calcolo dei FABBISOGNI ideali per ciascuna ZR - Mese per mese
            For Each curSI_Aeraulico As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In z.coll_OUT_PerOgni_SI_C_2013
                ' Entries whose GUID matches no system, or whose system is not aeraulic, are
                ' skipped.
                SistemaImpiantistico_C = SistemiImpiantistici_C.Find(curSI_Aeraulico.GUID_SI_H_C)

                If SistemaImpiantistico_C IsNot Nothing AndAlso SistemaImpiantistico_C.IsAeraulico Then

                    ' Only branches of this system that are active in the current cooling-plant
                    ' state take part.
                    listaRamificazioni_AERAULICI = z.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SistemaImpiantistico_C.GUID, StatoIMPIANTO_C)

                    If SistemaImpiantistico_C.Aeraulico_bool_ImpiantoMistoAriaAcqua Then
                        outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine("Zona raffrescata: " & z.Descrizione & " - Sistema aeraulico misto aria-acqua: " & SistemaImpiantistico_C.Nome)
                        outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(String.Empty)


                        'Trasferisco le portate medie
                        For Each ramificazione As Archivi.cl_Ramificazione_C In listaRamificazioni_AERAULICI
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Ramificazione: ")
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(ramificazione.Nome)

                            ' Reset for each branch so that one branch's flows never carry into
                            ' the next.
                            qve_f_aria = 0

                            For Each GUID_PortataMeccanica As String In ramificazione.listaGUID_PortateAriaMeccaniche
                                curPortata_Ventilazione = z.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, GUID_PortataMeccanica, FriendlyNameSistemaImpiantisticoSenzaLocale)

                                ' Flows that cannot be found by GUID are skipped and add nothing
                                ' to the sum.
                                If curPortata_Ventilazione Is Nothing Then Continue For
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine("Portata meccanica servita da questo SI [" & FriendlyNameSistemaImpiantisticoSenzaLocale & "] - qve_f: " & curPortata_Ventilazione.outVENT.qve_f & " - fc_ve: " & curPortata_Ventilazione.outVENT.fc_ve)
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(String.Empty)

                                ' Example: flows with qve_f 0.2, fc_ve 0.8 and qve_f 0.1, fc_ve
                                ' 1.0 give 0.16 + 0.10 = 0.26.
                                qve_f_aria += curPortata_Ventilazione.outVENT.qve_f * curPortata_Ventilazione.outVENT.fc_ve
                            Next
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Sommatoria qve_f * fc_ve ")
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(qve_f_aria)

                            ramificazione.outEMI.Vv_av_i = 1 * qve_f_aria


                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Vv,av,i: ")
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(ramificazione.outEMI.Vv_av_i)
                            outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(String.Empty)

                            ' The system's Vv_av_i for this zone is the sum over all its branches.
                            curSI_Aeraulico.Vv_av_i += ramificazione.outEMI.Vv_av_i
                        Next
                        outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Vv,av,i come somma ramificazioni: ")
                        outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(curSI_Aeraulico.Vv_av_i)
                        outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(String.Empty)


                        For M As Integer = 0 To 11
                            If z.outINV.ggMeseRaffrescamento(M) > 0.0 Then
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Mese: ")
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(MonthName(M + 1))
                                ' Monthly load is 1210 × Vv_av_i × (supply temperature − indoor
                                ' cooling temperature) × cooling duration; e.g. 0.26, 16 and 26,
                                ' and 100 give 1210 × 0.26 × (−10) × 100 = −314600.
                                curSI_Aeraulico.Qprimo(M) = 1210 * curSI_Aeraulico.Vv_av_i * (SistemaImpiantistico_C.Aeraulico_TemperaturaImmissioneAria - z.TempIntRaffrescamento) * z.outDURATE_2013.Durata_RAFFRESCAMENTO(M)
                                ' Ratio of this system's load to the zone's clamped ideal need for
                                ' the same month.
                                curSI_Aeraulico.Delta_Qprimo(M) = curSI_Aeraulico.Qprimo(M) / z.outFABB_IDEALE_C.Qprimo(M)
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Q'h: ")
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(curSI_Aeraulico.Qprimo(M))
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Delta Q'h: ")
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(curSI_Aeraulico.Delta_Qprimo(M))
                                outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(String.Empty)

                                ' Summed over every mixed air-water system in the zone; the totals
                                ' step adds this to the zone's Q'.
                                z.outSI_C_2013.Qprimo_MistoAriaAcqua(M) += curSI_Aeraulico.Qprimo(M)
                            End If
                        Next
                    Else
                        outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine("Zona raffrescata: " & z.Descrizione & " - Sistema aeraulico solo aria: " & SistemaImpiantistico_C.Nome & " " & IIf(SistemaImpiantistico_C.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione, "Impianto soddisfa servizio ventilazione", "Impianto non soddisfa servizio ventilazione"))
                        outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(String.Empty)

                        'Trasferisco le portate medie
                        For Each ramificazione As Archivi.cl_Ramificazione_C In listaRamificazioni_AERAULICI
                            outSI_C_Aeraulico_ImpiantoSoloAria.Append("Ramificazione: ")
                            outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(ramificazione.Nome)

                            ' A system serving ventilation takes the weighted average flow;
                            ' otherwise the branch takes the largest supply flow among its
                            ' mechanical flows.
                            If SistemaImpiantistico_C.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione Then
                                'ASSEGNO LA PORTATA MEDIA (infatti qui va sommata). Qve_f: portata MEDIA che eroga il SI

                                qve_f_aria = 0

                                For Each GUID_PortataMeccanica As String In ramificazione.listaGUID_PortateAriaMeccaniche
                                    curPortata_Ventilazione = z.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, GUID_PortataMeccanica, FriendlyNameSistemaImpiantisticoSenzaLocale)

                                    If curPortata_Ventilazione Is Nothing Then Continue For
                                    outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine("Portata meccanica servita da questo SI [" & FriendlyNameSistemaImpiantisticoSenzaLocale & "] - qve_f: " & curPortata_Ventilazione.outVENT.qve_f & " - fc_ve: " & curPortata_Ventilazione.outVENT.fc_ve)
                                    outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(String.Empty)

                                    qve_f_aria += curPortata_Ventilazione.outVENT.qve_f * curPortata_Ventilazione.outVENT.fc_ve
                                Next
                                outSI_C_Aeraulico_ImpiantoSoloAria.Append("Sommatoria qve_f * fc_ve ")
                                outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(qve_f_aria)
                                ramificazione.outEMI.Vv_av_i = 1 * qve_f_aria
                            Else
                                ' Example: supply flows 0.3, 0.5 and 0.4 give 0.5; with no flow
                                ' found the value stays 0.
                                qve_sup_Max = 0

                                For Each GUID_PortataMeccanica As String In ramificazione.listaGUID_PortateAriaMeccaniche
                                    curPortata_Ventilazione = z.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, GUID_PortataMeccanica, FriendlyNameSistemaImpiantisticoSenzaLocale)

                                    If curPortata_Ventilazione Is Nothing Then Continue For
                                    outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine("Portata meccanica servita da questo SI [" & FriendlyNameSistemaImpiantisticoSenzaLocale & "] - qve_sup: " & curPortata_Ventilazione.qve_sup)
                                    outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(String.Empty)

                                    If qve_sup_Max < curPortata_Ventilazione.qve_sup Then
                                        qve_sup_Max = curPortata_Ventilazione.qve_sup
                                    End If
                                Next
                                ramificazione.outEMI.Vv_av_i = qve_sup_Max
                            End If

                            outSI_C_Aeraulico_ImpiantoSoloAria.Append("Vv,av,i: ")
                            outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(ramificazione.outEMI.Vv_av_i)

                            curSI_Aeraulico.Vv_av_i += ramificazione.outEMI.Vv_av_i

                            'CALCOLO POTENZA DI EMISSIONE DELLA RAMIFICAZIONE
                            ramificazione.outEMI.Fi_des_Aria = -1200 * ramificazione.outEMI.Vv_av_i * (SistemaImpiantistico_C.Aeraulico_TemperaturaImmissioneAria - z.TempIntRaffrescamento)
                            ' With Vv 0.5, supply 14 and indoor 26 the power is −1200 × 0.5 ×
                            ' (−12) = 7200; supply air at or above the indoor temperature gives
                            ' zero or less, which is set to 0.
                            If ramificazione.outEMI.Fi_des_Aria < 0 Then ramificazione.outEMI.Fi_des_Aria = 0

                            outSI_C_Aeraulico_ImpiantoSoloAria.Append("Fi_des_Aria: ")
                            outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(ramificazione.outEMI.Fi_des_Aria)

                            outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(String.Empty)
                        Next
                        outSI_C_Aeraulico_ImpiantoSoloAria.Append("Vv,av,i come somma ramificazioni: ")
                        outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(curSI_Aeraulico.Vv_av_i)
                        outSI_C_Aeraulico_ImpiantoSoloAria.AppendLine(String.Empty)
                    End If
                End If
            Next

            ' The zone's monthly mixed air-water total goes into the mixed report even when the
            ' zone has no such systems.
            For M As Integer = 0 To 11
                If z.outINV.ggMeseRaffrescamento(M) > 0.0 Then
                    outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Mese: ")
                    outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(MonthName(M + 1))
                    outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Append("Q'h dei sistemi aeraulici misti aria-acqua presenti: ")
                    outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.AppendLine(z.outSI_C_2013.Qprimo_MistoAriaAcqua(M))
                End If
            Next
        Next

        SistemaImpiantistico_C = Nothing
        listaRamificazioni_AERAULICI = Nothing
        curPortata_Ventilazione = Nothing

        ' Each report is written under its own name, then its builder is cleared and released.
        swrScriviTXT("C_FabbisognoIdealeNetto", outZona_C.ToString) : outZona_C.Clear() : outZona_C = Nothing
        swrScriviTXT("C_CaricoAggiuntivo_da_SI_Aeraulici_ImpiantoMistoAriaAcqua", outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.ToString) : outSI_C_Aeraulico_ImpiantoMistoAriaAcqua.Clear() : outSI_C_Aeraulico_ImpiantoMistoAriaAcqua = Nothing
        swrScriviTXT("C_PotenzaEmissione_SI_Aeraulici_ImpiantoSoloAria", outSI_C_Aeraulico_ImpiantoSoloAria.ToString) : outSI_C_Aeraulico_ImpiantoSoloAria.Clear() : outSI_C_Aeraulico_ImpiantoSoloAria = Nothing

    End Sub

#End Region

#Region "Suddivisione FabbisognoIdeaLeNetto_SI_C: Sezione 5.1.1.2 - Raffrescamento"

    ''' <summary>
    ''' For each cooled zone, builds the monthly total need and the emission powers of the systems
    ''' that count: aeraulic and immersion systems always, hydronic ones only when their mixed
    ''' air-water flag is false.
    ''' </summary>
    Private Sub Epix5_C_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale()

        ' Errors move execution to the next statement, so one zone or system failing does not stop
        ' the others.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_potenze_totali_e_fabbi)

        Dim outText As New System.Text.StringBuilder
        Dim SistemaImpiantistico_C As Archivi.cl_SistemaImpiantistico_C

        For Each z As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate
            outText.Append("Zona raffrescata: ")
            outText.AppendLine(z.Descrizione)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'TRASFERIMENTO FABBISOGNI IDEALI
            For M As Integer = 0 To 11
                If z.outINV.ggMeseRaffrescamento(M) > 0.0 Then
                    outText.Append("Mese: ")
                    outText.AppendLine(MonthName(M + 1))

                    ' Total Q' is the zone's clamped ideal need plus the mixed air-water load,
                    ' e.g. 5000 + 1200 = 6200, so Epix8_C_Fabbisogno_SI must have run first.
                    z.outSI_C_2013.Qprimo_Tot(M) = z.outFABB_IDEALE_C.Qprimo(M) + z.outSI_C_2013.Qprimo_MistoAriaAcqua(M)
                    outText.Append("Q'h Tot: ")
                    outText.AppendLine(z.outSI_C_2013.Qprimo_Tot(M))

                    outText.AppendLine(String.Empty)
                End If
            Next M

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'RAFFRESCAMENTO
            For Each curSI_Idronico As Archivi.cl_Ramificazione_C In z.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                ' Each active branch is matched to its system by GUID to decide whether its power
                ' counts.
                SistemaImpiantistico_C = SistemiImpiantistici_C.Find(curSI_Idronico.GUID_SI)
                Dim Consider As Boolean = False

                ' Any type other than the three listed leaves Consider false, so that branch adds
                ' no power.
                Select Case SistemaImpiantistico_C.Tipologia
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        Consider = True
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.raff_immersioni
                        Consider = True
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        Consider = Not (SistemaImpiantistico_C.Aeraulico_bool_ImpiantoMistoAriaAcqua)
                End Select

                If Consider Then
                    ' Each counted branch's emission power is added to the zone total, which is
                    ' not reset here and so adds onto the value it already held.
                    z.outSI_C_2013.Fi_n_i_tot += curSI_Idronico.PotenzaEmissione(Edificio)
                End If
            Next
            outText.Append("Fi_n_i_tot: ")
            outText.AppendLine(z.outSI_C_2013.Fi_n_i_tot)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Potenza di emissione per ciascun sistema impiantistico
            For Each curSI_Idronico As Archivi.Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 In z.coll_OUT_PerOgni_SI_C_2013
                ' In the second pass, each per-system output of the zone receives the summed
                ' emission power of the active branches that belong to it.
                SistemaImpiantistico_C = SistemiImpiantistici_C.Find(curSI_Idronico.GUID_SI_H_C)
                Dim Consider As Boolean = False
                Select Case SistemaImpiantistico_C.Tipologia
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                        Consider = True
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.raff_immersioni
                        Consider = True
                    Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                        Consider = Not (SistemaImpiantistico_C.Aeraulico_bool_ImpiantoMistoAriaAcqua)
                End Select

                If Consider Then
                    ' Active branches are fetched again for each system and matched by system
                    ' GUID, so a branch adds only to its own system's Fi_n_i_j.
                    For Each curRamificazione As Archivi.cl_Ramificazione_C In z.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)
                        If curRamificazione.GUID_SI = SistemaImpiantistico_C.GUID Then
                            curSI_Idronico.Fi_n_i_j += curRamificazione.PotenzaEmissione(Edificio)
                        End If
                    Next
                    outText.Append("Fi_n_i_j per sistema impiantistico " & SistemaImpiantistico_C.Nome & ": ")
                    outText.AppendLine(curSI_Idronico.Fi_n_i_j)
                End If
            Next
            outText.AppendLine(String.Empty)
        Next

        SistemaImpiantistico_C = Nothing

        ' The report is written under its own name, then its builder is cleared and released.
        swrScriviTXT("C_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale", outText.ToString) : outText.Clear() : outText = Nothing

    End Sub

#End Region

#End Region

End Class
