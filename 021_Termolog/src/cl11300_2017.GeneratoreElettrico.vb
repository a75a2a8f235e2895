' Turns each monthly load on a generator or unit into derived energy quantities and, when
' AbilitaTXT is set, writes them as a step-by-step text trace through swrScrivi. The calculations
' run whether or not AbilitaTXT is set; the flag only decides what gets written.
' Epix5_Generazione_GeneratoreElettrico loops over the twelve months, skips months the plant does
' not need, and sends each month and service to the single-service routine. That routine, like the
' Prospetto 31 routine for fossil-fuel generators, fills the month's slot in the output arrays in
' a fixed order and then calls shared helpers for Qaux and Qel. The photovoltaic routine splits
' each month's electric demand into the part covered by production, the uncovered part and any
' surplus, then applies primary-energy factors.
Imports TERMOLOG.Utility
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Moduli.ModuloACS.ModuloACS_2013.cl_ModuloACS_2013.clGExp_Calcolo_2013
Imports TERMOLOG.Computi

Imports TERMOLOG.Moduli.ModuloACS.ModuloACS_2013.cl_ModuloACS_2013
Imports TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.cl_CentraleTermica
Imports TERMOLOG.Archivi.clGeneratore_EnergiaElettrica
Imports TERMOLOG.Archivi.clGeneratore_Calcolo_2013
Imports System.IO

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "WORD/TXT  [Generatore|Emissione|Regolazione|Trasporto]"

#Region "Generazione Spazio riscaldato/raffrescato - Sito o Teleriscaldamento - Componenti solari"

#Region "Generatore Elettrico: Gas fired internal combustion engine heat pump (GE-GEHP)"

#Region "TXT Epix_5 Generatore elettrico: Gas fired internal combustion engine heat pump (GE-GEHP)"

    ''' <summary>
    ''' Fills slot nMese of the output object for one service (outH, outW or outC of gen_CALCOLO).
    ''' The chain is: Fi_gn_avg, Fi_gn, Ql_gn, Qgn_in, Qaux_gn, Etag_gn, then the shared Qaux and
    ''' Qel helpers. Each step reads values written by the steps before it, so the order must stay
    ''' as it is.
    ''' </summary>
    Private Sub Epix5_Generazione_GeneratoreElettrico_SingoloServizio(ByVal CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML, ByVal nMese As Integer, ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByRef swrScrivi As StreamWriter)
        ' With On Error Resume Next, a statement that raises a runtime error is skipped and
        ' execution goes on with the next one. A failed step therefore leaves its slot unchanged,
        ' and later steps use whatever that slot already held.
        On Error Resume Next

        Dim outputPerServizio As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        ' Picks the output object for the requested service. The section header is written only
        ' when the plant serves more than this one service, so single-service traces have no
        ' header.
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                outputPerServizio = gen_CALCOLO.outH
                If Not CT.Serve_SoloH Then
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("== H ==")
                    End If
                End If
            Case E_SINGOLO_SERVIZIO.W
                outputPerServizio = gen_CALCOLO.outW
                If Not CT.Serve_SoloW Then
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("== W ==")
                    End If
                End If
            Case E_SINGOLO_SERVIZIO.C
                outputPerServizio = gen_CALCOLO.outC
                If Not CT.Serve_SoloC Then
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("== C ==")
                    End If
                End If
        End Select

        ' Months with no output demand (Qgn_out zero or negative) are left untouched and produce
        ' no trace lines.
        If outputPerServizio.Qgn_out(nMese) > 0 Then

            If AbilitaTXT Then
                swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
            End If

            'Calcolo Spazio Riscaldato:
            outputPerServizio.Fi_gn_avg(nMese) = outputPerServizio.Qgn_out(nMese) / outputPerServizio.Durata(nMese)
            If AbilitaTXT Then
                swrScrivi.WriteLine("Fi gn avg: " & outputPerServizio.Fi_gn_avg(nMese))
            End If

            ' Fi_gn_avg is the month's Qgn_out spread over Durata. For example, 900 over 720 gives
            ' 1.25. For H it is then divided by the plant's FCclima_H, so an FCclima_H of 0.5
            ' gives a Fi_gn of 2.5. W and C skip this step and take PnMin directly.
            Select Case singoloServizio
                Case E_SINGOLO_SERVIZIO.H
                    outputPerServizio.Fi_gn(nMese) = outputPerServizio.Fi_gn_avg(nMese) / CT.outH.FCclima_H
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("FCclima centrale: " & CT.outH.FCclima_H)
                    End If
                Case E_SINGOLO_SERVIZIO.W
                    ' For W and C, Fi_gn does not depend on the month's load: it is always the
                    ' output object's PnMin.
                    outputPerServizio.Fi_gn(nMese) = outputPerServizio.PnMin
                Case E_SINGOLO_SERVIZIO.C
                    outputPerServizio.Fi_gn(nMese) = outputPerServizio.PnMin
            End Select
            If AbilitaTXT Then
                swrScrivi.WriteLine("Fi gn: " & outputPerServizio.Fi_gn(nMese))
            End If

            'Calcolo energia in ingresso al generatore per coprire il fabbisogno del servizio al netto delle perdite
            Dim EtaGn As Double = DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_EnergiaElettrica).EtaGn
            If AbilitaTXT Then
                swrScrivi.WriteLine("Etagn: " & EtaGn)
            End If

            ' Losses follow from the efficiency read from the electric generator's input data.
            ' With Qgn_out = 900 and EtaGn = 0.9, Ql_gn = 900 × 0.1 / 0.9 = 100. Qgn_in is then
            ' 1000, and Etag_gn = 900 / 1000 = 0.9 gives back EtaGn.
            outputPerServizio.Ql_gn(nMese) = outputPerServizio.Qgn_out(nMese) * ((1 - EtaGn) / EtaGn)
            If AbilitaTXT Then
                swrScrivi.WriteLine("Ql gn:" & outputPerServizio.Ql_gn(nMese))
            End If

            ' Input energy is the output plus the losses just computed, so Ql_gn must be set
            ' before this line.
            outputPerServizio.Qgn_in(nMese) = outputPerServizio.Qgn_out(nMese) + outputPerServizio.Ql_gn(nMese)
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qgn in:" & outputPerServizio.Qgn_in(nMese))
            End If

            ' Auxiliary energy uses the sum of the two input powers, scaled by the month's Fc_gn
            ' and Durata and divided by 1000. For example, (50 + 10) × 0.5 × 720 / 1000 = 21.6.
            ' Fc_gn is only read here and must already be filled for this month.
            outputPerServizio.Qaux_gn(nMese) = ((DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_EnergiaElettrica).WauxPn + DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_EnergiaElettrica).WgnPo) * outputPerServizio.Fc_gn(nMese) * outputPerServizio.Durata(nMese)) / 1000
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qaux gn:" & outputPerServizio.Qaux_gn(nMese))
            End If


            'Calcolo efficienza del generatore per il servizio
            outputPerServizio.Etag_gn(nMese) = outputPerServizio.Qgn_out(nMese) / outputPerServizio.Qgn_in(nMese)

            ' Etag_gn is taken here, before the Qaux and Qel helpers run. It therefore reflects
            ' Qgn_in as set above, not any value those helpers may write later.
            If AbilitaTXT Then
                swrScrivi.WriteLine("Etag gn: " & outputPerServizio.Etag_gn(nMese))
            End If

            'Qaux_GS e Qaux_GU per il mese, divisi per servizio, a partire da ciò che ho calcolato sopra così com'è:
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, outputPerServizio, gen_XML)
            ' The helper called just above fills Qaux_GS, Qaux_GU and Qaux on the output object
            ' from the values computed so far. These three writes only report its results, so they
            ' must come after the call.
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qaux GS: " & outputPerServizio.Qaux_GS(nMese))
            End If
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qaux GU: " & outputPerServizio.Qaux_GU(nMese))
            End If
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qaux: " & outputPerServizio.Qaux(nMese))
            End If

            ' This helper both returns trace text and works on the same output object for the
            ' month. It is called even when AbilitaTXT is off, so its effects on the results do
            ' not depend on tracing.
            Dim sEpix_5_Genref_TXT_DatiProgetto As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, outputPerServizio, gen_XML)

            ' Computes Qel for the month on the output object and returns text describing the
            ' calculation. The Qel value written below comes from this call.
            Dim sEpix_5_GENCALCOLO_Qel As String = Epix5_genCALCOLO_Qel(nMese, outputPerServizio, gen_XML)

            If AbilitaTXT Then
                swrScrivi.WriteLine(sEpix_5_Genref_TXT_DatiProgetto)
                swrScrivi.WriteLine(sEpix_5_GENCALCOLO_Qel)
            End If
            If AbilitaTXT Then
                swrScrivi.WriteLine("Qel: " & outputPerServizio.Qel(nMese))
            End If

            If AbilitaTXT Then
                swrScrivi.WriteLine("")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Drives the monthly electric-generator calculation across the year for the plant CT. It first
    ''' writes the two auxiliary power inputs, then handles months 0 to 11, with 0 mapping to the
    ''' first month in MonthName.
    ''' </summary>
    Private Sub Epix5_Generazione_GeneratoreElettrico(ByVal CT As cl_CentraleTermica, ByRef swrScrivi As StreamWriter, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML)
        On Error Resume Next
        If AbilitaTXT Then
            swrScrivi.WriteLine("Waux pn (valore input): " & DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_EnergiaElettrica).WauxPn)
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Wgn po (valore input): " & DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_EnergiaElettrica).WgnPo)
        End If

        For nMese As Integer = 0 To 11

            ' A month is skipped only when the plant serves a single service and that month is not
            ' marked as needed in the project. In every other case the flag stays False. When both
            ' Serve_SoloH and Serve_SoloC are set, the second test overwrites the first, so the
            ' cooled-month check decides.
            Dim SkipCalcoli_Uscita_Servizio_NonRichiestoInQuestoMese As Boolean = False
            If CT.Serve_SoloH Then
                SkipCalcoli_Uscita_Servizio_NonRichiestoInQuestoMese = Not progettoCorrente.MeseRiscaldato(nMese)
            End If
            If CT.Serve_SoloC Then
                SkipCalcoli_Uscita_Servizio_NonRichiestoInQuestoMese = Not progettoCorrente.MeseRaffrescato(nMese)
            End If

            If Not SkipCalcoli_Uscita_Servizio_NonRichiestoInQuestoMese Then

                ' Services H, W and C each map to one call. The combined HW case may run H, W or
                ' both for the same month. Other service values fall through with no work.
                Select Case CT.Servizio
                    Case E_SERVIZIO_Centrale_Termica.H
                        Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.H, swrScrivi)
                    Case E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.W, swrScrivi)
                    Case E_SERVIZIO_Centrale_Termica.C
                        Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.C, swrScrivi)
                    Case E_SERVIZIO_Centrale_Termica.HW

                        ' Without W priority, a generator that serves HW runs only the H
                        ' calculation. Otherwise H and W run separately, each according to the
                        ' generator's own Serve_H and Serve_W flags. In that case H always runs
                        ' before W for a given month.
                        If Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW AndAlso gen_XML.Servizio = E_SERVIZIO_Centrale_Termica.HW Then
                            Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            If gen_XML.Serve_H Then
                                Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.H, swrScrivi)
                            End If
                            If gen_XML.Serve_W Then
                                Epix5_Generazione_GeneratoreElettrico_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, E_SINGOLO_SERVIZIO.W, swrScrivi)
                            End If
                        End If

                End Select

            End If
        Next
    End Sub

#End Region
#End Region


#Region "Combustibile Fossile"

#Region "TXT Epix_5 Generatore Combustibile Fossile"
#Region "Prospetto 31"
    ''' <summary>
    ''' Prospetto 31 path for fossil-fuel generators. It works only on outW, the W output object,
    ''' and uses the generator's fixed Prospetto 31 efficiency and auxiliary powers instead of
    ''' climate or load-based values. The numbered comment below lists the order of steps.
    ''' </summary>
    Private Sub Epix5_Generazione_CombustibileFossile_Prospetto31(ByVal CT As cl_CentraleTermica, ByRef swrScrivi As StreamWriter, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML)
        On Error Resume Next
        If AbilitaTXT Then
            swrScrivi.WriteLine("-PROSPETTO 31-")
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If

        'devo considerare solo solo servizio ACS
        'eseguire i calcoli prospetto 31

        '1)fi gn avg
        '2)Fi gn
        '3)EtaGnACS_31
        '4)Ql gn
        '5)Qgn in
        '6)Waux + Wgn
        '7)fcgn gia letto e calcolato
        '9)Qaux_GS e Qaux_GU
        '10)Qaux_GU
        '11)Qaux

        For nMese As Integer = 0 To 11
            ' As in the electric routine, months whose W output demand is not positive produce no
            ' values and no trace.
            If gen_CALCOLO.outW.Qgn_out(nMese) > 0 Then
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
                End If

                '1)fi gn avg
                gen_CALCOLO.outW.Fi_gn_avg(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) / gen_CALCOLO.outW.Durata(nMese)
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Fi gn avg w: " & gen_CALCOLO.outW.Fi_gn_avg(nMese))
                End If

                ' Fi_gn is always PnMin here, just as for W in the electric routine.
                gen_CALCOLO.outW.Fi_gn(nMese) = gen_CALCOLO.outW.PnMin
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Fi gn w = PnMin: " & gen_CALCOLO.outW.Fi_gn(nMese))
                End If

                ' The efficiency is written with three decimals through the "#,##0.000" format.
                ' The calculations below use the full Double value, not the rounded text.
                Dim EtaGnACS_31 As Double = DirectCast(gen_XML, TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile).etaGnACS_31 'Prospetto 31
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Etagn w: " & Strings.Format(EtaGnACS_31, "#,##0.000"))
                End If

                ' Loss formula as in the electric routine. For example, Qgn_out = 850 with
                ' etaGnACS_31 = 0.85 gives Ql_gn = 850 × 0.15 / 0.85 = 150 and Qgn_in = 1000.
                gen_CALCOLO.outW.Ql_gn(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) * ((1 - EtaGnACS_31) / EtaGnACS_31)
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Ql gn w:" & gen_CALCOLO.outW.Ql_gn(nMese))
                End If

                gen_CALCOLO.outW.Qgn_in(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) + gen_CALCOLO.outW.Ql_gn(nMese)
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qgn in w:" & gen_CALCOLO.outW.Qgn_in(nMese))
                End If

                ' The auxiliary and generator powers come from the Prospetto 31 fields of the
                ' fossil-fuel generator, not from the fields used by the electric routine.
                Dim Waux_pn As Double = DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Waux_PnACS_31
                Dim Wgn_po As Double = DirectCast(gen_XML, clGeneratore_Gas_CombustibileFossile).Wgn_PoACS_31
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Waux pn (valore input se necessario riproporzionato): " & Waux_pn)
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Wgn po (valore input se necessario riproporzionato): " & Wgn_po)
                End If
                ' Same shape as the electric routine: (Waux_pn + Wgn_po) × Fc_gn × Durata / 1000.
                ' For example, (40 + 20) × 0.25 × 720 / 1000 = 10.8.
                gen_CALCOLO.outW.Qaux_gn(nMese) = (Waux_pn + Wgn_po) * gen_CALCOLO.outW.Fc_gn(nMese) * gen_CALCOLO.outW.Durata(nMese) / 1000
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qaux gn w:" & gen_CALCOLO.outW.Qaux_gn(nMese))
                End If

                ' Must run after Qaux_gn is set, because the helper splits the auxiliary energy
                ' into the GS and GU parts and their total on outW.
                Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_CALCOLO.outW, gen_XML) 'mi aggiorna Qaux_GS e Qaux_GU de outW
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qaux GS: " & gen_CALCOLO.outW.Qaux_GS(nMese))
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qaux GU: " & gen_CALCOLO.outW.Qaux_GU(nMese))
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qaux: " & gen_CALCOLO.outW.Qaux(nMese))
                End If

                ' Both helpers run whether or not AbilitaTXT is set. Only the writing of their
                ' returned text depends on the flag.
                Dim sEpix_5_Genref_TXT_DatiProgetto As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_CALCOLO.outW, gen_XML)

                Dim sEpix_5_GENCALCOLO_Qel As String = Epix5_genCALCOLO_Qel(nMese, gen_CALCOLO.outW, gen_XML)

                'aggiorno Qel rendimenti ecc gen
                If AbilitaTXT Then
                    swrScrivi.WriteLine(sEpix_5_Genref_TXT_DatiProgetto)
                    swrScrivi.WriteLine(sEpix_5_GENCALCOLO_Qel)
                End If


                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qel: " & gen_CALCOLO.outW.Qel(nMese))
                End If

                ' Here Etag_gn is computed after the Qaux and Qel helpers, so it uses Qgn_in as it
                ' stands once they return. The electric routine computes it before them.
                gen_CALCOLO.outW.Etag_gn(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) / gen_CALCOLO.outW.Qgn_in(nMese)
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Etag w gn: " & gen_CALCOLO.outW.Etag_gn(nMese))
                End If

                If AbilitaTXT Then
                    swrScrivi.WriteLine("")
                End If

            End If
        Next

    End Sub

#End Region

#End Region
#End Region

#End Region

#Region "Produzione Componenti Solari: Solare Fotovoltaico"
#Region "TXT Epix_5 Componenti Solari: Solare Fotovoltaico"

    ''' <summary>
    ''' Handles one month and one service of a unit's photovoltaic balance. Qel_AlLordo_Phv is the
    ''' electric demand and Qel_Phv_out is the production available to cover it. The method derives
    ''' the covered, uncovered and surplus parts, then turns the surplus and the covered part into
    ''' primary energy with the project's factors.
    ''' </summary>
    Private Sub Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(ByVal UI As UnitàImmobiliare, ByVal nMese As Integer, ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal swrScrivi As StreamWriter)
        On Error Resume Next

        Dim outputPerServizio As clUI_OUTPUT_Phv_PerServizio = Nothing

        ' Maps each of the six service codes to its output object on the unit. A code outside
        ' these six leaves outputPerServizio as Nothing, and On Error Resume Next then skips each
        ' statement that would use it.
        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                outputPerServizio = UI.outPhv_H_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== H ==")
                End If
            Case E_SINGOLO_SERVIZIO.W
                outputPerServizio = UI.outPhv_W_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== W ==")
                End If
            Case E_SINGOLO_SERVIZIO.C
                outputPerServizio = UI.outPhv_C_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== C ==")
                End If
            Case E_SINGOLO_SERVIZIO.L
                outputPerServizio = UI.outPhv_L_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== L ==")
                End If
            Case E_SINGOLO_SERVIZIO.V
                outputPerServizio = UI.outPhv_V_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== V ==")
                End If
            Case E_SINGOLO_SERVIZIO.T
                outputPerServizio = UI.outPhv_T_2013
                If AbilitaTXT Then
                    swrScrivi.WriteLine("== T ==")
                End If
        End Select

        If AbilitaTXT Then
            swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_AlLordo_Phv: " & outputPerServizio.Qel_AlLordo_Phv(nMese))
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_Phv_out: " & outputPerServizio.Qel_Phv_out(nMese))
        End If

        'il fotovoltaico si distingue in: pv al lordo perdite e pv al netto perdite che è quello destinato all'autoconsumo
        If outputPerServizio.Qel_AlLordo_Phv(nMese) > 0 Then

            ' With positive demand, the uncovered part is demand minus production. For example,
            ' demand 300 and production 200 give 100, while demand 200 and production 300 give
            ' -100, a surplus.
            outputPerServizio.Qel_ScopertoDaPhv(nMese) = outputPerServizio.Qel_AlLordo_Phv(nMese) - outputPerServizio.Qel_Phv_out(nMese)
            ' Production falls short, so all of it counts as covered (200 in the first example).
            ' The surplus slot is not assigned in this branch.
            If outputPerServizio.Qel_ScopertoDaPhv(nMese) > 0 Then 'Non copre quanto richiesto

                outputPerServizio.Qel_CopertoDaPhv(nMese) = outputPerServizio.Qel_Phv_out(nMese) 'Copre tutta la produzione
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Il fotovoltaico non copre tutto l'elettrico.")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Qel rimane scoperto di " & outputPerServizio.Qel_ScopertoDaPhv(nMese) & ".")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Il fotovoltaico copre: " & outputPerServizio.Qel_CopertoDaPhv(nMese) & ".")
                End If

            Else
                ' Production meets or exceeds demand, so the negative shortfall becomes the
                ' surplus (100) and the whole demand counts as covered (200).
                outputPerServizio.Qel_EccedenzaDaPhv(nMese) = Math.Abs(outputPerServizio.Qel_ScopertoDaPhv(nMese))
                outputPerServizio.Qel_CopertoDaPhv(nMese) = outputPerServizio.Qel_AlLordo_Phv(nMese)
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Il fotovoltaico copre tutto l'elettrico.")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Il fotovoltaico copre: " & outputPerServizio.Qel_CopertoDaPhv(nMese) & ".")
                End If
                If AbilitaTXT Then
                    swrScrivi.WriteLine("Ho un'eccedenza di: " & outputPerServizio.Qel_EccedenzaDaPhv(nMese) & ".")
                End If
            End If
        Else 'se la richiesta elettrica è nulla (altrimenti si avrebbe una div 0), allora Q(,)_EccedenzaDaPhv(nMese) può entrare anche negli altri mesi
            ' With zero or negative demand, all production becomes surplus. The covered and
            ' uncovered slots are not assigned in this branch and keep whatever they already held.
            outputPerServizio.Qel_EccedenzaDaPhv(nMese) = outputPerServizio.Qel_Phv_out(nMese)
            If AbilitaTXT Then
                swrScrivi.WriteLine("La richiesta elettrica è nulla.")
            End If
            If AbilitaTXT Then
                swrScrivi.WriteLine("Ho un'eccedenza di: " & outputPerServizio.Qel_EccedenzaDaPhv(nMese))
            End If
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If
        ' Net demand is what production leaves uncovered. In the shortfall example it is 300 − 200
        ' = 100. When production meets demand it is 200 − 200 = 0.
        outputPerServizio.Qel_AlNetto_Phv(nMese) = outputPerServizio.Qel_AlLordo_Phv(nMese) - outputPerServizio.Qel_CopertoDaPhv(nMese)
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_AlNetto_Phv: " & outputPerServizio.Qel_AlNetto_Phv(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If

        '30 OUTPUT Primari
        If AbilitaTXT Then
            swrScrivi.WriteLine("-Calcolo relativi primari-")
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_EccedenzaDaPhv: " & outputPerServizio.Qel_EccedenzaDaPhv(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("fpnren_El_Phv_Exp: " & progettoCorrente.fpnren_El_Phv_Exp)
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("fpren_El_Phv_Exp: " & progettoCorrente.fpren_El_Phv_Exp)
        End If
        ' The surplus is converted with the export factors for non-renewable and renewable primary
        ' energy, from the project's factors. For example, a surplus of 100 with a factor of 2
        ' gives 200.
        outputPerServizio.Qel_EccedenzaDaPhv_Primario_nren(nMese) = outputPerServizio.Qel_EccedenzaDaPhv(nMese) * progettoCorrente.fpnren_El_Phv_Exp
        outputPerServizio.Qel_EccedenzaDaPhv_Primario_ren(nMese) = outputPerServizio.Qel_EccedenzaDaPhv(nMese) * progettoCorrente.fpren_El_Phv_Exp
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_nren: " & outputPerServizio.Qel_EccedenzaDaPhv_Primario_nren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_EccedenzaDaPhv_Primario_ren: " & outputPerServizio.Qel_EccedenzaDaPhv_Primario_ren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If
        ' The uncovered part is clamped to zero only after the surplus has used its negative value
        ' through Abs. Moving this clamp earlier would make every surplus zero.
        If outputPerServizio.Qel_ScopertoDaPhv(nMese) < 0 Then
            outputPerServizio.Qel_ScopertoDaPhv(nMese) = 0
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv: " & outputPerServizio.Qel_CopertoDaPhv(nMese))
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)
        End If
        ' The same covered energy is converted twice with two separate factor pairs, EnEl_Off here
        ' and Sol_On below. The results are stored in separate OSEl and OSSol fields, so neither
        ' overwrites the other.
        outputPerServizio.Qel_CopertoDaPhv_OSEl_Primario_nren(nMese) = outputPerServizio.Qel_CopertoDaPhv(nMese) * progettoCorrente.fpnren_EnEl_Off
        outputPerServizio.Qel_CopertoDaPhv_OSEl_Primario_ren(nMese) = outputPerServizio.Qel_CopertoDaPhv(nMese) * progettoCorrente.fpren_EnEl_Off

        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_nren: " & outputPerServizio.Qel_CopertoDaPhv_OSEl_Primario_nren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv_OSEl_Primario_ren: " & outputPerServizio.Qel_CopertoDaPhv_OSEl_Primario_ren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv: " & outputPerServizio.Qel_CopertoDaPhv(nMese))
        End If

        If AbilitaTXT Then
            swrScrivi.WriteLine("fpnren_Sol_On: " & progettoCorrente.fpnren_Sol_On)
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("fpren_Sol_On: " & progettoCorrente.fpren_Sol_On)
        End If
        ' Second conversion of the covered part, using the Sol_On factors. With 200 covered and a
        ' factor of 1, both the covered amount and its primary value are 200.
        outputPerServizio.Qel_CopertoDaPhv_OSSol_Primario_nren(nMese) = outputPerServizio.Qel_CopertoDaPhv(nMese) * progettoCorrente.fpnren_Sol_On
        outputPerServizio.Qel_CopertoDaPhv_OSSol_Primario_ren(nMese) = outputPerServizio.Qel_CopertoDaPhv(nMese) * progettoCorrente.fpren_Sol_On

        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_nren: " & outputPerServizio.Qel_CopertoDaPhv_OSSol_Primario_nren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("Qel_CopertoDaPhv_OSSol_Primario_ren: " & outputPerServizio.Qel_CopertoDaPhv_OSSol_Primario_ren(nMese))
        End If
        If AbilitaTXT Then
            swrScrivi.WriteLine("")
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
