' Fills the final limit and comparison values of a Legge90 certification result, and resets all
' calculation outputs before a new run. The certification routine reads the reference and
' effective envelope results (SDF). With autonomous heating, it re-sums zone needs only over the
' heated zones whose GUID_UI matches the certificate and recomputes the envelope indices from
' those sums. Limits come from tabulated functions and from the stored results of the
' reference-building certification calculation, loaded from XML, and a text log built alongside is
' written only when AbilitaTXT is set. AzzeroDati runs at the start of a calculation and calls one
' reset routine per component group, so outputs accumulated by a previous run do not carry into
' the next.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "OUTPUT"
    ''' <summary>
    ''' riempo i valori finali relativi al calcolo di Certificazione 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_ValoriFinaliLimite_CERTIFICAZIONE_Legge90(ByRef outCertificazione As clCertificazione_OUTPUT,
                                                                risultati_INV_RIF_SDF As clSalvataggio_Involucro_2013,
                                                                risultati_INV_EFF_SDF As clSalvataggio_Involucro_2013,
                                                                Optional ByVal nomeUI_Termoautonoma As String = "")

        ' Any runtime error makes VB skip only the failing statement and continue, so a field
        ' whose source object is missing keeps whatever value it already held, and the caller gets
        ' no sign that a step failed.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_lim)

        ' The log is filled in every case but is saved only at the end, and only when AbilitaTXT
        ' is true.
        Dim myLOG As New System.Text.StringBuilder

        'Qhnd_PRO_RIF e Qcnd_PRO_RIF dell'EDIFICIO DI RIFERIMENTO - PROGETTO
        If Me.Edificio.CENTRALIZZATO_Riscaldamento = True Then
            ' With centralized heating the reference envelope results already describe the whole
            ' building, so the seasonal needs for the kind in CosaCalcolo are taken directly.
            outCertificazione.Qhnd_PRO_RIF = risultati_INV_RIF_SDF.outINV_H.Get_QH_nd_sc_Stagionale(Me.CosaCalcolo)
            outCertificazione.Qcnd_PRO_RIF = risultati_INV_RIF_SDF.outINV_C.Get_QC_nd_sc_Stagionale(Me.CosaCalcolo)
            Dim QC_nd_CtrlLocaleRaffrTot As Double = 0
            For Each ZR In risultati_INV_RIF_SDF.outINV_ZoneRiscaldate
                ' QcndZoneRaf adds the plant-side cooling need only of zones flagged with cooling;
                ' with no cooled zone it stays 0.
                If ZR.boolRaffrescamentoPresente = True Then QC_nd_CtrlLocaleRaffrTot += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
            Next
            outCertificazione.QcndZoneRaf = QC_nd_CtrlLocaleRaffrTot
        ElseIf Me.Edificio.CENTRALIZZATO_Riscaldamento = False Then
            ' With autonomous heating each value is rebuilt from the zones of this certificate's
            ' unit only; the three sums start at 0, so a unit that matches no zone ends with all
            ' three at 0.
            myLOG.AppendLine("== I valori calcolati in INVOLUCRO RIFERIMENTO - SDF si riferiscono all'intero edificio => li ricalcolo perchè TERMOAUTONOMO ==")
            Dim QH_nd_EDIFICIO As Double = 0
            Dim QC_nd_EDIFICIO As Double = 0
            Dim QC_nd_CtrlLocaleRaffrTot As Double = 0
            For Each ZR In risultati_INV_RIF_SDF.outINV_ZoneRiscaldate
                ' Example: zone A has GUID_UI equal to GUID_Certificazione and QH 1200, zone B
                ' belongs to another unit with QH 800; only A is summed, giving Qhnd_PRO_RIF =
                ' 1200.
                If ZR.GUID_UI = outCertificazione.GUID_Certificazione Then
                    QH_nd_EDIFICIO += ZR.outINV.Get_QH_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                    QC_nd_EDIFICIO += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                    If ZR.boolRaffrescamentoPresente = True Then QC_nd_CtrlLocaleRaffrTot += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                End If
            Next
            outCertificazione.Qhnd_PRO_RIF = QH_nd_EDIFICIO
            outCertificazione.Qcnd_PRO_RIF = QC_nd_EDIFICIO
            outCertificazione.QcndZoneRaf = QC_nd_CtrlLocaleRaffrTot
        End If
        ' Logged after either branch, so the log shows the values actually stored on
        ' outCertificazione.
        myLOG.Append("Qhnd_PRO_RIF = Qhnd del calcolo di INVOLUCRO RIFERIMENTO - SDF: ") : myLOG.AppendLine(outCertificazione.Qhnd_PRO_RIF)
        myLOG.Append("Qcnd_PRO_RIF = Qcnd del calcolo di INVOLUCRO RIFERIMENTO - SDF: ") : myLOG.AppendLine(outCertificazione.Qcnd_PRO_RIF)
        myLOG.AppendLine(String.Empty)

        'Ep_invol_H_PRO_EFF e Ep_invol_C_PRO_EFF dell'EDIFICIO DI RIFERIMENTO - PROGETTO
        If Me.Edificio.CENTRALIZZATO_Riscaldamento = True Then
            ' Effective envelope indices are copied as they are in the centralized case.
            outCertificazione.Ep_invol_H_PRO_EFF = risultati_INV_EFF_SDF.outINV_H.Epi_invol
            outCertificazione.Ep_invol_C_PRO_EFF = risultati_INV_EFF_SDF.outINV_C.Epe_invol
        ElseIf Me.Edificio.CENTRALIZZATO_Riscaldamento = False Then
            myLOG.AppendLine("== I valori calcolati in INVOLUCRO RIFERIMENTO - SDF si riferiscono all'intero edificio => li ricalcolo perchè TERMOAUTONOMO ==")
            Dim QH_nd_EDIFICIO As Double = 0
            Dim QC_nd_EDIFICIO As Double = 0
            ' Same per-unit filter as above, but on the effective envelope results; no cooled-zone
            ' total is kept here.
            For Each ZR In risultati_INV_EFF_SDF.outINV_ZoneRiscaldate
                If ZR.GUID_UI = outCertificazione.GUID_Certificazione Then
                    QH_nd_EDIFICIO += ZR.outINV.Get_QH_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                    QC_nd_EDIFICIO += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                End If
            Next

            ' The unit's summed need is turned into an index using the SNetta_H and VLordo_H
            ' already held on outCertificazione, so those fields must be filled before this
            ' routine runs; every recomputation in this routine passes True as the last argument.
            Dim Epi As Double = clInvolucro.Calcola_Ep_invol_H(Me.CosaCalcolo, progettoCorrente.Classificazione, QH_nd_EDIFICIO, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
            Dim Epe As Double = clInvolucro.Calcola_Ep_invol_C(Me.CosaCalcolo, progettoCorrente.Classificazione, QC_nd_EDIFICIO, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
            outCertificazione.Ep_invol_H_PRO_EFF = Epi
            outCertificazione.Ep_invol_C_PRO_EFF = Epe
        End If
        myLOG.Append("Ep_invol_H_PRO_EFF = Ep_invol_H del calcolo di INVOLUCRO EFFETTIVO - SDF: ") : myLOG.AppendLine(outCertificazione.Ep_invol_H_PRO_EFF)
        myLOG.Append("Ep_invol_C_PRO_EFF = Ep_invol_C del calcolo di INVOLUCRO EFFETTIVO - SDF: ") : myLOG.AppendLine(outCertificazione.Ep_invol_C_PRO_EFF)
        myLOG.AppendLine(String.Empty)

        If Me.Edificio.CENTRALIZZATO_Riscaldamento = True Then
            ' In the centralized case an empty string is passed; in the autonomous case the
            ' certificate GUID is passed, which matches the per-unit zone filter used for the
            ' needs above.
            outCertificazione.HprimoT_PRO = Epix7_HprimoT(risultati_INV_EFF_SDF.outINV_ZoneRiscaldate, "")
        ElseIf Me.Edificio.CENTRALIZZATO_Riscaldamento = False Then
            outCertificazione.HprimoT_PRO = Epix7_HprimoT(risultati_INV_EFF_SDF.outINV_ZoneRiscaldate, outCertificazione.GUID_Certificazione)
        End If

        'ASolEst_ASupUtile_check dell'EDIFICIO DI RIFERIMENTO - PROGETTO
        outCertificazione.ASolEst_ASupUtile = Epix5_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile(outCertificazione, risultati_INV_RIF_SDF, swrScrivi)

        'HprimoT_limite_PRO dell'EDIFICIO DI RIFERIMENTO - PROGETTO
        outCertificazione.HprimoT_limite_PRO = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT_Limite(Me.progettoCorrente, outCertificazione.SsuV)

        'ASolEst_ASupUtile_limite_PRO dell'EDIFICIO DI RIFERIMENTO - PROGETTO
        outCertificazione.ASolEst_ASupUtile_limite_PRO = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile_Limite(outCertificazione.Classificazione)

        ' HprimoT_PRO and ASolEst_ASupUtile come from the envelope results. Their two limits come
        ' from clFunzioni_11300 functions: one based on the project and SsuV, the other on the
        ' classification.
        myLOG.Append("HprimoT_PRO (del calcolo di INVOLUCRO RIFERIMENTO - SDF): ") : myLOG.AppendLine(outCertificazione.HprimoT_PRO)
        myLOG.Append("ASolEst_ASupUtile (del calcolo di INVOLUCRO RIFERIMENTO - SDF): ") : myLOG.AppendLine(outCertificazione.ASolEst_ASupUtile)
        myLOG.Append("HprimoT_limite_PRO [valore tabellato]: ") : myLOG.AppendLine(outCertificazione.HprimoT_limite_PRO)
        myLOG.Append("ASolEst_ASupUtile_limite_PRO [valore tabellato]: ") : myLOG.AppendLine(outCertificazione.ASolEst_ASupUtile_limite_PRO)
        myLOG.AppendLine(String.Empty)

        'Ep_invol_H e Ep_invol_C dell'EDIFICIO DI RIFERIMENTO
        If Me.Edificio.CENTRALIZZATO_Riscaldamento = True Then
            ' Reference envelope indices for heating, hot water and cooling are copied directly
            ' when heating is centralized.
            outCertificazione.Ep_invol_H = risultati_INV_RIF_SDF.outINV_H.Epi_invol
            outCertificazione.Ep_invol_W = risultati_INV_RIF_SDF.outINV_W.EpW_invol
            outCertificazione.Ep_invol_C = risultati_INV_RIF_SDF.outINV_C.Epe_invol
        ElseIf Me.Edificio.CENTRALIZZATO_Riscaldamento = False Then
            myLOG.AppendLine("== I valori calcolati in INVOLUCRO RIFERIMENTO - SDF si riferiscono all'intero edificio => li ricalcolo perchè TERMOAUTONOMO ==")
            Dim QH_nd_EDIFICIO As Double = 0
            Dim Qhw_2013 As Double = 0
            Dim QC_nd_EDIFICIO As Double = 0
            For Each ZR In risultati_INV_RIF_SDF.outINV_ZoneRiscaldate
                If ZR.GUID_UI = outCertificazione.GUID_Certificazione Then
                    QH_nd_EDIFICIO += ZR.outINV.Get_QH_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                    ' Hot-water need is added only for zones with domestic hot water; a zone with
                    ' boolACSassente = True still adds its heating and cooling need but nothing to
                    ' Qhw_2013.
                    If ZR.boolACSassente = False Then Qhw_2013 += ZR.outINV.Qhw_2013
                    QC_nd_EDIFICIO += ZR.outINV.Get_QC_nd_Stagionale_IMPIANTO(Me.CosaCalcolo)
                End If
            Next
            ' These intermediate sums are logged only in the autonomous branch, before they are
            ' converted to indices.
            myLOG.Append("Qhnd: ") : myLOG.AppendLine(QH_nd_EDIFICIO)
            myLOG.Append("Qhw: ") : myLOG.AppendLine(Qhw_2013)
            myLOG.Append("Qcnd: ") : myLOG.AppendLine(QC_nd_EDIFICIO)

            Dim Epi As Double = clInvolucro.Calcola_Ep_invol_H(Me.CosaCalcolo, progettoCorrente.Classificazione, QH_nd_EDIFICIO, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
            ' Hot water uses the same surface and volume as heating and cooling, so all three
            ' indices share one normalization.
            Dim EpW As Double = clInvolucro.Calcola_Ep_invol_W(Me.CosaCalcolo, progettoCorrente.Classificazione, Qhw_2013, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
            Dim Epe As Double = clInvolucro.Calcola_Ep_invol_C(Me.CosaCalcolo, progettoCorrente.Classificazione, QC_nd_EDIFICIO, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
            outCertificazione.Ep_invol_H = Epi
            outCertificazione.Ep_invol_W = EpW
            outCertificazione.Ep_invol_C = Epe
        End If
        myLOG.Append("Ep_invol_H = Ep_invol_H del calcolo di INVOLUCRO RIFERIMENTO - SDF: ") : myLOG.AppendLine(outCertificazione.Ep_invol_H)
        myLOG.Append("Ep_invol_W = Ep_invol_W del calcolo di INVOLUCRO RIFERIMENTO - SDF: ") : myLOG.AppendLine(outCertificazione.Ep_invol_W)
        myLOG.Append("Ep_invol_C = Ep_invol_C del calcolo di INVOLUCRO RIFERIMENTO - SDF: ") : myLOG.AppendLine(outCertificazione.Ep_invol_C)
        myLOG.AppendLine(String.Empty)

        'Ep_invol_H_limite_CER e Ep_invol_C_limite_CER dell'EDIFICIO DI RIFERIMENTO
        Dim ris_Migliorativo As New TERMOLOG.Archivi.clCertificazione_OUTPUT("", folderTemp,
                                                                             outCertificazione.GUID_Certificazione,
                                                                             False, False,
                                                                             Me.StoCalcolandoScenario_Migliorato,
                                                                             Me.StoCalcolando_DIAGNOSI,
                                                                             Me.GUID_SCENARIO_2013,
                                                                             TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE,
                                                                             Me.StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        ' Loads the saved results of the calculation kind
        ' Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE for the same certificate GUID, scenario and
        ' diagnosis flags. Every limit read from ris_Migliorativo below reflects whatever that
        ' calculation stored.
        ris_Migliorativo.CaricaDaXML()

        ' Envelope limits for heating and cooling are the reference-building certification
        ' envelope indices.
        outCertificazione.Ep_invol_H_limite_CER = ris_Migliorativo.Ep_invol_H
        If AbilitaTXT Then
            myLOG.Append("Ep_invol_H_limite_CER = Ep_invol_H del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_invol_H_limite_CER)
        End If

        outCertificazione.Ep_invol_C_limite_CER = ris_Migliorativo.Ep_invol_C
        If AbilitaTXT Then
            myLOG.Append("Ep_invol_C_limite_CER = Ep_invol_C del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_invol_C_limite_CER)
        End If

        'Ep_H_Limite_nren_CER
        outCertificazione.Ep_H_Limite_nren_CER = ris_Migliorativo.Ep_H_nren
        ' Heating and hot-water non-renewable limits are copied from the loaded results with no
        ' plant-presence check.
        If AbilitaTXT Then
            myLOG.Append("Ep_H_Limite_nren_CER = Ep_H_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_H_Limite_nren_CER)
        End If

        'Ep_W_Limite_nren_CER
        outCertificazione.Ep_W_Limite_nren_CER = ris_Migliorativo.Ep_W_nren
        If AbilitaTXT Then
            myLOG.Append("Ep_W_Limite_nren_CER = Ep_W_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_W_Limite_nren_CER)
        End If

        'Ep_C_Limite_nren_CER e Ep_L_Limite_nren_CER e Ep_V_Limite_nren_CER e Ep_T_Limite_nren_CER e dell'EDIFICIO DI RIFERIMENTO
        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            outCertificazione.Ep_C_Limite_nren_CER = ris_Migliorativo.Ep_C_nren
            If AbilitaTXT Then
                myLOG.Append("Ep_C_Limite_nren_CER = Ep_C_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_C_Limite_nren_CER)
            End If
        End If
        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            ' Set from the certificate's own Ep_L_nren, not from ris_Migliorativo, so the limit
            ' equals the value already on outCertificazione.
            outCertificazione.Ep_L_Limite_nren_CER = outCertificazione.Ep_L_nren
            If AbilitaTXT Then
                myLOG.Append("Ep_L_Limite_nren_CER = Ep_L_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_L_Limite_nren_CER)
            End If
        End If
        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
            ' Set from the certificate's own Ep_V_nren, only when a ventilation plant exists.
            outCertificazione.Ep_V_Limite_nren_CER = outCertificazione.Ep_V_nren
            If AbilitaTXT Then
                myLOG.Append("Ep_V_Limite_nren_CER = Ep_V_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_V_Limite_nren_CER)
            End If
        End If
        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            ' Likewise set from the certificate's own Ep_T_nren rather than from the loaded
            ' results.
            outCertificazione.Ep_T_limite_nren_CER = outCertificazione.Ep_T_nren
            If AbilitaTXT Then
                myLOG.Append("Ep_T_Timite_nren_CER = Ep_T_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Ep_T_limite_nren_CER)
            End If
        End If

        'Eta_g_H_limite_nren_CER e Eta_g_W_limite_nren_CER e Eta_g_C_limite_nren_CER dell'EDIFICIO DI RIFERIMENTO
        outCertificazione.Eta_g_H_limite_nren_CER = ris_Migliorativo.Eta_g_H_nren
        ' Generation-efficiency limits for heating and hot water are always copied; the cooling
        ' one is copied only when a cooling plant exists, as at the cooling energy limit above.
        If AbilitaTXT Then
            myLOG.Append("Eta_g_H_limite_nren_CER = Eta_g_H_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Eta_g_H_limite_nren_CER)
        End If

        outCertificazione.Eta_g_W_limite_nren_CER = ris_Migliorativo.Eta_g_W_nren
        If AbilitaTXT Then
            myLOG.Append("Eta_g_W_limite_nren_CER = Eta_g_W_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Eta_g_W_limite_nren_CER)
        End If

        If Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            outCertificazione.Eta_g_C_Limite_nren_CER = ris_Migliorativo.Eta_g_C_nren
            If AbilitaTXT Then
                myLOG.Append("Eta_g_C_Limite_nren_CER = Eta_g_C_nren del calcolo di EDIFICIO DI RIFERIMENTO - CERTIFICAZIONE: ") : myLOG.AppendLine(outCertificazione.Eta_g_C_Limite_nren_CER)
            End If
        End If

        ' Releases the loaded results; no value read from it is kept except those copied into
        ' outCertificazione.
        ris_Migliorativo = Nothing

        If AbilitaTXT Then
            ' The log file name gets the unit name as a suffix when one is given. For example,
            ' "UI3" gives ValoriFinaliLimite_CERTIFICAZIONE_Legge90_UI3, and an empty name gives
            ' no suffix.
            swrScriviTXT("ValoriFinaliLimite_CERTIFICAZIONE_Legge90" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), myLOG.ToString())
            ' The builder is cleared only inside this branch; when AbilitaTXT is false it is
            ' simply dropped when the method returns.
            myLOG.Clear() : myLOG = Nothing
        End If

    End Sub

#End Region

#Region "AZZERAMENTI"
    ''' <summary>
    ''' azzero i dati
    ''' </summary>
    ''' <remarks>viene richiamata all'inizio del calcolo</remarks>
    Protected Sub AzzeroDati()

        ' Each reset routine has its own error handler; this one also lets the remaining groups be
        ' reset if a call raises an error.
        On Error Resume Next

        ' Order of the calls: renewable producers first, then building and unit totals, then plant
        ' parts from generation through systems, storage and distribution, and finally zones and
        ' air handling units.
        Epix5_Azzero_SolareTermico()
        Epix5_Azzero_SolareFotovoltaico()

        Epix5_Azzero_Edificio()
        Epix5_Azzero_UI()

        Epix5_Azzero_CentraliTermiche_Generatori()
        Epix5_Azzero_SI_H()
        Epix5_Azzero_SI_W()
        Epix5_Azzero_SI_C()
        Epix5_Azzero_Accumulo()
        Epix5_Azzero_Distibuzione_TubazioniUtenza_Secondario_ARIA_ACQUA()
        Epix5_Azzero_Distibuzione_Terziario_ACQUA()
        Epix5_Azzero_Distibuzione_TubazioniRicircolo_W()
        Epix5_Azzero_ZR(True)

        Epix5_Azzero_UTA()

    End Sub

    Private Sub Epix5_Azzero_SolareTermico()
        On Error Resume Next
        ' Both the heating and hot-water output blocks of every solar thermal system are cleared.
        For Each ST In SolariTermici
            ST.outH.Azzero()
            ST.outW.Azzero()
        Next
    End Sub

    Private Sub Epix5_Azzero_SolareFotovoltaico()
        On Error Resume Next
        ' An envelope-only run (INVOLUCRO_2013) leaves photovoltaic and mini-wind outputs
        ' untouched; every other calculation kind clears them.
        If Me.CosaCalcolo = TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO.INVOLUCRO_2013 Then Exit Sub

        For Each SF In SolariFotovoltaici
            SF.out.Azzero()
        Next
        For Each SEO In MiniEolici
            SEO.out.Azzero()
        Next
    End Sub

    ''' <summary>
    ''' azeero l'Edificio
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_Azzero_Edificio()
        On Error Resume Next
        ' Building-level totals for each of the six services (H, W, C, L, V, T) and the building
        ' certificate output are reset.
        Me.Edificio.out_UnitaCalcoloH_2013.Azzero()
        Me.Edificio.out_UnitaCalcoloW_2013.Azzero()
        Me.Edificio.out_UnitaCalcoloC_2013.Azzero()
        Me.Edificio.out_UnitaCalcoloL_2013.Azzero()
        Me.Edificio.out_UnitaCalcoloV_2013.Azzero()
        Me.Edificio.out_UnitaCalcoloT_2013.Azzero()
        Me.Edificio.out_Certificazione_2013.Azzero()
    End Sub

    ''' <summary>
    ''' azzero le UI
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_Azzero_UI()

        On Error Resume Next

        ' For each property unit, the per-service outputs, calculation-unit totals, certificate
        ' block and per-system collections are cleared. Elements are zeroed in place; the
        ' collections keep their items.
        For Each UI As UnitàImmobiliare In Me.Edificio.UnitàImmobiliari

            UI.outPhv_H_2013.Azzero()
            UI.outPhv_W_2013.Azzero()
            UI.outPhv_C_2013.Azzero()
            UI.outPhv_L_2013.Azzero()
            UI.outPhv_V_2013.Azzero()
            UI.outPhv_T_2013.Azzero()
            UI.outCG_H_2013.Azzero()
            UI.outCG_W_2013.Azzero()
            UI.outCG_C_2013.Azzero()
            UI.outCG_L_2013.Azzero()
            UI.outCG_V_2013.Azzero()
            UI.outCG_T_2013.Azzero()
            UI.out_UnitaCalcoloH_2013.Azzero()
            UI.out_UnitaCalcoloW_2013.Azzero()
            UI.out_UnitaCalcoloC_2013.Azzero()
            UI.out_UnitaCalcoloL_2013.Azzero()
            UI.out_UnitaCalcoloV_2013.Azzero()
            UI.out_UnitaCalcoloT_2013.Azzero()
            UI.out_Certificazione_2013.Azzero()


            ' One output per heating, hot-water or cooling system is held in these collections;
            ' each entry is reset rather than removed.
            For Each Els In UI.coll_OUT_PerOgni_SI_H_2013
                Els.Azzero()
            Next
            For Each Els In UI.coll_OUT_PerOgni_SI_W_2013
                Els.Azzero()
            Next
            For Each Els In UI.coll_OUT_PerOgni_SI_C_2013
                Els.Azzero()
            Next

        Next

    End Sub

    ''' <summary>
    ''' azzero le centrali termiche e i generatori
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_Azzero_CentraliTermiche_Generatori()

        On Error Resume Next

        ' Each central plant's outputs are reset, including the combined heating and hot-water
        ' block without priority, and then every generator listed in generatori_CALCOLO.
        For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In Me.CentraliTermiche
            CT.outHW_SenzaPriorita.Azzero()
            CT.outH.Azzero()
            CT.outW.Azzero()
            CT.outC.Azzero()

            For Each GEN As TERMOLOG.Archivi.clGeneratore_Calcolo_2013 In CT.generatori_CALCOLO
                GEN.outH.Azzero()
                GEN.outW.Azzero()
                GEN.outC.Azzero()
            Next
        Next

    End Sub

    ''' <summary>
    ''' azzero i Sistemi Impiantistici
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_Azzero_SI_H()

        On Error Resume Next

        ' Heating systems clear their solar, efficiency, temperature, duration, distribution,
        ' storage, demand and FI outputs. They then clear the OUT block of every hydronic and air
        ' pipe.
        For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            SI.outSOL.Azzero()
            SI.outETA.Azzero()
            SI.outTemp.Azzero()
            SI.outDURATA.Azzero()
            SI.outDISIdro.Azzero()
            SI.outDISAria.Azzero()
            SI.outDISDir.Azzero()
            SI.outACC.Azzero()
            SI.outFABB.Azzero()
            SI.outFI.Azzero()

            For Each TB As TERMOLOG.Archivi.clTubazione In SI.DistribuzioneIdronica.Tubazioni
                TB.OUT.Azzero()
            Next
            For Each TB As TERMOLOG.Archivi.clTubazione_Aria In SI.DistribuzioneAeraulica.Tubazioni
                TB.OUT.Azzero()
            Next
        Next

    End Sub
    Private Sub Epix5_Azzero_SI_W()

        On Error Resume Next

        ' Hot-water systems reset only their own output blocks; this routine has no pipe loop.
        For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_W In SistemiImpiantistici_W
            SI.outSOL.Azzero()
            SI.outTemp.Azzero()
            SI.outETA.Azzero()
            SI.outERO.Azzero()
            SI.outDIS.Azzero()
            SI.outACC.Azzero()

        Next

    End Sub
    Private Sub Epix5_Azzero_SI_C()

        On Error Resume Next

        ' Cooling systems reset the same distribution, storage, demand and FI blocks as heating,
        ' plus the pipe outputs, but have no solar, efficiency or temperature blocks to clear.
        For Each SI As TERMOLOG.Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
            SI.outDURATA.Azzero()
            SI.outFABB.Azzero()
            SI.outDISDir.Azzero()
            SI.outDISAria.Azzero()
            SI.outDISIdro.Azzero()
            SI.outACC.Azzero()
            SI.outFI.Azzero()

            For Each TB As TERMOLOG.Archivi.clTubazione In SI.DistribuzioneIdronica.Tubazioni
                TB.OUT.Azzero()
            Next
            For Each TB As TERMOLOG.Archivi.clTubazione_Aria In SI.DistribuzioneAeraulica.Tubazioni
                TB.OUT.Azzero()
            Next
        Next

    End Sub

    ''' <summary>
    ''' azzero gli accumuli
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Epix5_Azzero_Accumulo()

        On Error Resume Next

        ' Only storages that Get_Accumuli_Attivi returns for the current StatoIMPIANTO are reset;
        ' any others keep their previous outputs.
        For Each Acc As TERMOLOG.Archivi.cl_Accumulo In Me.Edificio.Get_Accumuli_Attivi(StatoIMPIANTO)
            Acc.outTETA.Azzero()
            Acc.outH.Azzero()
            Acc.outW.Azzero()
            Acc.outC.Azzero()
        Next

    End Sub


#End Region

End Class
