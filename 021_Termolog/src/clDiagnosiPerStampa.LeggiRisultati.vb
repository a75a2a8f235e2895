' Reads the finished Legge 90 certification output and copies it into a Scenario, filling either
' the base-state fields (suffix 1) or the improved-state fields (suffix 2), depending on a flag.
' For Lombardy projects it first rebuilds the envelope results from CSV through
' clSalvataggio_Involucro_2013. It then sums the seasonal heating and cooling terms over the
' heated zones into the output object, and saves that object as XML when the load raised no error.
' The output object must already hold its certification results, because the Scenario fields are
' read straight from it. Shared state comes from the class fields pProgettoCorrente, pFoldertemp,
' pChiamatoDa and pGUID_CERTIFICAZIONE and from ClGlobal.edificio.
Imports System.Collections.Generic
Imports Syncfusion.PdfViewer.Windows
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Certificazione

Partial Public Class clDiagnosiPerStampa

#Region "OTTIMIZZAZIONEVARIANTI_EDIFICIO"


#End Region


#Region "2013"

    ''' <summary>
    ''' Scenario is passed ByRef and filled in place, and outCertificazione is both read and, for
    ''' Lombardy projects, written back and saved. Because On Error Resume Next is active, any
    ''' statement that raises an error is skipped and execution carries on with the next one. A bad
    ''' zone or a missing sub-object therefore leaves the affected fields at their previous values
    ''' instead of aborting the method.
    ''' </summary>
    Private Sub CalcolaIntervento2013_Legge90_LeggiRisultati(ByVal QuestoEilCalcolo_ScenarioMIGLIORATO As Boolean, ByRef Scenario As Scenario, ByVal outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT)
        'Certificazione E 
        On Error Resume Next

        ' The flag picks the set of Scenario fields. True writes the fields ending in 2, which are
        ' compared against the fields ending in 1 that the Else branch writes for the base state.
        If QuestoEilCalcolo_ScenarioMIGLIORATO Then
            'SOLO SE LOMBARDIA
            If pProgettoCorrente.IsLombardia Then
                'INVOLUCRO
                Dim AlphaEsp As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO
                Dim TipoConfezionabile As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
                Dim MetodoCalcolo As TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
                ' The three locals are declared without values and handed to this call before the
                ' constructor uses them. Whatever defaults it puts in them are what the envelope
                ' calculation is built with.
                Call TERMOLOG.Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(AlphaEsp, TipoConfezionabile, MetodoCalcolo)

                ' The improved branch passes True and the scenario GUID in these positions, while
                ' the base branch passes False and an empty string. The DIAGNOSI test turns
                ' pChiamatoDa into the boolean argument.
                Dim CalcoloInvolucro As New clSalvataggio_Involucro_2013(AlphaEsp, TipoConfezionabile, MetodoCalcolo, TERMOLOG.Archivi.ClGlobal.edificio, pProgettoCorrente, pFoldertemp, "", True, If(pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI, True, False), Scenario.GUID, False)
                ' Clearing here makes Err.Number reflect only the CSV load, not errors that Resume
                ' Next let pass earlier, for example in the constructor.
                Err.Clear()
                CalcoloInvolucro.CaricaDaCSV_Cened()
                ' Only a failed load keeps the totals below from being saved.
                Dim caricato As Boolean = (Err.Number = 0)

                With outCertificazione


                    Dim Qh_tr As Double = 0
                    Dim Qh_ve As Double = 0
                    Dim Qsol_e_H As Double = 0
                    Dim Qsol_i_H As Double = 0
                    Dim Qi_H As Double = 0
                    Dim Qc_tr As Double = 0
                    Dim Qc_ve As Double = 0
                    Dim Qsol_e_C As Double = 0

                    Dim Qsol_i_C As Double = 0
                    Dim Qi_C As Double = 0
                    ' With no heated zones, every total stays 0 and zeros are written to the
                    ' output object. If the load failed, the totals are still assigned but never
                    ' saved.
                    For Each Z In CalcoloInvolucro.outINV_ZoneRiscaldate
                        ' The transmission term per zone is the effective heat-transfer total
                        ' minus its ventilation share, minus Qr, plus external solar. For example,
                        ' 1000 - 300 - 50 + 80 gives 730 for that zone, and zone values add up
                        ' across the loop.
                        Qh_tr += Z.outINV.risultatiH.QH_ht_EFF_Stagionale - Z.outINV.risultatiH.QHv_EFF_Stagionale - Z.outINV.risultatiH.Qr_Stagionale + Z.outINV.risultatiH.Qsol_e_Stagionale
                        Qh_ve += Z.outINV.risultatiH.QHv_EFF_Stagionale
                        Qsol_e_H += Z.outINV.risultatiH.Qsol_e_Stagionale
                        Qsol_i_H += Z.outINV.risultatiH.Qsol_i_Stagionale
                        Qi_H += Z.outINV.risultatiH.Qi_Stagionale

                        ' Cooling uses the same arithmetic on risultatiC, with QC_ht_EFF and
                        ' QCv_EFF in place of the heating terms.
                        Qc_tr += Z.outINV.risultatiC.QC_ht_EFF_Stagionale - Z.outINV.risultatiC.QCv_EFF_Stagionale - Z.outINV.risultatiC.Qr_Stagionale + Z.outINV.risultatiC.Qsol_e_Stagionale
                        Qc_ve += Z.outINV.risultatiC.QCv_EFF_Stagionale
                        Qsol_e_C += Z.outINV.risultatiC.Qsol_e_Stagionale
                        Qsol_i_C += Z.outINV.risultatiC.Qsol_i_Stagionale
                        Qi_C += Z.outINV.risultatiC.Qi_Stagionale
                    Next

                    ' The sums overwrite the output object's own totals, so later reads of these
                    ' properties see the rebuilt envelope values.
                    .Qh_tr = Qh_tr
                    .Qh_ve = Qh_ve
                    .Qsol_e_H = Qsol_e_H
                    .Qsol_i_H = Qsol_i_H
                    .Qi_H = Qi_H

                    .Qc_tr = Qc_tr
                    .Qc_ve = Qc_ve
                    .Qsol_e_C = Qsol_e_C
                    .Qsol_i_C = Qsol_i_C
                    .Qi_C = Qi_C

                    ' The calculator is released before the save. The totals are already copied
                    ' into outCertificazione, so SalvaXML does not depend on it.
                    CalcoloInvolucro = Nothing
                    ' Saving is skipped when CaricaDaCSV_Cened raised an error, so totals from an
                    ' incomplete load are not persisted.
                    If caricato Then .SalvaXML()
                End With
            End If
            ' This block runs for every region, Lombardy or not, and copies the certification
            ' results into the improved-state fields.
            With Scenario
                .Q2 = outCertificazione.Qp_H_nren
                .QP_HW2 = outCertificazione.Qp_gl_nren
                .Qhw2 = outCertificazione.Qhw
                .Qw2 = outCertificazione.Qp_W_nren
                .EtaGw2 = outCertificazione.Eta_g_W_nren
                .EtaG2 = outCertificazione.Eta_g_H_nren
                .EtaGLim2 = outCertificazione.Eta_g_H_limite_nren_CER
                .EPI2 = outCertificazione.Ep_H_nren
                .Qt2 = outCertificazione.Qhnd
                .EpACS2 = outCertificazione.Ep_W_nren
                .CO2_2 = outCertificazione.CO2_gl
                .EpiInvolucro2 = outCertificazione.Ep_invol_H
                .EpTot2 = outCertificazione.Ep_gl_nren
                ' The Nothing check keeps the class description from being attempted without a
                ' Legge 90 object. This branch reads Classe, while the base branch reads
                ' Classe_PRO.
                If outCertificazione.Certificazione_Legge90 IsNot Nothing Then .ClasseGLOBALE2 = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe)
                .EpglNRen2 = outCertificazione.Ep_gl_nren
                'Raffrescamento
                .QC2 = outCertificazione.Qp_C_nren
                .QtC2 = outCertificazione.Qcnd
                .EPIC2 = outCertificazione.Ep_C_nren
                .EPIinvolucroC2 = outCertificazione.Ep_invol_C
                .ETAGC2 = outCertificazione.Eta_g_C_nren
                .ETAGCLIM2 = outCertificazione.Eta_g_C_Limite_nren_CER
                'Ventilazione
                .QV2 = outCertificazione.Qp_V_nren
                ' Ventilation has no thermal-need or envelope figure here, so both are set to a
                ' fixed 0.
                .QtV2 = 0
                .EPIV2 = outCertificazione.Ep_V_nren
                .EPIinvolucroV2 = 0
                'Illuminazione
                .QL2 = outCertificazione.Qp_L_nren / 3.6
                .QtL2 = outCertificazione.Qp_L_ren / 3.6
                .EPIL2 = outCertificazione.Ep_L_nren
                .EPIinvolucroL2 = 0
                ' A single Nothing list is shared by every energy-carrier call below, always with
                ' False as the second argument.
                Dim ConsideraSoloFER As List(Of Double) = Nothing
                ' Each carrier category is queried separately, and a category the certification
                ' does not use returns whatever the output object reports for it.
                .Qp_BiomassaSolida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_solida, False, ConsideraSoloFER)
                .Qp_BiomassaLiquida2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, ConsideraSoloFER)
                .Qp_EnergiaElettrica2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Energia_elettrica, False, ConsideraSoloFER)
                .Qp_Gas2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Gas_naturale, False, ConsideraSoloFER)
                .Qp_Gasolio2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.GASOLIO, False, ConsideraSoloFER)
                .Qp_GPL2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.GPL, False, ConsideraSoloFER)
                .Qp_OlioComb2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Olio_combustibile, False, ConsideraSoloFER)
                .Qp_Teleriscaldamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, ConsideraSoloFER)
                .Qp_Teleraffrescamento2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, False, ConsideraSoloFER)
                .Qp_Carbone2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.CARBONE, False, ConsideraSoloFER)
                .Qp_Rifiuti2 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, ConsideraSoloFER)


                ' These indicators are read without the Nothing check used for the class. If
                ' Certificazione_Legge90 is missing, Resume Next skips the assignment and the old
                ' value stays.
                .ValutazioneEcobonus.DatiInput.QualitàInverno2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                .ValutazioneEcobonus.DatiInput.QualitàEstate2 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate
            End With

        Else


            ' The base branch repeats the envelope rebuild. Only the flag and the scenario GUID
            ' passed to the constructor differ.
            If pProgettoCorrente.IsLombardia Then
                'INVOLUCRO
                Dim AlphaEsp As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO
                Dim TipoConfezionabile As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO
                Dim MetodoCalcolo As TERMOLOG.Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO
                Call TERMOLOG.Archivi.ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(AlphaEsp, TipoConfezionabile, MetodoCalcolo)

                ' False and an empty string take the places where the improved branch passes True
                ' and Scenario.GUID.
                Dim CalcoloInvolucro As New clSalvataggio_Involucro_2013(AlphaEsp, TipoConfezionabile, MetodoCalcolo, TERMOLOG.Archivi.ClGlobal.edificio, pProgettoCorrente, pFoldertemp, "", False, If(pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI, True, False), "", False)
                Err.Clear()
                ' Err was cleared just above, so the success flag depends on this load alone.
                CalcoloInvolucro.CaricaDaCSV_Cened()
                ' Only a failed load keeps the totals below from being saved.
                Dim caricato As Boolean = (Err.Number = 0)

                With outCertificazione


                    Dim Qh_tr As Double = 0
                    Dim Qh_ve As Double = 0
                    Dim Qsol_e_H As Double = 0
                    Dim Qsol_i_H As Double = 0
                    Dim Qi_H As Double = 0
                    Dim Qc_tr As Double = 0
                    Dim Qc_ve As Double = 0
                    Dim Qsol_e_C As Double = 0

                    Dim Qsol_i_C As Double = 0
                    Dim Qi_C As Double = 0
                    For Each Z In CalcoloInvolucro.outINV_ZoneRiscaldate
                        ' Same per-zone transmission arithmetic as the improved branch, summed
                        ' over heated zones.
                        Qh_tr += Z.outINV.risultatiH.QH_ht_EFF_Stagionale - Z.outINV.risultatiH.QHv_EFF_Stagionale - Z.outINV.risultatiH.Qr_Stagionale + Z.outINV.risultatiH.Qsol_e_Stagionale
                        Qh_ve += Z.outINV.risultatiH.QHv_EFF_Stagionale
                        Qsol_e_H += Z.outINV.risultatiH.Qsol_e_Stagionale
                        Qsol_i_H += Z.outINV.risultatiH.Qsol_i_Stagionale
                        Qi_H += Z.outINV.risultatiH.Qi_Stagionale

                        Qc_tr += Z.outINV.risultatiC.QC_ht_EFF_Stagionale - Z.outINV.risultatiC.QCv_EFF_Stagionale - Z.outINV.risultatiC.Qr_Stagionale + Z.outINV.risultatiC.Qsol_e_Stagionale
                        Qc_ve += Z.outINV.risultatiC.QCv_EFF_Stagionale
                        Qsol_e_C += Z.outINV.risultatiC.Qsol_e_Stagionale
                        Qsol_i_C += Z.outINV.risultatiC.Qsol_i_Stagionale
                        Qi_C += Z.outINV.risultatiC.Qi_Stagionale
                    Next

                    .Qh_tr = Qh_tr
                    .Qh_ve = Qh_ve
                    .Qsol_e_H = Qsol_e_H
                    .Qsol_i_H = Qsol_i_H
                    .Qi_H = Qi_H

                    .Qc_tr = Qc_tr
                    .Qc_ve = Qc_ve
                    .Qsol_e_C = Qsol_e_C
                    .Qsol_i_C = Qsol_i_C
                    .Qi_C = Qi_C

                    CalcoloInvolucro = Nothing
                    ' A failed load leaves the output object unsaved, as in the improved branch.
                    If caricato Then .SalvaXML()
                End With
            End If


            ' The base-state fields ending in 1 mirror the improved-state assignments, sourced
            ' from the same output properties.
            With Scenario
                .Qw1 = outCertificazione.Qp_W_nren
                .Qhw1 = outCertificazione.Qhw
                .EpACS1 = outCertificazione.Ep_W_nren
                .EtaGw1 = outCertificazione.Eta_g_W_nren
                .Q1 = outCertificazione.Qp_H_nren
                .Qt1 = outCertificazione.Qhnd
                .EPI1 = outCertificazione.Ep_H_nren
                .EpiInvolucro1 = outCertificazione.Ep_invol_H
                .EtaG1 = outCertificazione.Eta_g_H_nren
                .EtaGLim1 = outCertificazione.Eta_g_H_limite_nren_CER
                'Raffrescamento
                .QC1 = outCertificazione.Qp_C_nren
                .QtC1 = outCertificazione.Qcnd
                .EPIC1 = outCertificazione.Ep_C_nren
                .EPIinvolucroC1 = outCertificazione.Ep_invol_C
                .ETAGC1 = outCertificazione.Eta_g_C_nren
                .ETAGCLIM1 = outCertificazione.Eta_g_C_Limite_nren_CER
                'Ventilazione
                .QV1 = outCertificazione.Qp_V_nren
                ' As in the improved state, ventilation thermal need and envelope index are fixed
                ' at 0.
                .QtV1 = 0
                .EPIV1 = outCertificazione.Ep_V_nren
                .EPIinvolucroV1 = 0
                'Illuminazione
                .QL1 = outCertificazione.Qp_L_nren / 3.6
                .QtL1 = outCertificazione.Qp_L_ren / 3.6
                .EPIL1 = outCertificazione.Ep_L_nren
                .EPIinvolucroL1 = 0
                .CO2_1 = outCertificazione.CO2_gl
                .EpTot1 = outCertificazione.Ep_gl_nren
                ' This reads Classe_PRO, not Classe, and has no Nothing check, so a missing Legge
                ' 90 object leaves ClasseGLOBALE1 unchanged under Resume Next.
                .ClasseGLOBALE1 = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outCertificazione.Certificazione_Legge90.Classe_PRO)
                .QP_HW1 = outCertificazione.Qp_gl_nren
                .EpglNRen1 = outCertificazione.Ep_gl_nren
                ' Each carrier is read the same way as in the improved state, so the two sets of
                ' fields line up one for one.
                Dim ConsideraSoloFER As List(Of Double) = Nothing
                .Qp_BiomassaSolida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_solida, False, ConsideraSoloFER)
                .Qp_BiomassaLiquida1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, False, ConsideraSoloFER)
                .Qp_EnergiaElettrica1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Energia_elettrica, False, ConsideraSoloFER)
                .Qp_Gas1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Gas_naturale, False, ConsideraSoloFER)
                .Qp_Gasolio1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.GASOLIO, False, ConsideraSoloFER)
                .Qp_GPL1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.GPL, False, ConsideraSoloFER)
                .Qp_OlioComb1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Olio_combustibile, False, ConsideraSoloFER)
                .Qp_Teleriscaldamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, False, ConsideraSoloFER)
                .Qp_Teleraffrescamento1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, False, ConsideraSoloFER)
                .Qp_Carbone1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.CARBONE, False, ConsideraSoloFER)
                .Qp_Rifiuti1 = outCertificazione.VettoreEnergetico_EnergiaAnnuaConsumata(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, False, ConsideraSoloFER)


                'ECOBONUS

                If pGUID_CERTIFICAZIONE = ClGlobal.edificio.GUID Then
                    'EDIFICIO
                    .ValutazioneEcobonus.DatiInput.Superficie = ClGlobal.edificio.Superficie_2013
                    ' When the certification is for the whole building, the building surface is
                    ' used and the spending limit is recalculated with the number of units it
                    ' contains.
                    .ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(ClGlobal.edificio.UnitàImmobiliari.Count)
                Else
                    ' Otherwise the unit matching pGUID_CERTIFICAZIONE supplies the surface, and
                    ' the limit is recalculated for a single unit.
                    .ValutazioneEcobonus.DatiInput.Superficie = ClGlobal.edificio.UnitàImmobiliari.Find(pGUID_CERTIFICAZIONE).Superficie_2013
                    .ValutazioneEcobonus.DatiInput.RicalcolaLimiteSpesa(1)
                End If

                ' The winter and summer envelope quality indicators fill the base-state Ecobonus
                ' inputs, matching the improved-state pair set earlier.
                .ValutazioneEcobonus.DatiInput.QualitàInverno1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                .ValutazioneEcobonus.DatiInput.QualitàEstate1 = outCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate


            End With

        End If

    End Sub

#End Region
End Class
