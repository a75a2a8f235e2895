' Builds the aggregated outputs of one calculation unit for a single service (H, W, C, L, T or V)
' by adding per-unit and per-plant results into the ByRef outUnitaCalcolo, and can trace every
' step to a text file. The unit is either the whole building, when the building flag for that
' service says centralized, or one autonomous dwelling unit. The first pass walks
' Edificio.UnitàImmobiliari and sums the monthly electrical figures from each selected unit's Phv
' and CG output objects. For H, W and C only, a second pass walks CentraliTermiche, picks the
' plants that serve the unit, and sums their fuel, primary-energy, CO2, solar, pump and monthly
' figures, also copying efficiencies from the first plant picked. The per-unit, per-plant and
' per-system outputs and FattoriDiProporzionamento must be filled before the call, and the numeric
' accumulators of outUnitaCalcolo are added to rather than reset, so the caller must pass them in
' their starting state.
Partial Public Class cl11300_2017
    Inherits TERMOLOG.cl11300

#Region "    OUTPUT - CALCOLI"

    ''' <summary>
    ''' Aggregates one service for one calculation unit into outUnitaCalcolo.
    ''' UnitàImmobiliare_Autonoma is read only in the non-centralized branches (file name, unit
    ''' filter, zone match, totals header), so for a centralized service its value is never used.
    ''' The shared field swrScrivi is opened and closed inside this call, so it must not be in use
    ''' by another trace at the same time.
    ''' </summary>
    Private Sub Epix5_UnitaDiCalcolo_Creazione_SingoloServizio(ByRef outUnitaCalcolo As TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio,
                                                               ByVal UnitàImmobiliare_Autonoma As TERMOLOG.Archivi.Edificio.UnitàImmobiliare,
                                                               ByVal singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO)

        ' With Resume Next, a statement that raises is abandoned and execution moves to the next
        ' one, leaving its target unchanged. A missing output object, a failed Find or a missing
        ' dictionary key therefore makes the affected lines add nothing, and the aggregation
        ' carries on without reporting it.
        On Error Resume Next

        ' Stays empty if singoloServizio matches none of the six cases below, and the stream
        ' opened after the Select is then named only by its extension.
        Dim NameFileTXT As String = ""

        ' Chosen once from the building flag for the service and then steers every later branch:
        ' which units count, which plants count, and how much detail the trace shows.
        Dim Centralizzato As Boolean = False

        ' H, L, T and V all take their mode from CENTRALIZZATO_Riscaldamento, W from
        ' CENTRALIZZATO_ACS and C from CENTRALIZZATO_Raffrescamento. The trace name is the service
        ' letter plus "_UnitaDiCalcolo_Creazione_" plus either "Centralizzata" or "Termoautonoma_"
        ' and the unit name. For example, W for an autonomous unit named A1 passes
        ' "W_UnitaDiCalcolo_Creazione_Termoautonoma_A1" to CreaNomeTxt_2013.
        Select Case singoloServizio

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                Centralizzato = Edificio.CENTRALIZZATO_Riscaldamento
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("H_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                Centralizzato = Edificio.CENTRALIZZATO_ACS
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("W_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                Centralizzato = Edificio.CENTRALIZZATO_Raffrescamento
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("C_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

            ' L, like T and V below, follows the heating centralization flag rather than a flag of
            ' its own, so changing CENTRALIZZATO_Riscaldamento switches all four of these services
            ' at once.
            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                Centralizzato = Edificio.CENTRALIZZATO_Riscaldamento
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("L_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                Centralizzato = Edificio.CENTRALIZZATO_Riscaldamento
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("T_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                Centralizzato = Edificio.CENTRALIZZATO_Riscaldamento
                If Centralizzato = True Then
                    NameFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Creazione_Centralizzata", False)
                Else
                    NameFileTXT = CreaNomeTxt_2013("V_UnitaDiCalcolo_Creazione_Termoautonoma_" & UnitàImmobiliare_Autonoma.Nome, False)
                End If

        End Select

        ' The file is opened with append False, so each call overwrites the trace left by the
        ' previous call with the same name. Every later write and the final Close check the same
        ' AbilitaTXT flag, so swrScrivi is touched only when this line has created it.
        If AbilitaTXT Then swrScrivi = New IO.StreamWriter(NameFileTXT & ".txt", False)


        ' Only the plant list is cleared here; every numeric field below uses +=, so values
        ' already in outUnitaCalcolo before the call remain part of the totals.
        outUnitaCalcolo.CentraliTermiche.Clear()


        'UNITA IMMOBILIARI
        '************************************************************************************
        For Each UnitàImmobiliare As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            ' In centralized mode every unit of the building contributes. Otherwise only the unit
            ' that is the same object as UnitàImmobiliare_Autonoma (reference identity, not name)
            ' contributes. For a building with three units and an autonomous call for the second,
            ' only the second unit's figures are summed.
            Dim FlagCalcolo As Boolean = False

            If Centralizzato = True Then
                FlagCalcolo = True
            Else
                FlagCalcolo = UnitàImmobiliare Is UnitàImmobiliare_Autonoma
            End If


            If FlagCalcolo = True Then

                ' The per-unit header, like the per-quantity lines below, is written only in
                ' centralized mode, where several units share one file. An autonomous trace
                ' already carries the unit name in its file name.
                If Centralizzato = True Then

                    If AbilitaTXT Then swrScrivi.WriteLine("- Unità immobiliare: " & UnitàImmobiliare.Nome & " -")
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                End If

                ' Both stay Nothing if the service matches no case below. Under Resume Next every
                ' read from them is then skipped and the unit adds nothing.
                Dim out_Phv As TERMOLOG.Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing
                Dim out_CG As TERMOLOG.Archivi.Edificio.clUI_OUTPUT_CG_PerServizio = Nothing

                ' Each unit stores a separate pair of Phv and CG outputs for each service, with
                ' the _2013 suffix. This Select maps the service letter to that pair so the
                ' monthly loop below can be written once.
                Select Case singoloServizio

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                        out_Phv = UnitàImmobiliare.outPhv_H_2013
                        out_CG = UnitàImmobiliare.outCG_H_2013

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                        out_Phv = UnitàImmobiliare.outPhv_W_2013
                        out_CG = UnitàImmobiliare.outCG_W_2013

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                        out_Phv = UnitàImmobiliare.outPhv_C_2013
                        out_CG = UnitàImmobiliare.outCG_C_2013

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L
                        out_Phv = UnitàImmobiliare.outPhv_L_2013
                        out_CG = UnitàImmobiliare.outCG_L_2013

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T
                        out_Phv = UnitàImmobiliare.outPhv_T_2013
                        out_CG = UnitàImmobiliare.outCG_T_2013

                    Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V
                        out_Phv = UnitàImmobiliare.outPhv_V_2013
                        out_CG = UnitàImmobiliare.outCG_V_2013
                End Select


                ' Months run from index 0 to 11, and MonthName(i + 1) turns index 6 into the
                ' seventh month. Eval set to True means the month is skipped. H skips months where
                ' MeseRiscaldato is False and C skips months where MeseRaffrescato is False, while
                ' W, L, T and V never skip. If MeseRiscaldato(6) is False, the H total gets
                ' nothing at index 6 from any unit.
                For i As Integer = 0 To 11

                    Dim Eval As Boolean = False

                    If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H Then Eval = Not progettoCorrente.MeseRiscaldato(i)
                    If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C Then Eval = Not progettoCorrente.MeseRaffrescato(i)

                    If Eval = False Then


                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                        If AbilitaTXT Then swrScrivi.WriteLine("")


                        'EPH,V
                        outUnitaCalcolo.Qel(i) += out_CG.Qel_AlNetto_CG(i)
                        ' The Qel accumulator on the line above is fed from the CG output's net
                        ' value, while this line sums the Phv output's gross value excluding
                        ' generation. The two arrays therefore come from different per-unit
                        ' objects.
                        outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione(i) += out_Phv.Qel_AlLordo_Phv_EsclusaGenerazione(i)
                        ' Per-quantity detail lines are written only in centralized mode. An
                        ' autonomous trace shows just the month headers here and the totals at the
                        ' end.
                        If Centralizzato = True Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlNetto_Phv: " & out_Phv.Qel_AlNetto_Phv(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione: " & out_Phv.Qel_AlLordo_Phv_EsclusaGenerazione(i))
                        End If

                        ' Electricity covered by Phv is summed as a total plus four primary-energy
                        ' parts: non-renewable and renewable for OSEl and for OSSol. The same
                        ' month index i is used on both sides, so the arrays must line up month
                        ' for month.
                        outUnitaCalcolo.Qel_CopertoDaPhv(i) += out_Phv.Qel_CopertoDaPhv(i)
                        outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_nren(i) += out_Phv.Qel_CopertoDaPhv_OSEl_Primario_nren(i)
                        outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_ren(i) += out_Phv.Qel_CopertoDaPhv_OSEl_Primario_ren(i)
                        outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_nren(i) += out_Phv.Qel_CopertoDaPhv_OSSol_Primario_nren(i)
                        outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_ren(i) += out_Phv.Qel_CopertoDaPhv_OSSol_Primario_ren(i)

                        If Centralizzato = True Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv: " & out_Phv.Qel_CopertoDaPhv(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_nren: " & out_Phv.Qel_CopertoDaPhv_OSEl_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_ren: " & out_Phv.Qel_CopertoDaPhv_OSEl_Primario_ren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_nren: " & out_Phv.Qel_CopertoDaPhv_OSSol_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_ren: " & out_Phv.Qel_CopertoDaPhv_OSSol_Primario_ren(i))
                        End If

                        'EGni,V
                        outUnitaCalcolo.Qel_CopertoDaCG(i) += out_CG.Qel_CopertoDaCG(i)
                        ' The CG-covered primary-energy split has only an OSEl pair, with no OSSol
                        ' counterpart as the Phv block above has.
                        outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_nren(i) += out_CG.Qel_CopertoDaCG_OSEl_Primario_nren(i)
                        outUnitaCalcolo.Qel_CopertoDaCG_OSEl_Primario_ren(i) += out_CG.Qel_CopertoDaCG_OSEl_Primario_ren(i)
                        If Centralizzato = True Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG: " & out_CG.Qel_CopertoDaCG(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_OSEl_Primario_nren: " & out_CG.Qel_CopertoDaCG_OSEl_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaCG_OSEl_Primario_ren: " & out_CG.Qel_CopertoDaCG_OSEl_Primario_ren(i))
                        End If


                        ' Excess electricity from Phv is summed with its non-renewable and
                        ' renewable parts. The blank trace line closes the Phv block of the month.
                        outUnitaCalcolo.Qel_EccedenzaDaPhv(i) += out_Phv.Qel_EccedenzaDaPhv(i)
                        outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_nren(i) += out_Phv.Qel_EccedenzaDaPhv_Primario_nren(i)
                        outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_ren(i) += out_Phv.Qel_EccedenzaDaPhv_Primario_ren(i)
                        If Centralizzato = True Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaPhv: " & out_Phv.Qel_EccedenzaDaPhv(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_nren: " & out_Phv.Qel_EccedenzaDaPhv_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_ren: " & out_Phv.Qel_EccedenzaDaPhv_Primario_ren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If


                        ' Excess from CG is summed the same way. These three CG-excess
                        ' accumulators are filled here but are not among the monthly totals
                        ' written at the end of the trace.
                        outUnitaCalcolo.Qel_EccedenzaDaCG(i) += out_CG.Qel_EccedenzaDaCG(i)
                        outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_nren(i) += out_CG.Qel_EccedenzaDaCG_Primario_nren(i)
                        outUnitaCalcolo.Qel_EccedenzaDaCG_Primario_ren(i) += out_CG.Qel_EccedenzaDaCG_Primario_ren(i)
                        If Centralizzato = True Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG: " & out_CG.Qel_EccedenzaDaCG(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_nren: " & out_CG.Qel_EccedenzaDaCG_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaCG_Primario_ren: " & out_CG.Qel_EccedenzaDaCG_Primario_ren(i))

                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        End If


                    End If

                Next

            End If

        Next



        'IMPIANTI
        '************************************************************************************

        If singoloServizio <> TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L And
           singoloServizio <> TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V And
           singoloServizio <> TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T Then

            'CENTRALI TERMICHE
            '----------------------------------------------------------------

            Dim FlagEseguite As Boolean = True

            ' This plant section runs only for H, W and C; for L, V and T the whole block is
            ' skipped and outUnitaCalcolo.CentraliTermiche stays empty. FlagEseguite, set to True
            ' just before the loop, lets only the first plant selected supply the efficiency
            ' values.
            For Each CT As TERMOLOG.Archivi.cl_CentraleTermica In CentraliTermiche

                ' Decides whether this plant contributes to the current unit for the current
                ' service. It is recomputed for every plant.
                Dim FlagCalcolo As Boolean = False

                ' In centralized mode a plant counts as soon as it serves the service. For any
                ' other service the Select leaves FlagCalcolo False.
                If Centralizzato = True Then

                    Select Case singoloServizio

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            FlagCalcolo = CT.Serve_H

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            FlagCalcolo = CT.Serve_W

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            FlagCalcolo = CT.Serve_C

                    End Select

                Else

                    ' In autonomous mode a plant counts only if some heated zone of the unit,
                    ' matched on GUID_UI against the unit's GUID, uses that plant for the service
                    ' under the current StatoIMPIANTO_ value. If the unit owns no zone in
                    ' ZoneRiscaldate, the plant is never selected.
                    For Each ZoneRiscaldata As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

                        'OJJJ E' OK SOLO FINCHE NON METTIAMO PIU DI UNA ZONARISCALDATA associata ad uno stesso impianto
                        If ZoneRiscaldata.GUID_UI = UnitàImmobiliare_Autonoma.GUID Then

                            Select Case singoloServizio

                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                    FlagCalcolo = CT.Serve_H AndAlso ZoneRiscaldata.Get_Utilizza_Una_CT_H(CT, StatoIMPIANTO_H)

                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                    FlagCalcolo = CT.Serve_W AndAlso ZoneRiscaldata.Get_Utilizza_Una_CT_W(CT, StatoIMPIANTO_W)

                                Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                    FlagCalcolo = CT.Serve_C AndAlso ZoneRiscaldata.Get_Utilizza_Una_CT_C(CT, StatoIMPIANTO_C)

                            End Select

                            ' Stops at the first zone that uses the plant. Without the exit, a
                            ' later zone of the same unit that does not use it would overwrite
                            ' True with False.
                            If FlagCalcolo = True Then Exit For

                        End If
                    Next

                End If

                ' Everything below runs once for each selected plant and adds that plant's figures
                ' on top of those already summed from earlier plants.
                If FlagCalcolo = True Then


                    '********************************************************************************************
                    If AbilitaTXT Then swrScrivi.WriteLine("- Centrale termica: " & CT.Nome & " -")
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    ' Picks the plant's output object for the service. A plant is selected only
                    ' for H, W or C, so one of the three cases always applies here.
                    Dim outCT As TERMOLOG.Archivi.cl_CentraleTermica_OUTPUT_PerServizio = Nothing

                    Select Case singoloServizio

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                            outCT = CT.outH

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                            outCT = CT.outW

                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                            outCT = CT.outC

                    End Select

                    ' The proportioning factor looked up by plant GUID scales only CO2 and
                    ' Q_sol_out further down. Fuel, primary energy, generator input, pumps and Qp
                    ' are added whole. With a factor of 0.4 and plant CO2 of 1000, CO2_Generatori
                    ' grows by 400.
                    Dim FattoreFrazioneSottoImpianto As Single = FattoriDiProporzionamento.Item(CT.GUID)
                    If AbilitaTXT Then swrScrivi.WriteLine("Fattori Di Proporzionamento: " & FattoreFrazioneSottoImpianto)


                    'SOLARE
                    Select Case singoloServizio

                        ' The heating solar share is weighted by solar output across all H
                        ' systems, not only the selected ones. With systems producing 300 and 100
                        ' and this plant linked to the first at 50 percent, the share grows by 50
                        ' × 300 / 400 = 37.5. A zero total skips the division, and two selected
                        ' plants linked to the same system each add that system's share.
                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H

                            If AbilitaTXT Then swrScrivi.WriteLine("- Sistema impiantistico della prima Centrale termica " & CT.Nome & ": " & SistemiImpiantistici_H.Find(CT.GUID_SI_H).Nome & " -")

                            Dim qTot As Double = 0
                            For a As Integer = 0 To SistemiImpiantistici_H.Count - 1
                                qTot += SistemiImpiantistici_H.Item(a).outSOL.Q_sol_out_Stagionale
                            Next

                            If qTot <> 0 Then outUnitaCalcolo.Percentuale_SolareTermico += SistemiImpiantistici_H.Find(CT.GUID_SI_H).out_PercentualeSolare_H * SistemiImpiantistici_H.Find(CT.GUID_SI_H).outSOL.Q_sol_out_Stagionale / qTot


                        ' Hot water adds this plant's system solar heat to Qhw_Solare. It then
                        ' weights the system's solar percentage by its out_Qhw_Solare over the
                        ' total of all W systems, in the same way as heating.
                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W

                            If AbilitaTXT Then swrScrivi.WriteLine("- Sistema impiantistico della prima Centrale termica " & CT.Nome & ": " & SistemiImpiantistici_W.Find(CT.GUID_SI_W).Nome & " -")

                            outUnitaCalcolo.Qhw_Solare += SistemiImpiantistici_W.Find(CT.GUID_SI_W).out_Qhw_Solare

                            Dim qTot As Double = 0
                            For a As Integer = 0 To SistemiImpiantistici_W.Count - 1
                                qTot += SistemiImpiantistici_W.Item(a).out_Qhw_Solare
                            Next

                            If qTot <> 0 Then outUnitaCalcolo.Percentuale_SolareTermico += SistemiImpiantistici_W.Find(CT.GUID_SI_W).out_PercentualeSolare_W * SistemiImpiantistici_W.Find(CT.GUID_SI_W).out_Qhw_Solare / qTot

                        ' Cooling has no solar contribution; only the system name is traced.
                        Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C

                            If AbilitaTXT Then swrScrivi.WriteLine("- Sistema impiantistico della prima Centrale termica " & CT.Nome & ": " & SistemiImpiantistici_C.Find(CT.GUID_SI_C).Nome & " -")

                    End Select


                    ' Efficiencies are plain assignments, not sums, taken from the system of the
                    ' first selected plant and from that plant's outCT. Later plants do not change
                    ' them. If no plant is selected, these fields keep whatever values they had on
                    ' entry.
                    If FlagEseguite = True Then

                        FlagEseguite = False

                        ' Read from the system the first plant points to in the service's system
                        ' list; Find is called again here rather than reusing a lookup from the
                        ' solar block.
                        Dim out As TERMOLOG.Archivi.cl_SistemaImpiantistico_OUTPUT_Rendimenti = Nothing

                        Select Case singoloServizio

                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H
                                out = SistemiImpiantistici_H.Find(CT.GUID_SI_H).outETA

                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W
                                out = SistemiImpiantistici_W.Find(CT.GUID_SI_W).outETA

                            Case TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C
                                out = SistemiImpiantistici_C.Find(CT.GUID_SI_C).outETA

                        End Select

                        outUnitaCalcolo.Eta_g_d = out.Eta_g_d
                        outUnitaCalcolo.Eta_g_s = out.Eta_g_s
                        outUnitaCalcolo.Eta_g_gn = outCT.Eta_g_gn

                        If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_d: " & outUnitaCalcolo.Eta_g_d)
                        If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_s: " & outUnitaCalcolo.Eta_g_s)
                        If AbilitaTXT Then swrScrivi.WriteLine("Eta_g_gn: " & outUnitaCalcolo.Eta_g_gn)

                        ' Written only once, at the first plant. The traced share therefore
                        ' includes only what had been accumulated up to and including that plant,
                        ' not the contributions of later plants.
                        If singoloServizio <> TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C Then
                            If AbilitaTXT Then swrScrivi.WriteLine("Percentuale_SolareTermico: " & outUnitaCalcolo.Percentuale_SolareTermico)
                        End If

                        If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W Then
                            If AbilitaTXT Then swrScrivi.WriteLine("QhW_Solare: " & outUnitaCalcolo.Qhw_Solare)
                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine("")


                    End If

                    ' Records the plant in the list cleared at the start, so the list ends holding
                    ' the selected plants in iteration order.
                    outUnitaCalcolo.CentraliTermiche.Add(CT)


                    'GENERATORI
                    outUnitaCalcolo.CO2_Generatori += outCT.CO2 * FattoreFrazioneSottoImpianto
                    ' The trace shows the plant's full CO2, while the line above adds only its
                    ' proportioned fraction to CO2_Generatori.
                    If AbilitaTXT Then swrScrivi.WriteLine("CO2: " & outCT.CO2)

                    ' Delivered energy per carrier is summed for all twelve months with no heated
                    ' or cooled month filter and no proportioning factor, unlike the monthly loop
                    ' further down.
                    For i As Integer = 0 To 11

                        outUnitaCalcolo.Qdel_i_GAS_NATURALE(i) += outCT.Qdel_i_GAS_NATURALE(i)
                        outUnitaCalcolo.Qdel_i_GASOLIO(i) += outCT.Qdel_i_GASOLIO(i)
                        outUnitaCalcolo.Qdel_i_GPL(i) += outCT.Qdel_i_GPL(i)
                        outUnitaCalcolo.Qdel_i_OLIO_COMBUSTIBILE(i) += outCT.Qdel_i_OLIO_COMBUSTIBILE(i)
                        outUnitaCalcolo.Qdel_i_BIOMASSA_SOLIDA(i) += outCT.Qdel_i_BIOMASSA_SOLIDA(i)
                        outUnitaCalcolo.Qdel_i_TELERISCALDAMENTO(i) += outCT.Qdel_i_TELERISCALDAMENTO(i)
                        outUnitaCalcolo.Qdel_i_CARBONE(i) += outCT.Qdel_i_CARBONE(i)
                        outUnitaCalcolo.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i) += outCT.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(i)
                        outUnitaCalcolo.Qdel_i_RIFIUTI_SOLIDI_URBANI(i) += outCT.Qdel_i_RIFIUTI_SOLIDI_URBANI(i)
                        outUnitaCalcolo.Qdel_i_TELERAFFRESCAMENTO(i) += outCT.Qdel_i_TELERAFFRESCAMENTO(i)

                    Next

                    ' Traces the plant's seasonal properties rather than the twelve monthly values
                    ' just summed; these are separate members of outCT.
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GAS_NATURALE: " & outCT.Qdel_i_GAS_NATURALE_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GASOLIO: " & outCT.Qdel_i_GASOLIO_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GPL: " & outCT.Qdel_i_GPL_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_OLIO_COMBUSTIBILE: " & outCT.Qdel_i_OLIO_COMBUSTIBILE_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_BIOMASSA SOLIDA: " & outCT.Qdel_i_BIOMASSA_SOLIDA_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_TELERISCALDAMENTO: " & outCT.Qdel_i_TELERISCALDAMENTO_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_CARBONE: " & outCT.Qdel_i_CARBONE_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA: " & outCT.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_RIFIUTI_SOLIDI_URBANI: " & outCT.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_TELERAFFRESCAMENTO: " & outCT.Qdel_i_TELERAFFRESCAMENTO_Stagionale)

                    ' Seasonal primary energy per carrier is stored as single values rather than
                    ' monthly arrays. It is added for non-renewable and renewable parts at full
                    ' value, without the proportioning factor.
                    outUnitaCalcolo.Qp_i_nren_GAS_NATURALE += outCT.Qp_i_nren_GAS_NATURALE
                    outUnitaCalcolo.Qp_i_ren_GAS_NATURALE += outCT.Qp_i_ren_GAS_NATURALE
                    outUnitaCalcolo.Qp_i_nren_GASOLIO += outCT.Qp_i_nren_GASOLIO
                    outUnitaCalcolo.Qp_i_ren_GASOLIO += outCT.Qp_i_ren_GASOLIO
                    outUnitaCalcolo.Qp_i_nren_GPL += outCT.Qp_i_nren_GPL
                    outUnitaCalcolo.Qp_i_ren_GPL += outCT.Qp_i_ren_GPL
                    outUnitaCalcolo.Qp_i_nren_OLIO_COMBUSTIBILE += outCT.Qp_i_nren_OLIO_COMBUSTIBILE
                    outUnitaCalcolo.Qp_i_ren_OLIO_COMBUSTIBILE += outCT.Qp_i_ren_OLIO_COMBUSTIBILE
                    outUnitaCalcolo.Qp_i_nren_BIOMASSA_SOLIDA += outCT.Qp_i_nren_BIOMASSA_SOLIDA
                    outUnitaCalcolo.Qp_i_ren_BIOMASSA_SOLIDA += outCT.Qp_i_ren_BIOMASSA_SOLIDA
                    outUnitaCalcolo.Qp_i_nren_TELERISCALDAMENTO += outCT.Qp_i_nren_TELERISCALDAMENTO
                    outUnitaCalcolo.Qp_i_ren_TELERISCALDAMENTO += outCT.Qp_i_ren_TELERISCALDAMENTO
                    outUnitaCalcolo.Qp_i_nren_CARBONE += outCT.Qp_i_nren_CARBONE
                    outUnitaCalcolo.Qp_i_ren_CARBONE += outCT.Qp_i_ren_CARBONE
                    outUnitaCalcolo.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA += outCT.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA
                    outUnitaCalcolo.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA += outCT.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA
                    outUnitaCalcolo.Qp_i_nren_RIFIUTI_SOLIDI_URBANI += outCT.Qp_i_nren_RIFIUTI_SOLIDI_URBANI
                    outUnitaCalcolo.Qp_i_ren_RIFIUTI_SOLIDI_URBANI += outCT.Qp_i_ren_RIFIUTI_SOLIDI_URBANI
                    outUnitaCalcolo.Qp_i_nren_TELERAFFRESCAMENTO += outCT.Qp_i_nren_TELERAFFRESCAMENTO
                    outUnitaCalcolo.Qp_i_ren_TELERAFFRESCAMENTO += outCT.Qp_i_ren_TELERAFFRESCAMENTO

                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GAS_NATURALE: " & outCT.Qp_i_nren_GAS_NATURALE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GAS_NATURALE: " & outCT.Qp_i_ren_GAS_NATURALE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GASOLIO: " & outCT.Qp_i_nren_GASOLIO)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GASOLIO: " & outCT.Qp_i_ren_GASOLIO)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GPL: " & outCT.Qp_i_nren_GPL)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GPL: " & outCT.Qp_i_ren_GPL)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_OLIO_COMBUSTIBILE: " & outCT.Qp_i_nren_OLIO_COMBUSTIBILE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_OLIO_COMBUSTIBILE: " & outCT.Qp_i_ren_OLIO_COMBUSTIBILE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_BIOMASSA_SOLIDA: " & outCT.Qp_i_nren_BIOMASSA_SOLIDA)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_BIOMASSA_SOLIDA: " & outCT.Qp_i_ren_BIOMASSA_SOLIDA)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_TELERISCALDAMENTO: " & outCT.Qp_i_nren_TELERISCALDAMENTO)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_TELERISCALDAMENTO: " & outCT.Qp_i_ren_TELERISCALDAMENTO)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_CARBONE: " & outCT.Qp_i_nren_CARBONE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_CARBONE: " & outCT.Qp_i_ren_CARBONE)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA: " & outCT.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA: " & outCT.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_RIFIUTI_SOLIDI_URBANI: " & outCT.Qp_i_nren_RIFIUTI_SOLIDI_URBANI)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_RIFIUTI_SOLIDI_URBANI: " & outCT.Qp_i_ren_RIFIUTI_SOLIDI_URBANI)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_TELERAFFRESCAMENTO: " & outCT.Qp_i_nren_TELERAFFRESCAMENTO)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_TELERAFFRESCAMENTO: " & outCT.Qp_i_ren_TELERAFFRESCAMENTO)

                    If AbilitaTXT Then swrScrivi.WriteLine("")


                    ' Uses the same month filter as the unit loop, so H and C figures for months
                    ' outside the heating or cooling season are never added.
                    For i As Integer = 0 To 11

                        Dim Eval As Boolean = False

                        If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H Then Eval = Not progettoCorrente.MeseRiscaldato(i)
                        If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C Then Eval = Not progettoCorrente.MeseRaffrescato(i)

                        If Eval = False Then


                            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))
                            If AbilitaTXT Then swrScrivi.WriteLine("")


                            ' Only the solar output is proportioned in this loop, and the trace
                            ' prints the scaled value, unlike the CO2 trace above.
                            outUnitaCalcolo.Q_sol_out(i) += outCT.Q_sol_out(i) * FattoreFrazioneSottoImpianto
                            If AbilitaTXT Then swrScrivi.WriteLine("Q_sol_out: " & outCT.Q_sol_out(i) * FattoreFrazioneSottoImpianto)


                            ' Generator input primary energy is added unscaled, split into
                            ' non-renewable and renewable parts.
                            outUnitaCalcolo.Qgn_in_Primario_nren(i) += outCT.Qgn_in_Primario_nren(i)
                            outUnitaCalcolo.Qgn_in_Primario_ren(i) += outCT.Qgn_in_Primario_ren(i)
                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in_Primario_nren: " & outCT.Qgn_in_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in_Primario_ren: " & outCT.Qgn_in_Primario_ren(i))

                            'POMPE
                            outUnitaCalcolo.Qos_POMPE(i) += outCT.Qos_POMPE(i)
                            ' Pump auxiliary energy is summed in total and as non-renewable and
                            ' renewable primary energy, all unscaled.
                            outUnitaCalcolo.Qos_POMPE_Primario_nren(i) += outCT.Qos_POMPE_Primario_nren(i)
                            outUnitaCalcolo.Qos_POMPE_Primario_ren(i) += outCT.Qos_POMPE_Primario_ren(i)

                            If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE: " & outCT.Qos_POMPE(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE_Primario_nren: " & outCT.Qos_POMPE_Primario_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE_Primario_ren: " & outCT.Qos_POMPE_Primario_ren(i))


                            'FOTOVOLTAICO
                            outUnitaCalcolo.Qp_nren(i) += outCT.Qp_nren(i)
                            ' Qp non-renewable and renewable values of the plant are added per
                            ' month without the proportioning factor.
                            outUnitaCalcolo.Qp_ren(i) += outCT.Qp_ren(i)
                            If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren: " & outCT.Qp_nren(i))
                            If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren: " & outCT.Qp_ren(i))

                            If AbilitaTXT Then swrScrivi.WriteLine("")


                        End If

                    Next

                    '********************************************************************************************


                End If

            Next


            ' The totals header names the unit only in autonomous mode. These plant totals are
            ' written only for H, W and C.
            If Centralizzato = True Then
                If AbilitaTXT Then swrScrivi.WriteLine("- TOTALI per questa Unita Di Calcolo CENTRALIZZATA -")
            Else
                If AbilitaTXT Then swrScrivi.WriteLine("- TOTALI per questa Unita Di Calcolo TERMOAUTONOMA: " & UnitàImmobiliare_Autonoma.Nome & " -")
            End If

            ' Values are read from the accumulator, so they include anything outUnitaCalcolo held
            ' before this call as well as the plants summed above.
            If AbilitaTXT Then swrScrivi.WriteLine("CO2 generatori: " & outUnitaCalcolo.CO2_Generatori)

            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GAS_NATURALE: " & outUnitaCalcolo.Qdel_i_GAS_NATURALE_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GASOLIO: " & outUnitaCalcolo.Qdel_i_GASOLIO_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_GPL: " & outUnitaCalcolo.Qdel_i_GPL_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_OLIO_COMBUSTIBILE: " & outUnitaCalcolo.Qdel_i_OLIO_COMBUSTIBILE_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_BIOMASSA_SOLIDA: " & outUnitaCalcolo.Qdel_i_BIOMASSA_SOLIDA_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_TELERISCALDAMENTO: " & outUnitaCalcolo.Qdel_i_TELERISCALDAMENTO_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_CARBONE: " & outUnitaCalcolo.Qdel_i_CARBONE_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA: " & outUnitaCalcolo.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_RIFIUTI_SOLIDI_URBANI: " & outUnitaCalcolo.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qdel_i_TELERAFFRESCAMENTO: " & outUnitaCalcolo.Qdel_i_TELERAFFRESCAMENTO_Stagionale)

            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GAS_NATURALE: " & outUnitaCalcolo.Qp_i_nren_GAS_NATURALE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GAS_NATURALE: " & outUnitaCalcolo.Qp_i_ren_GAS_NATURALE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GASOLIO: " & outUnitaCalcolo.Qp_i_nren_GASOLIO)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GASOLIO: " & outUnitaCalcolo.Qp_i_ren_GASOLIO)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_GPL: " & outUnitaCalcolo.Qp_i_nren_GPL)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_GPL: " & outUnitaCalcolo.Qp_i_ren_GPL)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_OLIO_COMBUSTIBILE: " & outUnitaCalcolo.Qp_i_nren_OLIO_COMBUSTIBILE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_OLIO_COMBUSTIBILE: " & outUnitaCalcolo.Qp_i_ren_OLIO_COMBUSTIBILE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_BIOMASSA_SOLIDA: " & outUnitaCalcolo.Qp_i_nren_BIOMASSA_SOLIDA)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_BIOMASSA_SOLIDA: " & outUnitaCalcolo.Qp_i_ren_BIOMASSA_SOLIDA)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_TELERISCALDAMENTO: " & outUnitaCalcolo.Qp_i_nren_TELERISCALDAMENTO)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_TELERISCALDAMENTO: " & outUnitaCalcolo.Qp_i_ren_TELERISCALDAMENTO)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_CARBONE: " & outUnitaCalcolo.Qp_i_nren_CARBONE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_CARBONE: " & outUnitaCalcolo.Qp_i_ren_CARBONE)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA: " & outUnitaCalcolo.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA: " & outUnitaCalcolo.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_RIFIUTI_SOLIDI_URBANI: " & outUnitaCalcolo.Qp_i_nren_RIFIUTI_SOLIDI_URBANI)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_RIFIUTI_SOLIDI_URBANI: " & outUnitaCalcolo.Qp_i_ren_RIFIUTI_SOLIDI_URBANI)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_nren_TELERAFFRESCAMENTO: " & outUnitaCalcolo.Qp_i_nren_TELERAFFRESCAMENTO)
            If AbilitaTXT Then swrScrivi.WriteLine("Qp_i_ren_TELERAFFRESCAMENTO: " & outUnitaCalcolo.Qp_i_ren_TELERAFFRESCAMENTO)

        End If

        ' From here on the code runs for every service, L, V and T included, and reports the
        ' monthly totals kept in outUnitaCalcolo.
        If AbilitaTXT Then swrScrivi.WriteLine("")

        '*******************************************************************************************
        If AbilitaTXT Then swrScrivi.WriteLine("TOTALI")
        If AbilitaTXT Then swrScrivi.WriteLine("")


        ' Applies the same H and C month filter as the accumulation loops, so the totals skip
        ' exactly the months that received nothing from this call.
        For i As Integer = 0 To 11

            Dim Eval As Boolean = False

            If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H Then Eval = Not progettoCorrente.MeseRiscaldato(i)
            If singoloServizio = TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C Then Eval = Not progettoCorrente.MeseRaffrescato(i)

            If Eval = False Then


                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(i + 1))

                If AbilitaTXT Then swrScrivi.WriteLine("")


                ' The printed value is the Qel accumulator, which the unit loop filled from
                ' out_CG.Qel_AlNetto_CG, even though the label names the Phv net figure.
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlNetto_Phv: " & outUnitaCalcolo.Qel(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_AlLordo_Phv_EsclusaGenerazione: " & outUnitaCalcolo.Qel_AlLordo_Phv_EsclusaGenerazione(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_nren: " & outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_ren: " & outUnitaCalcolo.Qel_CopertoDaPhv_OSEl_Primario_ren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_nren: " & outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_ren: " & outUnitaCalcolo.Qel_CopertoDaPhv_OSSol_Primario_ren(i))

                If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_nren: " & outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_ren: " & outUnitaCalcolo.Qel_EccedenzaDaPhv_Primario_ren(i))

                ' Qel_CG_out is only read here; this method adds nothing to it, so the value
                ' reflects whatever outUnitaCalcolo already holds.
                If AbilitaTXT Then swrScrivi.WriteLine("Qel_CG_out: " & outUnitaCalcolo.Qel_CG_out(i))

                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in_Primario_nren: " & outUnitaCalcolo.Qgn_in_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in_Primario_ren: " & outUnitaCalcolo.Qgn_in_Primario_ren(i))

                If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE: " & outUnitaCalcolo.Qos_POMPE(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE_Primario_nren: " & outUnitaCalcolo.Qos_POMPE_Primario_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qos_POMPE_Primario_ren: " & outUnitaCalcolo.Qos_POMPE_Primario_ren(i))

                If AbilitaTXT Then swrScrivi.WriteLine("Qp_nren: " & outUnitaCalcolo.Qp_nren(i))
                If AbilitaTXT Then swrScrivi.WriteLine("Qp_ren: " & outUnitaCalcolo.Qp_ren(i))

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If

        Next

        ' Closing flushes the trace to disk. Because it sits at the very end, anything that ends
        ' the method before this line leaves the stream in swrScrivi open.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

#End Region


End Class
