' Part of the cl11300_2017 calculation, covering three jobs: reference-building generation results
' per service, the BACS report, and the order of the generation phase. For a heating (H), hot
' water (W) or cooling (C) service, the reference-building routine takes a share of each plant
' system's seasonal generator output, turns it into primary energy and an energy index per square
' metre, stores the results in a certification output object and writes a text trace. All three
' read class state such as CosaCalcolo, progettoCorrente and the zone and system collections, and
' each writes its trace through swrScriviTXT.
Imports LogicalTools
Imports Termolog.Archivi
Imports Termolog.Archivi.clDati
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Strumenti

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EPix5 : Risultati Ep_invol update e CO2"
    ''' <summary>
    ''' Fills the H, W or C fields of outCertificazione for one service and writes a trace file.
    ''' With separa True, each system's output is split by the unit's share of Qprimo_Stagionale (H
    ''' and C) or of Qhw_2013 (W). Otherwise it is split by Qhnd over the summed demand. Because of
    ''' On Error Resume Next, a statement that raises an error is skipped and the method carries on
    ''' with whatever values it already has.
    ''' </summary>
    Private Sub Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_dopo_Qgn_Out_SingoloServizio(ByRef outCertificazione As clCertificazione_OUTPUT, risultati_INV_RIF_SDF As clSalvataggio_Involucro_2013, singoloServizio As E_SINGOLO_SERVIZIO, Optional nomeUI_Termoautonoma As String = "", Optional separa As Boolean = False)
        On Error Resume Next

        Dim sb As New System.Text.StringBuilder

        Dim SUtile_Riscaldata As Double = 0

        ' An empty nomeUI_Termoautonoma leaves the GUID empty, and the zone lookups below then
        ' work without a certification unit filter.
        Dim guidCertificazione As String = If(nomeUI_Termoautonoma <> "", outCertificazione.GUID_Certificazione, "")

        ' The floor area always comes from the zones returned for the heating service, whatever
        ' service is being calculated. So the W and C indices are also divided by the heated area.
        For Each zona In Epix5_RestituisciZone_PerCertificazione_perServizio(guidCertificazione, E_SINGOLO_SERVIZIO.H)
            SUtile_Riscaldata += zona.SupUtile
        Next

        ' These are the zones served by the requested service. Their demand becomes the numerator
        ' Qhnd, and they decide which systems count in the non-separated branch.
        Dim coll_Zone As Edificio.clCollezione_ZoneRiscaldate = Epix5_RestituisciZone_PerCertificazione_perServizio(guidCertificazione, singoloServizio)

        Dim Qhnd As Double = 0   'Involucro 1
        Dim Qhnd_RIF As Double = 0   'Involucro RIF
        Dim Qgn_out As Double = 0

        For Each zona In coll_Zone
            ' The matching zone in the reference-envelope results is found by the same Id. It
            ' supplies Qhnd_RIF, which is used only for the Ep_invol figures at the end.
            Dim zona_RIF As Edificio.clZonaRiscaldata_11300 = risultati_INV_RIF_SDF.outINV_ZoneRiscaldate.Find(zona.Id)

            ' Qhnd holds the demand of whichever service is asked for. Despite its name it holds
            ' hot water or cooling demand in the W and C cases.
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    Qhnd += zona.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    Qhnd_RIF += zona_RIF.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)

                Case E_SINGOLO_SERVIZIO.W
                    Qhnd += zona.outINV.Qhw_2013
                    Qhnd_RIF += zona_RIF.outINV.Qhw_2013


                Case E_SINGOLO_SERVIZIO.C
                    Qhnd += zona.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    Qhnd_RIF += zona_RIF.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)

            End Select
        Next

        '---

        If separa = True Then
            ' Separated split: a system's output goes to the unit in proportion to the unit's
            ' zones against all zones that system serves. Example: a system with 1000 output, unit
            ' zones 300 of a total 1200, adds 1000 × 300 / 1200 = 250.
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    For Each SIH In SistemiImpiantistici_H
                        Dim outZR As Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 = Nothing
                        Dim QH As Double = 0
                        Dim QH_Totale As Double = 0
                        For Each zona In ZoneRiscaldate
                            outZR = zona.coll_OUT_PerOgni_SI_H_2013.FindBy_GUID_SI_H_C(SIH.GUID)
                            ' A zone with no output record for this system is left out of both the
                            ' total and the unit's part.
                            If outZR Is Nothing = True Then Continue For
                            QH_Totale += outZR.Qprimo_Stagionale
                            ' Every zone with a record adds to the total, but only zones whose
                            ' GUID_UI matches the certification GUID add to the unit's part.
                            If zona.GUID_UI <> guidCertificazione Then Continue For
                            QH += outZR.Qprimo_Stagionale
                        Next
                        ' When the unit's part or the total is zero, the system adds nothing, so
                        ' the division below never has a zero divisor.
                        If QH > 0 AndAlso QH_Totale > 0 Then
                            Qgn_out += SIH.out_Qgn_out_Stagionale * (QH / QH_Totale)
                        End If
                    Next
                Case E_SINGOLO_SERVIZIO.W
                    For Each SIW In SistemiImpiantistici_W
                        Dim QW As Double = 0
                        Dim QW_Totale As Double = 0
                        For Each zona In ZoneConACS
                            ' A zone counts for a W system if it has active W branches of that
                            ' system in the "STATODIFATTO" state. A simulated system counts every
                            ' ACS zone.
                            If zona.Get_Ramificazioni_W_Attive_Di_Un_SI_W(SIW.GUID, "STATODIFATTO").Count > 0 OrElse SIW.IsSimulato Then
                                QW_Totale += zona.outINV.Qhw_2013
                                If zona.GUID_UI <> guidCertificazione Then Continue For
                                QW += zona.outINV.Qhw_2013
                            End If
                        Next
                        If QW > 0 AndAlso QW_Totale > 0 Then
                            Qgn_out += SIW.outDIS.Qgn_W_out_Stagionale * (QW / QW_Totale)
                        End If
                    Next
                Case E_SINGOLO_SERVIZIO.C
                    For Each SIC In SistemiImpiantistici_C
                        Dim outZR As Edificio.clZR_OUTPUT_PerOgni_SI_H_C_2013 = Nothing
                        Dim QC As Double = 0
                        Dim QC_Totale As Double = 0
                        For Each zona In ZoneRaffrescate
                            outZR = zona.coll_OUT_PerOgni_SI_C_2013.FindBy_GUID_SI_H_C(SIC.GUID)
                            If outZR Is Nothing = True Then Continue For
                            QC_Totale += outZR.Qprimo_Stagionale
                            If zona.GUID_UI <> guidCertificazione Then Continue For
                            QC += outZR.Qprimo_Stagionale
                        Next
                        If QC > 0 AndAlso QC_Totale > 0 Then
                            Qgn_out += SIC.out_Qgn_out_Stagionale * (QC / QC_Totale)
                        End If
                    Next
            End Select
        Else
            ' Non-separated split: the denominator is total demand. For H and C, when heating is
            ' not centralized and a unit GUID is given, only that unit's zones are summed. For W,
            ' all ACS zones are always summed.
            Dim QND_Totale As Double = 0
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    For Each zona In ZoneRiscaldate
                        If Edificio.CENTRALIZZATO_Riscaldamento = False Then
                            If guidCertificazione <> "" AndAlso zona.GUID_UI <> guidCertificazione Then Continue For
                        End If
                        QND_Totale += zona.outINV.Get_QH_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    Next
                Case E_SINGOLO_SERVIZIO.W
                    For Each zona In ZoneConACS
                        QND_Totale += zona.outINV.Qhw_2013
                    Next
                Case E_SINGOLO_SERVIZIO.C
                    For Each zona In ZoneRaffrescate
                        If Edificio.CENTRALIZZATO_Riscaldamento = False Then
                            If guidCertificazione <> "" AndAlso zona.GUID_UI <> guidCertificazione Then Continue For
                        End If
                        QND_Totale += zona.outINV.Get_QC_nd_Stagionale_IMPIANTO(CosaCalcolo)
                    Next
            End Select

            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    For Each SIH In SistemiImpiantistici_H
                        Dim SI_utilizzatoDaZoneRiscaldateDellaUnitaImmobiliare As Boolean = False

                        ' With no certification unit, every H system counts. Otherwise a system
                        ' counts only if some zone of coll_Zone has active branches of it in the
                        ' StatoIMPIANTO_H state.
                        If guidCertificazione = "" Then
                            SI_utilizzatoDaZoneRiscaldateDellaUnitaImmobiliare = True
                        Else
                            For Each zona In coll_Zone
                                If zona.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SIH.GUID, StatoIMPIANTO_H).Count > 0 Then
                                    SI_utilizzatoDaZoneRiscaldateDellaUnitaImmobiliare = True
                                    Exit For
                                End If
                            Next
                        End If
                        If SI_utilizzatoDaZoneRiscaldateDellaUnitaImmobiliare Then
                            ' Example: a system output of 2000, Qhnd 40 and QND_Totale 160 add
                            ' 2000 × 40 / 160 = 500.
                            Qgn_out += SIH.out_Qgn_out_Stagionale * (Qhnd / QND_Totale)
                            sb.AppendLine("SI H: " & SIH.Nome & " - Qgn,out: " & SIH.out_Qgn_out_Stagionale * (Qhnd / QND_Totale))
                        End If
                    Next
                Case E_SINGOLO_SERVIZIO.W
                    For Each SIW In SistemiImpiantistici_W
                        Dim SI_utilizzatoDaZoneAcsDellaUnitàImmobiliare As Boolean = False

                        ' The W and C choices test the centralized-heating flag, not the GUID.
                        ' When that flag is set, every system counts.
                        If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                            SI_utilizzatoDaZoneAcsDellaUnitàImmobiliare = True
                        Else
                            For Each zona In coll_Zone
                                ' For W, any branch of the system in the unit's zones is enough.
                                ' Unlike H and C, no active-state filter is passed.
                                If zona.Get_Ramificazioni_W_Di_Un_SI_W(SIW.GUID).Count > 0 Then
                                    SI_utilizzatoDaZoneAcsDellaUnitàImmobiliare = True
                                    Exit For
                                End If
                            Next
                        End If

                        If SI_utilizzatoDaZoneAcsDellaUnitàImmobiliare Then
                            Qgn_out += SIW.outDIS.Qgn_W_out_Stagionale * (Qhnd / QND_Totale)
                            sb.AppendLine("SI W: " & SIW.Nome & " - Qgn,out: " & SIW.outDIS.Qgn_W_out_Stagionale * (Qhnd / QND_Totale))
                        End If
                    Next
                Case E_SINGOLO_SERVIZIO.C
                    For Each SIC In SistemiImpiantistici_C
                        Dim SI_utilizzatoDaZoneRaffrescateDellaUnitàImmomiliare As Boolean = False

                        If Edificio.CENTRALIZZATO_Riscaldamento = True Then
                            SI_utilizzatoDaZoneRaffrescateDellaUnitàImmomiliare = True
                        Else
                            For Each zona In coll_Zone
                                If zona.Get_Ramificazioni_C_Attive_Di_Un_SI_C(SIC.GUID, StatoIMPIANTO_C).Count > 0 Then
                                    SI_utilizzatoDaZoneRaffrescateDellaUnitàImmomiliare = True
                                    Exit For
                                End If
                            Next
                        End If

                        If SI_utilizzatoDaZoneRaffrescateDellaUnitàImmomiliare Then
                            ' The zero total is tested here for cooling only, so the C share never
                            ' divides by zero.
                            If QND_Totale = 0 Then
                                Qgn_out += 0
                            Else
                                Qgn_out += SIC.out_Qgn_out_Stagionale * (Qhnd / QND_Totale)
                            End If
                            ' The value logged here is the running Qgn_out total after this system
                            ' has been added.
                            sb.AppendLine("SI C: " & SIC.Nome & " - Qgn,out: " & Qgn_out)
                        End If
                    Next
            End Select
        End If

        sb.AppendLine(String.Empty)

        'Input
        Dim Eta_gn As Double = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_Eta_gn(CosaCalcolo, singoloServizio)
        Dim fp_nren_lst As Double = clFunzioni_11300.Legge90_EDIFICIO_RIFERIMENTO_fp_nren_lst(CosaCalcolo, singoloServizio)

        'Output
        Dim Qgn_in As Double = Qgn_out / Eta_gn
        ' The primary energy is the generator input Qgn_in multiplied by the non-renewable factor.
        Dim Qp As Double = Qgn_in * fp_nren_lst
        ' Example: Qp 7200 / 3.6 = 2000, and over 100 m² this gives 20. A zero area or zero
        ' efficiency gives a non-finite value here, which the checks below replace.
        Dim Ep_nren_lst_KWH As Double = Qp / 3.6 / SUtile_Riscaldata
        ' The global efficiency is demand divided by primary energy, so a higher Qp lowers it.
        Dim Eta_g_nren_lst As Double = Qhnd / Qp

        ' These checks run after every division. Any result that isNumero rejects is set to zero
        ' before it is logged or stored.
        If Not TERMOLOG.Strumenti.Programma.isNumero(Qgn_out) Then Qgn_out = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(Eta_gn) Then Eta_gn = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(fp_nren_lst) Then fp_nren_lst = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(Qgn_in) Then Qgn_in = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(Qp) Then Qp = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(Ep_nren_lst_KWH) Then Ep_nren_lst_KWH = 0
        If Not TERMOLOG.Strumenti.Programma.isNumero(Eta_g_nren_lst) Then Eta_g_nren_lst = 0

        sb.Append("SUtile_Riscaldata: ") : sb.AppendLine(SUtile_Riscaldata)

        'Input
        sb.Append("Qgn_out: ") : sb.AppendLine(Qgn_out)
        sb.Append("Eta_gn: ") : sb.AppendLine(Eta_gn)
        sb.Append("fp_nren_lst: ") : sb.AppendLine(fp_nren_lst)

        'RIF
        sb.Append("Qnd: ") : sb.AppendLine(Qhnd)

        'Output
        sb.Append("Qgn_in: ") : sb.AppendLine(Qgn_in)
        sb.Append("Qp: ") : sb.AppendLine(Qp)
        sb.Append("Ep_nren_lst [kWh]: ") : sb.AppendLine(Ep_nren_lst_KWH)
        sb.Append("Eta_g_nren_lst: ") : sb.AppendLine(Eta_g_nren_lst)
        sb.AppendLine("===")

        ' SNetta_H is set before the Select because each Calcola_Ep_invol call below reads it.
        outCertificazione.SNetta_H = SUtile_Riscaldata 'Da mantenere - calcolo per le acs centralizzare

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                outCertificazione.Qhnd = Qhnd
                ' Ep_invol uses the reference-envelope demand Qhnd_RIF, while the stored Qhnd is
                ' the demand of the actual zones.
                outCertificazione.Ep_invol_H = clInvolucro.Calcola_Ep_invol_H(CosaCalcolo, outCertificazione.Classificazione, Qhnd_RIF, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
                outCertificazione.Ep_H_nren = Ep_nren_lst_KWH
                outCertificazione.Eta_g_H_nren = Eta_g_nren_lst

                sb.Append("Qhnd: ") : sb.AppendLine(outCertificazione.Qhnd)
                sb.Append("Ep_invol_H: ") : sb.AppendLine(outCertificazione.Ep_invol_H)
                sb.Append("Ep_H_nren: ") : sb.AppendLine(outCertificazione.Ep_H_nren)
                sb.Append("Eta_g_H_nren: ") : sb.AppendLine(outCertificazione.Eta_g_H_nren)

            Case E_SINGOLO_SERVIZIO.W
                outCertificazione.Qhw = Qhnd
                outCertificazione.Ep_invol_W = clInvolucro.Calcola_Ep_invol_W(CosaCalcolo, outCertificazione.Classificazione, Qhnd_RIF, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
                outCertificazione.Ep_W_nren = Ep_nren_lst_KWH
                outCertificazione.Eta_g_W_nren = Eta_g_nren_lst

                sb.Append("Qhw: ") : sb.AppendLine(outCertificazione.Qhw)
                sb.Append("Ep_invol_W: ") : sb.AppendLine(outCertificazione.Ep_invol_W)
                sb.Append("Ep_W_nren: ") : sb.AppendLine(outCertificazione.Ep_W_nren)
                sb.Append("Eta_g_W_nren: ") : sb.AppendLine(outCertificazione.Eta_g_W_nren)


            Case E_SINGOLO_SERVIZIO.C
                outCertificazione.Qcnd = Qhnd
                outCertificazione.Ep_invol_C = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo, outCertificazione.Classificazione, Qhnd_RIF, outCertificazione.SNetta_H, outCertificazione.VLordo_H, True)
                ' Only the cooling envelope index gets this numeric check after the calculation.
                If Not TERMOLOG.Strumenti.Programma.isNumero(outCertificazione.Ep_invol_C) Then outCertificazione.Ep_invol_C = 0

                ' Without a cooling system, the C primary energy index and efficiency are set to
                ' zero whatever was computed above.
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
                    outCertificazione.Ep_C_nren = Ep_nren_lst_KWH
                    outCertificazione.Eta_g_C_nren = Eta_g_nren_lst
                Else
                    sb.AppendLine("N.B: NON HO IMPIANTO DI RAFFRESCAMENTO - Ep_C_nren e Eta_g_C_nren rimanzono a zero")
                    outCertificazione.Ep_C_nren = 0
                    outCertificazione.Eta_g_C_nren = 0
                End If

                sb.Append("Qcnd: ") : sb.AppendLine(outCertificazione.Qcnd)
                sb.Append("Ep_invol_C: ") : sb.AppendLine(outCertificazione.Ep_invol_C)
                sb.Append("Ep_C_nren: ") : sb.AppendLine(outCertificazione.Ep_C_nren)
                sb.Append("Eta_g_C_nren: ") : sb.AppendLine(outCertificazione.Eta_g_C_nren)
        End Select

        ' The prefix sets the trace file name. For L, V or T, none of the earlier Select blocks
        ' add demand or output, so the stored and logged values stay at their defaults or zero.
        Dim codService As String = ""

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                codService = "H_"
            Case E_SINGOLO_SERVIZIO.W
                codService = "W_"
            Case E_SINGOLO_SERVIZIO.C
                codService = "C_"
            Case E_SINGOLO_SERVIZIO.L
                codService = "L_"
            Case E_SINGOLO_SERVIZIO.V
                codService = "V_"
            Case E_SINGOLO_SERVIZIO.T
                codService = "T_"
        End Select


        ' Example: service W with unit name "A1" passes the name "W_dopo_Qgn_Out_A1". With no unit
        ' name, only "W_dopo_Qgn_Out" is passed.
        Me.swrScriviTXT(codService & "dopo_Qgn_Out" & IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma), sb.ToString)
        sb.Clear() : sb = Nothing

    End Sub

#End Region

#Region "EPix11 : BACS"

    ''' <summary>
    ''' The BACS report is produced only in the ANALISI calculation mode, and every other mode
    ''' returns at once.
    ''' </summary>
    Private Sub Epix11_BACS()
        If CosaCalcolo <> ClGlobal.E_COSA_CALCOLO.ANALISI Then Exit Sub
        Epix11_BACS_Calcolo()

    End Sub

    ''' <summary>
    ''' Writes a single "BACS_Legge90" trace. When BACS systems are present, the trace holds one
    ''' block each for H, W, C, V and L, in that order.
    ''' </summary>
    Private Sub Epix11_BACS_Calcolo()
        On Error Resume Next

        AggiornaStato("BACS")

        Dim sb As New Text.StringBuilder

        If progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then
            sb.AppendLine("Sistemi BACS non presenti")
        Else
            sb.AppendLine("Sistemi BACS presenti")
            sb.AppendLine(String.Empty)

            ' BACS_Calcola runs before the per-service blocks because those blocks read
            ' progettoCorrente.BACS.Output for their scores and classes.
            progettoCorrente.BACS_Calcola()

            sb.AppendLine(Epix11_BACS_PerServizio(E_SINGOLO_SERVIZIO.H))
            sb.AppendLine(Epix11_BACS_PerServizio(E_SINGOLO_SERVIZIO.W))
            sb.AppendLine(Epix11_BACS_PerServizio(E_SINGOLO_SERVIZIO.C))
            sb.AppendLine(Epix11_BACS_PerServizio(E_SINGOLO_SERVIZIO.V))
            sb.AppendLine(Epix11_BACS_PerServizio(E_SINGOLO_SERVIZIO.L))
        End If

        Me.swrScriviTXT("BACS_Legge90", sb.ToString)
        sb.Clear() : sb = Nothing

    End Sub

    ''' <summary>
    ''' Builds one text block for a service: the service name, then either "Non presente" or the
    ''' score to two decimals and the class, then a blank line. Any other service value gives only
    ''' the name and the blank line.
    ''' </summary>
    Private Function Epix11_BACS_PerServizio(singoloServizio As E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        Dim sb As New Text.StringBuilder
        sb.AppendLine(singoloServizio.ToString)
        ' A single Output reference is read once and used for whichever service branch runs.
        Dim bacs_output As BACS.BACS_Output = progettoCorrente.BACS.Output

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then
                    sb.AppendLine("Non presente")
                Else
                    sb.Append("Punteggio: ") : sb.AppendLine(bacs_output.PunteggioH.ToString("N2"))
                    sb.Append("Classe: ") : sb.AppendLine(bacs_output.ClasseH.ToString())
                End If
            Case E_SINGOLO_SERVIZIO.W
                If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
                    sb.AppendLine("Non presente")
                Else
                    sb.Append("Punteggio: ") : sb.AppendLine(bacs_output.PunteggioW.ToString("N2"))
                    sb.Append("Classe: ") : sb.AppendLine(bacs_output.ClasseW.ToString())
                End If
            Case E_SINGOLO_SERVIZIO.C
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                    sb.AppendLine("Non presente")
                Else
                    sb.Append("Punteggio: ") : sb.AppendLine(bacs_output.PunteggioC.ToString("N2"))
                    sb.Append("Classe: ") : sb.AppendLine(bacs_output.ClasseC.ToString())
                End If
            Case E_SINGOLO_SERVIZIO.V
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                    sb.AppendLine("Non presente")
                Else
                    sb.Append("Punteggio: ") : sb.AppendLine(bacs_output.PunteggioV.ToString("N2"))
                    sb.Append("Classe: ") : sb.AppendLine(bacs_output.ClasseV.ToString())
                End If
            Case E_SINGOLO_SERVIZIO.L
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                    sb.AppendLine("Non presente")
                Else
                    sb.Append("Punteggio: ") : sb.AppendLine(bacs_output.PunteggioL.ToString("N2"))
                    sb.Append("Classe: ") : sb.AppendLine(bacs_output.ClasseL.ToString())
                End If
        End Select
        bacs_output = Nothing

        sb.AppendLine(String.Empty)
        Epix11_BACS_PerServizio = sb.ToString()
        sb.Clear() : sb = Nothing

    End Function

#End Region
#Region "EPix5: Generazione"

    ''' <summary>
    ''' Drives the generation phase in an order that depends on CosaCalcolo. Actual-state and
    ''' analysis runs do several steps in sequence: first the generator durations and powers, then
    ''' no-system handling, FCClima, and the two generation parts. Reference-building modes run only
    ''' the reference generation routine. Sums and CO2 always run last.
    ''' </summary>
    Private Sub Epix5_Generazione()
        Select Case CosaCalcolo
            Case E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COSA_CALCOLO.ANALISI
                Epix5_Generatori_Durate_PnMax_PnMin_Pint()

                'Se qui si è in questa porzione di codice quiesto progetto è di potenziamento
                '/Edificio non dotato di di impianto H/W/C --> fp=0, IdealeRisultatoRisc=0
                If progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then Epix5_Generazione_EdificioSenzaImpianto_H_W_Legge90(E_SINGOLO_SERVIZIO.H)
                ' This runs for hot water when the building has no ACS system, like the heating
                ' call above. Both come before FCClima and the two generation parts.
                If progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then Epix5_Generazione_EdificioSenzaImpianto_H_W_Legge90(E_SINGOLO_SERVIZIO.W)
                Epix5_H_Generazione_FCClima() '-> porlo canonicamente dopo che il generatore ha effettuato tutti i calcoli
                Epix5_Generazione_PrimaParte()
                Epix5_Generazione_SecondaParte_H_W()
            Case E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90, E_COSA_CALCOLO.CONDIZIONI_DI_RIFERIMENTO_TERMOAUTNOMA
                Epix5_Generazione_EDIFICIO_RIFERIMENTO_PROGETTO()
        End Select

        'la separazione non serve se il calcolo si fa direttamente sul generatore

        If Not CosaCalcolo = E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO AndAlso Not CosaCalcolo = E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_Legge90 AndAlso Not CosaCalcolo = E_COSA_CALCOLO.CONDIZIONI_DI_RIFERIMENTO_TERMOAUTNOMA Then
            ' These two calls run in this order, the factors before the H/W separation that uses
            ' them. They are skipped in all three reference modes.
            Epix5_CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori()
            Epix5_CentraliTermiche_HW_ProduzioneSenzaPriorita_W_Fattori_Separazione_H_W() 'contiene i rendimenti di produzione.
        End If
        ' Generator and thermal plant sums are made after all the mode-specific steps, and CO2 is
        ' computed after the sums.
        Epix5_Generazione_Sommatorie_Generatori_CentraliTermiche()
        Epix5_Generazione_CO2_Generatori_CentraliTermiche()

    End Sub


#End Region
End Class
