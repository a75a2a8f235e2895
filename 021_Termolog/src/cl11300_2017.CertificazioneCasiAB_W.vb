' Builds the energy-certification output records for two plant layouts: case A, where heating (H)
' and hot water (W) are both central and one record covers the whole building, and case B, where
' heating is per unit and hot water is central, giving one record per property unit. Each method
' fills CO2 and primary-energy totals on a fresh clCertificazione_OUTPUT and writes a text trace
' through swrScriviTXT. They share Edificio, progettoCorrente, istanzaINVOLUCRO, ZoneRiscaldate
' and CosaCalcolo. The per-unit case B method divides by the W efficiencies that
' Epix5_Certificazione_CasoB_H_AUT_W_CEN_Eta_g_W stores on Edificio.out_UnitaCalcoloW_2013, so
' that method has to run first for those values to be set.
Partial Public Class cl11300_2017

    Inherits cl11300

    ''' <summary>
    ''' Case A: one record for the whole building, stored on Edificio.out_Certificazione_2013, with
    ''' W taken unscaled from the building's W unit and trace file Certificazione_H_CEN_W_CEN.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoA_H_CEN_W_CEN()

        ' Any failing statement is skipped and the next one runs, so a failed step leaves its
        ' field at whatever value it had. Double division by zero gives Infinity or NaN rather
        ' than an error, so it passes through unnoticed.
        On Error Resume Next

        '-------------------------------------------------------
        '   calcoli caso A H CEN W CEN 
        '-------------------------------------------------------

        Dim risultato As New System.Text.StringBuilder
        Dim FEM As Double

        ' A new output object is built on every call, so the += totals in the monthly loop start
        ' from the new object's values instead of adding onto a previous run.
        Edificio.out_Certificazione_2013 = New TERMOLOG.Archivi.clCertificazione_OUTPUT(Me.Edificio.Descrizione _
                                                                                    , Me.folderTemp _
                                                                                    , Edificio.GUID _
                                                                                    , Me.StoCalcolandoConComuneTORINO _
                                                                                    , Me.StoCalcolandoConComuneTRENTO _
                                                                                    , StoCalcolandoScenario_Migliorato _
                                                                                    , StoCalcolando_DIAGNOSI _
                                                                                    , GUID_SCENARIO_2013 _
                                                                                    , CosaCalcolo _
                                                                                    , StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        With Edificio.out_Certificazione_2013

            .Classificazione = progettoCorrente.Classificazione  '  output
            .SubClassificazione = progettoCorrente.GetClassCorrente

            risultato.Append("Classificazione: ")
            risultato.AppendLine(Termolog.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(progettoCorrente.Classificazione))

            ' An empty string is passed here where the per-unit variant passes UI.GUID.
            risultato.AppendLine(Epix5_Certificazione_Sommatoria_ZoneRiscaldate(Edificio.out_Certificazione_2013, ""))

            ' One electricity emission factor is read once and reused for every electric CO2 term
            ' below, for L, V, T, H and W alike.
            FEM = Recupera_FEM_Combustibile_EnergiaElettrica()

            risultato.Append("FEM Energia elettrica: ")
            risultato.AppendLine(FEM)
            risultato.Append("Qel_Primario_Stagionale_nren H: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren)

            risultato.Append("Qel_Primario_Stagionale_nren W: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren)

            risultato.AppendLine(String.Empty)
            ' L, V and T electric CO2 is FEM times the seasonal electric primary energy divided by
            ' 3.6, with no division by fpnren_EnEl_Off as in H and W. Example: FEM 0.5 and Qel 72
            ' give 0.5 × 20 = 10.
            .CO2_EnergiaElettrica_L_2014 = FEM * (Edificio.out_UnitaCalcoloL_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_V_2014 = FEM * (Edificio.out_UnitaCalcoloV_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_T_2014 = FEM * (Edificio.out_UnitaCalcoloT_2013.Qel_Primario_Stagionale_nren / 3.6)

            .CO2_Generatori_H_2014 = Edificio.out_UnitaCalcoloH_2013.CO2_Generatori
            ' H electric CO2 first divides by fpnren_EnEl_Off. Example: Qel 72, fpnren_EnEl_Off 2,
            ' FEM 0.5 give 72 / 2 / 3.6 × 0.5 = 5. If fpnren_EnEl_Off is 0, the result is
            ' Infinity, or NaN when Qel is also 0.
            .CO2_EnergiaElettrica_H_2014 = FEM * (Edificio.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)

            ' Called only after both H CO2 fields are set, on the same output object and the
            ' building's H unit.
            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_H(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloH_2013))


            ' W generator CO2 and electric CO2 come straight from the building's W unit, because
            ' here one record covers the whole building.
            .CO2_Generatori_W_2014 = Edificio.out_UnitaCalcoloW_2013.CO2_Generatori
            .CO2_EnergiaElettrica_W_2014 = FEM * (Edificio.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)

            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaNonSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloW_2013))
            ' The factor 1 passes the W values that are summed at full weight. The per-unit case B
            ' method passes the unit's share gWARDA instead.
            Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare(Edificio.out_Certificazione_2013, Edificio.out_UnitaCalcoloW_2013, 1)
            ' The text of the summed W values is produced only after the summing call above has
            ' updated the record.
            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare_TxT(Edificio.out_Certificazione_2013))

            ' mese runs from 0 to 11 to index the monthly arrays, and MonthName takes 1 to 12,
            ' hence mese + 1.
            For mese = 0 To 11
                risultato.Append("Mese: ")
                risultato.AppendLine(MonthName(mese + 1))
                ' H is added only for months flagged as heated. L, V and T are added in every
                ' month unless the building is flagged as having no such system. W is added in all
                ' twelve months.
                If progettoCorrente.MeseRiscaldato(mese) Then
                    .Qp_H_nren += Edificio.out_UnitaCalcoloH_2013.Qp_nren(mese)
                    .Qp_H_ren += Edificio.out_UnitaCalcoloH_2013.Qp_ren(mese)
                    risultato.Append("Qp_H_nren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qp_nren(mese))
                    risultato.Append("Qp_H_ren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloH_2013.Qp_ren(mese))
                End If
                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) Then
                    .Qp_L_nren += Edificio.out_UnitaCalcoloL_2013.Qp_nren(mese)
                    .Qp_L_ren += Edificio.out_UnitaCalcoloL_2013.Qp_ren(mese)
                    risultato.Append("Qp_L_nren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloL_2013.Qp_nren(mese))
                    risultato.Append("Qp_L_ren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloL_2013.Qp_ren(mese))
                End If
                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013) Then
                    .Qp_V_nren += Edificio.out_UnitaCalcoloV_2013.Qp_nren(mese)
                    .Qp_V_ren += Edificio.out_UnitaCalcoloV_2013.Qp_ren(mese)
                    risultato.Append("Qp_V_nren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloV_2013.Qp_nren(mese))
                    risultato.Append("Qp_V_ren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloV_2013.Qp_ren(mese))
                End If

                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013) Then
                    .Qp_T_nren += Edificio.out_UnitaCalcoloT_2013.Qp_nren(mese)
                    .Qp_T_ren += Edificio.out_UnitaCalcoloT_2013.Qp_ren(mese)
                    risultato.Append("Qp_T_nren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloT_2013.Qp_nren(mese))
                    risultato.Append("Qp_T_ren: ")
                    risultato.AppendLine(Edificio.out_UnitaCalcoloT_2013.Qp_ren(mese))
                End If

                ' W has no month or system condition, so all twelve months of the building W unit
                ' are summed.
                .Qp_W_nren += Edificio.out_UnitaCalcoloW_2013.Qp_nren(mese)
                .Qp_W_ren += Edificio.out_UnitaCalcoloW_2013.Qp_ren(mese)
                risultato.Append("Qp_W_nren: ")
                risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Qp_nren(mese))
                risultato.Append("Qp_W_ren: ")
                risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Qp_ren(mese))
                risultato.AppendLine(String.Empty)
            Next

            ' Runs after the monthly totals are complete and before they are printed, so the
            ' printed values are the ones left after this call.
            risultato.AppendLine(RimuoviContributoBiomassa(Edificio.out_Certificazione_2013))

            risultato.AppendLine("-Dati Certificazione-")
            '-------------------------------------------------------
            '   stampa risultati Caso A H CEN W CEN
            '-------------------------------------------------------
            risultato.Append("CO2_Generatori_H: ")
            risultato.AppendLine(.CO2_Generatori_H_2014)
            risultato.Append("CO2_Generatori_W: ")
            risultato.AppendLine(.CO2_Generatori_W_2014)
            risultato.Append("CO2_EnergiaElettrica_H: ")
            risultato.AppendLine(.CO2_EnergiaElettrica_H_2014)
            risultato.Append("CO2_EnergiaElettrica_W: ")
            risultato.AppendLine(.CO2_EnergiaElettrica_W_2014)

            risultato.Append("Qp_H_nren: ")
            risultato.AppendLine(.Qp_H_nren)
            risultato.Append("Qp_H_ren: ")
            risultato.AppendLine(.Qp_H_ren)
            risultato.Append("Qp_W_nren: ")
            risultato.AppendLine(.Qp_W_nren)
            risultato.Append("Qp_W_ren: ")
            risultato.AppendLine(.Qp_W_ren)
            ' These print conditions are the same flags as in the monthly loop, so a total that
            ' was never accumulated is never printed.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) Then
                risultato.Append("Qp_L_nren: ")
                risultato.AppendLine(.Qp_L_nren)
                risultato.Append("Qp_L_ren: ")
                risultato.AppendLine(.Qp_L_ren)
            End If
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013) Then
                risultato.Append("Qp_V_nren: ")
                risultato.AppendLine(.Qp_V_nren)
                risultato.Append("Qp_V_ren: ")
                risultato.AppendLine(.Qp_V_ren)
            End If

            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013) Then
                risultato.Append("Qp_T_nren: ")
                risultato.AppendLine(.Qp_T_nren)
                risultato.Append("Qp_T_ren: ")
                risultato.AppendLine(.Qp_T_ren)
            End If
        End With

        ' Writes the trace text and then clears the builder. Setting it to Nothing only drops the
        ' local reference.
        swrScriviTXT("Certificazione_H_CEN_W_CEN", risultato.ToString)
        risultato.Clear()
        risultato = Nothing
    End Sub
    ''' <summary>
    ''' Computes the building-wide W generation efficiencies, nren and ren, from the W unit's
    ''' seasonal primary energy and istanzaINVOLUCRO.outINV_W.Qh_w_sc. It stores them on
    ''' Edificio.out_UnitaCalcoloW_2013 and writes only a trace, creating no certification record.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoB_H_AUT_W_CEN_Eta_g_W()
        On Error Resume Next

        '-------------------------------------------------------
        '   calcoli caso B H  W 
        '-------------------------------------------------------


        Dim risultato As New System.Text.StringBuilder

        With Edificio.out_UnitaCalcoloW_2013


            ' Both efficiencies use the same Qh_w_sc and differ only in the primary-energy term,
            ' nren or ren, passed in.
            .Eta_g_W_nren = Epix5_Calcola_Eta_g_W(.Qp_Primario_Stagionale_nren, istanzaINVOLUCRO.outINV_W.Qh_w_sc)
            .Eta_g_W_ren = Epix5_Calcola_Eta_g_W(.Qp_Primario_Stagionale_ren, istanzaINVOLUCRO.outINV_W.Qh_w_sc)

            risultato.Append("QHW EFFETTIVO di edificio: ")
            risultato.AppendLine(istanzaINVOLUCRO.outINV_W.Qh_w_sc)

            risultato.Append("Qp_Primario_Stagionale_nren di edificio: ")
            risultato.AppendLine(.Qp_Primario_Stagionale_nren)
            risultato.Append("Qp_Primario_Stagionale_ren di edificio: ")
            risultato.AppendLine(.Qp_Primario_Stagionale_ren)

            risultato.Append("Eta_g_W_nren: ")
            risultato.AppendLine(.Eta_g_W_nren)
            risultato.Append("Eta_g_W_ren: ")
            risultato.AppendLine(.Eta_g_W_ren)

        End With

        swrScriviTXT("Certificazione_H_AUT_W_CEN_Eta_g_W", risultato.ToString)
        risultato.Clear()
        risultato = Nothing
    End Sub

    ''' <summary>
    ''' Case B for one property unit. H comes from the unit's own calculation, while W is the
    ''' building's central W scaled by the unit's share of heating need. The result goes on
    ''' UI.out_Certificazione_2013.
    ''' </summary>
    Private Sub Epix5_Certificazione_CasoB_H_AUT_W_CEN(ByRef UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare)
        On Error Resume Next

        '-------------------------------------------------------
        '   calcoli caso B H W 
        '-------------------------------------------------------

        Dim risultato As New System.Text.StringBuilder
        Dim FEM As Double
        Dim QHND_EFFETTIVO_UI As Double
        Dim QHND_EFFETTIVO_Edificio As Double
        Dim gWARDA As Double

        UI.out_Certificazione_2013 = New TERMOLOG.Archivi.clCertificazione_OUTPUT(UI.Nome _
                                                                         , Me.folderTemp _
                                                                         , UI.GUID _
                                                                         , Me.StoCalcolandoConComuneTORINO _
                                                                         , Me.StoCalcolandoConComuneTRENTO _
                                                                         , StoCalcolandoScenario_Migliorato _
                                                                         , StoCalcolando_DIAGNOSI _
                                                                         , GUID_SCENARIO_2013 _
                                                                         , CosaCalcolo _
                                                                         , StoCalcolando_DIAGNOSI_tailoredNormalizzato)

        With UI.out_Certificazione_2013

            ' Classification comes from the unit's own intended use, not from the project-wide
            ' value used in case A.
            .Classificazione = UI.function_DestinazioneUso(progettoCorrente) 'output
            .SubClassificazione = UI.function_SubClassificazione(progettoCorrente)

            risultato.Append("Classificazione: ")
            risultato.AppendLine(Termolog.Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(.Classificazione))

            ' Append, not AppendLine, so the FEM text that follows starts on the same line as
            ' whatever this call returns.
            risultato.Append(Epix5_Certificazione_Sommatoria_ZoneRiscaldate(UI.out_Certificazione_2013, UI.GUID))


            FEM = Recupera_FEM_Combustibile_EnergiaElettrica()

            risultato.Append("FEM Energia elettrica: ")
            risultato.AppendLine(FEM)
            risultato.Append("Qel_Primario_Stagionale_nren H: ")
            risultato.AppendLine(UI.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren)
            risultato.AppendLine(String.Empty)

            QHND_EFFETTIVO_UI = 0
            ' Sums the heating need of only those heated zones whose GUID_UI matches this unit. If
            ' no zone matches, QHND_EFFETTIVO_UI stays 0, and every W value scaled by gWARDA
            ' becomes 0.
            For Each z In ZoneRiscaldate
                If z.GUID_UI = UI.GUID Then
                    QHND_EFFETTIVO_UI += z.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)
                End If
            Next

            ' These two Appends add no line break, so the unit and building needs print together
            ' on one line with no separator.
            risultato.Append("QHND EFFETTIVO di UI: " & QHND_EFFETTIVO_UI)
            risultato.Append("QHND EFFETTIVO di edificio: " & istanzaINVOLUCRO.outINV_H(CosaCalcolo))
            risultato.AppendLine(String.Empty)


            .CO2_EnergiaElettrica_L_2014 = FEM * (UI.out_UnitaCalcoloL_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_V_2014 = FEM * (UI.out_UnitaCalcoloV_2013.Qel_Primario_Stagionale_nren / 3.6)
            .CO2_EnergiaElettrica_T_2014 = FEM * (UI.out_UnitaCalcoloT_2013.Qel_Primario_Stagionale_nren / 3.6)

            ' H CO2 uses this unit's own H calculation, unscaled.
            .CO2_Generatori_H_2014 = UI.out_UnitaCalcoloH_2013.CO2_Generatori
            .CO2_EnergiaElettrica_H_2014 = FEM * (UI.out_UnitaCalcoloH_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6)

            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_H(UI.out_Certificazione_2013, UI.out_UnitaCalcoloH_2013))

            ' The unit's share of the building heating need. Example: unit zones 3000 and building
            ' 12000 give 0.25. If the building value is 0, the share becomes NaN or Infinity
            ' without raising an error.
            gWARDA = QHND_EFFETTIVO_UI / istanzaINVOLUCRO.outINV_H(CosaCalcolo)
            ' W generator CO2 is taken from the building's central W unit and scaled by the share.
            ' Example: building 800 × 0.25 = 200.
            .CO2_Generatori_W_2014 = Edificio.out_UnitaCalcoloW_2013.CO2_Generatori * gWARDA
            ' This is the same formula as the case A W term, applied to the building's W unit and
            ' then multiplied by gWARDA.
            .CO2_EnergiaElettrica_W_2014 = FEM * (Edificio.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren / progettoCorrente.fpnren_EnEl_Off / 3.6) * gWARDA

            risultato.Append("CO2_Generatori W di Edificio: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.CO2_Generatori)

            risultato.Append("Qel_Primario_Stagionale_nren W di Edificio: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_nren)

            risultato.AppendLine(String.Empty)


            ' The values not to be summed come from the building W unit unscaled. The summed
            ' values on the next line are weighted by gWARDA.
            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaNonSommare(UI.out_Certificazione_2013, Edificio.out_UnitaCalcoloW_2013))
            Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare(UI.out_Certificazione_2013, Edificio.out_UnitaCalcoloW_2013, gWARDA)  'incremento Oct 2017
            risultato.AppendLine(Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaSommare_TxT(UI.out_Certificazione_2013))  'incremento Oct 2017
            'necessita di conoscere il rapporto QW_ARDA_UI / QW_ARDA_Ediificio  per dare un'indicazione secondo il caso 1 part3 linee di indirizzo
            For mese = 0 To 11
                risultato.Append("Mese: ")
                risultato.AppendLine(MonthName(mese + 1))
                If progettoCorrente.MeseRiscaldato(mese) Then
                    .Qp_H_nren += UI.out_UnitaCalcoloH_2013.Qp_nren(mese)
                    .Qp_H_ren += UI.out_UnitaCalcoloH_2013.Qp_ren(mese)
                    risultato.Append("Qp_H_nren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloH_2013.Qp_nren(mese))
                    risultato.Append("Qp_H_ren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloH_2013.Qp_ren(mese))
                End If
                ' Lighting is accumulated only when the building has the system and the record is
                ' not residential. Ventilation has no residential check.
                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) _
                         AndAlso Not (.E_Residenziale(progettoCorrente)) Then
                    .Qp_L_nren += UI.out_UnitaCalcoloL_2013.Qp_nren(mese)
                    .Qp_L_ren += UI.out_UnitaCalcoloL_2013.Qp_ren(mese)
                    risultato.Append("Qp_L_nren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloL_2013.Qp_nren(mese))
                    risultato.Append("Qp_L_ren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloL_2013.Qp_ren(mese))
                End If

                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013) Then
                    .Qp_V_nren += UI.out_UnitaCalcoloV_2013.Qp_nren(mese)
                    .Qp_V_ren += UI.out_UnitaCalcoloV_2013.Qp_ren(mese)
                    risultato.Append("Qp_V_nren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloV_2013.Qp_nren(mese))
                    risultato.Append("Qp_V_ren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloV_2013.Qp_ren(mese))
                End If

                ' Transport follows the same residential exclusion as lighting.
                If Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013) _
                         AndAlso Not (.E_Residenziale(progettoCorrente)) Then
                    .Qp_T_nren += UI.out_UnitaCalcoloT_2013.Qp_nren(mese)
                    .Qp_T_ren += UI.out_UnitaCalcoloT_2013.Qp_ren(mese)
                    risultato.Append("Qp_T_nren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloT_2013.Qp_nren(mese))
                    risultato.Append("Qp_T_ren: ")
                    risultato.AppendLine(UI.out_UnitaCalcoloT_2013.Qp_ren(mese))
                End If

                ' Unlike case A, the loop adds no monthly W. W primary energy is set after the
                ' loop from Qhw and the building efficiencies.
                risultato.AppendLine(String.Empty)
            Next

            risultato.Append("Eta_g_W_nren: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Eta_g_W_nren)
            risultato.Append("Eta_g_W_ren: ")
            risultato.AppendLine(Edificio.out_UnitaCalcoloW_2013.Eta_g_W_ren)
            risultato.AppendLine(String.Empty)

            ' Qp_W is the unit's Qhw, as held on the record at this point, divided by the building
            ' efficiency. Example: Qhw 1500 and Eta_g_W_nren 0.75 give 2000. If the efficiency was
            ' never computed and is 0, the result is Infinity or NaN.
            .Qp_W_nren = UI.out_Certificazione_2013.Qhw / Edificio.out_UnitaCalcoloW_2013.Eta_g_W_nren
            .Qp_W_ren = UI.out_Certificazione_2013.Qhw / Edificio.out_UnitaCalcoloW_2013.Eta_g_W_ren

            ' Runs after Qp_W is set, so this call sees the W totals as well as the monthly ones.
            risultato.AppendLine(RimuoviContributoBiomassa(UI.out_Certificazione_2013))

            risultato.AppendLine("-Dati Certificazione-")
            '-------------------------------------------------------
            '   stampa risultati Caso B H AUT W CEN
            '-------------------------------------------------------
            risultato.Append("CO2_Generatori_H: ")
            risultato.AppendLine(.CO2_Generatori_H_2014)
            risultato.Append("CO2_Generatori_W: ")
            risultato.AppendLine(.CO2_Generatori_W_2014)
            risultato.Append("CO2_EnergiaElettrica_H: ")
            risultato.AppendLine(.CO2_EnergiaElettrica_H_2014)
            risultato.Append("CO2_EnergiaElettrica_W: ")
            risultato.AppendLine(.CO2_EnergiaElettrica_W_2014)

            risultato.Append("Qp_H_nren: ")
            risultato.AppendLine(.Qp_H_nren)
            risultato.Append("Qp_H_ren: ")
            risultato.AppendLine(.Qp_H_ren)
            risultato.Append("Qp_W_nren: ")
            risultato.AppendLine(.Qp_W_nren)
            risultato.Append("Qp_W_ren: ")
            risultato.AppendLine(.Qp_W_ren)
            ' These print conditions are the same ones used in the monthly loop, including the
            ' residential exclusion for L and T.
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) _
                AndAlso Not (.E_Residenziale(progettoCorrente)) Then
                risultato.Append("Qp_L_nren: ")
                risultato.AppendLine(.Qp_L_nren)
                risultato.Append("Qp_L_ren: ")
                risultato.AppendLine(.Qp_L_ren)
            End If
            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013) Then
                risultato.Append("Qp_V_nren: ")
                risultato.AppendLine(.Qp_V_nren)
                risultato.Append("Qp_V_ren: ")
                risultato.AppendLine(.Qp_V_ren)
            End If

            If Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013) _
                AndAlso Not (.E_Residenziale(progettoCorrente)) Then
                risultato.Append("Qp_T_nren: ")
                risultato.AppendLine(.Qp_T_nren)
                risultato.Append("Qp_T_ren: ")
                risultato.AppendLine(.Qp_T_ren)
            End If
        End With

        ' The unit name is part of the file name, so each unit writes its own trace instead of
        ' overwriting a shared one.
        swrScriviTXT("Certificazione_H_AUT_W_CEN_" & UI.Nome, risultato.ToString)
        risultato.Clear()
        risultato = Nothing

    End Sub


End Class
