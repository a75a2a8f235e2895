' Sums per-zone heating and cooling results into a certification output object, for one building
' unit chosen by GUID or for the whole building, and returns a text log of each zone's values and
' the totals. The main function takes gross volumes and area, then loops over heated zones adding
' energy terms. It keeps the first zone's efficiencies and the largest degree-day counts. It then
' waits for the threaded results of that unit before the second routine merges frame, glass,
' shading and Yie figures. Because totals use +=, any values already in the object are added to
' rather than replaced.
Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "12.2 Prestazione energetica dell'edificio"
    ''' <summary>
    ''' An empty GUID_UI means the whole building. A non-empty one restricts both the gross figures
    ''' and the zone loop to that unit. The real result is written into outCertificazione; the
    ''' returned string is only the log.
    ''' </summary>
    Private Function Epix5_Certificazione_Sommatoria_ZoneRiscaldate(ByRef outCertificazione As clCertificazione_OUTPUT, Optional ByVal GUID_UI As String = "") As String
        ' Any statement that throws is skipped and execution moves on. A failed lookup therefore
        ' leaves the previous field value in place, and the log still gets built.
        On Error Resume Next

        Dim sb As New StringBuilder

        With outCertificazione

            If Not GUID_UI = "" Then
                .VLordo_H = Edificio.GetUnitàImmobiliare(GUID_UI).VolumeLordo_H_2013
                .VLordo_C = Edificio.GetUnitàImmobiliare(GUID_UI).VolumeLordo_C_2013
                .SLordaDisperdente = Edificio.GetUnitàImmobiliare(GUID_UI).Superficie_2013
            Else
                '22/05/2012: vado ad escludere i vol e sup che sono relativi alle TAU<0,9
                .VLordo_H = Edificio.VolumeLordo_H_2013
                .VLordo_C = Edificio.VolumeLordo_C_2013
                .SLordaDisperdente = Edificio.Superficie_2013
            End If

            ' With no cooling plant, the cooled gross volume is zeroed whether it came from the
            ' unit or from the building.
            If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = True Then
                .VLordo_C = 0
            End If

            Dim contaZone As Integer = 0 'Conta Zone Riscaldate
            Dim gg_TotaliRiscaldamento_MAX As Integer = 0 'Recupero sempre il Numero maggiore di GG. Facendo dei tests con altri software IRES è simile. 14 Dic 2012
            Dim gg_TotaliRaffrescamento_MAX As Integer = 0 'Idem

            sb.AppendLine("-Parziali relativi alle zone riscaldate-")
            For Each zr As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                ' An empty GUID_UI accepts every zone; otherwise only zones belonging to that unit
                ' are summed and logged.
                If GUID_UI = "" OrElse zr.GUID_UI = GUID_UI Then
                    contaZone += 1
                    sb.Append("Zona riscaldata: ") : sb.AppendLine(zr.Descrizione)

                    sb.Append("ggTotaliRiscaldamento: ") : sb.AppendLine(zr.outINV.ggTotaliRiscaldamento)
                    sb.Append("ggTotaliRaffrescamento: ") : sb.AppendLine(zr.outINV.ggTotaliRaffrescamento)
                    If zr.outINV.ggTotaliRiscaldamento > gg_TotaliRiscaldamento_MAX Then gg_TotaliRiscaldamento_MAX = zr.outINV.ggTotaliRiscaldamento
                    If zr.outINV.ggTotaliRaffrescamento > gg_TotaliRaffrescamento_MAX Then gg_TotaliRaffrescamento_MAX = zr.outINV.ggTotaliRaffrescamento

                    ' Only the first matching zone supplies the efficiencies, so the order of
                    ' ZoneRiscaldate decides which values end up in the certification.
                    If contaZone = 1 Then
                        sb.AppendLine("=== E' la prima zona riscaldata, recupero eta_tot_e, eta_tot_rg per la Certificazione ===")
                        sb.Append("eta_tot_e: ") : sb.AppendLine(zr.outETA_H_2013.eta_tot_e)
                        sb.Append("eta_tot_rg: ") : sb.AppendLine(zr.outETA_H_2013.eta_tot_rg)
                        .Eta_tot_e = zr.outETA_H_2013.eta_tot_e
                        .Eta_tot_rg = zr.outETA_H_2013.eta_tot_rg
                    End If

                    .SNetta_H += zr.SupUtile
                    ' The heated net area counts every matching zone. The cooled net area counts
                    ' only zones with cooling, and only when the building has a cooling plant.
                    If zr.boolRaffrescamentoPresente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then .SNetta_C += zr.SupUtile

                    .VNetto += zr.VolumeNetto

                    .Qhnd += zr.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)

                    ' QcndZoneRaf sums cooled zones only, while Qcnd on the next statement sums
                    ' every matching zone.
                    If zr.boolRaffrescamentoPresente Then .QcndZoneRaf += zr.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)

                    .Qcnd += zr.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    ' Domestic hot water need is added only for zones where it is present.
                    If zr.boolACSassente = False Then .Qhw += zr.outINV.Qhw_2013

                    .Qh_tr += zr.outINV.risultatiH.QH_tr_Stagionale
                    .Qh_tr_Serramenti += zr.outINV.risultatiH.QH_tr_Serramenti_Stagionale
                    .Qh_tr_Opache += zr.outINV.risultatiH.QH_tr_Opache_Stagionale
                    .DeltaChiusure += zr.outINV.DeltaChiusure
                    .Qh_ve += zr.outINV.risultatiH.QHv_EFF_Stagionale
                    .Qsol_i_H += zr.outINV.risultatiH.Qsol_i_Stagionale
                    .Qsol_e_H += zr.outINV.risultatiH.Qsol_e_Stagionale
                    .Qi_H += zr.outINV.risultatiH.Qi_Stagionale

                    .Qc_tr += zr.outINV.risultatiC.QC_tr_Stagionale
                    .Qc_ve += zr.outINV.risultatiC.QCv_EFF_Stagionale
                    .Qsol_i_C += zr.outINV.risultatiC.Qsol_i_Stagionale
                    .Qsol_e_C += zr.outINV.risultatiC.Qsol_e_Stagionale
                    .Qi_C += zr.outINV.risultatiC.Qi_Stagionale

                    ' Keeps CM_kJ as the area-weighted mean of the zones' Cm / area / 1000 in kJ/m²K,
                    ' i.e. total Cm over total dispersing area. For example, 6,000,000 J/K over
                    ' 400 m² gives 15.
                    If .sommaAreaDisperdente_perCM + zr.outINV.sommaAreaDisperdente_perCM > 0 Then
                        .CM_kJ = (.CM_kJ * .sommaAreaDisperdente_perCM + zr.outINV.Cm_J_K / 1000) / (.sommaAreaDisperdente_perCM + zr.outINV.sommaAreaDisperdente_perCM)
                    End If
                    ' The area total must grow only after CM_kJ is updated, because the update
                    ' weights the old mean by the old total. For example, a first zone of 200 m²
                    ' with 3,000,000 J/K gives 15. A second zone of 100 m² with 2,000,000 J/K
                    ' gives (15·200+2000)/300 ≈ 16.67.
                    .sommaAreaDisperdente_perCM += zr.outINV.sommaAreaDisperdente_perCM

                    sb.Append("SNetta: ") : sb.AppendLine(zr.SupUtile)
                    sb.Append("VNetto: ") : sb.AppendLine(zr.VolumeNetto)

                    sb.Append("Qhnd EFFETTIVO: ") : sb.AppendLine(zr.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo))
                    sb.Append("Qcnd EFFETTIVO: ") : sb.AppendLine(zr.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo))

                    If zr.boolACSassente = False Then
                        sb.Append("Qhw: ") : sb.AppendLine(zr.outINV.Qhw_2013)
                    End If

                    sb.Append("Qh_tr: ") : sb.AppendLine(zr.outINV.risultatiH.QH_tr_Stagionale)
                    sb.Append("Qh_ve: ") : sb.AppendLine(zr.outINV.risultatiH.QHv_EFF_Stagionale)
                    sb.Append("Qsol_i_H: ") : sb.AppendLine(zr.outINV.risultatiH.Qsol_i_Stagionale)
                    sb.Append("Qsol_e_H: ") : sb.AppendLine(zr.outINV.risultatiH.Qsol_e_Stagionale)
                    sb.Append("Qi_H: ") : sb.AppendLine(zr.outINV.risultatiH.Qi_Stagionale)
                    sb.Append("Qc_tr: ") : sb.AppendLine(zr.outINV.risultatiC.QC_tr_Stagionale)
                    sb.Append("Qc_ve: ") : sb.AppendLine(zr.outINV.risultatiC.QCv_EFF_Stagionale)
                    sb.Append("Qsol_i_C: ") : sb.AppendLine(zr.outINV.risultatiC.Qsol_i_Stagionale)
                    sb.Append("Qsol_e_C: ") : sb.AppendLine(zr.outINV.risultatiC.Qsol_e_Stagionale)
                    sb.Append("Qi_C: ") : sb.AppendLine(zr.outINV.risultatiC.Qi_Stagionale)

                    ' This logged value is the zone's own ratio, not the running mean kept in the
                    ' output object.
                    sb.Append("CM_kJ: ") : sb.AppendLine(zr.outINV.Cm_J_K / zr.outINV.sommaAreaDisperdente_perCM / 1000)
                    sb.Append("sommaAreaDisperdente_perCM: ") : sb.AppendLine(zr.outINV.sommaAreaDisperdente_perCM)
                    sb.AppendLine(String.Empty)
                End If
            Next

            ' Polls the threaded computation for this GUID, sleeping TempoMedioDispersioniUI
            ' between checks. The loop exits only when that check returns true.
            Do Until PossoLeggere_out_Certificazione_Thread(GUID_UI)
                System.Threading.Thread.Sleep(TempoMedioDispersioniUI)
            Loop
            'Prendo anche i parziali per l'area telaio vetro e le ombreggiature delle UI:
            Epix5_Certificazione_Yie_Aree_Vetro_Telaio_Ombreggiatura_Quick(outCertificazione, GUID_UI)

            ' Both statements after Then belong to the true branch. With no Yie area, or every
            ' surface flagged north, Yie is fixed at 0.14. Otherwise the accumulated Yie is
            ' divided by AreaYie; for example, 30 over 200 gives 0.15.
            If .AreaYie = 0 OrElse .boolYie_TutteNORD = True Then .boolYie_TutteNORD = True : .Yie = 0.14 Else .Yie /= .AreaYie

            ' The degree days are written only after the loop, so the largest value among the
            ' matching zones is used rather than a sum.
            .ggTotaliRiscaldamento = gg_TotaliRiscaldamento_MAX
            .ggTotaliRaffrescamento = gg_TotaliRaffrescamento_MAX

            sb.AppendLine("-Valori certificazione-")
            sb.Append("Yie [m²K]: ") : sb.AppendLine(.Yie)

            sb.Append("Area Telaio [m²]: ") : sb.AppendLine(.AreaTelaio)
            sb.Append("Area Vetro [m²]: ") : sb.AppendLine(.AreaVetro)
            sb.Append("Area Ombreggiatura [m²]: ") : sb.AppendLine(.AreaOmbreggiatura)

            sb.Append("SLordaDisperdente: ") : sb.AppendLine(.SLordaDisperdente)
            sb.Append("SNetta H: ") : sb.AppendLine(.SNetta_H)
            sb.Append("SNetta C: ") : sb.AppendLine(.SNetta_C)
            sb.Append("VLordo H: ") : sb.AppendLine(.VLordo_H)
            sb.Append("VLordo C: ") : sb.AppendLine(.VLordo_C)
            sb.Append("VNetto: ") : sb.AppendLine(.VNetto)
            sb.Append("Qhnd: ") : sb.AppendLine(.Qhnd)
            sb.Append("Qcnd: ") : sb.AppendLine(.Qcnd)
            sb.Append("Qhw: ") : sb.AppendLine(.Qhw)
            sb.Append("Qh_tr: ") : sb.AppendLine(.Qh_tr)
            sb.Append("Qh_ve: ") : sb.AppendLine(.Qh_ve)
            sb.Append("Qsol_i_H: ") : sb.AppendLine(.Qsol_i_H)
            sb.Append("Qsol_e_H: ") : sb.AppendLine(.Qsol_e_H)
            sb.Append("Qi_H: ") : sb.AppendLine(.Qi_H)
            sb.Append("Qsol_i_C: ") : sb.AppendLine(.Qsol_i_C)
            sb.Append("Qsol_e_C: ") : sb.AppendLine(.Qsol_e_C)
            sb.Append("Qi_C: ") : sb.AppendLine(.Qi_C)
            sb.Append("CM_kJ: ") : sb.AppendLine(.CM_kJ)
            sb.Append("sommaAreaDisperdente_perCM: ") : sb.AppendLine(.sommaAreaDisperdente_perCM)
            sb.Append("Eta_tot_e: ") : sb.AppendLine(.Eta_tot_e)
            sb.Append("Eta_tot_rg: ") : sb.AppendLine(.Eta_tot_rg)
            sb.Append("ggTotaliRiscaldamento: ") : sb.AppendLine(.ggTotaliRiscaldamento)
            sb.Append("ggTotaliRaffrescamento: ") : sb.AppendLine(.ggTotaliRaffrescamento)
        End With

        ' The string carries only the log; the certification values reach the caller through the
        ' ByRef argument.
        Return sb.ToString

    End Function

    ''' <summary>
    ''' Merges results produced on another thread and stored by GUID into the certification object.
    ''' Areas, Yie and AreaYie are added to what is already there, while the all-north flag is
    ''' overwritten.
    ''' </summary>
    Private Sub Epix5_Certificazione_Yie_Aree_Vetro_Telaio_Ombreggiatura_Quick(ByRef outCertificazione As clCertificazione_OUTPUT, Optional ByVal GUID_UI As String = "")
        On Error Resume Next

        ' The dictionaries are looked up by GUID, so an empty value is mapped to the building's
        ' own GUID before any access.
        If GUID_UI = "" Then GUID_UI = Edificio.GUID

        With outCertificazione
            ' If no entry exists, nothing is added. The caller then sees whatever AreaYie it had
            ' before, which sends it to the 0.14 fallback when that value is zero.
            If out_Certificazione_Thread.ContainsKey(GUID_UI) Then
                .AreaTelaio += out_Certificazione_Thread(GUID_UI).AreaTelaio
                .AreaVetro += out_Certificazione_Thread(GUID_UI).AreaVetro
                .AreaOmbreggiatura += out_Certificazione_Thread(GUID_UI).AreaOmbreggiatura
                .boolYie_TutteNORD = out_Certificazione_Thread(GUID_UI).boolYie_TutteNORD
                .Yie += out_Certificazione_Thread(GUID_UI).Yie
                .AreaYie += out_Certificazione_Thread(GUID_UI).AreaYie

                ' A non-empty warning stored for this GUID is shown in a modal message box, which
                ' blocks until the user closes it.
                If avviso_out_Certificazione_Thread(GUID_UI).Length > 0 Then
                    MsgBox(avviso_out_Certificazione_Thread(GUID_UI).ToString, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If
        End With

    End Sub
#End Region

End Class
