' Splits one month's remaining energy demand of a plant (CT) onto one generator for one service
' (H, W or C) and derives that generator's month figures: average output (energy ÷ Durata), the
' ratio of that output to PnMax stored as Fc_gn, and the share of the plant total.
' Epix14_POMPA_RAFFRESCAMENTO_MULTIGENERAZIONE_CON_PRIORITA is the entry point: it takes the
' single-generator path when the plant has exactly one generator and the priority path otherwise,
' then passes on to Epix14_POMPA_RAFFRESCAMENTO. The state these methods share is the per-service
' output object (arrays indexed by nMese), the ByRef remaining-demand counter, the ByRef last-used
' generator, the class-level gestioneProblematiche list and the trace writer, which is used only
' when AbilitaTXT is set. The Cd and Eta1 lookups read outC.Fc_gn for the month, so they see this
' month's ratio only after the split has written it.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi


Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Used when the plant has a single generator: that generator takes the whole remaining demand
    ''' for the month, even beyond its capacity, and only a warning marks the overload.
    ''' </summary>
    Private Sub Epix5_SINGOLO_GENERATORE_SingoloServizio(ByVal CT As Archivi.cl_CentraleTermica, ByVal Qgn_Out_CT As Double, ByRef Qgn_Out_AncoraDaDistribuireTraGeneratori As Double, _
                                         ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_DB As Archivi.clGeneratore_DB, ByVal nMese As Integer, _
                                         ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal swrScrivi As System.IO.StreamWriter)

        ' With Resume Next any runtime error is skipped and execution continues with the next
        ' statement, so a failure can leave the month's fields partly written without any notice.
        On Error Resume Next

        Dim outX As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        ' outX points at the same per-service object written in the chosen branch, so the overload
        ' check after End Select reads the values just computed.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outX = gen_CALCOLO.outH

                ' The whole remaining demand is booked on this generator; the ByRef counter itself
                ' is not reduced in this method.
                gen_CALCOLO.outH.Qgn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori
                ' Example: remaining 3600 and Durata 720 give Fi_gn_out 5; with PnMax 4, Fc_gn
                ' becomes 1.25. In Double arithmetic a zero Durata or PnMax gives Infinity or NaN
                ' rather than an error.
                gen_CALCOLO.outH.Fi_gn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori / gen_CALCOLO.outH.Durata(nMese)
                gen_CALCOLO.outH.Fc_gn(nMese) = gen_CALCOLO.outH.Fi_gn_out(nMese) / gen_CALCOLO.outH.PnMax

                ' Share of the plant total for the month; a single generator that takes everything
                ' gets 1 when Qgn_Out_CT equals the amount assigned.
                gen_CALCOLO.outH.Percentuale_Qgn_out(nMese) = gen_CALCOLO.outH.Qgn_out(nMese) / Qgn_Out_CT
                gen_CALCOLO.outH.AttivoQuestoMese(nMese) = True
                ' The trace lines below are written only when AbilitaTXT is set; otherwise
                ' swrScrivi is not touched.
                If AbilitaTXT Then swrScrivi.WriteLine("Durata: " & gen_CALCOLO.outH.Durata(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Pn MAX generatore: " & gen_CALCOLO.outH.PnMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_out: " & gen_CALCOLO.outH.Fi_gn_out(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn: " & gen_CALCOLO.outH.Fc_gn(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_Out_CT & " - Percentuale_Qgn_out: " & gen_CALCOLO.outH.Percentuale_Qgn_out(nMese))


            Case clDati.E_SINGOLO_SERVIZIO.W
                outX = gen_CALCOLO.outW

                gen_CALCOLO.outW.Qgn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori
                gen_CALCOLO.outW.Fi_gn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori / gen_CALCOLO.outW.Durata(nMese)
                gen_CALCOLO.outW.Fc_gn(nMese) = gen_CALCOLO.outW.Fi_gn_out(nMese) / gen_CALCOLO.outW.PnMax

                gen_CALCOLO.outW.Percentuale_Qgn_out(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) / Qgn_Out_CT
                gen_CALCOLO.outW.AttivoQuestoMese(nMese) = True
                If AbilitaTXT Then swrScrivi.WriteLine("Durata W: " & gen_CALCOLO.outW.Durata(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Pn MAX generatore W: " & gen_CALCOLO.outW.PnMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_out W: " & gen_CALCOLO.outW.Fi_gn_out(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn W: " & gen_CALCOLO.outW.Fc_gn(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Percentuale_Qgn_out W: " & gen_CALCOLO.outW.Percentuale_Qgn_out(nMese))


            Case clDati.E_SINGOLO_SERVIZIO.C
                outX = gen_CALCOLO.outC

                gen_CALCOLO.outC.Qgn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori
                gen_CALCOLO.outC.Fi_gn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori / gen_CALCOLO.outC.Durata(nMese)
                gen_CALCOLO.outC.Fc_gn(nMese) = gen_CALCOLO.outC.Fi_gn_out(nMese) / gen_CALCOLO.outC.PnMax

                gen_CALCOLO.outC.Percentuale_Qgn_out(nMese) = gen_CALCOLO.outC.Qgn_out(nMese) / Qgn_Out_CT
                gen_CALCOLO.outC.AttivoQuestoMese(nMese) = True
                If AbilitaTXT Then swrScrivi.WriteLine("Durata C: " & gen_CALCOLO.outC.Durata(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Pn MAX generatore C: " & gen_CALCOLO.outC.PnMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_out C: " & gen_CALCOLO.outC.Fi_gn_out(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn C: " & gen_CALCOLO.outC.Fc_gn(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("Percentuale_Qgn_out C: " & gen_CALCOLO.outC.Percentuale_Qgn_out(nMese))

        End Select

        ' Unlike the priority path, this path does not clamp Fc_gn to 1, so overloads stay visible
        ' in the stored value.
        If outX.Fc_gn(nMese) >= 1 Then


            If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn >= 1")

            ' The flag sits on the per-service object, so at most one warning is raised for it
            ' however many months are overloaded.
            If Not outX.HoGiaScrittoPotenzaNonSufficiente Then
                ' There is a 15% tolerance: a ratio between 1 and 1.15 (for example 1.10) is only
                ' traced, while 1.25 from the example above raises the warning.
                If outX.Fc_gn(nMese) > 1.15 Then
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.AVVISO
                    err.Descrizione = My.Resources.Resources.Il_generatore_di_calore & gen_DB.NomeGeneratore & My.Resources.Resources._della_centrale_termica & CT.Nome & My.Resources.Resources._non_ha_potenza_sufficiente_pe
                    err.Grave = False
                    err.ErroreDiCalcolo = True
                    ' The warning is non-blocking (Grave False, category AVVISO) and is flagged as
                    ' a calculation issue in the class-level problem list.
                    gestioneProblematiche.Add(err)
                    err = Nothing

                    outX.HoGiaScrittoPotenzaNonSufficiente = True
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Priority split for one generator in an ordered set. The generator takes all the remaining
    ''' demand if it can cover it, or everything if it is the last one, or a capacity-limited share
    ''' when running alongside others. The ByRef counter carries what is left to the next generator,
    ''' and LASTgen records the last generator that received energy.
    ''' </summary>
    Private Sub Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(ByVal CT As Archivi.cl_CentraleTermica, ByVal Qgn_Out_CT As Double, ByRef Qgn_Out_AncoraDaDistribuireTraGeneratori As Double, ByVal riduzioneBiomassa As Double, _
                                                                                   ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_DB As Archivi.clGeneratore_DB, ByRef LASTgen_CALCOLO_UtilizzatoPerIlMese As Archivi.clGeneratore_Calcolo_2013, ByVal nMese As Integer, _
                                                                                   ByVal ultimoGeneratore As Boolean, _
                                                                                   ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal swrScrivi As System.IO.StreamWriter)

        On Error Resume Next

        Dim outX As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                outX = gen_CALCOLO.outH

                ' The service header is traced only when the plant serves more than this one
                ' service, so single-service traces stay flat.
                If Not CT.Serve_SoloH Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                outX = gen_CALCOLO.outW

                If Not CT.Serve_SoloW Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                outX = gen_CALCOLO.outC

                If Not CT.Serve_SoloC Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If

        End Select

        ' riduzioneBiomassa scales the demand before the ratio is computed; 1.0 leaves it
        ' unchanged.
        outX.Fi_gn_out(nMese) = (Qgn_Out_AncoraDaDistribuireTraGeneratori * riduzioneBiomassa) / outX.Durata(nMese)
        outX.Fc_gn(nMese) = outX.Fi_gn_out(nMese) / outX.PnMax

        If AbilitaTXT Then swrScrivi.WriteLine("Durata: " & outX.Durata(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Pn MAX generatore: " & outX.PnMax)
        If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_out: " & outX.Fi_gn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn: " & outX.Fc_gn(nMese))

        ' Any scaling other than 1.0 sends the generator down the Else path even when it could
        ' cover the demand, so a scaled generator never takes the full unscaled remainder here.
        If outX.Fc_gn(nMese) < 1 AndAlso riduzioneBiomassa = 1.0 Then
            If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn < 1 - Il generatore serve tutto il Qgn out mancante del mese")

            ' The amount is unscaled here because this branch requires riduzioneBiomassa to be
            ' exactly 1.0.
            outX.Qgn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori
            Qgn_Out_AncoraDaDistribuireTraGeneratori = 0

            ' Updated in every branch that assigns energy, so after the loop it names the last
            ' generator that actually served this month.
            LASTgen_CALCOLO_UtilizzatoPerIlMese = gen_CALCOLO

            outX.AttivoQuestoMese(nMese) = True
            If AbilitaTXT Then swrScrivi.WriteLine("QgnOut servita da questo generatore per questo mese [MJ]: " & outX.Qgn_out(nMese))
        Else
            If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn >= 1")

            ' The last generator absorbs whatever is left, even when overloaded, so nothing
            ' remains undistributed for the month.
            If ultimoGeneratore Then
                If AbilitaTXT Then swrScrivi.WriteLine("Ultimo generatore, serve tutto il Qgn out mancante del mese")

                ' Unlike the first branch, the scaled amount is booked, and the counter still
                ' drops to 0.
                outX.Qgn_out(nMese) = Qgn_Out_AncoraDaDistribuireTraGeneratori * riduzioneBiomassa
                Qgn_Out_AncoraDaDistribuireTraGeneratori = 0

                LASTgen_CALCOLO_UtilizzatoPerIlMese = gen_CALCOLO

                outX.AttivoQuestoMese(nMese) = True
                If AbilitaTXT Then swrScrivi.WriteLine("QgnOut servita da questo generatore per questo mese [MJ]: " & outX.Qgn_out(nMese))


                ' This check runs before the clamp further down, so it sees the unclamped ratio
                ' (for example 1.25) and can still fire.
                If Not outX.HoGiaScrittoPotenzaNonSufficiente Then
                    If outX.Fc_gn(nMese) > 1.15 Then
                        Dim err As New clErrore
                        err.Categoria = clErrore.E_CATEGORIA.AVVISO
                        err.Descrizione = My.Resources.Resources.Il_generatore_di_calore & gen_DB.NomeGeneratore & My.Resources.Resources._della_centrale_termica & CT.Nome & My.Resources.Resources._non_ha_potenza_sufficiente_pe
                        err.Grave = False
                        err.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(err)
                        err = Nothing

                        outX.HoGiaScrittoPotenzaNonSufficiente = True
                    End If
                End If
            Else

                'Generatore Max Priorità
                If gen_DB.boolAlternato Then
                    ' In alternating mode nothing is booked or subtracted here and LASTgen is not
                    ' updated, so the full remaining demand passes to the next generator.
                    If AbilitaTXT Then swrScrivi.WriteLine("Funzionamento Alternato, Qgn_out di questo mese per questo generatore rimane 0")
                Else
                    If AbilitaTXT Then swrScrivi.WriteLine("Funzionamento Contemporaneo")

                    ' Capacity for the month is PnMax × Durata, capped at the scaled demand.
                    ' Example: PnMax 1, Durata 600 and remaining 1000 serve 600 and leave 400 for
                    ' the next generator. With riduzioneBiomassa 0.8 and enough capacity, 800 is
                    ' served and 200 passes on.
                    Dim QgnOut_servita_Questo_Generatore As Double = outX.PnMax * outX.Durata(nMese)
                    If QgnOut_servita_Questo_Generatore > (Qgn_Out_AncoraDaDistribuireTraGeneratori * riduzioneBiomassa) Then QgnOut_servita_Questo_Generatore = (Qgn_Out_AncoraDaDistribuireTraGeneratori * riduzioneBiomassa)

                    outX.Qgn_out(nMese) = QgnOut_servita_Questo_Generatore
                    ' The unscaled counter is reduced by the scaled amount served, which is why a
                    ' scaled generator always leaves a remainder for the next one.
                    Qgn_Out_AncoraDaDistribuireTraGeneratori = Qgn_Out_AncoraDaDistribuireTraGeneratori - outX.Qgn_out(nMese)

                    LASTgen_CALCOLO_UtilizzatoPerIlMese = gen_CALCOLO

                    outX.AttivoQuestoMese(nMese) = True
                    If AbilitaTXT Then swrScrivi.WriteLine("QgnOut servita da questo generatore per questo mese [MJ]: " & outX.Qgn_out(nMese))
                End If

            End If
        End If

        ' The clamp runs after every branch, so the value stored in this path never exceeds 1. In
        ' the example above, 1000 ÷ 600 ≈ 1.667 becomes 1, while the earlier warning check has
        ' already seen 1.667.
        If outX.Fc_gn(nMese) > 1 Then
            outX.Fc_gn(nMese) = 1
            If AbilitaTXT Then swrScrivi.WriteLine("Setto Fc_gn = 1 perchè risulta > 1.")
        End If

        ' Computed from the amount actually booked, so an alternating generator that booked
        ' nothing this call keeps whatever Qgn_out already held for the month.
        outX.Percentuale_Qgn_out(nMese) = outX.Qgn_out(nMese) / Qgn_Out_CT

        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_Out_CT & " - Percentuale_Qgn_out: " & outX.Percentuale_Qgn_out(nMese))
    End Sub


    ''' <summary>
    ''' Looks up a coefficient for the heat pump from the month's outC ratio expressed as a
    ''' percentage, choosing the table by RAFF_Funzionamento.
    ''' </summary>
    Private Function Epix5_POMPA_RAFFRESCAMENTO_Cd(ByVal Pompa As TERMOLOG.Archivi.clPompaDiCalore, ByVal nMese As Integer, ByVal gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013) As Double


        On Error Resume Next

        Dim Cd As Double

        Dim Fc_gn_percento_H_o_C As Double
        ' The ratio is scaled by 100 because the tables take percentages; for example 0.6 becomes
        ' 60.
        Fc_gn_percento_H_o_C = gen_CALCOLO.outC.Fc_gn(nMese) * 100

        Select Case Pompa.RAFF_Funzionamento
            Case Archivi.clPompaDiCalore.E_RAFF_Funzionamento.RAFF_MULTISPLIT_INVERT

                ' Multisplit inverter mode reads table C18 and monosplit inverter mode reads table
                ' C19.
                Cd = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC18_Cd(Fc_gn_percento_H_o_C)
                Return Cd

            Case Archivi.clPompaDiCalore.E_RAFF_Funzionamento.RAFF_MONOSPLIT_INVERTER

                Cd = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC19_Cd(Fc_gn_percento_H_o_C)
                Return Cd

        End Select


    End Function

    ''' <summary>
    ''' Returns a value for the heat pump that depends on the outside temperature Teta_ext and the
    ''' inside temperature RAFF_Tint. It chooses a family of four tables by pump type and
    ''' interpolates between the two tables that bracket the month's outC ratio.
    ''' </summary>
    Private Function Epix5_POMPA_RAFFRESCAMENTO_Eta1(ByVal Pompa As TERMOLOG.Archivi.clPompaDiCalore, ByVal nMese As Integer, ByVal gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByRef PotenzaNonSufficiente As Boolean) As Double

        On Error Resume Next


        'EP ESTATE - NEW !!!!!!!!!!!!!!!!


        Dim Eta1_out As Double

        Dim Fc_gn_percento_x_estate As Double
        ' This percentage is reused by the interpolation after the branches, so it must match the
        ' value tested by the Select Case statements.
        Fc_gn_percento_x_estate = gen_CALCOLO.outC.Fc_gn(nMese) * 100

        Dim met1_perc, met2_perc, Eta1_met1, Eta1_met2 As Double


        ' The pump-type flags are tested in order and the first true one wins. If none is set, all
        ' interpolation inputs stay 0, which gives 0/0 and falls through to the final check.
        If Pompa.RAFF_bool_ARIA_ARIA Then


            ' Over 100%, the full-load table is returned directly and the ByRef flag is set. The
            ' flag is only ever set to True here, so the caller's starting value decides its state
            ' otherwise.
            If gen_CALCOLO.outC.Fc_gn(nMese) > 1 Then
                PotenzaNonSufficiente = True
                Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC9_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)
            Else

                ' Select Case takes the first matching Case, so a boundary value such as exactly
                ' 50 falls into the 25–50 band with met2 at 50, which returns that band's upper
                ' table unchanged.
                Select Case gen_CALCOLO.outC.Fc_gn(nMese) * 100

                    Case Is < 25

                        ' Below 25% the 25% table is returned as is, with no extrapolation toward
                        ' zero.
                        Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC12_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 25 To 50

                        'Interpolazione lineare
                        met2_perc = 50 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC11_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 25 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC12_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    ' Example: a ratio of 0.6 gives 60, which falls in this band. With a 50% value
                    ' of 3.0 and a 75% value of 3.5, the result is (3.5 − 3.0) × (60 − 50) / 25 +
                    ' 3.0 = 3.2.
                    Case 50 To 75

                        'Interpolazione lineare
                        met2_perc = 75 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC10_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 50 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC11_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 75 To 100

                        'Interpolazione lineare
                        met2_perc = 100 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC9_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 75 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC10_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                End Select

            End If

        ElseIf Pompa.RAFF_bool_ARIA_ACQUA Then


            ' The other pump types follow the same pattern: full load, 75%, 50% and 25% use C1–C4
            ' here, C5–C8 for the third type and C13–C16 for the fourth.
            If gen_CALCOLO.outC.Fc_gn(nMese) > 1 Then
                PotenzaNonSufficiente = True
                Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC1_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)
            Else

                Select Case gen_CALCOLO.outC.Fc_gn(nMese) * 100

                    Case Is < 25

                        Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC4_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 25 To 50

                        'Interpolazione lineare
                        met2_perc = 50 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC3_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 25 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC4_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 50 To 75

                        'Interpolazione lineare
                        met2_perc = 75 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC2_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 50 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC3_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 75 To 100

                        'Interpolazione lineare
                        met2_perc = 100 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC1_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 75 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC2_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                End Select

            End If

        ElseIf Pompa.RAFF_bool_ACQUA_ACQUA Then

            If gen_CALCOLO.outC.Fc_gn(nMese) > 1 Then
                PotenzaNonSufficiente = True
                Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC5_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)
            Else

                Select Case gen_CALCOLO.outC.Fc_gn(nMese) * 100

                    Case Is < 25

                        Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC8_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 25 To 50

                        'Interpolazione lineare
                        met2_perc = 50 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC7_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 25 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC8_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 50 To 75

                        'Interpolazione lineare
                        met2_perc = 75 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC6_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 50 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC7_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 75 To 100

                        'Interpolazione lineare
                        met2_perc = 100 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC5_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 75 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC6_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                End Select

            End If
        ElseIf Pompa.RAFF_bool_ACQUA_ARIA Then

            If gen_CALCOLO.outC.Fc_gn(nMese) > 1 Then
                PotenzaNonSufficiente = True
                Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC13_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

            Else

                Select Case gen_CALCOLO.outC.Fc_gn(nMese) * 100

                    Case Is < 25

                        Return clFunzioni_11300.RAFFRESCAMENTO_ProspettoC16_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 25 To 50

                        'Interpolazione lineare
                        met2_perc = 50 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC15_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 25 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC16_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 50 To 75

                        'Interpolazione lineare
                        met2_perc = 75 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC14_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 50 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC15_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                    Case 75 To 100

                        'Interpolazione lineare
                        met2_perc = 100 'Metodo  2
                        Eta1_met2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC13_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                        met1_perc = 75 'Metodo  1
                        Eta1_met1 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoC14_eta1(gen_CALCOLO.outC.Teta_ext(nMese), Pompa.RAFF_Tint)

                End Select

            End If
        End If

        'Interpolazione lineare

        Eta1_out = ((Eta1_met2 - Eta1_met1) * (Fc_gn_percento_x_estate - met1_perc)) / (met2_perc - met1_perc) + Eta1_met1

        ' Any result that isNumero rejects, including the 0/0 case when no pump type is set, is
        ' returned as 0.
        If Not Programma.isNumero(Eta1_out) Then Eta1_out = 0

        Return Eta1_out

    End Function

    ''' <summary>
    ''' Entry point for the cooling service of one generator in one month. It fills outC through the
    ''' single or priority split and then returns the result of Epix14_POMPA_RAFFRESCAMENTO for the
    ''' same generator.
    ''' </summary>
    Private Function Epix14_POMPA_RAFFRESCAMENTO_MULTIGENERAZIONE_CON_PRIORITA(ByVal CT As Archivi.cl_CentraleTermica, _
                                                                      ByVal Qgn_Out_CT_C As Double, ByVal Qgn_Out_AncoraDaDistribuireTraGeneratori_C As Double, ByRef LASTgen_CALCOLO_UtilizzatoPerIlMese_C As Archivi.clGeneratore_Calcolo_2013, _
                                                                      ByVal nMese As Integer, ByRef gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal gen_DB As Archivi.clGeneratore_DB, ByVal swrScrivi As System.IO.StreamWriter, _
                                                                      ByVal ultimoGeneratore As Boolean) As Double

        On Error Resume Next

        ' A blank line and a header separate this step in the trace file when AbilitaTXT is set.
        If AbilitaTXT Then swrScrivi.WriteLine("")
        If AbilitaTXT Then swrScrivi.WriteLine("[--CALCOLO di Raffrescamento--]")


        ' The single-generator path is chosen from the size of CT.generatori_DB, not from the
        ' ultimoGeneratore flag.
        If CT.generatori_DB.Count = 1 Then

            ' The remaining demand is ByVal in this method, so any reduction made by the called
            ' method stays in this local copy and does not reach the caller.
            Epix5_SINGOLO_GENERATORE_SingoloServizio(CT, Qgn_Out_CT_C, Qgn_Out_AncoraDaDistribuireTraGeneratori_C, gen_CALCOLO, gen_DB, nMese, Archivi.clDati.E_SINGOLO_SERVIZIO.C, swrScrivi)

        Else

            ' A scaling of 1.0 means the generator covers the full remainder whenever its ratio is
            ' below 1. Only LASTgen and gen_CALCOLO flow back to the caller by reference.
            Epix5_MULTIGENERAZIONE_CON_PRIORITA_tra_generatori_SingoloServizio(CT, Qgn_Out_CT_C, Qgn_Out_AncoraDaDistribuireTraGeneratori_C, 1.0, gen_CALCOLO, gen_DB, LASTgen_CALCOLO_UtilizzatoPerIlMese_C, nMese, ultimoGeneratore, Archivi.clDati.E_SINGOLO_SERVIZIO.C, swrScrivi)

        End If

        ' Runs after the split, so outC for nMese already holds this month's share and ratio when
        ' it is called.
        Return Epix14_POMPA_RAFFRESCAMENTO(CT, nMese, gen_CALCOLO, gen_XML, gen_DB, swrScrivi)

    End Function
End Class
