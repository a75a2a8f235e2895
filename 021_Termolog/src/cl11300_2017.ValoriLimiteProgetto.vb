' Computes the project limit values for one certification and saves them into its existing-state
' output file. The existing-state output and the project reference-building output are each loaded
' from XML in folderTemp. Envelope limits come from the reference-project envelope results:
' whole-building values when heating is centralised, or sums over the certified unit's zones
' otherwise. Primary-energy and efficiency limits are copied from the reference-building output.
' With centralised heating, the shared limits are also written into every unit's output file. A
' step-by-step debug log is written to a text file at the end.
Imports TERMOLOG.Archivi.EdificioUI
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports LOGICAL.Archivi
Imports TERMOLOG.Solare
Imports TERMOLOG.ClimaData
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ArchiviUI
Imports TERMOLOG.Archivi.Certificazione.Diagnosi

Partial Public Class cl11300_2017
    Inherits Termolog.cl11300

#Region "ESITI ASIX5"




#End Region


    ''' <summary>
    ''' Only risultati_INV_RIF_PRO is read, and outInput is saved only after every field is set.
    ''' Under On Error Resume Next a failing statement, such as one reading a member of a Nothing
    ''' result, is skipped. The target field then keeps the value it was loaded with, and the
    ''' routine carries on to the save.
    ''' </summary>
    Private Sub Epix5_ValoriFinaliLimite_PROGETTO_Legge90(GUID_Certificazione As String, nomeUI_Termoautonoma As String, risultati_INV_RIF_PRO As clSalvataggio_Involucro_2013, risultati_INV_RIF_SDF As clSalvataggio_Involucro_2013, risultati_INV_EFF_SDF As clSalvataggio_Involucro_2013)

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_lim0)

        Dim logDebug As New Text.StringBuilder
        ' Holds the existing-state (Legge90_STATO_DI_FATTO) output for this certification and
        ' receives every limit set below. It must be loaded from XML first so SNetta_H, VLordo_H
        ' and the stored Qhnd/Qcnd values are available.
        Dim outInput As TERMOLOG.Archivi.clCertificazione_OUTPUT = New Archivi.clCertificazione_OUTPUT("", folderTemp, GUID_Certificazione, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        outInput.CaricaDaXML()

        ' Reads the project reference building's output for the same certification GUID; the limits
        ' go into the existing-state output above. The two municipal flags are forced off here.
        Dim outEffettivo As TERMOLOG.Archivi.clCertificazione_OUTPUT = New Archivi.clCertificazione_OUTPUT("", folderTemp, outInput.GUID_Certificazione, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        outEffettivo.CaricaDaXML()

        ' Centralised heating takes the reference-project envelope values as they are, for the
        ' whole building. Otherwise they cover the whole building and must be rebuilt from this
        ' unit's zones only.
        If Edificio.CENTRALIZZATO_Riscaldamento Then


            Dim Qcnd_zone_RAFF As Double = 0

            ' Sums the seasonal cooling need over all heated zones that have cooling, whatever
            ' unit they belong to. For example, zones of 1200 and 800 with cooling and one without
            ' give 2000.
            If risultati_INV_RIF_PRO.outINV_ZoneRiscaldate IsNot Nothing Then
                For Each zona In risultati_INV_RIF_PRO.outINV_ZoneRiscaldate

                    If zona.boolRaffrescamentoPresente Then Qcnd_zone_RAFF = Qcnd_zone_RAFF + zona.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)

                Next
            End If

            outInput.Ep_invol_H_limite_PRO = risultati_INV_RIF_PRO.outINV_H.Epi_invol
            outInput.Ep_invol_W_limite_PRO = risultati_INV_RIF_PRO.outINV_W.EpW_invol
            outInput.Ep_invol_C_limite_PRO = risultati_INV_RIF_PRO.outINV_C.Epe_invol

            ' This is the only envelope value recalculated in the centralised case. It uses the
            ' same area, volume and classification as the other limits, but takes only the cooled
            ' zones' need.
            outInput.Ep_invol_C_limite_PRO_SoloRaff = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo, progettoCorrente.Classificazione, Qcnd_zone_RAFF, outInput.SNetta_H, outInput.VLordo_H, True)

        Else

            logDebug.AppendLine("== I valori calcolati in INVOLUCRO RIFERIMENTO - PROGETTO si riferiscono all'intero edificio => li ricalcolo perchè TERMOAUTONOMO ==")
            Dim Qhnd_zona As Double = 0
            Dim Qhw_zona As Double = 0
            Dim Qcnd_zona As Double = 0

            Dim Qcnd_zone_RAFF_zona As Double = 0

            ' A zone counts only when its GUID_UI equals the certification GUID, so this
            ' certification's GUID is a unit GUID. If no zone matches, all four sums stay 0 and
            ' the limits are calculated from zero needs.
            If risultati_INV_RIF_PRO.outINV_ZoneRiscaldate IsNot Nothing Then
                For Each zona In risultati_INV_RIF_PRO.outINV_ZoneRiscaldate

                    If zona.GUID_UI = outInput.GUID_Certificazione Then

                        Qhnd_zona = Qhnd_zona + zona.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)
                        ' Domestic hot water need is added only for zones that have hot water,
                        ' while the heating and cooling needs are added for every matching zone.
                        If Not zona.boolACSassente Then Qhw_zona = Qhw_zona + zona.outINV.Qhw_2013

                        Qcnd_zona = Qcnd_zona + zona.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                        ' Qcnd_zona counts every matching zone, but this sum counts only those
                        ' with cooling. It feeds the SoloRaff limit, whereas Qcnd_zona feeds the
                        ' general cooling limit.
                        If zona.boolRaffrescamentoPresente Then Qcnd_zone_RAFF_zona = Qcnd_zone_RAFF_zona + zona.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)

                    End If

                Next
            End If

            logDebug.Append("Qhnd: ")
            logDebug.AppendLine(Qhnd_zona)
            logDebug.Append("Qhw: ")
            logDebug.AppendLine(Qhw_zona)
            logDebug.Append("Qcnd: ")
            logDebug.AppendLine(Qcnd_zona)

            ' Each limit is calculated from the summed need together with this unit's own net area
            ' and gross volume from outInput.
            Dim Ep_invol_H_limite_PRO_TERMOAUTO As Double = clInvolucro.Calcola_Ep_invol_H(CosaCalcolo, progettoCorrente.Classificazione, Qhnd_zona, outInput.SNetta_H, outInput.VLordo_H, True)
            Dim Ep_invol_W_limite_PRO_TERMOAUTO As Double = clInvolucro.Calcola_Ep_invol_W(CosaCalcolo, progettoCorrente.Classificazione, Qhw_zona, outInput.SNetta_H, outInput.VLordo_H, True)
            Dim Ep_invol_C_limite_PRO_TERMOAUTO As Double = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo, progettoCorrente.Classificazione, Qcnd_zona, outInput.SNetta_H, outInput.VLordo_H, True)
            Dim Ep_invol_C_limite_PRO_SoloRaff_TERMOAUTO As Double = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo, progettoCorrente.Classificazione, Qcnd_zone_RAFF_zona, outInput.SNetta_H, outInput.VLordo_H, True)

            outInput.Ep_invol_H_limite_PRO = Ep_invol_H_limite_PRO_TERMOAUTO
            outInput.Ep_invol_W_limite_PRO = Ep_invol_W_limite_PRO_TERMOAUTO
            outInput.Ep_invol_C_limite_PRO = Ep_invol_C_limite_PRO_TERMOAUTO
            outInput.Ep_invol_C_limite_PRO_SoloRaff = Ep_invol_C_limite_PRO_SoloRaff_TERMOAUTO

        End If

        logDebug.Append("Ep_invol_H_limite_PRO = Ep_invol_H del calcolo di INVOLUCRO RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_invol_H_limite_PRO)
        logDebug.Append("Ep_invol_W_limite_PRO = Ep_invol_W del calcolo di INVOLUCRO RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_invol_W_limite_PRO)
        logDebug.Append("Ep_invol_C_limite_PRO = Ep_invol_C del calcolo di INVOLUCRO RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_invol_C_limite_PRO)
        logDebug.AppendLine(String.Empty)

        ' Heating and hot-water primary-energy limits are always copied from the
        ' reference-building output. The cooling, lighting, ventilation and transport pairs below
        ' are copied only when the project has that plant. When it does not, the fields keep their
        ' loaded values.
        outInput.Ep_H_Limite_nren_PRO = outEffettivo.Ep_H_nren
        outInput.Ep_H_Limite_ren_PRO = outEffettivo.Ep_H_ren

        logDebug.Append("Ep_H_Limite_nren_PRO = Ep_H_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_H_Limite_nren_PRO)
        logDebug.Append("Ep_H_Limite_ren_PRO = Ep_H_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_H_Limite_ren_PRO)
        logDebug.AppendLine(String.Empty)

        outInput.Ep_W_Limite_nren_PRO = outEffettivo.Ep_W_nren
        outInput.Ep_W_Limite_ren_PRO = outEffettivo.Ep_W_ren

        logDebug.Append("Ep_W_Limite_nren_PRO = Ep_W_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_W_Limite_nren_PRO)
        logDebug.Append("Ep_W_Limite_ren_PRO = Ep_W_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_W_Limite_ren_PRO)
        logDebug.AppendLine(String.Empty)

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            outInput.Ep_C_Limite_nren_PRO = outEffettivo.Ep_C_nren
            outInput.Ep_C_Limite_ren_PRO = outEffettivo.Ep_C_ren

            logDebug.Append("Ep_C_Limite_nren_PRO = Ep_C_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_C_Limite_nren_PRO)
            logDebug.Append("Ep_C_Limite_ren_PRO = Ep_C_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_C_Limite_ren_PRO)
            logDebug.AppendLine(String.Empty)
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            outInput.Ep_L_Limite_nren_PRO = outEffettivo.Ep_L_nren
            outInput.Ep_L_Limite_ren_PRO = outEffettivo.Ep_L_ren

            logDebug.Append("Ep_L_Limite_nren_PRO = Ep_L_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_L_Limite_nren_PRO)
            logDebug.Append("Ep_L_Limite_ren_PRO = Ep_L_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_L_Limite_ren_PRO)
            logDebug.AppendLine(String.Empty)
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            outInput.Ep_V_Limite_nren_PRO = outEffettivo.Ep_V_nren
            outInput.Ep_V_Limite_ren_PRO = outEffettivo.Ep_V_ren

            logDebug.Append("Ep_V_Limite_nren_PRO = Ep_V_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_V_Limite_nren_PRO)
            logDebug.Append("Ep_V_Limite_ren_PRO = Ep_V_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_V_Limite_ren_PRO)
            logDebug.AppendLine(String.Empty)
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            outInput.Ep_T_Limite_nren_PRO = outEffettivo.Ep_T_nren
            outInput.Ep_T_Limite_ren_PRO = outEffettivo.Ep_T_ren

            logDebug.Append("Ep_T_Limite_nren_PRO = Ep_T_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_T_Limite_nren_PRO)
            logDebug.Append("Ep_T_Limite_ren_PRO = Ep_T_ren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Ep_T_Limite_ren_PRO)
            logDebug.AppendLine(String.Empty)
        End If


        ' Runs after all limits on outInput are set, so each unit receives the final values. It
        ' runs before ParteRelativaAl_PROGETTO and the Eta_g assignments, so unit files do not get
        ' the Eta_g limits from here.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            'se centralizzaato, salvo su UI i seguenti valori, uguali per tutte le UI perchè quelli della certificazione generale
            'devo fare un calcolo per ogni UI in cui ho moltiplicato tutti i qhnd, stagionali ecc,ecc della zona per il rapporto scala= (SupceNetta_UI / SupNetta_ALTO)

            For Each UI In Edificio.UnitàImmobiliari

                ' Each unit's existing-state output is loaded, changed and saved on its own.
                ' Fields not assigned in this loop keep what the unit's file already held.
                Dim outUnicoUI As New Archivi.clCertificazione_OUTPUT("", folderTemp, UI.GUID, StoCalcolandoConComuneTORINO, StoCalcolandoConComuneTRENTO, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
                outUnicoUI.CaricaDaXML()

                ' Example: a unit with 80 m² net heated area in a 400 m² building gives a ratio of
                ' 0.2, so a building Qhnd_PRO_RIF of 10000 becomes 2000 for the unit. Both
                ' operands are Double, so a zero building area gives Infinity or NaN rather than
                ' an error.
                Dim rapporto As Double = outUnicoUI.SNetta_H / outInput.SNetta_H

                outUnicoUI.Qhnd_PRO_RIF = outInput.Qhnd_PRO_RIF * rapporto
                outUnicoUI.Qcnd_PRO_RIF = outInput.Qcnd_PRO_RIF * rapporto

                ' The actual envelope indices are copied to the units only for SuperBonus
                ' projects. In all other cases each unit keeps its own values.
                If progettoCorrente.SuperBonus Then
                    outUnicoUI.Ep_invol_H = outInput.Ep_invol_H
                    outUnicoUI.Ep_invol_W = outInput.Ep_invol_W
                    outUnicoUI.Ep_invol_C = outInput.Ep_invol_C
                End If

                outUnicoUI.Ep_invol_H_PRO_EFF = outInput.Ep_invol_H_PRO_EFF
                outUnicoUI.Ep_invol_C_PRO_EFF = outInput.Ep_invol_C_PRO_EFF

                outUnicoUI.Ep_invol_H_limite_PRO = outInput.Ep_invol_H_limite_PRO
                outUnicoUI.Ep_invol_W_limite_PRO = outInput.Ep_invol_W_limite_PRO
                outUnicoUI.Ep_invol_C_limite_PRO = outInput.Ep_invol_C_limite_PRO
                outUnicoUI.Ep_invol_C_limite_PRO_SoloRaff = outInput.Ep_invol_C_limite_PRO_SoloRaff

                outUnicoUI.Ep_H_Limite_nren_PRO = outInput.Ep_H_Limite_nren_PRO
                outUnicoUI.Ep_H_Limite_ren_PRO = outInput.Ep_H_Limite_ren_PRO

                outUnicoUI.Ep_W_Limite_nren_PRO = outInput.Ep_W_Limite_nren_PRO
                outUnicoUI.Ep_W_Limite_ren_PRO = outInput.Ep_W_Limite_ren_PRO

                ' These pairs are copied to every unit whatever the plant flags are. So a unit
                ' receives whatever outInput holds, whether set above or loaded from XML.
                outUnicoUI.Ep_C_Limite_nren_PRO = outInput.Ep_C_Limite_nren_PRO
                outUnicoUI.Ep_C_Limite_ren_PRO = outInput.Ep_C_Limite_ren_PRO

                outUnicoUI.Ep_L_Limite_nren_PRO = outInput.Ep_L_Limite_nren_PRO
                outUnicoUI.Ep_L_Limite_ren_PRO = outInput.Ep_L_Limite_ren_PRO

                outUnicoUI.Ep_V_Limite_nren_PRO = outInput.Ep_V_Limite_nren_PRO
                outUnicoUI.Ep_V_Limite_ren_PRO = outInput.Ep_V_Limite_ren_PRO

                outUnicoUI.Ep_T_Limite_nren_PRO = outInput.Ep_T_Limite_nren_PRO
                outUnicoUI.Ep_T_Limite_ren_PRO = outInput.Ep_T_Limite_ren_PRO

                outUnicoUI.SalvaXML()

            Next

        End If

        ' The log shows the global limit as it stands before ParteRelativaAl_PROGETTO, which runs
        ' next and receives the whole outInput.
        logDebug.Append("Ep_gl_Limite_nren_PRO, del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Ep_gl_Limite_nren_PRO)
        logDebug.AppendLine(String.Empty)

        If outInput.Certificazione_Legge90 IsNot Nothing Then
            outInput.Certificazione_Legge90.ParteRelativaAl_PROGETTO(outInput)
        End If

        ' The heating and hot-water generation efficiency limits are always taken from the
        ' reference building's total values. The cooling one is taken only when the project has a
        ' cooling plant.
        outInput.Eta_g_H_limite_nren_PRO = outEffettivo.Eta_g_H_tot

        logDebug.Append("Eta_g_H_limite_nren_PRO = Eta_g_H_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Eta_g_H_limite_nren_PRO)

        outInput.Eta_g_W_limite_nren_PRO = outEffettivo.Eta_g_W_tot

        logDebug.Append("Eta_g_W_limite_nren_PRO = Eta_g_W_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
        logDebug.AppendLine(outInput.Eta_g_W_limite_nren_PRO)

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            outInput.Eta_g_C_Limite_nren_PRO = outEffettivo.Eta_g_C_tot

            logDebug.Append("Eta_g_C_Limite_nren_PRO = Eta_g_C_nren del calcolo di EDIFICIO DI RIFERIMENTO - PROGETTO: ")
            logDebug.AppendLine(outInput.Eta_g_C_Limite_nren_PRO)
        End If


        outEffettivo = Nothing

        ' The save comes after every assignment above, so all limits are persisted together in the
        ' existing-state file. outEffettivo is only read from and is never saved.
        outInput.SalvaXML()
        outInput = Nothing
        ' The log file name is "ValoriFinaliLimite_PROGETTO_Legge90", with "_" and the unit name
        ' appended when nomeUI_Termoautonoma is not empty. This keeps separate logs per autonomous
        ' unit.
        swrScriviTXT("ValoriFinaliLimite_PROGETTO_Legge90" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), logDebug.ToString)

        logDebug.Clear()
        logDebug = Nothing

    End Sub

    ''' <summary>
    ''' Returns the July equivalent solar collecting area per unit of net heated area, read from the
    ''' existing-state reference envelope details. The zones are filtered the same way as in the
    ''' limit routine: all zones when heating is centralised, otherwise only this certification's
    ''' unit.
    ''' </summary>
    Private Function Epix5_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile(outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT, risultatiDettaglio_INV_RIF_SDF As clSalvataggio_Involucro_2013, swrScrivi As IO.StreamWriter) As Double
        On Error Resume Next

        ' The sum starts at zero, so if no zone matches the result is 0 divided by SNetta_H.
        Dim Asol_est As Double = 0
        For Each zona In risultatiDettaglio_INV_RIF_SDF.outINV_ZoneRiscaldate

            Dim boolQuestaZona As Boolean

            If Edificio.CENTRALIZZATO_Riscaldamento Then
                boolQuestaZona = True
            Else
                ' With autonomous heating, a zone counts only when its unit GUID equals the
                ' certification GUID.
                boolQuestaZona = zona.GUID_UI = outCertificazione.GUID_Certificazione

            End If

            If boolQuestaZona Then

                Asol_est = Asol_est + zona.outINV.Asol_est_LUGLIO

            End If

        Next

        ' Example: matching zones of 3.0 and 2.0 m² with SNetta_H of 100 m² give 0.05. A zero
        ' SNetta_H gives Infinity or NaN under Double division instead of raising an error.
        Return Asol_est / outCertificazione.SNetta_H

    End Function


End Class
