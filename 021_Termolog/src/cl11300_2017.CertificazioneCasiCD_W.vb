' Builds the certification result for two cases and logs each step to a text file. Case C works on
' one unit. It puts a new output object on that unit, copies the classification, turns the
' seasonal electric primary energy of lighting, ventilation, transport, heating and water into CO2
' using one emission factor, and sums the twelve monthly primary-energy values of each service.
' Case D does the same for the whole building. It takes heating, lighting, ventilation and
' transport from the building-level results, but sums water CO2 and monthly water values over
' every unit. Both only read the H, L, V, T and W calculation results, so those must already be
' filled before either method runs.
Partial Public Class cl11300_2017
    Inherits cl11300


    ''' <summary>
    ''' The unit is passed ByRef, but only its members change. The new output object is stored in
    ''' UI.out_Certificazione_2013, and every field set inside the With block lands there.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoC_H_AUT_W_AUT(ByRef UI As Archivi.Edificio.UnitàImmobiliare)

        ' If a statement fails, it is skipped and execution moves on to the next one. The log file
        ' at the end is therefore still written, even when a step fails part way through.
        On Error Resume Next

        Dim OutMessage As New System.Text.StringBuilder

        ' A new output object replaces any earlier one on the unit. The += sums in the monthly
        ' loop therefore start from this object's initial values, not from totals left by a
        ' previous run.
        UI.out_Certificazione_2013 = New Archivi.clCertificazione_OUTPUT(UI.Nome, folderTemp, UI.GUID,
                                                                         StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato,
                                                                         StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, CosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato)


        With UI.out_Certificazione_2013

            ' Classification and subclassification come from the unit's own functions evaluated
            ' against the current project, not from the project-wide classification used in case
            ' D.
            .Classificazione = UI.function_DestinazioneUso(progettoCorrente)
            .SubClassificazione = UI.function_SubClassificazione(progettoCorrente)

            OutMessage.Append("Classificazione: ")
            OutMessage.AppendLine(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(.Classificazione))

            OutMessage.Append(Epix5_Certificazione_Sommatoria_ZoneRiscaldate(UI.out_Certificazione_2013, UI.GUID))

            ' This one emission factor is applied to every electric CO2 figure computed below.
            Dim FEM_Combustibile_EnergiaElettrica As Double = Recupera_FEM_Combustibile_EnergiaElettrica()
            OutMessage.Append("FEM Energia elettrica: ")
            OutMessage.AppendLine(FEM_Combustibile_EnergiaElettrica)

            OutMessage.Append("Qel_Primario_Stagionale_nren H: ")
            OutMessage.AppendLine(UI.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren)

            OutMessage.Append("Qel_Primario_Stagionale_nren W: ")
            OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren)

            OutMessage.AppendLine(String.Empty)

            ' Lighting, ventilation and transport divide the seasonal electric primary energy by
            ' 3.6 only. For example, a factor of 0.5 and a value of 720 give 0.5 * 720 / 3.6 =
            ' 100.
            .CO2_EnergiaElettrica_L_2014 = FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloL_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_V_2014 = FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloV_2013.Qel_Primario_Stagionale_nren / 3.6)
            ' Transport is read from the unit's own result, like lighting and ventilation.
            .CO2_EnergiaElettrica_T_2014 = FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloT_2013.Qel_Primario_Stagionale_nren / 3.6)

            .CO2_Generatori_H_2014 = UI.out_UnitaCalcoloH_2013.CO2_Generatori
            ' Heating, and water further down, also divide by fpnren_EnEl_Off before dividing by
            ' 3.6. With a factor of 0.5, a value of 720 and fpnren_EnEl_Off = 2, the result is 0.5
            ' * 720 / 2 / 3.6 = 50, which is half the lighting-style result.
            .CO2_EnergiaElettrica_H_2014 = FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)
            ' This is called only after both heating CO2 fields are set on the output object, and
            ' the text it returns goes into the log.
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_H(UI.out_Certificazione_2013,
                                                                               UI.out_UnitaCalcoloH_2013))

            .CO2_Generatori_W_2014 = UI.out_UnitaCalcoloW_2013.CO2_Generatori
            .CO2_EnergiaElettrica_W_2014 = FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaNonSommare(UI.out_Certificazione_2013,
                                                                               UI.out_UnitaCalcoloW_2013))

            ' Loads this unit's summable water values onto the output object. The text version on
            ' the next line reads the object afterwards, so these two calls must stay in this
            ' order.
            Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare(UI.out_Certificazione_2013,
                                                                             UI.out_UnitaCalcoloW_2013, 1)
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare_TxT(UI.out_Certificazione_2013))


            ' Indices 0 to 11 cover the twelve monthly arrays. MonthName counts months from 1,
            ' hence i + 1.
            For i As Integer = 0 To 11


                OutMessage.Append("Mese: ")
                OutMessage.AppendLine(MonthName(i + 1))

                '******************    H
                If progettoCorrente.MeseRiscaldato(i) Then
                    ' Heating adds only the months flagged in MeseRiscaldato. With heating from
                    ' October to April, 7 of the 12 months contribute, and the other months leave
                    ' the heating totals unchanged.
                    .Qp_H_nren += UI.out_UnitaCalcoloH_2013.Qp_nren(i)
                    .Qp_H_ren += UI.out_UnitaCalcoloH_2013.Qp_ren(i)

                    OutMessage.Append("Qp_H_nren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloH_2013.Qp_nren(i))
                    OutMessage.Append("Qp_H_ren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloH_2013.Qp_ren(i))
                End If

                '******************    L
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not .E_Residenziale(progettoCorrente) Then
                    ' Lighting is summed only when the building has a lighting system and the
                    ' output object does not report a residential use. For a residential unit, the
                    ' lighting totals keep their initial values.
                    .Qp_L_nren += UI.out_UnitaCalcoloL_2013.Qp_nren(i)
                    .Qp_L_ren += UI.out_UnitaCalcoloL_2013.Qp_ren(i)

                    OutMessage.Append("Qp_L_nren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloL_2013.Qp_nren(i))
                    OutMessage.Append("Qp_L_ren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloL_2013.Qp_ren(i))
                End If

                '******************    V
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    ' Ventilation depends only on whether the building has a ventilation system;
                    ' no residential check is applied here.
                    .Qp_V_nren += UI.out_UnitaCalcoloV_2013.Qp_nren(i)
                    .Qp_V_ren += UI.out_UnitaCalcoloV_2013.Qp_ren(i)

                    OutMessage.Append("Qp_V_nren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloV_2013.Qp_nren(i))
                    OutMessage.Append("Qp_V_ren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloV_2013.Qp_ren(i))
                End If

                '******************    T
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not .E_Residenziale(progettoCorrente) Then
                    ' Transport uses the same two conditions as lighting: a transport system must
                    ' be present and the use must be non-residential.
                    .Qp_T_nren += UI.out_UnitaCalcoloT_2013.Qp_nren(i)
                    .Qp_T_ren += UI.out_UnitaCalcoloT_2013.Qp_ren(i)

                    OutMessage.Append("Qp_T_nren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloT_2013.Qp_nren(i))
                    OutMessage.Append("Qp_T_ren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloT_2013.Qp_ren(i))
                End If


                '******************    W
                .Qp_W_nren += UI.out_UnitaCalcoloW_2013.Qp_nren(i)
                .Qp_W_ren += UI.out_UnitaCalcoloW_2013.Qp_ren(i)

                ' Water, summed just above, has no condition at all, so all twelve months always
                ' count toward its totals.
                OutMessage.Append("Qp_W_nren: ")
                OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qp_nren(i))
                OutMessage.Append("Qp_W_ren: ")
                OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qp_ren(i))

                OutMessage.AppendLine(String.Empty)

            Next


            ' This runs only after every monthly total is built. The totals logged from here on
            ' are read after it returns.
            OutMessage.AppendLine(RimuoviContributoBiomassa(UI.out_Certificazione_2013))

            OutMessage.AppendLine("-Dati Certificazione-")

            OutMessage.Append("CO2_Generatori_H: ")
            OutMessage.AppendLine(.CO2_Generatori_H_2014)

            OutMessage.Append("CO2_Generatori_W: ")
            OutMessage.AppendLine(.CO2_Generatori_W_2014)

            OutMessage.Append("CO2_EnergiaElettrica_H: ")
            OutMessage.AppendLine(.CO2_EnergiaElettrica_H_2014)

            OutMessage.Append("CO2_EnergiaElettrica_W: ")
            OutMessage.AppendLine(.CO2_EnergiaElettrica_W_2014)

            OutMessage.Append("Qp_H_nren: ")
            OutMessage.AppendLine(.Qp_H_nren)

            OutMessage.Append("Qp_H_ren: ")
            OutMessage.AppendLine(.Qp_H_ren)

            OutMessage.Append("Qp_W_nren: ")
            OutMessage.AppendLine(.Qp_W_nren)

            OutMessage.Append("Qp_W_ren: ")
            OutMessage.AppendLine(.Qp_W_ren)


            ' These conditions match the ones in the monthly loop, so a total is logged only for a
            ' service that was actually summed.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 AndAlso Not .E_Residenziale(progettoCorrente) Then

                OutMessage.Append("Qp_L_nren: ")
                OutMessage.AppendLine(.Qp_L_nren)

                OutMessage.Append("Qp_L_ren: ")
                OutMessage.AppendLine(.Qp_L_ren)
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

                OutMessage.Append("Qp_V_nren: ")
                OutMessage.AppendLine(.Qp_V_nren)

                OutMessage.Append("Qp_V_ren: ")
                OutMessage.AppendLine(.Qp_V_ren)
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso Not .E_Residenziale(progettoCorrente) Then

                OutMessage.Append("Qp_T_nren: ")
                OutMessage.AppendLine(.Qp_T_nren)

                OutMessage.Append("Qp_T_ren: ")
                OutMessage.AppendLine(.Qp_T_ren)
            End If

        End With

        ' The file name includes the unit name, so each unit gets its own log.
        swrScriviTXT("Certificazione_H_AUT_W_AUT_" & UI.Nome, OutMessage.ToString)

        ' The builder's text is cleared and the reference dropped once the file has been written.
        OutMessage.Clear()
        OutMessage = Nothing

    End Sub
    ''' <summary>
    ''' Works on the whole building. Heating, lighting, ventilation and transport come from
    ''' Edificio's own results, while water CO2 and monthly water values are summed over every entry
    ''' in UnitàImmobiliari.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoD_H_CEN_W_AUT()

        On Error Resume Next

        Dim OutMessage As New System.Text.StringBuilder


        ' A new output object is created on the building, so the water sums below add onto this
        ' object's initial values rather than onto an earlier run.
        Edificio.out_Certificazione_2013 = New Archivi.clCertificazione_OUTPUT("Intero edificio", folderTemp, Edificio.GUID,
                                                                                        StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato,
                                                                                        StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, CosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato)

        With Edificio.out_Certificazione_2013

            ' Classification is taken from the project itself, not from the per-unit functions
            ' used in case C.
            .Classificazione = progettoCorrente.Classificazione
            .SubClassificazione = progettoCorrente.GetClassCorrente

            OutMessage.Append("Classificazione: ")
            OutMessage.AppendLine(Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(progettoCorrente.Classificazione))

            ' An empty string is passed in place of a unit GUID, because the result belongs to the
            ' building as a whole.
            OutMessage.Append(Epix5_Certificazione_Sommatoria_ZoneRiscaldate(Edificio.out_Certificazione_2013, ""))

            Dim FEM_Combustibile_EnergiaElettrica As Double = Recupera_FEM_Combustibile_EnergiaElettrica()
            OutMessage.Append("FEM Energia elettrica: ")
            OutMessage.AppendLine(FEM_Combustibile_EnergiaElettrica)

            OutMessage.Append("Qel_Primario_Stagionale_nren H: ")
            OutMessage.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren)

            OutMessage.AppendLine(String.Empty)

            .CO2_EnergiaElettrica_L_2014 = FEM_Combustibile_EnergiaElettrica * (Edificio.out_UnitaCalcoloL_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_V_2014 = FEM_Combustibile_EnergiaElettrica * (Edificio.out_UnitaCalcoloV_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_T_2014 = FEM_Combustibile_EnergiaElettrica * (Edificio.out_UnitaCalcoloT_2013.Qel_Primario_Stagionale_nren / 3.6)

            .CO2_Generatori_H_2014 = Edificio.out_UnitaCalcoloH_2013.CO2_Generatori
            .CO2_EnergiaElettrica_H_2014 = FEM_Combustibile_EnergiaElettrica * (Edificio.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_H(Edificio.out_Certificazione_2013,
                                                                               Edificio.out_UnitaCalcoloH_2013))



            ' Non-summable water values are read from the first unit only. If the unit list is
            ' empty, this index fails and On Error Resume Next skips the line.
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaNonSommare(Edificio.out_Certificazione_2013,
                                                                               Edificio.UnitàImmobiliari(0).out_UnitaCalcoloW_2013))

            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                OutMessage.Append("Unità immobiliare: ")
                OutMessage.Append(UI.Nome)
                OutMessage.Append(" - CO2_Generatori W: ")
                OutMessage.Append(UI.out_UnitaCalcoloW_2013.CO2_Generatori)

                OutMessage.Append("Qel_Primario_Stagionale_nren: ")
                OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren)
                OutMessage.AppendLine(String.Empty)

                ' Water CO2 from generators accumulates unit by unit; for example, two units with
                ' 30 and 20 give 50.
                .CO2_Generatori_W_2014 += UI.out_UnitaCalcoloW_2013.CO2_Generatori
                ' Each unit's electric water share uses the same formula as heating, divided by
                ' fpnren_EnEl_Off and then by 3.6, and the shares are summed across units.
                .CO2_EnergiaElettrica_W_2014 += FEM_Combustibile_EnergiaElettrica * (UI.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)
                ' This is called once per unit on the same output object, so the summable water
                ' values build up across all units. The text version is produced only after the
                ' loop.
                Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare(Edificio.out_Certificazione_2013, UI.out_UnitaCalcoloW_2013, 1)

            Next
            OutMessage.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare_TxT(Edificio.out_Certificazione_2013))

            For i As Integer = 0 To 11


                OutMessage.Append("Mese: ")
                OutMessage.AppendLine(MonthName(i + 1))
                '******************    H

                If progettoCorrente.MeseRiscaldato(i) Then
                    ' As in case C, heating counts only the months flagged in MeseRiscaldato, and
                    ' it reads the building-level heating results.
                    .Qp_H_nren += Edificio.out_UnitaCalcoloH_2013.Qp_nren(i)
                    .Qp_H_ren += Edificio.out_UnitaCalcoloH_2013.Qp_ren(i)

                    OutMessage.Append("Qp_H_nren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qp_nren(i))
                    OutMessage.Append("Qp_H_ren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qp_ren(i))
                End If

                '******************    L
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    ' Here lighting and transport depend only on the building having the system.
                    ' Unlike the per-unit case, there is no residential check.
                    .Qp_L_nren += Edificio.out_UnitaCalcoloL_2013.Qp_nren(i)
                    .Qp_L_ren += Edificio.out_UnitaCalcoloL_2013.Qp_ren(i)

                    OutMessage.Append("Qp_L_nren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloL_2013.Qp_nren(i))
                    OutMessage.Append("Qp_L_ren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloL_2013.Qp_ren(i))
                End If


                '******************    V
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    .Qp_V_nren += Edificio.out_UnitaCalcoloV_2013.Qp_nren(i)
                    .Qp_V_ren += Edificio.out_UnitaCalcoloV_2013.Qp_ren(i)

                    OutMessage.Append("Qp_V_nren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloV_2013.Qp_nren(i))
                    OutMessage.Append("Qp_V_ren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloV_2013.Qp_ren(i))
                End If

                '******************    T
                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                    .Qp_T_nren += Edificio.out_UnitaCalcoloT_2013.Qp_nren(i)
                    .Qp_T_ren += Edificio.out_UnitaCalcoloT_2013.Qp_ren(i)

                    OutMessage.Append("Qp_T_nren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloT_2013.Qp_nren(i))
                    OutMessage.Append("Qp_T_ren: ")
                    OutMessage.AppendLine(Edificio.out_UnitaCalcoloT_2013.Qp_ren(i))
                End If

                OutMessage.AppendLine(String.Empty)
            Next

            ' Monthly water values are summed in a separate loop over the units, twelve months
            ' each, with no conditions. Three units therefore add 36 monthly values to each water
            ' total.
            For Each UI As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

                OutMessage.Append("Unità immobiliare: ")
                OutMessage.AppendLine(UI.Nome)

                For i As Integer = 0 To 11
                    '******************    W
                    .Qp_W_nren += UI.out_UnitaCalcoloW_2013.Qp_nren(i)
                    .Qp_W_ren += UI.out_UnitaCalcoloW_2013.Qp_ren(i)

                    OutMessage.Append("Mese: ")
                    OutMessage.AppendLine(MonthName(i + 1))

                    OutMessage.Append("Qp_W_nren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qp_nren(i))
                    OutMessage.Append("Qp_W_ren: ")
                    OutMessage.AppendLine(UI.out_UnitaCalcoloW_2013.Qp_ren(i))
                Next
                OutMessage.AppendLine(String.Empty)
            Next

            ' This runs only after the heating, lighting, ventilation, transport and water monthly
            ' totals are complete. The totals logged below are read after it returns.
            OutMessage.AppendLine(RimuoviContributoBiomassa(Edificio.out_Certificazione_2013))

            OutMessage.AppendLine("-Dati Certificazione-")

            OutMessage.Append("CO2_Generatori_H: ")
            OutMessage.AppendLine(.CO2_Generatori_H_2014)

            OutMessage.Append("CO2_Generatori_W: ")
            OutMessage.AppendLine(.CO2_Generatori_W_2014)

            OutMessage.Append("CO2_EnergiaElettrica_H: ")
            OutMessage.AppendLine(.CO2_EnergiaElettrica_H_2014)

            OutMessage.Append("CO2_EnergiaElettrica_W: ")
            OutMessage.AppendLine(.CO2_EnergiaElettrica_W_2014)

            OutMessage.Append("Qp_H_nren: ")
            OutMessage.AppendLine(.Qp_H_nren)

            OutMessage.Append("Qp_H_ren: ")
            OutMessage.AppendLine(.Qp_H_ren)

            OutMessage.Append("Qp_W_nren: ")
            OutMessage.AppendLine(.Qp_W_nren)

            OutMessage.Append("Qp_W_ren: ")
            OutMessage.AppendLine(.Qp_W_ren)


            ' This final block logs the lighting and ventilation totals, each under the same
            ' condition used while summing it.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

                OutMessage.Append("Qp_L_nren: ")
                OutMessage.AppendLine(.Qp_L_nren)

                OutMessage.Append("Qp_L_ren: ")
                OutMessage.AppendLine(.Qp_L_ren)
            End If

            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

                OutMessage.Append("Qp_V_nren: ")
                OutMessage.AppendLine(.Qp_V_nren)

                OutMessage.Append("Qp_V_ren: ")
                OutMessage.AppendLine(.Qp_V_ren)
            End If

        End With

        ' The file name is fixed and does not include a unit name, because one log covers the
        ' whole building.
        swrScriviTXT("Certificazione_CasoD_H_CEN_W_AUT", OutMessage.ToString)

        ' The builder's text is cleared and the reference dropped once the file has been written.
        OutMessage.Clear()
        OutMessage = Nothing

    End Sub


End Class
