Imports TERMOLOG.Archivi

Partial Public Class ctrTabConfronta

    ''' <summary>
    ''' Reads the results of the Legge 90 calculation just run and copies them into the scenario: the fields ending
    ''' in 2 for the improved state, those ending in 1 for the current state, as the print classes do. The output
    ''' is the one CalcolaIntervento2013_Legge90_SDF_Calcolato saves: keyed on GetGUID_Legge90, the scenario GUID
    ''' for the improved state (and, for Lombardia, for the current state too), Diagnosi as the tailored flag.
    ''' </summary>
    Private Sub CalcolaIntervento2013_Legge90_LeggiRisultati(QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean, ByRef Scenario As Archivi.Certificazione.Scenario)
        On Error Resume Next
        Dim cosa_leggere As Archivi.ClGlobal.E_COSA_CALCOLO = Nothing
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(cosa_leggere)

        Dim GUID_Certificazione As String = GetGUID_Legge90()
        Dim GUID_ScenarioOutput As String = CStr(IIf(QuestoEilCalcolo_ScenarioMIGLIORATO OrElse pProgettoCorrente.IsLombardia, Scenario.GUID, ""))
        Dim outCertificazione As New Archivi.clCertificazione_OUTPUT("", pFoldertemp, GUID_Certificazione, False, False, QuestoEilCalcolo_ScenarioMIGLIORATO, Diagnosi, GUID_ScenarioOutput, cosa_leggere, Normalizza)
        outCertificazione.CaricaDaXML()
        ' As the print classes do, the class and the quality indicators are worked out when the file holds none.
        If outCertificazione.Certificazione_Legge90 Is Nothing Then
            outCertificazione.Certificazione_Legge90 = New Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix(outCertificazione)
            CType(outCertificazione.Certificazione_Legge90, Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
        End If

        ' This list starts as Nothing, and the same variable goes to every energy-carrier call
        ' below. This method never reads it.
        Dim Qp_BiomassaSolida1 As List(Of Double) = Nothing

        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            Scenario.Q2 = outCertificazione.Qp_H_nren
            Scenario.QP_HW2 = outCertificazione.Qp_gl_nren
            Scenario.Qhw2 = outCertificazione.Qhw
            Scenario.Qw2 = outCertificazione.Qp_W_nren

            Scenario.EtaGw2 = outCertificazione.Eta_g_W_nren
            Scenario.EtaG2 = outCertificazione.Eta_g_H_nren
            Scenario.EtaGLim2 = outCertificazione.Eta_g_H_limite_nren_CER
            Scenario.EPI2 = outCertificazione.Ep_H_nren
            Scenario.Qt2 = outCertificazione.Qhnd
            Scenario.EpACS2 = outCertificazione.Ep_W_nren
            Scenario.CO2_2 = outCertificazione.CO2_gl
            Scenario.EpiInvolucro2 = outCertificazione.Ep_invol_H
            Scenario.EpTot2 = outCertificazione.Ep_gl_nren

            ' The class is copied only when a Legge90 certification exists; otherwise
            ' ClasseGLOBALE2 keeps its old value.
            If Not outCertificazione.Certificazione_Legge90 Is Nothing Then
                Scenario.ClasseGLOBALE2 = Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe)
            End If

            Scenario.EpglNRen2 = outCertificazione.Ep_gl_nren

            'C
            Scenario.QC2 = outCertificazione.Qp_C_nren
            Scenario.QtC2 = outCertificazione.Qcnd
            Scenario.EPIC2 = outCertificazione.Ep_C_nren
            Scenario.EPIinvolucroC2 = outCertificazione.Ep_invol_C
            Scenario.ETAGC2 = outCertificazione.Eta_g_C_nren
            Scenario.ETAGCLIM2 = outCertificazione.Eta_g_C_Limite_nren_CER

            'V
            Scenario.QV2 = outCertificazione.Qp_V_nren
            ' For ventilation, no need or envelope value is taken from the output, and zero is
            ' written explicitly.
            Scenario.QtV2 = 0
            Scenario.EPIV2 = outCertificazione.Ep_V_nren
            Scenario.EPIinvolucroV2 = 0


            'L
            Scenario.QL2 = outCertificazione.Qp_L_nren / 3.6
            Scenario.QtL2 = outCertificazione.Qp_L_ren / 3.6
            Scenario.EPIL2 = outCertificazione.Ep_L_nren
            Scenario.EPIinvolucroL2 = 0

            Scenario.Qp_BiomassaSolida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, False, Qp_BiomassaSolida1)
            Scenario.Qp_BiomassaLiquida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, Qp_BiomassaSolida1)
            Scenario.Qp_EnergiaElettrica2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gas2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gasolio2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, False, Qp_BiomassaSolida1)
            Scenario.Qp_GPL2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GPL, False, Qp_BiomassaSolida1)
            Scenario.Qp_OlioComb2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleriscaldamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleraffrescamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, False, Qp_BiomassaSolida1)
            Scenario.Qp_Carbone2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.CARBONE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Rifiuti2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, Qp_BiomassaSolida1)

            Scenario.ValutazioneEcobonus.DatiInput.QualitàInverno2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Scenario.ValutazioneEcobonus.DatiInput.QualitàEstate2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate


        Else

            Scenario.Qw1 = outCertificazione.Qp_W_nren
            Scenario.Qhw1 = outCertificazione.Qhw
            Scenario.EpACS1 = outCertificazione.Ep_W_nren
            Scenario.EtaGw1 = outCertificazione.Eta_g_W_nren
            Scenario.Q1 = outCertificazione.Qp_H_nren
            Scenario.Qt1 = outCertificazione.Qhnd
            Scenario.EPI1 = outCertificazione.Ep_H_nren
            Scenario.EpiInvolucro1 = outCertificazione.Ep_invol_H
            Scenario.EtaG1 = outCertificazione.Eta_g_H_nren
            Scenario.EtaGLim1 = outCertificazione.Eta_g_H_limite_nren_CER


            'C
            Scenario.QC1 = outCertificazione.Qp_C_nren
            Scenario.QtC1 = outCertificazione.Qcnd
            Scenario.EPIC1 = outCertificazione.Ep_C_nren
            Scenario.EPIinvolucroC1 = outCertificazione.Ep_invol_C
            Scenario.ETAGC1 = outCertificazione.Eta_g_C_nren
            Scenario.ETAGCLIM1 = outCertificazione.Eta_g_C_Limite_nren_CER

            'V
            Scenario.QV1 = outCertificazione.Qp_V_nren
            Scenario.QtV1 = 0
            Scenario.EPIV1 = outCertificazione.Ep_V_nren
            Scenario.EPIinvolucroV1 = 0

            'L
            Scenario.QL1 = outCertificazione.Qp_L_nren / 3.6
            Scenario.QtL1 = outCertificazione.Qp_L_ren / 3.6
            Scenario.EPIL1 = outCertificazione.Ep_L_nren
            Scenario.EPIinvolucroL1 = 0


            Scenario.CO2_1 = outCertificazione.CO2_gl
            Scenario.EpTot1 = outCertificazione.Ep_gl_nren

            ' The current scenario takes Classe_PRO, while the improved one takes Classe.
            Scenario.ClasseGLOBALE1 = Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe_PRO)
            Scenario.QP_HW1 = outCertificazione.Qp_gl_nren

            Scenario.EpglNRen1 = outCertificazione.Ep_gl_nren

            Scenario.Qp_BiomassaSolida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, False, Qp_BiomassaSolida1)
            Scenario.Qp_BiomassaLiquida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, Qp_BiomassaSolida1)
            Scenario.Qp_EnergiaElettrica1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gas1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, False, Qp_BiomassaSolida1)
            Scenario.Qp_Gasolio1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GASOLIO, False, Qp_BiomassaSolida1)
            Scenario.Qp_GPL1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.GPL, False, Qp_BiomassaSolida1)
            Scenario.Qp_OlioComb1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleriscaldamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, Qp_BiomassaSolida1)
            Scenario.Qp_Teleraffrescamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Teleraffrescamento, False, Qp_BiomassaSolida1)
            Scenario.Qp_Carbone1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.CARBONE, False, Qp_BiomassaSolida1)
            Scenario.Qp_Rifiuti1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, Qp_BiomassaSolida1)


            ' A GUID equal to the building's means the whole building: its area is used and
            ' the spending limit is recalculated for all units (4 units gives
            ' RicalcolaLimiteSpesa(4)). Any other GUID is looked up as a single unit, with a
            ' limit for 1.
            If GUID_Certificazione = Archivi.ClGlobal.edificio.GUID Then
                Scenario.ValutazioneEcobonus.DatiInput.Superficie = Archivi.ClGlobal.edificio.Superficie_2013
                Scenario.ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(Archivi.ClGlobal.edificio.UnitàImmobiliari.Count)
            Else
                Scenario.ValutazioneEcobonus.DatiInput.Superficie = Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(GUID_Certificazione).Superficie_2013
                Scenario.ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(1)
            End If

            Scenario.ValutazioneEcobonus.DatiInput.QualitàInverno1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            Scenario.ValutazioneEcobonus.DatiInput.QualitàEstate1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate

        End If

    End Sub

    ''' <summary>
    ''' Writes the Conto Termico requirement and incentive pages of the selected scenario for the selected unit.
    ''' </summary>
    Private Sub Incentivo_VerificheIncentivi()
        On Error Resume Next
        Dim verifiche As New clVerificheIncentivi(GUID_Selezionata, pProgettoCorrente, pScenarioSelezionatoDallUtente, pFoldertemp)
        verifiche.Verifiche_Incentivi(NomeUI)
    End Sub

End Class
