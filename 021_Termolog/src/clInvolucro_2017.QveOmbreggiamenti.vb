' Builds the final heat-transfer figures for one heated zone and drives the shading steps.
' INVOLUCRO_Calcolo_H_finali_Zone gets monthly air flows from INVOLUCRO_Qve and turns them into Hv
' values. It then sets btrx factors and H values for each dispersion of each room, and sums Hd,
' Hg, Hu, Ha and Hv into monthly H totals, logging every step to a text file. It adds into
' class-wide totals (outINV_H, outINV_C) and room totals, so running it twice for a zone would add
' that zone's share twice. INVOLUCRO_Ombreggiamenti waits for the shading thread, then runs three
' extra-flow steps in a fixed order.
#Region "Imports"

Imports System.Text
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

#End Region ' Imports

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region "Subs e Functions"

    ''' <summary>
    ''' Hd, Hg, Hu and Ha are read from ZR.outINV but not written here, so they must be filled
    ''' before the call. Only Hv, Qve, bprimo_trl, btrx, the dispersion and room H values and the
    ''' final monthly H totals are produced.
    ''' </summary>
    Private Sub INVOLUCRO_Calcolo_H_finali_Zone(ByRef ZR As clZonaRiscaldata_11300)

        ' A runtime error skips only the failing statement and execution carries on, so a failed
        ' lookup leaves the value it would have set unchanged instead of stopping the calculation.
        On Error Resume Next

        ' The StringBuilder collects a readable trace of every input and result; it is written to
        ' one text file at the end of the method.
        Dim sDati As New StringBuilder
        sDati.Append("ZONA RISCALDATA: ")
        sDati.AppendLine(ZR.Descrizione)
        sDati.Append("Capacità termica per m³/s: ")
        sDati.AppendLine(function_CapacitaTermicaAria_per_m3s())

        ' The peak Hv uses a fixed factor of 1, so it equals the air heat capacity per m³/s
        ' itself.
        ZR.outINV.Hv_picco = function_CapacitaTermicaAria_per_m3s() * 1

        sDati.Append("Hv picco:  CapacitaTermicaAria * qvekmn_Picco = ")
        sDati.AppendLine(ZR.outINV.Hv_picco)

        sDati.AppendLine(String.Empty)

        ' These lines only note the mode in the log; the mode itself decides how Qve is obtained
        ' inside the monthly loop.
        If CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO Then
            sDati.AppendLine("N.B. L'utente ha selezionato 'ESEGUI CALCOLO DI RIFERIMENTO'")
        ElseIf CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO Then
            sDati.AppendLine("N.B. L'utente NON ha selezionato 'ESEGUI CALCOLO DI RIFERIMENTO' => setto RIFERIMENTO = EFFETTIVO")
        End If

        sDati.AppendLine(String.Empty)

        Dim outZONA As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare

        ' Months that are neither heated nor cooled are skipped and their stored values stay
        ' untouched. For a month that is both, both blocks run, and each recomputes Qve for its
        ' own service.
        For nMese As Integer = 0 To 11

            If Not progettoCorrente.MeseRiscaldato(nMese) AndAlso Not progettoCorrente.MeseRaffrescato(nMese) Then Continue For

            sDati.Append("Mese: ")
            sDati.AppendLine(MonthName(nMese + 1))

            Dim Qve_EFF As Double
            Dim Qve_RIF As Double

            If progettoCorrente.MeseRiscaldato(nMese) Then

                ' In RIFERIMENTO mode the effective and reference flows are computed separately,
                ' with boolRiferimento False and then True. In EFFETTIVO mode the reference flow
                ' is a copy of the effective one, so both Hv values come out equal.
                If CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO Then

                    Qve_EFF = INVOLUCRO_Qve(False, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    Qve_RIF = INVOLUCRO_Qve(True, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)

                ElseIf CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO Then

                    Qve_EFF = INVOLUCRO_Qve(False, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento)
                    Qve_RIF = Qve_EFF

                End If

                ' Qve_risc_2013 stores the reference flow, so in RIFERIMENTO mode it differs from
                ' the flow behind Hv_EFF_risc.
                ZR.outINV.Qve_risc_2013(nMese) = Qve_RIF
                ' Hv is the air heat capacity per m³/s times the flow; for example, a capacity of
                ' 1200 and a flow of 0.05 m³/s give Hv = 60.
                ZR.outINV.Hv_EFF_risc(nMese) = function_CapacitaTermicaAria_per_m3s() * Qve_EFF
                ZR.outINV.Hv_RIF_risc(nMese) = function_CapacitaTermicaAria_per_m3s() * Qve_RIF

                ' The reference Hv is added into the class-wide monthly heating total, so that
                ' total sums every zone passed to this method.
                outINV_H.Hv_sc(nMese) += ZR.outINV.Hv_RIF_risc(nMese)

                sDati.Append("Qve risc EFFETTIVO: ")
                sDati.AppendLine(Qve_EFF)
                sDati.Append("Hv risc EFFETTIVO: ")
                sDati.AppendLine(ZR.outINV.Hv_EFF_risc(nMese))

                sDati.Append("Qve risc DI RIFERIMENTO: ")
                sDati.AppendLine(Qve_RIF)
                sDati.Append("Hv risc DI RIFERIMENTO: ")
                sDati.AppendLine(ZR.outINV.Hv_RIF_risc(nMese))

                sDati.AppendLine(String.Empty)

            End If

            If progettoCorrente.MeseRaffrescato(nMese) Then

                If CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO Then

                    Qve_EFF = INVOLUCRO_Qve(False, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                    Qve_RIF = INVOLUCRO_Qve(True, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)

                ElseIf CosaCalcoloInvolucro = ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO Then

                    Qve_EFF = INVOLUCRO_Qve(False, ZR, nMese, clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento)
                    Qve_RIF = Qve_EFF

                End If

                ZR.outINV.Qve_raff_2013(nMese) = Qve_RIF
                ZR.outINV.Hv_EFF_raff(nMese) = function_CapacitaTermicaAria_per_m3s() * Qve_EFF
                ZR.outINV.Hv_RIF_raff(nMese) = function_CapacitaTermicaAria_per_m3s() * Qve_RIF

                ' Same accumulation as for heating, into the class-wide monthly cooling total.
                outINV_C.Hv_sc(nMese) += ZR.outINV.Hv_RIF_raff(nMese)

                sDati.Append("Qve raff EFFETTIVO: ")
                sDati.AppendLine(Qve_EFF)
                sDati.Append("Hv raff EFFETTIVO: ")
                sDati.AppendLine(ZR.outINV.Hv_EFF_raff(nMese))

                sDati.Append("Qve raff DI RIFERIMENTO: ")
                sDati.AppendLine(Qve_RIF)
                sDati.Append("Hv raff DI RIFERIMENTO: ")
                sDati.AppendLine(ZR.outINV.Hv_RIF_raff(nMese))

                sDati.AppendLine(String.Empty)

            End If

        Next

        ' For each bordering unheated zone or solar greenhouse, works out this zone's bprimo_trl
        ' share from H values already stored on the zone's output record and on the bordering
        ' zone.
        For Each VER As clZonaConfinante In ZoneNON_e_SerreSolari_INV

            ' The output record is found by the bordering zone's Id, so each heated zone keeps its
            ' own record per bordering zone.
            outZONA = ZR.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(VER.Id)

            If VER.EUnaSerraSolare Then

                sDati.AppendLine("PER ZONA RISCALDATA: " & ZR.Descrizione & " PER SERRA SOLARE: " & VER.Descrizione)

            Else

                sDati.AppendLine("PER ZONA RISCALDATA: " & ZR.Descrizione & " PER ZONA NON RISCALDATA: " & VER.Descrizione)

            End If

            If (outZONA.Hiu_Risc_2013 + VER.outINV_ZNR_Serra.Hue_Risc_2013) > 0 Then

                ' bprimo_trl is this zone's Hiu toward the bordering zone divided by that zone's
                ' Hiu plus Hue; for example, 20 / (50 + 30) = 0.25. When the guard sum is not
                ' positive, the ratio keeps whatever value it already had.
                outZONA.bprimo_trl_Risc_2013 = outZONA.Hiu_Risc_2013 / (VER.outINV_ZNR_Serra.Hiu_Risc_2013 + VER.outINV_ZNR_Serra.Hue_Risc_2013)

            End If

            If (outZONA.Hiu_Raff_2013 + VER.outINV_ZNR_Serra.Hue_Raff_2013) > 0 Then

                outZONA.bprimo_trl_Raff_2013 = outZONA.Hiu_Raff_2013 / (VER.outINV_ZNR_Serra.Hiu_Raff_2013 + VER.outINV_ZNR_Serra.Hue_Raff_2013)

            End If

            sDati.Append("Hiu,Risc ZR per ZNR:")
            sDati.AppendLine(outZONA.Hiu_Risc_2013)
            sDati.Append("Hiu,Raff ZR per ZNR:")
            sDati.AppendLine(outZONA.Hiu_Raff_2013)
            sDati.Append("Hiu,Risc ZNR:")
            sDati.AppendLine(VER.outINV_ZNR_Serra.Hiu_Risc_2013)
            sDati.Append("Hiu,Raff ZNR:")
            sDati.AppendLine(VER.outINV_ZNR_Serra.Hiu_Raff_2013)
            sDati.Append("Hue,Risc ZNR:")
            sDati.AppendLine(VER.outINV_ZNR_Serra.Hue_Risc_2013)
            sDati.Append("Hue,Raff ZNR:")
            sDati.AppendLine(VER.outINV_ZNR_Serra.Hue_Raff_2013)


            sDati.AppendLine(String.Empty)

            sDati.Append("bprimo_trl,Risc ZR per ZNR:")
            sDati.AppendLine(outZONA.bprimo_trl_Risc_2013)
            sDati.Append("bprimo_trl,Raff ZR per ZNR:")
            sDati.AppendLine(outZONA.bprimo_trl_Raff_2013)

            sDati.AppendLine(String.Empty)

        Next

        ' Releases the last lookup result; nothing below reads outZONA.
        outZONA = Nothing

        For Each LOC As clLocale_11300 In ZR.collLocali
            For Each DISP As clDispersione_11300 In LOC.collDispersioni

                sDati.AppendLine("Dispersione: " & DISP.Elemento_Disperdente & " - Area dispersione: " & Format(DISP.AreaNetta, "#,##0.00"))
                sDati.AppendLine("Verso: " & DISP.Verso & " - Direzione: " & DISP.Direzione)
                sDati.AppendLine("Gamma: " & DISP.gamma & " - Beta: " & DISP.beta)
                sDati.AppendLine(String.Empty)

                ' Summer cooling, certification cooling and analysis runs give every dispersion
                ' btrx = 1 whatever it faces. Other runs pick the factor from the dispersion's
                ' Verso.
                Select Case CosaCalcolo
                    Case ClGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA_CERTIFICAZIONE, ClGlobal.E_COSA_CALCOLO.CLIMATIZZAZIONE_ESTIVA, ClGlobal.E_COSA_CALCOLO.ANALISI

                        DISP.OutINV.btrx_Risc_2013 = 1
                        DISP.OutINV.btrx_Raff_2013 = 1

                    Case Else

                        ' Verso is compared case-insensitively with the text form of each E_VERSO
                        ' value, so the stored string must match that text apart from case.
                        Select Case DISP.Verso.ToLower

                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower

                                DISP.OutINV.btrx_Risc_2013 = 1
                                DISP.OutINV.btrx_Raff_2013 = 1

                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.TERRENO).ToLower

                                ' Analytic ground structures give btrx = 1. Otherwise the
                                ' dispersion's own Btrg factor is used for both seasons.
                                If progettoCorrente.boolAnalitico_StruttureVersoTerreno Then

                                    DISP.OutINV.btrx_Risc_2013 = 1
                                    DISP.OutINV.btrx_Raff_2013 = 1

                                Else

                                    DISP.OutINV.btrx_Risc_2013 = DISP.Btrg
                                    DISP.OutINV.btrx_Raff_2013 = DISP.Btrg

                                End If

                            ' An undefined direction gives btrx = 0, which zeroes both H values
                            ' computed below.
                            Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.NON_DEFINITO).ToLower

                                DISP.OutINV.btrx_Risc_2013 = 0
                                DISP.OutINV.btrx_Raff_2013 = 0

                            Case Else

                                ' Any other Verso names a bordering zone. Unheated zones and
                                ' greenhouses supply their Btr_x factors, and heated adjacent
                                ' buildings supply their seasonal Ba. When no zone or building
                                ' matches, btrx keeps its previous value on the dispersion.
                                If DISP.Verso_ZNR OrElse DISP.Verso_SerraSolare Then

                                    Dim ZonaVerso As clZonaConfinante = ZoneNON_e_SerreSolari_INV.Find(DISP.Verso)

                                    If ZonaVerso IsNot Nothing Then

                                        DISP.OutINV.btrx_Risc_2013 = ZonaVerso.outINV_ZNR_Serra.Btr_x_Risc_2013
                                        DISP.OutINV.btrx_Raff_2013 = ZonaVerso.outINV_ZNR_Serra.Btr_x_Raff_2013

                                    End If

                                ElseIf DISP.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then

                                    Dim appcon As clZonaConfinante = EdificiConfinanti_INV.Find(DISP.Verso)

                                    If appcon IsNot Nothing Then

                                        Dim OutAppCon As clZR_OUTPUT_INV_PerOgni_EdificioConfinante
                                        ' Ba is read from this zone's own record for that
                                        ' building, so the same building can give different
                                        ' factors to different heated zones.
                                        OutAppCon = ZR.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(appcon.Id)

                                        DISP.OutINV.btrx_Risc_2013 = OutAppCon.Ba_Risc_Stagionale
                                        DISP.OutINV.btrx_Raff_2013 = OutAppCon.Ba_Raff_Stagionale

                                    End If

                                End If

                        End Select

                End Select

                ' Both factors are clamped to the range 0 to 1; for example, a Ba of 1.3 becomes 1
                ' and -0.2 becomes 0.
                If DISP.OutINV.btrx_Risc_2013 < 0 Then DISP.OutINV.btrx_Risc_2013 = 0
                If DISP.OutINV.btrx_Risc_2013 > 1 Then DISP.OutINV.btrx_Risc_2013 = 1

                sDati.Append("btrx Risc dispersione: ")
                sDati.AppendLine(DISP.OutINV.btrx_Risc_2013)

                If DISP.OutINV.btrx_Raff_2013 < 0 Then DISP.OutINV.btrx_Raff_2013 = 0
                If DISP.OutINV.btrx_Raff_2013 > 1 Then DISP.OutINV.btrx_Raff_2013 = 1

                sDati.Append("btrx Raff dispersione: ")
                sDati.AppendLine(DISP.OutINV.btrx_Raff_2013)

                ' Heating H is computed per month because U takes the month: H = Hix(U) ×
                ' cambiaU_per_MaggiorazionePT × btrx.
                For nMese As Integer = 0 To 11

                    If progettoCorrente.MeseRiscaldato(nMese) Then

                        sDati.Append("Mese: ")
                        sDati.AppendLine(MonthName(nMese + 1))

                        DISP.OutINV.H_Risc(nMese) = DISP.Hix(U(DISP, nMese)) * DISP.cambiaU_per_MaggiorazionePT(progettoCorrente) * DISP.OutINV.btrx_Risc_2013

                        sDati.Append("H,Risc: ")
                        sDati.AppendLine(DISP.OutINV.H_Risc(nMese))

                    End If

                    ' This addition runs for all twelve months, so for an unheated month the room
                    ' total receives whatever H_Risc already held for that month.
                    LOC.outINV.H_Risc(nMese) += DISP.OutINV.H_Risc(nMese)

                    sDati.AppendLine(String.Empty)

                Next

                ' A dispersion toward a solar greenhouse whose zone excludes cooling is treated
                ' like an external one for cooling: btrx is left out of H_Raff, which is the same
                ' as taking it as 1.
                Dim EscludiRafrescamentoVersoSerraSolare As Boolean = False
                If DISP.Verso_SerraSolare Then

                    Dim ZonaVerso As clZonaConfinante = ZoneNON_e_SerreSolari_INV.Find(DISP.Verso)

                    If ZonaVerso IsNot Nothing AndAlso ZonaVerso.EscludiRaffrescamento_SerreSolari Then

                        EscludiRafrescamentoVersoSerraSolare = True

                    End If

                End If

                If EscludiRafrescamentoVersoSerraSolare Then

                    sDati.AppendLine("Dispersione verso serra solare. Raffrescamento escluso. brtx = 1 (dispersione trattata come se fosse verso ESTERNO)")
                    ' Cooling H is a single seasonal value, computed with the U of month index 0.
                    DISP.OutINV.H_Raff = DISP.Hix(U(DISP, 0)) * DISP.cambiaU_per_MaggiorazionePT(progettoCorrente)

                Else

                    DISP.OutINV.H_Raff = DISP.Hix(U(DISP, 0)) * DISP.cambiaU_per_MaggiorazionePT(progettoCorrente) * DISP.OutINV.btrx_Raff_2013

                End If

                sDati.Append("H,Raff: ")
                sDati.AppendLine(DISP.OutINV.H_Raff)

                ' Room totals accumulate across dispersions, so the room's H values must start
                ' from zero for a fresh calculation.
                LOC.outINV.H_Raff += DISP.OutINV.H_Raff

                sDati.AppendLine(String.Empty)

            Next
        Next
        sDati.AppendLine(String.Empty)

        ' Hu values are only logged here; they are read as already computed.
        sDati.Append("Hu,Risc: ")
        sDati.AppendLine(ZR.outINV.Hu_Risc_2013)
        sDati.Append("Hu,Raff: ")
        sDati.AppendLine(ZR.outINV.Hu_Raff_2013)
        sDati.AppendLine(String.Empty)

        ' Final monthly totals are Htr = Hd + Hg + Hu + Ha and H = Htr + Hv_RIF. For example, Hd
        ' 100, Hg 20, Hu 15 and Ha 5 give Htr 140, and an Hv_RIF of 30 makes H 170.
        For nMese As Integer = 0 To 11

            If progettoCorrente.MeseRiscaldato(nMese) OrElse progettoCorrente.MeseRaffrescato(nMese) Then

                sDati.Append("Mese: ")
                sDati.AppendLine(MonthName(nMese + 1))

            End If

            If progettoCorrente.MeseRiscaldato(nMese) Then

                ZR.outINV.Htr_risc(nMese) = ZR.outINV.Hd_Risc(nMese) + ZR.outINV.Hg + ZR.outINV.Hu_Risc_2013 + ZR.outINV.Ha_risc(nMese)
                ' Htr_risc_HT is filled with the same sum as Htr_risc.
                ZR.outINV.Htr_risc_HT(nMese) = ZR.outINV.Hd_Risc(nMese) + ZR.outINV.Hg + ZR.outINV.Hu_Risc_2013 + ZR.outINV.Ha_risc(nMese)

                sDati.Append("Htr riscaldamento (Hd + Hg + Hu + Ha): ")
                sDati.AppendLine(ZR.outINV.Htr_risc(nMese))

                ' H uses the reference Hv, which equals the effective Hv only in EFFETTIVO mode.
                ZR.outINV.H_risc(nMese) = ZR.outINV.Htr_risc(nMese) + ZR.outINV.Hv_RIF_risc(nMese)

                sDati.Append("H riscaldamento (Htr + Hv): ")
                sDati.AppendLine(ZR.outINV.H_risc(nMese))

                sDati.AppendLine(String.Empty)

            End If

            If progettoCorrente.MeseRaffrescato(nMese) Then

                ' For cooling, Hd is a single value, while Hu and Ha are the cooling variants.
                ZR.outINV.Htr_raff(nMese) = ZR.outINV.Hd_Raff + ZR.outINV.Hg + ZR.outINV.Hu_Raff_2013 + ZR.outINV.Ha_raff(nMese)

                sDati.Append("Htr raffrescamento (Hd + Hg + Hu + Ha): ")
                sDati.AppendLine(ZR.outINV.Htr_raff(nMese))

                ZR.outINV.H_raff(nMese) = ZR.outINV.Htr_raff(nMese) + ZR.outINV.Hv_RIF_raff(nMese)

                sDati.Append("H raffrescamento (Htr + Hv): ")
                sDati.AppendLine(ZR.outINV.H_raff(nMese))

                sDati.AppendLine(String.Empty)

            End If

        Next

        ' The file name is built from the zone description, giving one log per zone.
        swrScriviTXT("H_finali_" & ZR.Descrizione, sDati.ToString)
        sDati.Clear()
        sDati = Nothing

    End Sub

    ''' <summary>
    ''' Sums the ventilation flow of all rooms of the zone for one service and month.
    ''' boolRiferimento chooses between qvekmn_riferimento, which has no month, and
    ''' qvekmn_effettivo(nMese).
    ''' </summary>
    Private Function INVOLUCRO_Qve(ByVal boolRiferimento As Boolean,
                                   ByVal ZR As clZonaRiscaldata_11300, ByVal nMese As Integer,
                                   ByVal QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione) As Double

        ' With errors resumed, a flow whose lookup fails skips its whole addition and adds nothing
        ' to Qve.
        On Error Resume Next

        Dim Qve As Double = 0

        For Each LOC As clLocale_11300 In ZR.collLocali

            Dim VENTI As clLocale_Ventilazione_Servizio = LOC.collVentilazione_Servizi.FindBy_Servizio(QualeServizio)

            ' Without mechanical ventilation, each indirect flow is scaled by the Btr_x, for the
            ' service, of the zone found by its ID. For example, a direct 0.02 plus an indirect
            ' 0.01 with Btr_x 0.5 gives 0.025.
            If Not VENTI.boolVentilazioneMeccanica Then

                If boolRiferimento Then

                    If VENTI.boolHoPortataDiretta Then

                        Dim PortataLocale As clLocale_Ventilazione_Portata = VENTI.PortataDiretta

                        Qve += PortataLocale.outVENT.qvekmn_riferimento

                    End If

                    If VENTI.boolHoPortateIndirette Then

                        For Each PORI As clLocale_Ventilazione_PortataIndiretta In VENTI.collPortateIndirette

                            Select Case QualeServizio

                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento

                                    Qve += PORI.outVENT.qvekmn_riferimento * ZoneNON_e_SerreSolari_INV.Find(PORI.ID).outINV_ZNR_Serra.Btr_x_Risc_2013

                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

                                    Qve += PORI.outVENT.qvekmn_riferimento * ZoneNON_e_SerreSolari_INV.Find(PORI.ID).outINV_ZNR_Serra.Btr_x_Raff_2013

                                ' For ACS, indirect flows add nothing under natural ventilation.
                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.ACS

                            End Select

                        Next

                    End If

                Else

                    If VENTI.boolHoPortataDiretta Then

                        Dim PortataLocale As clLocale_Ventilazione_Portata = VENTI.PortataDiretta

                        Qve += PortataLocale.outVENT.qvekmn_effettivo(nMese)

                    End If

                    If VENTI.boolHoPortateIndirette Then

                        For Each PORI As clLocale_Ventilazione_PortataIndiretta In VENTI.collPortateIndirette

                            Select Case QualeServizio

                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento

                                    Qve += PORI.outVENT.qvekmn_effettivo(nMese) * ZoneNON_e_SerreSolari_INV.Find(PORI.ID).outINV_ZNR_Serra.Btr_x_Risc_2013

                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento

                                    Qve += PORI.outVENT.qvekmn_effettivo(nMese) * ZoneNON_e_SerreSolari_INV.Find(PORI.ID).outINV_ZNR_Serra.Btr_x_Raff_2013

                                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.ACS

                            End Select

                        Next

                    End If

                End If

            Else

                ' With mechanical ventilation, direct and indirect flows are summed without
                ' scaling, so the same example gives 0.03.
                If boolRiferimento Then

                    If VENTI.boolHoPortataDiretta Then

                        Dim PortataLocale As clLocale_Ventilazione_Portata = VENTI.PortataDiretta

                        Qve += PortataLocale.outVENT.qvekmn_riferimento

                    End If

                    If VENTI.boolHoPortateIndirette Then

                        For Each PORI As clLocale_Ventilazione_PortataIndiretta In VENTI.collPortateIndirette

                            Qve += PORI.outVENT.qvekmn_riferimento

                        Next

                    End If

                Else

                    If VENTI.boolHoPortataDiretta Then

                        Dim PortataLocale As clLocale_Ventilazione_Portata = VENTI.PortataDiretta

                        Qve += PortataLocale.outVENT.qvekmn_effettivo(nMese)

                    End If

                    If VENTI.boolHoPortateIndirette Then

                        For Each PORI As clLocale_Ventilazione_PortataIndiretta In VENTI.collPortateIndirette

                            Qve += PORI.outVENT.qvekmn_effettivo(nMese)

                        Next

                    End If

                End If

            End If

        Next

        ' Qve is 0 when the zone has no rooms or no room supplies a flow for the service.
        Return Qve

    End Function

    ''' <summary>
    ''' Overridable, so a derived class can replace how the sky temperatures are computed.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Temperatura_AriaEsterna_Temperatura_ApparenteCielo()

        On Error Resume Next

        Dim stbDati As New StringBuilder

        For nMese As Integer = 0 To 11

            stbDati.Append("Mese: ")
            stbDati.AppendLine(MonthName(nMese + 1))

            ' Theta_sky = 18 - 51.6 × e^(-Pe/1000), using the month's Comune_Pe_CALCOLO; for
            ' example, Pe 1000 gives 18 - 51.6 × 0.368 ≈ -0.98.
            outINV.Theta_sky(nMese) = 18.0 - 51.6 * Math.Exp(-progettoCorrente.Comune_Pe_CALCOLO(nMese) / 1000)

            stbDati.Append("Theta_sky:")
            stbDati.AppendLine(outINV.Theta_sky(nMese))

            ' Delta_theta_er is the monthly mean outdoor temperature minus Theta_sky; a mean of 10
            ' with the value above gives about 10.98.
            outINV.Delta_theta_er(nMese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese) - outINV.Theta_sky(nMese)

            stbDati.Append("Delta_theta_er:")
            stbDati.AppendLine(outINV.Delta_theta_er(nMese))

            stbDati.AppendLine(String.Empty)

        Next

        ' All twelve months are computed and logged, heated or not.
        swrScriviTXT("Temperatura_AriaEsterna_Temperatura_ApparenteCielo", stbDati.ToString)

        stbDati.Clear()
        stbDati = Nothing

    End Sub

    ''' <summary>
    ''' Runs the shading extra-flow steps, but only after the background shading thread has ended.
    ''' </summary>
    Private Sub INVOLUCRO_Ombreggiamenti()

        On Error Resume Next

        ' When the completion flag is not set, Join blocks until the thread ends, so the steps
        ' below never start while it is still running.
        If Not Ombreggiatura_Calcolata_Thread Then

            ThreadOmbreggiatura.Join()

        End If

        ' The order is fixed: unheated zones that count solar gains, then heated zones, then solar
        ' greenhouses, each announced by a status message. With errors resumed, an exception
        ' inside one step ends that step and execution moves on to the next status update.
        AggiornaStato(My.Resources.Calcolo_ombreggiamenti_extrafl0)

        INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ConCheckConsideraApporti()

        AggiornaStato(My.Resources.Calcolo_ombreggiamenti_ed_extr)

        INVOLUCRO_Ombreggiamenti_Extraflusso_ZoneRiscaldate()

        AggiornaStato(My.Resources.Calcolo_ombreggiamenti_extrafl)

        INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_SerreSolari()

    End Sub

    ''' <summary>
    ''' Runs the per-zone overload only for zones flagged EUnaZNR_CheConsideraApportiSolari; other
    ''' zones get no extra-flow calculation here.
    ''' </summary>
    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ConCheckConsideraApporti()

        ' This method has no error handler, so an exception for one zone ends the loop and passes
        ' to the caller, leaving later zones unprocessed.
        For Each ZNR As clZonaConfinante In ZoneNON_e_SerreSolari_INV.Where(Function(x) x.EUnaZNR_CheConsideraApportiSolari)

            INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ConCheckConsideraApporti(ZNR)

        Next

    End Sub

#End Region ' Subs e Functions

#Region "Parziali"

#End Region ' Parziali

End Class
