' Computes hour-by-hour summer cooling loads for each room of the cooled zones, in two parts:
' outdoor air and infiltration, and internal gains from people together with the per-hour totals
' of internal gains. Each routine first picks the room's output object for the current mode (with
' or without thermal storage, from Con_Accumulo) and writes only into that object, so one run
' fills one set of results. The routines share the class field swrScrivi: each one opens its own
' trace file when AbilitaTXT is set, writes to it and closes it, so they must run one after
' another. Carichi_interni_Persone fills the occupancy arrays that Carichi_interni_Sommatorie then
' adds into the internal-gain totals, so it has to run first for people to count.
Imports System.IO
Imports TERMOLOG.Archivi.Edificio.Edificio

Partial Public Class clCalcolo_CarichiEstivi
#Region "PROPRIETA'"

#End Region

#Region "COSTANTI"
#End Region

#Region "PRO_C_Senza_Accumulo"
    ' In appendice A tabella A.14 Norma UNI EN 11300-1 è riportata la Portata d'aria esterna o di infiltrazione, V_inf;r,i-e;
    '.PortataAria_Inf è calcolata nella "Funzione" 
    Private Sub Area_Esterna_e_Infiltrazioni()
        ' With Resume Next, a failing statement is skipped and the next one runs, so a bad value
        ' or a failed file open leaves the affected outputs unchanged instead of stopping the
        ' whole calculation.
        On Error Resume Next
        Dim nomeFileTXT As String
        '
        If Me.AbilitaTXT Then
            ' The suffix keeps the with-storage and without-storage traces in separate files, and
            ' passing False to the StreamWriter overwrites any earlier trace with the same name.
            nomeFileTXT = CreaNomeTxt("Aria_Esterna_e_Infiltrazioni" & IIf(Me.Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            Me.swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If

        ' Only zones in ZoneRiscaldate_conRAFF are processed; rooms in any other zone get no
        ' ventilation or infiltration load here.
        For Each ZONA As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF

            For Each LOCALE As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZONA.collLocali
                Dim ElemLoc_prgr As TERMOLOG.Archivi.Edificio.clLocale_OUTPUT_PRO_C

                ' Choosing the output object once per room means every value written below goes to
                ' the storage or no-storage result set, never to both.
                If Me.Con_Accumulo Then
                    ElemLoc_prgr = LOCALE.outPRO_C_Con_Accumulo
                Else
                    ElemLoc_prgr = LOCALE.outPRO_C_Senza_Accumulo
                End If
                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Zona riscaldata " & ZONA.Descrizione & " - Locale: " & LOCALE.Descrizione)

                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("TProgetto_C " & LOCALE.TProgetto_C)
                ' Saturation vapour pressure in Pa from the Magnus form, over water above 0 °C and
                ' over ice otherwise. Example: at 26 °C, 17.269·26/263.3 ≈ 1.705, and
                ' 610.5·e^1.705 ≈ 3360 Pa.
                If LOCALE.TProgetto_C > 0 Then
                    ElemLoc_prgr.pvs_int = 610.5 * Math.Exp((17.269 * LOCALE.TProgetto_C) / (LOCALE.TProgetto_C + 237.3))
                Else
                    ElemLoc_prgr.pvs_int = 610.5 * Math.Exp((21.875 * LOCALE.TProgetto_C) / (LOCALE.TProgetto_C + 265.5))
                End If
                ' Indoor specific humidity in g per kg of dry air at standard pressure 101325 Pa;
                ' it depends only on the room setpoint, so it is computed once per room. Example:
                ' 3360 Pa at 50% gives 1680 Pa, and 622·1680/(101325−1680) ≈ 10.5 g/kg.
                ElemLoc_prgr.x_i = 622 * ElemLoc_prgr.pvs_int * (LOCALE.Umidita_C / 100) / (101325 - ElemLoc_prgr.pvs_int * (LOCALE.Umidita_C / 100))

                ' Runs 31 days (indices 0 to 30) over the project's summer hour window; arrays are
                ' indexed from zero and the trace prints day and hour plus one.
                For GG As Integer = 0 To 30
                    For Ora As Integer = Me.progettoCorrente.CarichiEstivi_hStart To Me.progettoCorrente.CarichiEstivi_hEnd ' Ogni ora
                        If GG = 26 And Ora = 15 Then Ora = 15
                        ' pvs_est is one field reused for every hour, so after the loops it holds
                        ' the value of the last hour computed.
                        If Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) > 0 Then
                            ElemLoc_prgr.pvs_est = 610.5 * Math.Exp((17.269 * Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora)) / (Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) + 237.3))
                        Else
                            ElemLoc_prgr.pvs_est = 610.5 * Math.Exp((21.875 * Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora)) / (Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) + 265.5))
                        End If

                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("GIORNO " & GG + 1 & " - ORA: " & Ora + 1)
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Temperatura del comune corretta rispetto alla stazione per questo giorno e questa ora " & Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Umidita della stazione per questo giorno e questa ora " & Me.outPRO_C_Ext.Umidita(GG, Ora))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("pvs_int " & ElemLoc_prgr.pvs_int)
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("x_i " & ElemLoc_prgr.x_i)

                        ' ----------------- CALCOLO DELL'InfiltrazionE ------------
                        ElemLoc_prgr.deltaTeta_inf(GG, Ora) = Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) - LOCALE.TProgetto_C
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("deltaTeta_inf " & ElemLoc_prgr.deltaTeta_inf(GG, Ora))
                        ' A negative difference (outdoor cooler than the room) is set to zero, so
                        ' infiltration only ever adds heat gain and never removes it.
                        If ElemLoc_prgr.deltaTeta_inf(GG, Ora) > 0 Then
                            ElemLoc_prgr.Fi_v_sen_inf(GG, Ora) = LOCALE.PortataAria_Inf * Roa * Cpa * ElemLoc_prgr.deltaTeta_inf(GG, Ora) / 3.6
                        Else
                            ElemLoc_prgr.Fi_v_sen_inf(GG, Ora) = 0
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_v_sen_inf " & ElemLoc_prgr.Fi_v_sen_inf(GG, Ora))

                        ' Outdoor specific humidity uses the same formula as the indoor value, fed
                        ' with the station humidity for this day and hour.
                        ElemLoc_prgr.x_e_inf(GG, Ora) = 622 * ElemLoc_prgr.pvs_est * (Me.outPRO_C_Ext.Umidita(GG, Ora) / 100) / (101325 - ElemLoc_prgr.pvs_est * (Me.outPRO_C_Ext.Umidita(GG, Ora) / 100))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("x_e_inf " & ElemLoc_prgr.x_e_inf(GG, Ora))
                        ElemLoc_prgr.deltaX_inf(GG, Ora) = ElemLoc_prgr.x_e_inf(GG, Ora) - ElemLoc_prgr.x_i
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("deltaX_inf " & ElemLoc_prgr.deltaX_inf(GG, Ora))
                        ' As with sensible heat, only moisture entering the room (outdoor air
                        ' wetter than indoor) counts as latent load; drier air gives zero.
                        If ElemLoc_prgr.deltaX_inf(GG, Ora) > 0 Then
                            ElemLoc_prgr.Fi_v_lat_inf(GG, Ora) = LOCALE.PortataAria_Inf * Roa * R * ElemLoc_prgr.deltaX_inf(GG, Ora) / 3.6
                        Else
                            ElemLoc_prgr.Fi_v_lat_inf(GG, Ora) = 0
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_v_lat_inf " & ElemLoc_prgr.Fi_v_lat_inf(GG, Ora))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")

                        ' ----------------- CALCOLO MEDIANTE PORTATA ARIA DEL PRE-RAFFRESCAMENTO ------------

                        If LOCALE.boolPreRaff_ProgettoC Then
                            ' With pre-cooling on, the ventilation air's temperature difference is
                            ' taken against the pre-cooling setpoint instead of the room setpoint,
                            ' which changes the sensible ventilation load.
                            ElemLoc_prgr.deltaTeta_aria(GG, Ora) = Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) - LOCALE.TProgetto_C_PreRaff
                            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("TProgetto_C_PreRaff " & LOCALE.TProgetto_C_PreRaff)
                        Else
                            ElemLoc_prgr.deltaTeta_aria(GG, Ora) = Me.outPRO_C_Ext.Temperatura_Corretta(GG, Ora) - LOCALE.TProgetto_C
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("deltaTeta_aria " & ElemLoc_prgr.deltaTeta_aria(GG, Ora))
                        If ElemLoc_prgr.deltaTeta_aria(GG, Ora) > 0 Then
                            ElemLoc_prgr.Fi_v_sen_aria(GG, Ora) = LOCALE.PortataAria_Est * Roa * Cpa * ElemLoc_prgr.deltaTeta_aria(GG, Ora) / 3.6
                        Else
                            ElemLoc_prgr.Fi_v_sen_aria(GG, Ora) = 0
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_v_sen_aria " & ElemLoc_prgr.Fi_v_sen_aria(GG, Ora))

                        ' With pre-humidification on, the outdoor-air humidity is replaced by the
                        ' fixed Umidita_C_PreUm, while the vapour pressure is still the one for
                        ' the current outdoor temperature.
                        If LOCALE.boolPreUm_ProgettoC Then
                            ElemLoc_prgr.x_e_aria(GG, Ora) = 622 * ElemLoc_prgr.pvs_est * (LOCALE.Umidita_C_PreUm / 100) / (101325 - ElemLoc_prgr.pvs_est * (LOCALE.Umidita_C_PreUm / 100))
                            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Umidita_C_PreUm " & LOCALE.Umidita_C_PreUm)
                        Else
                            ElemLoc_prgr.x_e_aria(GG, Ora) = 622 * ElemLoc_prgr.pvs_est * (Me.outPRO_C_Ext.Umidita(GG, Ora) / 100) / (101325 - ElemLoc_prgr.pvs_est * (Me.outPRO_C_Ext.Umidita(GG, Ora) / 100))
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("x_e_aria " & ElemLoc_prgr.x_e_aria(GG, Ora))
                        ElemLoc_prgr.deltaX_aria(GG, Ora) = ElemLoc_prgr.x_e_aria(GG, Ora) - ElemLoc_prgr.x_i
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("deltaX_aria " & ElemLoc_prgr.deltaX_aria(GG, Ora))
                        'deltaX_aria è ottenuta mediante la differenza di umidità specifica e non viene utilizzata per l'aria trattata corretta, 
                        'Quindi il Fi_v_lat_aria viene ottenuto senza accorgimenti ma analogamente a Fi_v_sen_aria.
                        If ElemLoc_prgr.deltaX_aria(GG, Ora) > 0 Then
                            ' Unlike infiltration, the treated air's latent load is scaled by (1 −
                            ' BF); a BF of 0.2 keeps 80% of the moisture load, and a BF of 1
                            ' cancels it.
                            ElemLoc_prgr.Fi_v_lat_aria(GG, Ora) = LOCALE.PortataAria_Est * Roa * R * ElemLoc_prgr.deltaX_aria(GG, Ora) * (1 - LOCALE.BF) / 3.6
                        Else
                            ElemLoc_prgr.Fi_v_lat_aria(GG, Ora) = 0
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_v_lat_aria " & ElemLoc_prgr.Fi_v_lat_aria(GG, Ora))


                        ' ----------------- SOMMA INFILTRAZIONE + PORTATA ARIA DI PRECONDIZIONAMENTO ------------
                        ElemLoc_prgr.Fi_v_lat(GG, Ora) += ElemLoc_prgr.Fi_v_lat_inf(GG, Ora) + ElemLoc_prgr.Fi_v_lat_aria(GG, Ora)
                        ' Both totals use += rather than assignment, so they add to whatever the
                        ' arrays already hold, and running this routine twice on the same output
                        ' object counts infiltration and ventilation twice.
                        ElemLoc_prgr.Fi_v_sen(GG, Ora) += ElemLoc_prgr.Fi_v_sen_inf(GG, Ora) + ElemLoc_prgr.Fi_v_sen_aria(GG, Ora)

                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")

                    Next
                Next
                'fine della ora e del giorno
            Next
            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")

        Next

        ' The shared writer is closed here, so each routine has to open its own stream before it
        ' writes.
        If Me.AbilitaTXT Then Me.swrScrivi.Close()
    End Sub


    ''' <summary>
    ''' Builds the hourly internal-gain totals: sensible is the sum of occupancy, lighting and
    ''' equipment, and latent comes only from occupancy, then a second pass writes the totals to the
    ''' trace.
    ''' </summary>
    Private Sub Carichi_interni_Sommatorie()
        On Error Resume Next
        Dim nomeFileTXT As String
        '
        If Me.AbilitaTXT Then
            nomeFileTXT = CreaNomeTxt("Carichi_interni_Sommatorie" & IIf(Me.Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            Me.swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If


        ' The first pass only accumulates values, and a separate second pass logs them, so every
        ' room's totals are complete before any of them is written out.
        For Each ZONA As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF
            For Each LOCALE As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZONA.collLocali
                Dim ElemLoc_prgr As TERMOLOG.Archivi.Edificio.clLocale_OUTPUT_PRO_C
                If Me.Con_Accumulo Then
                    ElemLoc_prgr = LOCALE.outPRO_C_Con_Accumulo
                Else
                    ElemLoc_prgr = LOCALE.outPRO_C_Senza_Accumulo
                End If
                For Ora As Integer = Me.progettoCorrente.CarichiEstivi_hStart To Me.progettoCorrente.CarichiEstivi_hEnd ' Ogni ora
                    ' Because it uses +=, the total keeps any sensible gain already stored for
                    ' that hour and adds the three component gains on top of it.
                    ElemLoc_prgr.Fi_int_sen(Ora) += ElemLoc_prgr.Fi_int_sen_occ(Ora) + ElemLoc_prgr.Fi_int_sen_ill(Ora) + ElemLoc_prgr.Fi_int_sen_macch(Ora)

                    ' Lighting and equipment give no latent component here, so the latent total
                    ' grows only from people.
                    ElemLoc_prgr.Fi_int_lat(Ora) += ElemLoc_prgr.Fi_int_lat_occ(Ora)

                Next
            Next
        Next

        ' Same zone and room order as the first pass, so the trace lists rooms the same way the
        ' loads were summed.
        For Each ZONA As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF

            For Each LOCALE As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZONA.collLocali
                Dim ElemLoc_prgr As TERMOLOG.Archivi.Edificio.clLocale_OUTPUT_PRO_C
                If Me.Con_Accumulo Then
                    ElemLoc_prgr = LOCALE.outPRO_C_Con_Accumulo
                Else
                    ElemLoc_prgr = LOCALE.outPRO_C_Senza_Accumulo
                End If
                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Zona riscaldata " & ZONA.Descrizione & " - Locale: " & LOCALE.Descrizione)
                For Ora As Integer = Me.progettoCorrente.CarichiEstivi_hStart To Me.progettoCorrente.CarichiEstivi_hEnd ' Ogni ora
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("ORA " & Ora + 1)
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_sen " & ElemLoc_prgr.Fi_int_sen(Ora))
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_lat " & ElemLoc_prgr.Fi_int_lat(Ora))
                Next
            Next
            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")
        Next

        If Me.AbilitaTXT Then Me.swrScrivi.Close()
    End Sub

    ''' <summary>
    ''' Computes the hourly sensible and latent heat from people in each room: it sets the
    ''' coefficients, gets the per-person heat, and then, for each hour with people present,
    ''' multiplies by the number of people and applies the coefficients.
    ''' </summary>
    Private Sub Carichi_interni_Persone()
        On Error Resume Next
        Dim nomeFileTXT As String
        '
        If Me.AbilitaTXT Then
            nomeFileTXT = CreaNomeTxt("Carichi_interni_Persone" & IIf(Me.Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            Me.swrScrivi = New System.IO.StreamWriter(nomeFileTXT & ".txt", False)
        End If

        For Each ZONA As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF

            For Each LOCALE As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZONA.collLocali
                Dim ElemLoc_prgr As TERMOLOG.Archivi.Edificio.clLocale_OUTPUT_PRO_C
                If Me.Con_Accumulo Then
                    ElemLoc_prgr = LOCALE.outPRO_C_Con_Accumulo
                Else
                    ElemLoc_prgr = LOCALE.outPRO_C_Senza_Accumulo
                End If

                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Zona riscaldata " & ZONA.Descrizione & " - Locale: " & LOCALE.Descrizione)
                ' The simultaneity coefficient is written only when the room asks for it;
                ' otherwise the field keeps whatever value it already had and that value is still
                ' applied below.
                If LOCALE.boolConsideraContemporaneita Then
                    Select Case ZONA.Classificazione
                        ' By zone classification: E_1_1 gets 0.8, E_6_2 gets 0.85, and any other
                        ' classification gets 1.0, which leaves the load unchanged.
                        Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                            ElemLoc_prgr.coeff_occ_Contemporaneita = 0.8
                        Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1, TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_1_1
                            ElemLoc_prgr.coeff_occ_Contemporaneita = 0.5
                        Case TERMOLOG.Archivi.clProgetto.E_CLASSIFICAZIONE.E_6_2
                            ElemLoc_prgr.coeff_occ_Contemporaneita = 0.85
                        Case Else
                            ElemLoc_prgr.coeff_occ_Contemporaneita = 1.0
                    End Select
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Coefficiente per fattore di contemporaneità " & ElemLoc_prgr.coeff_occ_Contemporaneita)
                End If

                '------- PERSONE ----------
                ' Relativamente alle persone si usa sempre la temperatura Interna di Servizio senza distinguere tra accumulo e non accumulo
                If LOCALE.boolOccupazioneBreve Then
                    ' Short-occupancy rooms get a 10% increase on the people load; all other rooms
                    ' use 1.
                    ElemLoc_prgr.coeff_occ_OccupazioneBreve = 1.1
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Coefficiente per occupazione breve " & ElemLoc_prgr.coeff_occ_OccupazioneBreve)
                Else
                    ElemLoc_prgr.coeff_occ_OccupazioneBreve = 1
                End If
                ' The per-person heat depends only on the room, so it is computed once per room
                ' before the hourly loop and reused for every hour.
                ElemLoc_prgr.Fi_int_sen_persona = Me.function_CaloreEmessoPersone_Sensibile(LOCALE)
                ElemLoc_prgr.Fi_int_lat_persona = Me.function_CaloreEmessoPersone_Latente(LOCALE)
                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Calore emesso persona, sensibile " & ElemLoc_prgr.Fi_int_sen_persona)

                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Calore emesso persona, latente " & ElemLoc_prgr.Fi_int_lat_persona)

                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")
                For Ora As Integer = Me.progettoCorrente.CarichiEstivi_hStart To Me.progettoCorrente.CarichiEstivi_hEnd ' Ogni ora
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("ORA " & Ora + 1)
                    ' Hours without people are skipped, so their occupancy entries are not written
                    ' and keep their earlier contents.
                    If LOCALE.boolPersone_Presenti(Ora) Then
                        ' Uses either the head count the user entered or, if none is given, the
                        ' crowding index multiplied by the room's useful floor area.
                        If LOCALE.boolSpecificaNPersone Then ' se devo usare un valore di default o il numero di persone indicato dall'utente
                            ElemLoc_prgr.Fi_int_sen_occ(Ora) = ElemLoc_prgr.Fi_int_sen_persona * LOCALE.NPersone
                            ElemLoc_prgr.Fi_int_lat_occ(Ora) = ElemLoc_prgr.Fi_int_lat_persona * LOCALE.NPersone
                            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("N persone " & LOCALE.NPersone)
                        Else  ' se devo calcolare il numero di persone in base ai metri quadrati
                            ElemLoc_prgr.indiceAffollamento = ZONA.Ventilazione_2013_IndiceAffollamento(LOCALE, False) '  indice di affollamento
                            ' A negative crowding index is treated as an empty room, so that
                            ' branch gives zero occupancy load instead of a negative gain.
                            If ElemLoc_prgr.indiceAffollamento < 0 Then
                                ElemLoc_prgr.indiceAffollamento = 0 ' significa in un caso dove non ci sono persone 
                                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Indice affollamento negativo, quindi settato a zero.")
                            Else
                                If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Indice affollamento " & ElemLoc_prgr.indiceAffollamento)
                            End If
                            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("S utile locale " & LOCALE.SUtile)
                            ' Example: 70 per person × an index of 0.1 × 50 of useful area gives
                            ' 350 before coefficients; a simultaneity of 0.8 lowers it to 280, and
                            ' short occupancy at 1.1 raises it to 308.
                            ElemLoc_prgr.Fi_int_sen_occ(Ora) = ElemLoc_prgr.Fi_int_sen_persona * ElemLoc_prgr.indiceAffollamento * LOCALE.SUtile
                            ElemLoc_prgr.Fi_int_lat_occ(Ora) = ElemLoc_prgr.Fi_int_lat_persona * ElemLoc_prgr.indiceAffollamento * LOCALE.SUtile

                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_sen_occ al lordo dei coefficienti " & ElemLoc_prgr.Fi_int_sen_occ(Ora))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_lat_occ al lordo dei coefficienti " & ElemLoc_prgr.Fi_int_lat_occ(Ora))

                        ' Coefficients are applied in place after the gross value is logged, so
                        ' the trace shows the gain both before and after them.
                        ElemLoc_prgr.Fi_int_sen_occ(Ora) *= ElemLoc_prgr.coeff_occ_Contemporaneita
                        ElemLoc_prgr.Fi_int_lat_occ(Ora) *= ElemLoc_prgr.coeff_occ_Contemporaneita

                        ElemLoc_prgr.Fi_int_sen_occ(Ora) *= ElemLoc_prgr.coeff_occ_OccupazioneBreve
                        ElemLoc_prgr.Fi_int_lat_occ(Ora) *= ElemLoc_prgr.coeff_occ_OccupazioneBreve

                        ' Only in storage mode is the hourly load scaled by the per-hour storage
                        ' factor array; the no-storage results keep the direct gain.
                        If Me.Con_Accumulo Then
                            ElemLoc_prgr.Fi_int_sen_occ(Ora) *= ElemLoc_prgr.fattoreAccumulo_ill(Ora)
                            ElemLoc_prgr.Fi_int_lat_occ(Ora) *= ElemLoc_prgr.fattoreAccumulo_ill(Ora)
                        End If
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_sen_occ al netto dei coefficienti " & ElemLoc_prgr.Fi_int_sen_occ(Ora))
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Fi_int_lat_occ al netto dei coefficienti " & ElemLoc_prgr.Fi_int_lat_occ(Ora))

                    Else 'If boolPersone_Presenti(oRa) Then
                        ' No load is written for this hour, so Carichi_interni_Sommatorie adds
                        ' whatever the occupancy arrays already hold for it.
                        If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("Persone assenti in questa ora")
                    End If
                    If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")
                Next ' prossima ora

            Next
            If Me.AbilitaTXT Then Me.swrScrivi.WriteLine("")
        Next

        If Me.AbilitaTXT Then Me.swrScrivi.Close()
    End Sub
#End Region
End Class
