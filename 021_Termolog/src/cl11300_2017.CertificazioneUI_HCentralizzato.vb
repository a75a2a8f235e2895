Imports System.IO
Imports System.Threading
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Builds one certificate per housing unit from the building result. Needs and volumes come
    ''' from the unit's own zones. Primary energy, fuel deliveries, PV and CO2 are split from
    ''' building totals in proportion to the unit's share. Each unit gets a text report and a saved
    ''' XML record.
    ''' </summary>
    Public Sub Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato(Optional ByVal calcolaHprimoT As Boolean = False)
        ' Any runtime error jumps to the next statement and the method carries on. A dictionary
        ' lookup on a missing key, a duplicate Add or a null reference does not stop the unit. The
        ' failed assignment simply leaves its target at the value it already held, which for
        ' certificate fields is the value from the building record.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_certificazione_unità_i0)

        Dim SomQelT As Double = 0
        Dim SomQelL As Double = 0
        Dim SomQelV As Double = 0


        ' The sums are needed only if transport, lighting or ventilation has a system. Otherwise
        ' they stay 0, and the sections at 420, 455 and 489 are skipped.
        If Not (progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013) OrElse
            Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

            For Each uiM In Edificio.UnitàImmobiliari

                ' These building totals are the denominators for the per-unit shares at 422, 457
                ' and 491.
                Dim Qel_lordo_PHV_T As Double = uiM.outPhv_T_2013.Qel_AlLordo_Phv_Stagionale
                Dim Qel_lordo_PHV_L As Double = uiM.outPhv_L_2013.Qel_AlLordo_Phv_Stagionale
                Dim Qel_lordo_PHV_V As Double = uiM.outPhv_V_2013.Qel_AlLordo_Phv_Stagionale

                SomQelT += Qel_lordo_PHV_T
                SomQelL += Qel_lordo_PHV_L
                SomQelV += Qel_lordo_PHV_V

            Next
        End If


        Dim istanzaINVOLUCRO_Edificio As clSalvataggio_Involucro_2013 = Nothing


        ' The building envelope result, loaded once, is used for every unit's ASolEst_ASupUtile at
        ' 201.
        istanzaINVOLUCRO_Edificio = New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.NUMERICO, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, Edificio, progettoCorrente, folderTemp, Edificio.GUID, False, StoCalcolando_DIAGNOSI, "", StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        istanzaINVOLUCRO_Edificio.CaricaDaXML()


        ' The unit-to-central links are needed only when hot water or cooling is not centralized.
        ' They are read at 1012 and 1015.
        If Not Edificio.CENTRALIZZATO_ACS OrElse Not Edificio.CENTRALIZZATO_Raffrescamento Then CalcolaConnessioni_UI_CT()

        ' Serialized once, before the loop, because every unit starts from this same building
        ' record at 78. The stream is closed only after the last unit.
        Dim myStreamUIcalcolato As MemoryStream = Edificio.out_Certificazione_2013.Serialize()

        ' With more than 20 units, each rebuilt record goes through Semplifica at 80 before it is
        ' filled.
        Dim isNEdBig As Boolean = (Edificio.UnitàImmobiliari.Count > 20)

        Dim iUI As Integer = 0
        Dim out_Certificazione As clCertificazione_OUTPUT = Nothing

        For Each uiM As UnitàImmobiliare In Edificio.UnitàImmobiliari

            iUI += 1
            AggiornaStato(String.Format(My.Resources.Calcolo_certificazione_unità_i, uiM.Nome, iUI.ToString, Edificio.UnitàImmobiliari.Count.ToString))

            Dim outTEXT As New System.Text.StringBuilder

            ' The limit record is loaded per unit from folderTemp by the unit GUID: the unit's record of
            ' the certificate's reference-building pass, run first. It is only read for the *_CER limit fields.
            If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then

                out_Certificazione = New clCertificazione_OUTPUT("", folderTemp, uiM.GUID, False, False,
                                                             StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI,
                                                             GUID_SCENARIO_2013, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
                out_Certificazione.CaricaDaXML()

            End If


            ' Each unit's record is rebuilt from the building stream. Any field not reset or
            ' reassigned below keeps the building-level value. Eta_g_H_nren, Eta_g_H_ren and the
            ' electric Qdel values scaled at 618 all rely on this.
            uiM.out_Certificazione_2013 = clCertificazione_OUTPUT.Deserialize(myStreamUIcalcolato)

            If isNEdBig Then Semplifica(uiM)

            With uiM.out_Certificazione_2013


                .Nome_Certificazione = uiM.Nome
                .GUID_Certificazione = uiM.GUID

                outTEXT.Append("Nome Certificazione: ") : outTEXT.AppendLine(.Nome_Certificazione)
                outTEXT.Append("GUID Certificazione (GUID UI): ") : outTEXT.AppendLine(.GUID_Certificazione)
                outTEXT.AppendLine(String.Empty)

                .SLordaDisperdente = uiM.Superficie_2013
                .Classificazione = uiM.function_DestinazioneUso(progettoCorrente)
                .SubClassificazione = uiM.function_SubClassificazione(progettoCorrente)

                outTEXT.Append("SLordaDisperdente: ") : outTEXT.AppendLine(.SLordaDisperdente)
                outTEXT.Append("Classificazione: ") : outTEXT.AppendLine(.Classificazione)

                ' Every total is reset because the record starts from building values. The zone
                ' loop below then adds only this unit's zones.
                .SNetta_H = 0
                .SNetta_C = 0
                .VNetto = 0
                .VLordo_H = 0
                .VLordo_C = 0


                .Qhnd = 0
                .Qh_tr = 0
                .Qh_tr_Serramenti = 0
                .Qh_tr_Opache = 0
                .Qh_ve = 0
                .Qsol_e_H = 0
                .Qsol_i_H = 0
                .Qi_H = 0
                .Qcnd = 0
                .Qc_tr = 0
                .Qc_ve = 0
                .Qsol_e_C = 0
                .Qsol_i_C = 0
                .Qi_C = 0
                .QcndZoneRaf = 0
                .Qhw = 0

                .CM_kJ = 0
                .sommaAreaDisperdente_perCM = 0

                .Yie = 0
                .AreaYie = 0
                ' Starts True each unit. If it is still True after the call at 209, Yie becomes
                ' 0.14 regardless of the areas.
                .boolYie_TutteNORD = True
                .ASolEst_ASupUtile = 0

                .DeltaChiusure = 0
                .AreaTelaio = 0
                .AreaVetro = 0
                .AreaOmbreggiatura = 0
                .Qvnd = 0
                .Qlnd = 0
                .Qtnd = 0

                ' Eta_tot_e and Eta_tot_rg come from the unit's first zone only, not from an
                ' average. A unit with no zones keeps the building values.
                Dim primaZONAcheHeTrovo As clZonaRiscaldata_11300 = Nothing
                Dim boolPrimaZONAcheHeTrovo As Boolean = False


                For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(uiM.GUID)

                    If Not boolPrimaZONAcheHeTrovo Then
                        primaZONAcheHeTrovo = zonaH
                        boolPrimaZONAcheHeTrovo = True

                        .Eta_tot_e = zonaH.outETA_H_2013.eta_tot_e
                        .Eta_tot_rg = zonaH.outETA_H_2013.eta_tot_rg
                    End If

                    .VNetto += zonaH.VolumeNetto
                    .SNetta_H += zonaH.SupUtile

                    .VLordo_H += zonaH.VolumeLordo
                    ' Cooled surface and volume count only when the zone has cooling and the
                    ' building has a cooling system. QcndZoneRaf at 183 checks only the zone flag.
                    If zonaH.boolRaffrescamentoPresente AndAlso Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        .SNetta_C += zonaH.SupUtile
                        .VLordo_C += zonaH.VolumeLordo
                    End If

                    .Qhnd += zonaH.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)

                    .Qh_tr += zonaH.outINV.risultatiH.QH_tr_Stagionale
                    .Qh_tr_Serramenti += zonaH.outINV.risultatiH.QH_tr_Serramenti_Stagionale
                    .Qh_tr_Opache += zonaH.outINV.risultatiH.QH_tr_Opache_Stagionale

                    .DeltaChiusure += zonaH.outINV.DeltaChiusure

                    .Qh_ve += zonaH.outINV.risultatiH.QHv_EFF_Stagionale
                    .Qsol_e_H += zonaH.outINV.risultatiH.Qsol_e_Stagionale
                    .Qsol_i_H += zonaH.outINV.risultatiH.Qsol_i_Stagionale
                    .Qi_H += zonaH.outINV.risultatiH.Qi_Stagionale

                    .Qcnd += zonaH.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    .Qc_tr += zonaH.outINV.risultatiC.QC_tr_Stagionale
                    .Qc_ve += zonaH.outINV.risultatiC.QCv_EFF_Stagionale
                    .Qsol_e_C += zonaH.outINV.risultatiC.Qsol_e_Stagionale
                    .Qsol_i_C += zonaH.outINV.risultatiC.Qsol_i_Stagionale
                    .Qi_C += zonaH.outINV.risultatiC.Qi_Stagionale


                    If zonaH.boolRaffrescamentoPresente Then
                        .QcndZoneRaf += zonaH.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    End If

                    If Not zonaH.boolACSassente Then
                        .Qhw += zonaH.outINV.Qhw_2013
                    End If

                    ' Keeps CM_kJ as the area-weighted mean of the zones' Cm / area / 1000 in kJ/m²K,
                    ' i.e. total Cm over total dispersing area.
                    If .sommaAreaDisperdente_perCM + zonaH.outINV.sommaAreaDisperdente_perCM > 0 Then
                        .CM_kJ = (.CM_kJ * .sommaAreaDisperdente_perCM + zonaH.outINV.Cm_J_K / 1000) / (.sommaAreaDisperdente_perCM + zonaH.outINV.sommaAreaDisperdente_perCM)
                    End If

                    .sommaAreaDisperdente_perCM += zonaH.outINV.sommaAreaDisperdente_perCM

                Next

                outTEXT.AppendLine(Epix8_Certificazione_Sommatoria_VLT_UI(uiM))



                .ASolEst_ASupUtile = Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_ASolEst_ASupUtile(uiM.out_Certificazione_2013, istanzaINVOLUCRO_Edificio, uiM.GUID)
                outTEXT.Append("ASolEst_ASupUtile (del calcolo di INVOLUCRO EFFETTIVO - SDF): ") : outTEXT.AppendLine(.ASolEst_ASupUtile)
                outTEXT.AppendLine(String.Empty)

                ' Blocks until PossoLeggere_out_Certificazione_Thread reports this unit as
                ' readable, sleeping TempoMedioDispersioniUI between checks. The loop has no time
                ' limit. It must finish before the call at 209 reads the unit's data.
                While Not PossoLeggere_out_Certificazione_Thread(uiM.GUID)
                    Thread.Sleep(TempoMedioDispersioniUI)
                End While

                Epix5_Certificazione_Yie_Aree_Vetro_Telaio_Ombreggiatura_Quick(uiM.out_Certificazione_2013, uiM.GUID)

                ' This turns the Yie total left by the call at 209 into a value per unit of
                ' AreaYie. A zero AreaYie gives NaN or Infinity here, unless boolYie_TutteNORD is
                ' still True. In that case the result is replaced by 0.14.
                .Yie = .Yie / .AreaYie
                If .boolYie_TutteNORD Then
                    .Yie = 0.14
                End If
                outTEXT.Append("Yie: ") : outTEXT.AppendLine(.Yie)
                outTEXT.Append("Area Telaio [m²]: ") : outTEXT.AppendLine(.AreaTelaio)
                outTEXT.Append("Area Vetro [m²]: ") : outTEXT.AppendLine(.AreaVetro)
                outTEXT.Append("Area Ombreggiatura [m²]: ") : outTEXT.AppendLine(.AreaOmbreggiatura)

                outTEXT.Append("VNetto: ") : outTEXT.AppendLine(.VNetto)
                outTEXT.Append("SNetta H: ") : outTEXT.AppendLine(.SNetta_H)
                outTEXT.Append("VLordo H: ") : outTEXT.AppendLine(.VLordo_H)

                outTEXT.Append("SNetta C: ") : outTEXT.AppendLine(.SNetta_C)
                outTEXT.Append("VLordo C: ") : outTEXT.AppendLine(.VLordo_C)

                outTEXT.Append("CM_kJ: ") : outTEXT.AppendLine(.CM_kJ)
                outTEXT.Append("sommaAreaDisperdente_perCM: ") : outTEXT.AppendLine(.sommaAreaDisperdente_perCM)

                outTEXT.Append("")

                outTEXT.Append("Qhnd EFFETTIVO: ") : outTEXT.AppendLine(.Qhnd)
                outTEXT.Append("Qcnd EFFETTIVO: ") : outTEXT.AppendLine(.Qcnd)
                outTEXT.Append("Qhw: ") : outTEXT.AppendLine(.Qhw)
                outTEXT.AppendLine(String.Empty)

                ' Every Ep in this method divides by SNetta_H and VLordo_H, cooling included, not
                ' SNetta_C or VLordo_C.
                .Ep_invol_H = clInvolucro.Calcola_Ep_invol_H(CosaCalcolo, .Classificazione, .Qhnd, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_H: ") : outTEXT.AppendLine(.Ep_invol_H)
                If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                    ' out_Certificazione is loaded only in the INVERNO branch at 68. Each read of
                    ' it sits under the same test.
                    .Ep_invol_H_limite_CER = out_Certificazione.Ep_invol_H
                    outTEXT.Append("Ep_invol_H_limite_CER: ") : outTEXT.AppendLine(.Ep_invol_H_limite_CER)
                End If

                .Ep_invol_W = clInvolucro.Calcola_Ep_invol_W(CosaCalcolo, .Classificazione, .Qhw, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_W: ") : outTEXT.AppendLine(.Ep_invol_W)

                .Ep_invol_C = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo, .Classificazione, .Qcnd, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_C: ") : outTEXT.AppendLine(.Ep_invol_C)

                .Ep_invol_C_PerClassificazione = clInvolucro.Calcola_Epe_invol_PerClassificazione(.Qcnd, .SNetta_H)
                outTEXT.Append("Ep_invol_C_PerClassificazione: ") : outTEXT.AppendLine(.Ep_invol_C_PerClassificazione)
                If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                    .Ep_invol_C_limite_CER = out_Certificazione.Ep_invol_C
                    outTEXT.Append("Ep_invol_C_limite_CER: ") : outTEXT.AppendLine(.Ep_invol_C_limite_CER)
                End If

                outTEXT.AppendLine(String.Empty)

                .Ep_invol_V = clInvolucro.Calcola_Ep_invol(CosaCalcolo, .Classificazione, .Qvnd, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_V: ") : outTEXT.AppendLine(.Ep_invol_V)
                .Ep_invol_L = clInvolucro.Calcola_Ep_invol(CosaCalcolo, .Classificazione, .Qlnd, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_L: ") : outTEXT.AppendLine(.Ep_invol_L)
                .Ep_invol_T = clInvolucro.Calcola_Ep_invol(CosaCalcolo, .Classificazione, .Qtnd, .SNetta_H, .VLordo_H, True)
                outTEXT.Append("Ep_invol_T: ") : outTEXT.AppendLine(.Ep_invol_T)


                outTEXT.Append("Eta_g_H_nren: ") : outTEXT.AppendLine(.Eta_g_H_nren)
                outTEXT.Append("Eta_g_H_ren: ") : outTEXT.AppendLine(.Eta_g_H_ren)

                ' An efficiency of exactly 1 is treated as no primary energy. Otherwise Qp = Qhnd
                ' / Eta. Example: 10000 / 0.8 = 12500.
                If .Eta_g_H_nren = 1 Then
                    .Qp_H_nren = 0
                Else
                    .Qp_H_nren = .Qhnd / .Eta_g_H_nren 'come è possibile che non sia già stato calcolato?
                End If
                If .Eta_g_H_ren = 1 Then
                    .Qp_H_ren = 0
                Else
                    ' When StoCalcolandoConComuneTORINO is set, the renewable Qp and Ep for
                    ' heating, cooling, ventilation, lighting and transport are forced to 0. The
                    ' hot-water renewable values at 319 and 345 have no such branch.
                    If StoCalcolandoConComuneTORINO Then
                        .Qp_H_ren = 0
                    Else
                        .Qp_H_ren = .Qhnd / .Eta_g_H_ren 'come è possibile che non sia già stato calcolato?
                    End If
                End If
                outTEXT.Append("Qp_H_nren: ") : outTEXT.AppendLine(.Qp_H_nren)
                outTEXT.Append("Qp_H_ren: ") : outTEXT.AppendLine(.Qp_H_ren)
                outTEXT.Append("Qp_H_tot: ") : outTEXT.AppendLine(.Qp_H_tot)


                ' Renewable C2 is split by the unit's share of building Qhnd. Example: 5000 × 2000
                ' / 8000 = 1250. When the building Qhnd is 0, the building value stays.
                If Edificio.out_Certificazione_2013.Qhnd > 0 Then
                    .Qp_H_ren_ComuneC2 = Edificio.out_Certificazione_2013.Qp_H_ren_ComuneC2 * .Qhnd / Edificio.out_Certificazione_2013.Qhnd
                End If
                outTEXT.Append("Qp_H_renC2: ") : outTEXT.AppendLine(.Qp_H_ren_ComuneC2)

                .Ep_H_nren = Epix5_Calcola_EP(.Classificazione, .Qp_H_nren, .SNetta_H, .VLordo_H)
                If StoCalcolandoConComuneTORINO Then
                    .Ep_H_ren = 0
                Else
                    .Ep_H_ren = Epix5_Calcola_EP(.Classificazione, .Qp_H_ren, .SNetta_H, .VLordo_H)
                End If
                outTEXT.Append("Ep_H_nren: ") : outTEXT.AppendLine(.Ep_H_nren)
                outTEXT.Append("Ep_H_ren: ") : outTEXT.AppendLine(.Ep_H_ren)
                outTEXT.Append("Ep_H_tot: ") : outTEXT.AppendLine(.Ep_H_tot)
                If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                    .Ep_H_Limite_nren_CER = out_Certificazione.Ep_H_nren
                    outTEXT.Append("Ep_H_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_H_Limite_nren_CER)
                End If
                outTEXT.AppendLine(String.Empty)

                ' With centralized hot water, the building efficiencies from the rebuilt record
                ' convert Qhw to primary energy. Otherwise the unit's own W calculation supplies
                ' Qp, and the efficiencies are derived from it.
                If Edificio.CENTRALIZZATO_ACS Then

                    If .Eta_g_W_nren = 1 Then
                        .Qp_W_nren = 0
                    Else
                        .Qp_W_nren = .Qhw / .Eta_g_W_nren
                    End If
                    If .Eta_g_W_ren = 1 Then
                        .Qp_W_ren = 0
                    Else
                        .Qp_W_ren = .Qhw / .Eta_g_W_ren
                    End If

                Else
                    .Qp_W_nren = uiM.out_UnitaCalcoloW_2013.Qp_nren_Stagionale
                    .Qp_W_ren = uiM.out_UnitaCalcoloW_2013.Qp_ren_Stagionale

                    .Eta_g_W_nren = Epix5_Calcola_Eta_g_W(.Qp_W_nren, .Qhw)
                    .Eta_g_W_ren = Epix5_Calcola_Eta_g_W(.Qp_W_ren, .Qhw)

                End If

                outTEXT.Append("Eta_g_W_nren: ") : outTEXT.AppendLine(.Eta_g_W_nren)
                outTEXT.Append("Eta_g_W_ren: ") : outTEXT.AppendLine(.Eta_g_W_ren)

                outTEXT.Append("Qp_W_nren: ") : outTEXT.AppendLine(.Qp_W_nren)
                outTEXT.Append("Qp_W_ren: ") : outTEXT.AppendLine(.Qp_W_ren)
                outTEXT.Append("Qp_W_tot: ") : outTEXT.AppendLine(.Qp_W_tot)

                If Edificio.out_Certificazione_2013.Qhw > 0 Then
                    .Qp_W_ren_ComuneC2 = Edificio.out_Certificazione_2013.Qp_W_ren_ComuneC2 * .Qhw / Edificio.out_Certificazione_2013.Qhw
                End If
                outTEXT.Append("Qp_W_renC2: ") : outTEXT.AppendLine(.Qp_W_ren_ComuneC2)


                .Ep_W_nren = Epix5_Calcola_EP(.Classificazione, .Qp_W_nren, .SNetta_H, .VLordo_H)
                .Ep_W_ren = Epix5_Calcola_EP(.Classificazione, .Qp_W_ren, .SNetta_H, .VLordo_H)


                ' Runs after Ep_W_nren and Ep_W_ren are set. The report lines below print what it
                ' leaves.
                Epix5_W_ValoriFinali(uiM.out_Certificazione_2013, uiM.Nome, False)


                outTEXT.Append("Ep_W_nren: ") : outTEXT.AppendLine(.Ep_W_nren)
                outTEXT.Append("Ep_W_ren: ") : outTEXT.AppendLine(.Ep_W_ren)
                outTEXT.Append("Ep_W_tot: ") : outTEXT.AppendLine(.Ep_W_tot)
                If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                    .Ep_W_Limite_nren_CER = out_Certificazione.Ep_W_nren
                    outTEXT.Append("Ep_W_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_W_Limite_nren_CER)
                End If

                outTEXT.Append("Ep_gl_nren: ") : outTEXT.AppendLine(.Ep_gl_nren)
                outTEXT.Append("Ep_gl_ren: ") : outTEXT.AppendLine(.Ep_gl_ren)
                outTEXT.AppendLine(String.Empty)

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then


                    If Edificio.CENTRALIZZATO_Raffrescamento Then

                        If .Eta_g_C_nren = 1 Then
                            .Qp_C_nren = 0
                        Else
                            .Qp_C_nren = .Qcnd / .Eta_g_C_nren
                        End If

                        If .Eta_g_C_ren = 1 Then
                            .Qp_C_ren = 0
                        Else
                            If StoCalcolandoConComuneTORINO Then
                                .Qp_C_ren = 0
                            Else
                                .Qp_C_ren = .Qcnd / .Eta_g_C_ren
                            End If
                        End If

                    Else
                        ' Without centralized cooling, efficiency = Qcnd / Qp. A zero Qp gives
                        ' Infinity or NaN here, with no reset.
                        .Qp_C_nren = uiM.out_UnitaCalcoloC_2013.Qp_nren_Stagionale
                        .Qp_C_ren = uiM.out_UnitaCalcoloC_2013.Qp_ren_Stagionale

                        .Eta_g_C_nren = .Qcnd / .Qp_C_nren
                        .Eta_g_C_ren = .Qcnd / .Qp_C_ren
                    End If

                    outTEXT.Append("Eta_g_C_nren: ") : outTEXT.AppendLine(.Eta_g_C_nren)
                    outTEXT.Append("Eta_g_C_ren: ") : outTEXT.AppendLine(.Eta_g_C_ren)

                    outTEXT.Append("Qp_C_nren: ") : outTEXT.AppendLine(.Qp_C_nren)
                    outTEXT.Append("Qp_C_ren: ") : outTEXT.AppendLine(.Qp_C_ren)
                    outTEXT.Append("Qp_C_tot: ") : outTEXT.AppendLine(.Qp_C_tot)

                    .Ep_C_nren = Epix5_Calcola_EP(.Classificazione, .Qp_C_nren, .SNetta_H, .VLordo_H)
                    If StoCalcolandoConComuneTORINO Then
                        .Ep_C_ren = 0
                    Else
                        .Ep_C_ren = Epix5_Calcola_EP(.Classificazione, .Qp_C_ren, .SNetta_H, .VLordo_H)
                    End If

                    Epix5_C_ValoriFinali(uiM.out_Certificazione_2013, uiM.Nome, False)


                    outTEXT.Append("Ep_C_nren: ") : outTEXT.AppendLine(.Ep_C_nren)
                    outTEXT.Append("Ep_C_ren: ") : outTEXT.AppendLine(.Ep_C_ren)
                    outTEXT.Append("Ep_C_tot: ") : outTEXT.AppendLine(.Ep_C_tot)
                    If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                        .Ep_C_Limite_nren_CER = out_Certificazione.Ep_C_nren
                        outTEXT.Append("Ep_C_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_C_Limite_nren_CER)
                    End If
                    outTEXT.AppendLine(String.Empty)

                End If

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then

                    ' The unit's share of the building's ventilation primary energy is split in
                    ' proportion to its gross PV electricity. Example: 300 / 1200 × 8000 = 2000. A
                    ' zero SomQelV gives NaN or Infinity, which the next line resets to 0.
                    .Qp_V_nren = uiM.outPhv_V_2013.Qel_AlLordo_Phv_Stagionale / SomQelV * Edificio.out_UnitaCalcoloV_2013.Qp_nren_Stagionale
                    If Double.IsNaN(.Qp_V_nren) OrElse Double.IsInfinity(.Qp_V_nren) Then .Qp_V_nren = 0
                    .Qp_V_ren = uiM.outPhv_V_2013.Qel_AlLordo_Phv_Stagionale / SomQelV * Edificio.out_UnitaCalcoloV_2013.Qp_ren_Stagionale
                    If Double.IsNaN(.Qp_V_ren) OrElse Double.IsInfinity(.Qp_V_ren) Then .Qp_V_ren = 0
                    If StoCalcolandoConComuneTORINO Then
                        .Qp_V_ren = 0
                    End If

                    outTEXT.Append("Qp_V_nren: ") : outTEXT.AppendLine(.Qp_V_nren)
                    outTEXT.Append("Qp_V_ren: ") : outTEXT.AppendLine(.Qp_V_ren)
                    outTEXT.Append("Qp_V_tot: ") : outTEXT.AppendLine(.Qp_V_tot)

                    .Eta_g_V_tot = Epix5_Calcola_Eta_g(uiM.outPhv_V_2013.Qel_AlLordo_Phv_Stagionale, .Qp_V_tot)
                    outTEXT.Append("Eta_g_V_tot: ") : outTEXT.AppendLine(.Eta_g_V_tot)

                    .Ep_V_nren = Epix5_Calcola_EP(.Classificazione, .Qp_V_nren, .SNetta_H, .VLordo_H)
                    If StoCalcolandoConComuneTORINO Then
                        .Ep_V_ren = 0
                    Else
                        .Ep_V_ren = Epix5_Calcola_EP(.Classificazione, .Qp_V_ren, .SNetta_H, .VLordo_H)
                    End If

                    outTEXT.Append("Ep_V_nren: ") : outTEXT.AppendLine(.Ep_V_nren)
                    outTEXT.Append("Ep_V_ren: ") : outTEXT.AppendLine(.Ep_V_ren)
                    outTEXT.Append("Ep_V_tot: ") : outTEXT.AppendLine(.Ep_V_tot)
                    If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                        ' Ventilation, lighting at 482 and transport at 516 take the limit from
                        ' the unit's own Ep, not from out_Certificazione.
                        .Ep_V_Limite_nren_CER = .Ep_V_nren
                        outTEXT.Append("Ep_V_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_V_Limite_nren_CER)
                    End If
                    outTEXT.AppendLine(String.Empty)

                End If

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then

                    .Qp_L_nren = uiM.outPhv_L_2013.Qel_AlLordo_Phv_Stagionale / SomQelL * Edificio.out_UnitaCalcoloL_2013.Qp_nren_Stagionale
                    If Double.IsNaN(.Qp_L_nren) OrElse Double.IsInfinity(.Qp_L_nren) Then .Qp_L_nren = 0
                    .Qp_L_ren = uiM.outPhv_L_2013.Qel_AlLordo_Phv_Stagionale / SomQelL * Edificio.out_UnitaCalcoloL_2013.Qp_ren_Stagionale
                    If Double.IsNaN(.Qp_L_ren) OrElse Double.IsInfinity(.Qp_L_ren) Then .Qp_L_ren = 0
                    If StoCalcolandoConComuneTORINO Then
                        .Qp_L_ren = 0
                    End If

                    outTEXT.Append("Qp_L_nren: ") : outTEXT.AppendLine(.Qp_L_nren)
                    outTEXT.Append("Qp_L_ren: ") : outTEXT.AppendLine(.Qp_L_ren)
                    outTEXT.Append("Qp_L_tot: ") : outTEXT.AppendLine(.Qp_L_tot)
                    .Eta_g_L_tot = Epix5_Calcola_Eta_g(uiM.outPhv_L_2013.Qel_AlLordo_Phv_Stagionale, .Qp_L_tot)
                    outTEXT.Append("Eta_g_L_tot: ") : outTEXT.AppendLine(.Eta_g_L_tot)

                    .Ep_L_nren = Epix5_Calcola_EP(.Classificazione, .Qp_L_nren, .SNetta_H, .VLordo_H)
                    If StoCalcolandoConComuneTORINO Then
                        .Ep_L_ren = 0
                    Else
                        .Ep_L_ren = Epix5_Calcola_EP(.Classificazione, .Qp_L_ren, .SNetta_H, .VLordo_H)
                    End If

                    outTEXT.Append("Ep_L_nren: ") : outTEXT.AppendLine(.Ep_L_nren)
                    outTEXT.Append("Ep_L_ren: ") : outTEXT.AppendLine(.Ep_L_ren)
                    outTEXT.Append("Ep_L_tot: ") : outTEXT.AppendLine(.Ep_L_tot)
                    If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                        .Ep_L_Limite_nren_CER = .Ep_L_nren
                        outTEXT.Append("Ep_L_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_L_Limite_nren_CER)
                    End If
                    outTEXT.AppendLine(String.Empty)

                End If

                If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then

                    .Qp_T_nren = uiM.outPhv_T_2013.Qel_AlLordo_Phv_Stagionale / SomQelT * Edificio.out_UnitaCalcoloT_2013.Qp_nren_Stagionale
                    If Double.IsNaN(.Qp_T_nren) OrElse Double.IsInfinity(.Qp_T_nren) Then .Qp_T_nren = 0
                    .Qp_T_ren = uiM.outPhv_T_2013.Qel_AlLordo_Phv_Stagionale / SomQelT * Edificio.out_UnitaCalcoloT_2013.Qp_ren_Stagionale
                    If Double.IsNaN(.Qp_T_ren) OrElse Double.IsInfinity(.Qp_T_ren) Then .Qp_T_ren = 0
                    If StoCalcolandoConComuneTORINO Then
                        .Qp_T_ren = 0
                    End If

                    outTEXT.Append("Qp_T_nren: ") : outTEXT.AppendLine(.Qp_T_nren)
                    outTEXT.Append("Qp_T_ren: ") : outTEXT.AppendLine(.Qp_T_ren)
                    outTEXT.Append("Qp_T_tot: ") : outTEXT.AppendLine(.Qp_T_tot)
                    .Eta_g_T_tot = Epix5_Calcola_Eta_g(uiM.outPhv_T_2013.Qel_AlLordo_Phv_Stagionale, .Qp_T_tot)
                    outTEXT.Append("Eta_g_T_tot: ") : outTEXT.AppendLine(.Eta_g_T_tot)

                    .Ep_T_nren = Epix5_Calcola_EP(.Classificazione, .Qp_T_nren, .SNetta_H, .VLordo_H)
                    If StoCalcolandoConComuneTORINO Then
                        .Ep_T_ren = 0
                    Else
                        .Ep_T_ren = Epix5_Calcola_EP(.Classificazione, .Qp_T_ren, .SNetta_H, .VLordo_H)
                    End If

                    outTEXT.Append("Ep_T_nren: ") : outTEXT.AppendLine(.Ep_T_nren)
                    outTEXT.Append("Ep_T_ren: ") : outTEXT.AppendLine(.Ep_T_ren)
                    outTEXT.Append("Ep_T_tot: ") : outTEXT.AppendLine(.Ep_T_tot)
                    If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                        .Ep_T_limite_nren_CER = .Ep_T_nren
                        outTEXT.Append("Ep_T_Limite_nren_CER: ") : outTEXT.AppendLine(.Ep_T_limite_nren_CER)
                    End If
                    outTEXT.AppendLine(String.Empty)

                End If

                If Not StoCalcolandoConComuneTORINO Then

                    ' H, W and C factors are the unit's need over the building envelope total. L,
                    ' V and T factors are the unit's Qp_nren over the building value. Only NaN is
                    ' reset below. A zero building total with a nonzero unit value leaves an
                    ' infinite factor.
                    Dim fattoreH As Double = .Qhnd / istanzaINVOLUCRO.outINV_H(CosaCalcolo)
                    Dim fattoreW As Double = .Qhw / istanzaINVOLUCRO.outINV_W.Qh_w_sc
                    Dim fattoreC As Double = .Qcnd / istanzaINVOLUCRO.outINV_C(CosaCalcolo)

                    Dim fattoreL As Double = .Qp_L_nren / Edificio.out_Certificazione_2013.Qp_L_nren
                    Dim fattoreV As Double = .Qp_V_nren / Edificio.out_Certificazione_2013.Qp_V_nren
                    Dim fattoreT As Double = .Qp_T_nren / Edificio.out_Certificazione_2013.Qp_T_nren
                    If Double.IsNaN(fattoreH) Then fattoreH = 0
                    If Double.IsNaN(fattoreW) Then fattoreW = 0
                    If Double.IsNaN(fattoreC) Then fattoreC = 0
                    If Double.IsNaN(fattoreV) Then fattoreV = 0
                    If Double.IsNaN(fattoreL) Then fattoreL = 0
                    If Double.IsNaN(fattoreT) Then fattoreT = 0

                    .fattoreH = fattoreH
                    .fattoreW = fattoreW
                    .fattoreC = fattoreC

                    'Qp per ogni SI e Stato di Fatto UI  /// usato per combustibili e ripartizione elettrica e fotovoltaica
                    Dim dizioQp_per_ogni_SI_e_UI As New Dictionary(Of String, Double)
                    Dim dizioQp_per_ogni_SI As New Dictionary(Of String, Double())
                    Dim dizioSI_e_Centrale As New Dictionary(Of String, String)
                    Dim qpSI_tot As Double
                    Dim qpSI_zona As Double
                    Dim dizioQp_per_ogni_zona_e_SI As New Dictionary(Of String, Double)
                    Dim dizioQhZoneRiscaldata_x_QH_nd_SI As New Dictionary(Of String, Double)

                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1
                        qpSI_tot = 0
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate

                            If Not zonaH.Get_Utilizza_Un_SI_H(Edificio.SistemiImpiantistici_H.Item(nSI).GUID, StatoIMPIANTO_H) Then Continue For
                            qpSI_zona = 0
                            For Each zonaINV As clZonaRiscaldata_11300 In istanzaINVOLUCRO.ZoneRiscaldate_INV
                                If zonaINV.GUID = zonaH.GUID Then
                                    ' No Nothing check here, unlike cooling at 831. A missing
                                    ' entry makes the line fail, and qpSI_zona keeps the 0 set
                                    ' above.
                                    qpSI_zona = zonaINV.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(Edificio.SistemiImpiantistici_H.Item(nSI).GUID).Qprimo_Stagionale
                                    Exit For
                                End If
                            Next
                            ' The key joins the zone GUID and the system GUID with no separator.
                            ' Under On Error Resume Next, a second Add with an existing key fails,
                            ' and the first value stays.
                            dizioQhZoneRiscaldata_x_QH_nd_SI.Add(zonaH.GUID & Edificio.SistemiImpiantistici_H.Item(nSI).GUID, qpSI_zona) 'qui raggruppo qp per zona per SI! 
                            qpSI_tot += qpSI_zona
                        Next
                        dizioQp_per_ogni_zona_e_SI.Add(Edificio.SistemiImpiantistici_H.Item(nSI).GUID, qpSI_tot)
                    Next


                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(uiM.GUID)
                            If zonaH.Get_Utilizza_Un_SI_H(Edificio.SistemiImpiantistici_H.Item(nSI).GUID, StatoIMPIANTO_H) Then
                                ' A zone's share of its system equals the zone's Qprimo over the
                                ' sum for all zones on that system. Example: 3000 / 12000 = 0.25.
                                ' A 0/0 share becomes 0. A missing key is skipped by the error
                                ' handler, so no share is added for that zone.
                                qpSI_tot = dizioQhZoneRiscaldata_x_QH_nd_SI(zonaH.GUID & Edificio.SistemiImpiantistici_H.Item(nSI).GUID) / dizioQp_per_ogni_zona_e_SI(Edificio.SistemiImpiantistici_H.Item(nSI).GUID)
                                If Double.IsNaN(qpSI_tot) Then qpSI_tot = 0
                                dizioQp_per_ogni_SI_e_UI.Add(Edificio.SistemiImpiantistici_H.Item(nSI).GUID & "|" & zonaH.Id.ToString, qpSI_tot)

                                For Each CT As cl_CentraleTermica In Edificio.Get_CentraliTermiche_Attive(progettoCorrente, StatoIMPIANTO_H, "STATODIFATTO", "STATODIFATTO", Nothing)
                                    If CT.Serve_H AndAlso CT.GUID_SI_H = Edificio.SistemiImpiantistici_H.Item(nSI).GUID Then
                                        If Not dizioSI_e_Centrale.ContainsKey(CT.GUID) Then
                                            'in questo dizionario solo SI_H e carichi di combustibili che servono per fotovoltaico
                                            Dim array(9) As Double
                                            ' The index order 0 to 9 must match the assignments at
                                            ' 622–631, 758–767 and 900–909, and the CO2 lines that
                                            ' read them.
                                            array(0) = CT.outH.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale
                                            array(1) = CT.outH.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                                            array(2) = CT.outH.Qdel_i_CARBONE_Stagionale
                                            array(3) = CT.outH.Qdel_i_GAS_NATURALE_Stagionale
                                            array(4) = CT.outH.Qdel_i_GASOLIO_Stagionale
                                            array(5) = CT.outH.Qdel_i_GPL_Stagionale
                                            array(6) = CT.outH.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                                            array(7) = CT.outH.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                                            array(8) = CT.outH.Qdel_i_TELERAFFRESCAMENTO_Stagionale
                                            array(9) = CT.outH.Qdel_i_TELERISCALDAMENTO_Stagionale
                                            ' Only one fuel array is kept per system. A second
                                            ' central serving the same system fails this Add. The
                                            ' next line still marks it as seen, so its deliveries
                                            ' are never counted.
                                            dizioQp_per_ogni_SI.Add(Edificio.SistemiImpiantistici_H.Item(nSI).GUID, array)
                                            dizioSI_e_Centrale.Add(CT.GUID, CT.GUID)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    Next

                    'qui sotto, per ogni SI, sommo i carichi elementari dal Qpcentrale giusta il prodotto tra Qp per ogni UI e SI e la % di energia elettrica (e non solo) della singola UI.
                    Dim qpArray0(9) As Double
                    Dim qpArray(9) As Double
                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_H.Count - 1
                        If Not dizioQp_per_ogni_SI.ContainsKey(Edificio.SistemiImpiantistici_H.Item(nSI).GUID) Then Continue For
                        qpArray = dizioQp_per_ogni_SI(Edificio.SistemiImpiantistici_H.Item(nSI).GUID)

                        For Each pair As KeyValuePair(Of String, Double) In dizioQp_per_ogni_SI_e_UI
                            ' Keys have the form "system GUID|zone Id". The prefix test picks this
                            ' system's shares for the current unit only, because the dictionary is
                            ' rebuilt for each unit.
                            If pair.Key.StartsWith(Edificio.SistemiImpiantistici_H.Item(nSI).GUID) Then
                                For kk As Integer = 0 To 9
                                    qpArray0(kk) += qpArray(kk) * pair.Value
                                Next
                            End If
                        Next
                    Next

                    ' These multiply the building-level electric deliveries held in the rebuilt
                    ' record, so this step must run only once per unit record.
                    .Qdel_i_ENERGIA_ELETTRICA_H *= fattoreH
                    .Qdel_i_ENERGIA_ELETTRICA_W *= fattoreW
                    .Qdel_i_ENERGIA_ELETTRICA_C *= fattoreC

                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H = qpArray0(0)
                    .Qdel_i_BIOMASSA_SOLIDA_H = qpArray0(1)
                    .Qdel_i_CARBONE_H = qpArray0(2)
                    .Qdel_i_GAS_NATURALE_H = qpArray0(3)
                    .Qdel_i_GASOLIO_H = qpArray0(4)
                    .Qdel_i_GPL_H = qpArray0(5)
                    .Qdel_i_OLIO_COMBUSTIBILE_H = qpArray0(6)
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_H = qpArray0(7)
                    .Qdel_i_TELERAFFRESCAMENTO_H = qpArray0(8)
                    .Qdel_i_TELERISCALDAMENTO_H = qpArray0(9)


                    .Qdel_i_ENERGIA_ELETTRICA_L = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_L * fattoreL
                    .Qdel_i_ENERGIA_ELETTRICA_V = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_V * fattoreV
                    .Qdel_i_ENERGIA_ELETTRICA_T = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_T * fattoreT

                    .Qdel_i_PHV_H = 0
                    .Qdel_i_PHV_W = 0
                    .Qdel_i_PHV_C = 0
                    .Qdel_i_PHV_L = 0
                    .Qdel_i_PHV_V = 0
                    .Qdel_i_PHV_T = 0

                    .Qdel_i_EXP_PHV_H = 0
                    .Qdel_i_EXP_PHV_W = 0
                    .Qdel_i_EXP_PHV_C = 0
                    .Qdel_i_EXP_PHV_L = 0
                    .Qdel_i_EXP_PHV_V = 0
                    .Qdel_i_EXP_PHV_T = 0

                    ' Twelve monthly values, index 0 to 11, summed into seasonal totals.
                    For index As Int16 = 0 To 11
                        .Qdel_i_PHV_H += uiM.outPhv_H_2013.Qel_CopertoDaPhv(index)
                        .Qdel_i_PHV_W += uiM.outPhv_W_2013.Qel_CopertoDaPhv(index)
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                            .Qdel_i_PHV_C += uiM.outPhv_C_2013.Qel_CopertoDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                            .Qdel_i_PHV_L += uiM.outPhv_L_2013.Qel_CopertoDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                            .Qdel_i_PHV_V += uiM.outPhv_V_2013.Qel_CopertoDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                            .Qdel_i_PHV_T += uiM.outPhv_T_2013.Qel_CopertoDaPhv(index)
                        End If
                        .Qdel_i_EXP_PHV_H += uiM.outPhv_H_2013.Qel_EccedenzaDaPhv(index)
                        .Qdel_i_EXP_PHV_W += uiM.outPhv_W_2013.Qel_EccedenzaDaPhv(index)
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                            .Qdel_i_EXP_PHV_C += uiM.outPhv_C_2013.Qel_EccedenzaDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                            .Qdel_i_EXP_PHV_L += uiM.outPhv_L_2013.Qel_EccedenzaDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                            .Qdel_i_EXP_PHV_V += uiM.outPhv_V_2013.Qel_EccedenzaDaPhv(index)
                        End If
                        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                            .Qdel_i_EXP_PHV_T += uiM.outPhv_T_2013.Qel_EccedenzaDaPhv(index)
                        End If
                    Next

                    ' ACS

                    Dim dizioQp_per_ogni_SI_e_UI_w As New Dictionary(Of String, Double)
                    Dim dizioQp_per_ogni_SI_w As New Dictionary(Of String, Double())
                    Dim dizioSI_e_Centrale_w As New Dictionary(Of String, String)

                    ' The dictionaries are reused for hot water and cooling. They are cleared so
                    ' keys from the heating pass cannot clash on Add.
                    dizioQp_per_ogni_zona_e_SI.Clear()
                    dizioQhZoneRiscaldata_x_QH_nd_SI.Clear()

                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1
                        qpSI_tot = 0
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate

                            If Not zonaH.Get_Utilizza_Un_SI_W(Edificio.SistemiImpiantistici_W(nSI).GUID, StatoIMPIANTO_W) Then Continue For
                            qpSI_zona = 0
                            For Each zonaINV As clZonaRiscaldata_11300 In istanzaINVOLUCRO.ZoneRiscaldate_INV
                                If zonaINV.GUID = zonaH.GUID Then
                                    qpSI_zona = zonaINV.outINV.Qhw_2013
                                    Exit For
                                End If
                            Next
                            dizioQhZoneRiscaldata_x_QH_nd_SI.Add(zonaH.GUID & Edificio.SistemiImpiantistici_W(nSI).GUID, qpSI_zona) 'qui raggruppo qp per zona per SI! 
                            qpSI_tot += qpSI_zona
                        Next
                        dizioQp_per_ogni_zona_e_SI.Add(Edificio.SistemiImpiantistici_W(nSI).GUID, qpSI_tot)
                    Next


                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(uiM.GUID)
                            If zonaH.Get_Utilizza_Un_SI_W(Edificio.SistemiImpiantistici_W(nSI).GUID, StatoIMPIANTO_W) Then
                                qpSI_tot = dizioQhZoneRiscaldata_x_QH_nd_SI(zonaH.GUID & Edificio.SistemiImpiantistici_W(nSI).GUID) / dizioQp_per_ogni_zona_e_SI(Edificio.SistemiImpiantistici_W(nSI).GUID)
                                If Double.IsNaN(qpSI_tot) Then qpSI_tot = 0
                                dizioQp_per_ogni_SI_e_UI_w.Add(Edificio.SistemiImpiantistici_W(nSI).GUID & "|" & zonaH.Id.ToString, qpSI_tot)

                                For Each CT As cl_CentraleTermica In Edificio.Get_CentraliTermiche_Attive(progettoCorrente, StatoIMPIANTO_W, "STATODIFATTO", "STATODIFATTO", Nothing)
                                    If CT.Serve_W AndAlso CT.GUID_SI_W = Edificio.SistemiImpiantistici_W(nSI).GUID Then
                                        If Not dizioSI_e_Centrale_w.ContainsKey(CT.GUID) Then
                                            ' A fresh array is needed for each central, because
                                            ' the dictionary stores the array reference. Refilling
                                            ' one shared array would overwrite entries already
                                            ' stored.
                                            qpArray = New Double(9) {}
                                            qpArray(0) = CT.outW.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale
                                            qpArray(1) = CT.outW.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                                            qpArray(2) = CT.outW.Qdel_i_CARBONE_Stagionale
                                            qpArray(3) = CT.outW.Qdel_i_GAS_NATURALE_Stagionale
                                            qpArray(4) = CT.outW.Qdel_i_GASOLIO_Stagionale
                                            qpArray(5) = CT.outW.Qdel_i_GPL_Stagionale
                                            qpArray(6) = CT.outW.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                                            qpArray(7) = CT.outW.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                                            qpArray(8) = CT.outW.Qdel_i_TELERAFFRESCAMENTO_Stagionale
                                            qpArray(9) = CT.outW.Qdel_i_TELERISCALDAMENTO_Stagionale

                                            dizioQp_per_ogni_SI_w.Add(Edificio.SistemiImpiantistici_W(nSI).GUID, qpArray)
                                            dizioSI_e_Centrale_w.Add(CT.GUID, CT.GUID)
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    Next

                    'qui sotto, per ogni SI, sommo i carichi elementari dal Qpcentrale giusta il prodotto tra Qp per ogni UI e SI e la % di energia elettrica (e non solo) della singola UI.

                    Array.Clear(qpArray0, 0, 10)
                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_W.Count - 1
                        If Not dizioQp_per_ogni_SI_w.ContainsKey(Edificio.SistemiImpiantistici_W(nSI).GUID) Then Continue For
                        qpArray = dizioQp_per_ogni_SI_w(Edificio.SistemiImpiantistici_W(nSI).GUID)

                        For Each pair As KeyValuePair(Of String, Double) In dizioQp_per_ogni_SI_e_UI_w
                            If pair.Key.StartsWith(Edificio.SistemiImpiantistici_W(nSI).GUID) Then
                                For kk As Integer = 0 To 9
                                    qpArray0(kk) += qpArray(kk) * pair.Value
                                Next
                            End If
                        Next
                    Next

                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W = qpArray0(0)
                    .Qdel_i_BIOMASSA_SOLIDA_W = qpArray0(1)
                    .Qdel_i_CARBONE_W = qpArray0(2)
                    .Qdel_i_GAS_NATURALE_W = qpArray0(3)
                    .Qdel_i_GASOLIO_W = qpArray0(4)
                    .Qdel_i_GPL_W = qpArray0(5)
                    .Qdel_i_OLIO_COMBUSTIBILE_W = qpArray0(6)
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_W = qpArray0(7)
                    .Qdel_i_TELERAFFRESCAMENTO_W = qpArray0(8)
                    .Qdel_i_TELERISCALDAMENTO_W = qpArray0(9)

                    If Not Edificio.CENTRALIZZATO_ACS Then
                        'prendo in considerazione il Qp dovuto alla pompa di calore eventualmente e che e' elettrico. per il resto i Qp acs sono GIA' CONSIDERATI A CENTRO.
                        .Qdel_i_ENERGIA_ELETTRICA_W = uiM.out_UnitaCalcoloW_2013.Qel_Primario_Stagionale_ren / progettoCorrente.fpren_EnEl_Off 'PRENDO SOLO PACK EVENTUALE
                    End If

                    .Q_sol_ph = uiM.outPhv_H_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph += uiM.outPhv_W_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph += uiM.outPhv_C_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph += uiM.outPhv_L_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph += uiM.outPhv_V_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph += uiM.outPhv_T_2013.Qel_Phv_out_Stagionale
                    .Q_sol_ph /= 3.6

                    .Q_sol_eo = uiM.outPhv_H_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo += uiM.outPhv_W_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo += uiM.outPhv_C_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo += uiM.outPhv_L_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo += uiM.outPhv_V_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo += uiM.outPhv_T_2013.Qel_Eol_out_Stagionale
                    .Q_sol_eo /= 3.6

                    ' Wind output is taken out of Q_sol_ph, so Q_sol_ph ends as the PV sum minus
                    ' the wind sum. Both are divided by 3.6 first.
                    .Q_sol_ph -= .Q_sol_eo

                    If Edificio.CENTRALIZZATO_ACS Then
                        ' Heating, hot-water and cooling solar output is scaled by this unit's
                        ' factors. Lighting and ventilation are added at full building value, and
                        ' transport is not included.
                        .Q_sol_th = Edificio.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale * fattoreH
                        .Q_sol_th += Edificio.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale * fattoreW
                        .Q_sol_th += Edificio.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale * fattoreC
                        .Q_sol_th += Edificio.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                        .Q_sol_th += Edificio.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                        .Q_sol_th /= 3.6
                    Else
                        .Q_sol_th = uiM.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                        .Q_sol_th += uiM.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                        .Q_sol_th += uiM.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                        .Q_sol_th += uiM.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                        .Q_sol_th += uiM.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                        .Q_sol_th /= 3.6
                    End If

                    'ILL
                    For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(uiM.GUID)
                        ' PotIll and PotVent are never reset in this method. These sums, and the
                        ' fan additions at 877, start from the value in the unit record.
                        For Each locale As clLocale_11300 In zonaH.collLocali
                            .PotIll += locale.PotenzaTotaleIlluminazioneArtificiale(zonaH.Classificazione)

                            .PotVent += locale.collVentilazione_Servizi.WauxTot
                        Next
                    Next


                    'anche ventilatori e simili per RAFF e ACS sono ELETTRICI e li prendo a centro.

                    dizioQp_per_ogni_zona_e_SI.Clear()
                    dizioQhZoneRiscaldata_x_QH_nd_SI.Clear()

                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1
                        qpSI_tot = 0
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate

                            If Not zonaH.Get_Utilizza_Un_SI_C(Edificio.SistemiImpiantistici_C(nSI).GUID, StatoIMPIANTO_C) Then Continue For
                            qpSI_zona = 0
                            For Each zonaINV As clZonaRiscaldata_11300 In istanzaINVOLUCRO.ZoneRiscaldate_INV
                                If zonaINV.GUID = zonaH.GUID Then
                                    If zonaINV.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(Edificio.SistemiImpiantistici_C(nSI).GUID) IsNot Nothing Then
                                        qpSI_zona = zonaINV.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(Edificio.SistemiImpiantistici_C(nSI).GUID).Qprimo_Stagionale

                                    End If
                                    Exit For
                                End If
                            Next
                            dizioQhZoneRiscaldata_x_QH_nd_SI.Add(zonaH.GUID & Edificio.SistemiImpiantistici_C(nSI).GUID, qpSI_zona) 'qui raggruppo qp per zona per SI! 
                            qpSI_tot += qpSI_zona
                        Next
                        dizioQp_per_ogni_zona_e_SI.Add(Edificio.SistemiImpiantistici_C(nSI).GUID, qpSI_tot)
                    Next

                    Dim dizioQp_per_ogni_SI_e_UI_a As New Dictionary(Of String, Double)
                    Dim dizioQp_per_ogni_SI_a As New Dictionary(Of String, Double())
                    Dim dizioSI_e_Centrale_a As New Dictionary(Of String, String)

                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1
                        For Each zonaH As clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(uiM.GUID)
                            If zonaH.Get_Utilizza_Un_SI_C(Edificio.SistemiImpiantistici_C(nSI).GUID, StatoIMPIANTO_C) Then
                                qpSI_tot = dizioQhZoneRiscaldata_x_QH_nd_SI(zonaH.GUID & Edificio.SistemiImpiantistici_C(nSI).GUID) / dizioQp_per_ogni_zona_e_SI(Edificio.SistemiImpiantistici_C(nSI).GUID)
                                If Double.IsNaN(qpSI_tot) Then qpSI_tot = 0
                                dizioQp_per_ogni_SI_e_UI_a.Add(Edificio.SistemiImpiantistici_C(nSI).GUID & "|" & zonaH.Id.ToString, qpSI_tot)

                                For Each CT As cl_CentraleTermica In Edificio.Get_CentraliTermiche_Attive(progettoCorrente, StatoIMPIANTO_C, "STATODIFATTO", "STATODIFATTO", Nothing)
                                    ' Cooling centrals are matched on GUID_SI_C alone, with no
                                    ' Serve flag test.
                                    If CT.GUID_SI_C = Edificio.SistemiImpiantistici_C(nSI).GUID Then
                                        If Not dizioSI_e_Centrale_a.ContainsKey(CT.GUID) Then
                                            qpArray = New Double(9) {}
                                            qpArray(0) = CT.outC.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale
                                            qpArray(1) = CT.outC.Qdel_i_BIOMASSA_SOLIDA_Stagionale
                                            qpArray(2) = CT.outC.Qdel_i_CARBONE_Stagionale
                                            qpArray(3) = CT.outC.Qdel_i_GAS_NATURALE_Stagionale
                                            qpArray(4) = CT.outC.Qdel_i_GASOLIO_Stagionale
                                            qpArray(5) = CT.outC.Qdel_i_GPL_Stagionale
                                            qpArray(6) = CT.outC.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
                                            qpArray(7) = CT.outC.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
                                            qpArray(8) = CT.outC.Qdel_i_TELERAFFRESCAMENTO_Stagionale
                                            qpArray(9) = CT.outC.Qdel_i_TELERISCALDAMENTO_Stagionale

                                            dizioQp_per_ogni_SI_a.Add(Edificio.SistemiImpiantistici_C(nSI).GUID, qpArray)
                                            dizioSI_e_Centrale_a.Add(CT.GUID, CT.GUID)
                                        End If
                                    End If

                                    ' This sits outside the ContainsKey guard. Fan power is added
                                    ' once per central, per unit zone, per system, and it is
                                    ' scaled by fattoreH.
                                    Dim UTA As cl_UTA = Edificio.Get_UTA_di_CentraleTermica(CT.GUID)
                                    If UTA IsNot Nothing Then
                                        .PotVent += (UTA.VentilatoreRipresa_AssEle + UTA.VentilatoreMandata_AssEle) * fattoreH
                                    End If
                                Next
                            End If
                        Next
                    Next

                    'qui sotto, per ogni SI, sommo i carichi elementari dal Qpcentrale giusta il prodotto tra Qp per ogni UI e SI e la % di energia elettrica (e non solo) della singola UI.

                    Array.Clear(qpArray0, 0, 10)
                    For nSI As Integer = 0 To Edificio.SistemiImpiantistici_C.Count - 1
                        If Not dizioQp_per_ogni_SI_a.ContainsKey(Edificio.SistemiImpiantistici_C(nSI).GUID) Then Continue For
                        qpArray = dizioQp_per_ogni_SI_a(Edificio.SistemiImpiantistici_C(nSI).GUID)

                        For Each pair As KeyValuePair(Of String, Double) In dizioQp_per_ogni_SI_e_UI_a
                            If pair.Key.StartsWith(Edificio.SistemiImpiantistici_C(nSI).GUID) Then
                                For kk As Integer = 0 To 9
                                    qpArray0(kk) += qpArray(kk) * pair.Value
                                Next
                            End If
                        Next
                    Next

                    .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C = qpArray0(0)
                    .Qdel_i_BIOMASSA_SOLIDA_C = qpArray0(1)
                    .Qdel_i_CARBONE_C = qpArray0(2)
                    .Qdel_i_GAS_NATURALE_C = qpArray0(3)
                    .Qdel_i_GASOLIO_C = qpArray0(4)
                    .Qdel_i_GPL_C = qpArray0(5)
                    .Qdel_i_OLIO_COMBUSTIBILE_C = qpArray0(6)
                    .Qdel_i_RIFIUTI_SOLIDI_URBANI_C = qpArray0(7)
                    .Qdel_i_TELERAFFRESCAMENTO_C = qpArray0(8)
                    .Qdel_i_TELERISCALDAMENTO_C = qpArray0(9)


                    ' Both arrays are indexed by fuel category, 0 to 20. A category with no entry
                    ' in iCombustibili stays 0 in both, so its fuel adds no CO2.
                    Dim cat_h_w_c(20) As Double
                    Dim co2_kg_kWh(20) As Double

                    For Each combu As KeyValuePair(Of String, clCombustibile) In iCombustibili
                        cat_h_w_c(combu.Value.Categoria) = 1
                        ' Gives CO2 per unit delivered, per m² of SNetta_H. Example: 0.72 / 3.6 /
                        ' 100 = 0.002. A zero SNetta_H gives Infinity.
                        co2_kg_kWh(combu.Value.Categoria) = combu.Value.CO2 / 3.6 / .SNetta_H
                    Next

                    .CO2_H = .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H * cat_h_w_c(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa) * co2_kg_kWh(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
                    .CO2_H += .Qdel_i_BIOMASSA_SOLIDA_H * cat_h_w_c(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA)
                    .CO2_H += .Qdel_i_CARBONE_H * cat_h_w_c(clCombustibile.E_CATEGORIA.CARBONE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.CARBONE)
                    .CO2_H += .Qdel_i_GAS_NATURALE_H * cat_h_w_c(clCombustibile.E_CATEGORIA.GAS_NATURALE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GAS_NATURALE)
                    .CO2_H += .Qdel_i_GASOLIO_H * cat_h_w_c(clCombustibile.E_CATEGORIA.GASOLIO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GASOLIO)
                    .CO2_H += .Qdel_i_GPL_H * cat_h_w_c(clCombustibile.E_CATEGORIA.GPL) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GPL)
                    .CO2_H += .Qdel_i_OLIO_COMBUSTIBILE_H * cat_h_w_c(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
                    .CO2_H += .Qdel_i_RIFIUTI_SOLIDI_URBANI_H * cat_h_w_c(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI) * co2_kg_kWh(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI)
                    .CO2_H += .Qdel_i_TELERAFFRESCAMENTO_H * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO)
                    .CO2_H += .Qdel_i_TELERISCALDAMENTO_H * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO)
                    .CO2_H += .Qdel_i_ENERGIA_ELETTRICA_H * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)

                    'ACS
                    If .Qhw > 0 Then
                        .CO2_W = .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W * cat_h_w_c(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa) * co2_kg_kWh(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
                        .CO2_W += .Qdel_i_BIOMASSA_SOLIDA_W * cat_h_w_c(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA)
                        .CO2_W += .Qdel_i_CARBONE_W * cat_h_w_c(clCombustibile.E_CATEGORIA.CARBONE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.CARBONE)
                        .CO2_W += .Qdel_i_GAS_NATURALE_W * cat_h_w_c(clCombustibile.E_CATEGORIA.GAS_NATURALE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GAS_NATURALE)
                        .CO2_W += .Qdel_i_GASOLIO_W * cat_h_w_c(clCombustibile.E_CATEGORIA.GASOLIO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GASOLIO)
                        .CO2_W += .Qdel_i_GPL_W * cat_h_w_c(clCombustibile.E_CATEGORIA.GPL) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GPL)
                        .CO2_W += .Qdel_i_OLIO_COMBUSTIBILE_W * cat_h_w_c(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
                        .CO2_W += .Qdel_i_RIFIUTI_SOLIDI_URBANI_W * cat_h_w_c(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI) * co2_kg_kWh(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI)
                        .CO2_W += .Qdel_i_TELERAFFRESCAMENTO_W * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO)
                        .CO2_W += .Qdel_i_TELERISCALDAMENTO_W * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO)
                        .CO2_W += .Qdel_i_ENERGIA_ELETTRICA_W * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
                    End If

                    'RAFF
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        .CO2_C = .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C * cat_h_w_c(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa) * co2_kg_kWh(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)
                        .CO2_C += .Qdel_i_BIOMASSA_SOLIDA_C * cat_h_w_c(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA)
                        .CO2_C += .Qdel_i_CARBONE_C * cat_h_w_c(clCombustibile.E_CATEGORIA.CARBONE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.CARBONE)
                        .CO2_C += .Qdel_i_GAS_NATURALE_C * cat_h_w_c(clCombustibile.E_CATEGORIA.GAS_NATURALE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GAS_NATURALE)
                        .CO2_C += .Qdel_i_GASOLIO_C * cat_h_w_c(clCombustibile.E_CATEGORIA.GASOLIO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GASOLIO)
                        .CO2_C += .Qdel_i_GPL_C * cat_h_w_c(clCombustibile.E_CATEGORIA.GPL) * co2_kg_kWh(clCombustibile.E_CATEGORIA.GPL)
                        .CO2_C += .Qdel_i_OLIO_COMBUSTIBILE_C * cat_h_w_c(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE) * co2_kg_kWh(clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE)
                        .CO2_C += .Qdel_i_RIFIUTI_SOLIDI_URBANI_C * cat_h_w_c(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI) * co2_kg_kWh(clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI)
                        .CO2_C += .Qdel_i_TELERAFFRESCAMENTO_C * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO)
                        .CO2_C += .Qdel_i_TELERISCALDAMENTO_C * cat_h_w_c(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO) * co2_kg_kWh(clCombustibile.E_CATEGORIA.TELERISCALDAMENTO)
                        .CO2_C += .Qdel_i_ENERGIA_ELETTRICA_C * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)

                    End If

                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        ' += adds to the value already in the record. The same applies to CO2_V
                        ' and CO2_T.
                        .CO2_L += .Qdel_i_ENERGIA_ELETTRICA_L * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
                    End If
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        .CO2_V += .Qdel_i_ENERGIA_ELETTRICA_V * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
                    End If
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        .CO2_T += .Qdel_i_ENERGIA_ELETTRICA_T * cat_h_w_c(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA) * co2_kg_kWh(clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA)
                    End If

                    ' Values below 0.0001, negatives included, are set to 0 before the report and
                    ' the EttariBosco calculation.
                    If .CO2_H < 0.0001 Then .CO2_H = 0
                    If .CO2_W < 0.0001 Then .CO2_W = 0
                    If .CO2_C < 0.0001 Then .CO2_C = 0
                    If .CO2_L < 0.0001 Then .CO2_L = 0
                    If .CO2_V < 0.0001 Then .CO2_V = 0
                    If .CO2_T < 0.0001 Then .CO2_T = 0

                    outTEXT.Append("CO2_H: ") : outTEXT.AppendLine(.CO2_H)
                    outTEXT.Append("CO2_W: ") : outTEXT.AppendLine(.CO2_W)
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then outTEXT.Append("CO2_C: ") : outTEXT.AppendLine(.CO2_C)
                    outTEXT.Append("CO2_gl: ") : outTEXT.AppendLine(.CO2_gl)

                    .EttariBosco = Epix5_Calcola_EttariBosco(.CO2_gl, .VLordo_H)
                    If .EttariBosco < 0.0001 Then .EttariBosco = 0

                    outTEXT.Append("EttariBosco: ") : outTEXT.AppendLine(.EttariBosco)


                    .energiaElettricaProdotta_H = Edificio.out_Certificazione_2013.energiaElettricaProdotta_H * fattoreH
                    .energiaElettricaProdotta_W = Edificio.out_Certificazione_2013.energiaElettricaProdotta_W * fattoreW
                    If .energiaElettricaProdotta_H < 0.0001 Then .energiaElettricaProdotta_H = 0
                    If .energiaElettricaProdotta_W < 0.0001 Then .energiaElettricaProdotta_W = 0

                    outTEXT.Append("energiaElettricaProdotta_H: ") : outTEXT.AppendLine(.energiaElettricaProdotta_H)
                    outTEXT.Append("energiaElettricaProdotta_W: ") : outTEXT.AppendLine(.energiaElettricaProdotta_W)
                    outTEXT.Append("energiaElettricaProdotta_HW: ") : outTEXT.AppendLine(.energiaElettricaProdotta_HW)

                    'RELAZIONE LEGGE 90
                    If CosaCalcolo <> E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                    Else
                        ' Images are produced only in the INVERNO run, and only when the project
                        ' is not SuperBonus.
                        If Not progettoCorrente.SuperBonus Then Epix5_Certificazione_Immagini_Legge90(uiM.out_Certificazione_2013, uiM.Nome)
                    End If
                End If

                .HprimoT_PRO = Epix7_HprimoT(istanzaINVOLUCRO.ZoneRiscaldate_INV, uiM.GUID)

                ' The connection dictionaries built by CalcolaConnessioni_UI_CT at 52 are attached
                ' only for PulisciCentrali. They are then detached, so SalvaXML sees them as
                ' Nothing.
                If Not Edificio.CENTRALIZZATO_ACS OrElse Not Edificio.CENTRALIZZATO_Raffrescamento Then

                    If Not Edificio.CENTRALIZZATO_ACS Then
                        .Dizio_UI_CT_W = pDizioUI_CT_W
                    End If
                    If Not Edificio.CENTRALIZZATO_Raffrescamento Then
                        .Dizio_UI_CT_C = pDizioUI_CT_C
                    End If

                    .PulisciCentrali()

                    .Dizio_UI_CT_W = Nothing
                    .Dizio_UI_CT_C = Nothing
                End If

                ' Saved inside the With, so every unit is written, including when CosaCalcolo is
                ' not INVERNO.
                .SalvaXML()

            End With
            ' The report name is built from the unit Nome, so two units with the same Nome get the
            ' same name.
            swrScriviTXT("Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato_" & uiM.Nome, outTEXT.ToString)

            outTEXT.Clear() : outTEXT = Nothing
        Next

        myStreamUIcalcolato.Close() : myStreamUIcalcolato = Nothing
        out_Certificazione = Nothing

        istanzaINVOLUCRO_Edificio = Nothing

    End Sub

End Class
