' Splits each thermal plant's monthly generated heat among its generators when none has priority,
' giving each a share in proportion to its maximum nominal power, then runs the heat-pump routines
' on the generator's share. It also rebuilds the cogeneration electricity totals, scales a plant's
' cogenerated electricity onto each property unit by that unit's part of the plant's electrical
' input, and sums the units' delivered energy per fuel into the building totals. The distribution
' sub calls SingoloServizio once per generator and service before Epix5_POMPA_PassaggioDati and
' the Epix14 pump routines, so those routines find the share already written. Logging goes through
' the shared swrScrivi writer when AbilitaTXT is on; the distribution sub opens and closes that
' file itself. On Error Resume Next in each routine means a failing statement is skipped and
' execution carries on with the next one.
Imports System.Windows.Forms
Imports Termolog.Archivi.clDati
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Computi

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Adds up the nominal power of every generator in the plant's generatori_DB, reading each
    ''' value from the matching XML generator rather than from the DB record.
    ''' </summary>
    Private Function Epix5_CentraleTermica_SommaPNMax(ByVal CT As Archivi.cl_CentraleTermica, Optional ByVal CasoHW_ProduzioneIstantaneaW_DammiPnACS As Boolean = False) As Double 'RITORNA LA SOMMA PN DEI GENERATORI DELLA CENTRALE
        On Error Resume Next
        Dim PnIesimo As Double
        With CT

            'con abilitazione della produzione istantanea anche per il riscaldamento, devo prendere Pn12 come Pn dei dimensionamenti a potenza

            For Each gen_DB_In_CalcoloRiscIndiretto In .generatori_DB
                With gen_DB_In_CalcoloRiscIndiretto
                    ' The DB record and the XML generator are paired through GUID_XML; the Pn
                    ' value comes from the XML side.
                    Dim gen_XML_IN_CalcoloRiscIndiretto As Archivi.clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(.GUID_XML)
                    ' Only Pn's second argument changes with the flag (True asks for the
                    ' DHW-oriented value); the first argument is False in both calls.
                    If CasoHW_ProduzioneIstantaneaW_DammiPnACS Then
                        PnIesimo = gen_XML_IN_CalcoloRiscIndiretto.Pn(False, True)
                    Else
                        PnIesimo = gen_XML_IN_CalcoloRiscIndiretto.Pn(False, False)
                    End If
                    ' The result accumulates through the function name, which starts at 0, so a
                    ' plant with no generators returns 0.
                    Epix5_CentraleTermica_SommaPNMax = Epix5_CentraleTermica_SommaPNMax + PnIesimo
                End With
            Next
        End With
    End Function

    ''' <summary>
    ''' Gives one generator its share of the plant's monthly output for one service (H, W or C),
    ''' writing average power, load factor, energy and percentage into that generator's per-service
    ''' output for month nMese. The share rests on CT.outX.sommaPnMAX, which must already hold the
    ''' plant total for the same service.
    ''' </summary>
    Private Sub Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(ByVal CT As Archivi.cl_CentraleTermica, ByVal Qgn_out_CT As Double, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal nMese As Integer, ByVal singoloServizio As E_SINGOLO_SERVIZIO, ByVal swrScrivi As System.IO.StreamWriter)
        On Error Resume Next

        Dim genOut_Calcolo_Mensile As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing


        Dim SommaPnMAX_Servizio As Double
        ' Picks the generator's output block and the plant's summed maximum power for the
        ' requested service; any other service value leaves both unset.
        Select Case singoloServizio
            Case (clDati.E_SINGOLO_SERVIZIO.H)
                genOut_Calcolo_Mensile = gen_CALCOLO.outH
                SommaPnMAX_Servizio = CT.outH.sommaPnMAX
                ' The service heading is logged only when the plant serves more than that one
                ' service, because otherwise the log has nothing to tell apart.
                If Not (CT.Serve_SoloH) Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
                End If
            Case (clDati.E_SINGOLO_SERVIZIO.W)
                genOut_Calcolo_Mensile = gen_CALCOLO.outW
                SommaPnMAX_Servizio = CT.outW.sommaPnMAX

                If Not (CT.Serve_SoloW) Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
                End If
            Case (clDati.E_SINGOLO_SERVIZIO.C)
                genOut_Calcolo_Mensile = gen_CALCOLO.outC
                SommaPnMAX_Servizio = CT.outC.sommaPnMAX
                If Not (CT.Serve_SoloC) Then
                    If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
                End If
        End Select

        ' Average power over the month: the energy to distribute divided by the month's Durata for
        ' this generator.
        genOut_Calcolo_Mensile.Fi_gn_out(nMese) = Qgn_out_CT / genOut_Calcolo_Mensile.Durata(nMese)
        ' Load factor is measured against the plant's total maximum power, not the generator's
        ' own, so every generator in the plant gets the same Fc_gn in a given month.
        genOut_Calcolo_Mensile.Fc_gn(nMese) = genOut_Calcolo_Mensile.Fi_gn_out(nMese) / SommaPnMAX_Servizio
        ' Energy share proportional to the generator's PnMax. Example: Qgn_out_CT = 1000,
        ' SommaPnMAX = 50, PnMax = 20 gives 1000 / 50 * 20 = 400. With Double arithmetic a zero
        ' SommaPnMAX yields Infinity or NaN rather than raising an error.
        genOut_Calcolo_Mensile.Qgn_out(nMese) = Qgn_out_CT / SommaPnMAX_Servizio * genOut_Calcolo_Mensile.PnMax
        ' Fraction of the plant total taken by this generator; in the example above 400 / 1000 =
        ' 0.4, and the fractions of all generators sum to 1 when their PnMax values add up to
        ' SommaPnMAX.
        genOut_Calcolo_Mensile.Percentuale_Qgn_out(nMese) = genOut_Calcolo_Mensile.Qgn_out(nMese) / Qgn_out_CT

        If AbilitaTXT Then swrScrivi.WriteLine("Somma Pn MAX: " & SommaPnMAX_Servizio)
        If AbilitaTXT Then swrScrivi.WriteLine("Pn MAX generatore: " & genOut_Calcolo_Mensile.PnMax)

        If AbilitaTXT Then swrScrivi.WriteLine("Fi_gn_out: " & genOut_Calcolo_Mensile.Fi_gn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn: " & genOut_Calcolo_Mensile.Fc_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out: " & genOut_Calcolo_Mensile.Qgn_out(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_out_CT & " - Percentuale_Qgn_out: " & genOut_Calcolo_Mensile.Percentuale_Qgn_out(nMese))

    End Sub

    ''' <summary>
    ''' Runs the no-priority distribution for one plant over the twelve months: every generator gets
    ''' its proportional share, then heat pumps are recalculated on that share. It updates the
    ''' progress bar and status label once at the end.
    ''' </summary>
    Private Sub Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori(ByVal CT As Archivi.cl_CentraleTermica)
        'CALCOLO DEL QGN IN/OUT PER LA PRESENZA DI PIU GENERATORI NON HOR
        '-----------------------------------------------------------------------------------
        On Error Resume Next

        Dim NOMEtxt As String
        If AbilitaTXT Then
            ' swrScrivi is a class-level writer, so the file opened here is the same one the
            ' helper subs write to; False overwrites any earlier log for this plant.
            NOMEtxt = CreaNomeTxt_2013("MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_" & CT.Nome, False)
            swrScrivi = New System.IO.StreamWriter(NOMEtxt & ".txt", False) 'Crea il file o lo sovrascrive
        End If
        If AbilitaTXT Then swrScrivi.WriteLine("Centrale termica: " & CT.Nome & " - Servizio: " & CT.Servizio_Stringa)

        Dim nMese As Integer
        For nMese = 0 To 11
            ' A month is skipped when the plant serves only heating and the month is not heated,
            ' or serves only cooling and the month is not cooled; plants with mixed service use no
            ' such calendar filter.
            Dim MeseEscluso As Boolean = False
            If CT.Serve_SoloH Then MeseEscluso = Not (progettoCorrente.MeseRiscaldato(nMese))
            If CT.Serve_SoloC Then MeseEscluso = Not (progettoCorrente.MeseRaffrescato(nMese))


            ' A heating-only plant in a building flagged as having no heating system, or a
            ' DHW-only plant with no DHW system, is skipped for every month.
            If CT.Serve_SoloH And progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then MeseEscluso = True
            If CT.Serve_SoloW And progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then MeseEscluso = True

            ' Months with no total output are skipped as well, so a zero or negative out_Qgn_out
            ' never reaches the divisions in SingoloServizio.
            If (Not (MeseEscluso)) And CT.out_Qgn_out(nMese) > 0 Then


                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1, False))

                If CT.Serve_H Then If AbilitaTXT Then swrScrivi.WriteLine("QgnOut H da distribuire in questo mese: " & CT.outH.Qgn_out(nMese))
                If CT.Serve_W Then If AbilitaTXT Then swrScrivi.WriteLine("QgnOut W da distribuire in questo mese: " & CT.outW.Qgn_out(nMese))
                If CT.Serve_C Then If AbilitaTXT Then swrScrivi.WriteLine("QgnOut C da distribuire in questo mese: " & CT.outC.Qgn_out(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("QgnOut TOTALE da distribuire in questo mese: " & CT.out_Qgn_out(nMese))
                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' Each generator is handled through three linked records: the DB entry, its XML
                ' definition found by GUID_XML, and its calculation record found by the DB ID.
                For Each gen_IN_CALCOLO In CT.generatori_DB 'FOR.EACH GENERATORI
                    With gen_IN_CALCOLO
                        If AbilitaTXT Then swrScrivi.WriteLine("Nome generatore: " & .NomeGeneratore & " - Categoria: " & Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(.Categoria, CT.Servizio))


                        Dim gen_XML_IN_CALCOLO As clGeneratoreBase_XML = CT.generatori_XML.FindByGUID_XML(.GUID_XML)

                        'PRENDO IL GENERATORE PER IL CALCOLO (CHE CONTIENE ANCHE I DATI MESE PER MESE DA SCRIVERE)
                        Dim genCALC_In_CalcoloRiscIndiretto As clGeneratore_Calcolo_2013 = CT.generatori_CALCOLO.FindBy_ID_DB(gen_IN_CALCOLO.ID)

                        ' And binds tighter than Or, so this reads Serve_SoloH Or (HW And Not
                        ' priority). In both cases the whole plant total is put on the H service,
                        ' which is how a non-priority HW plant ends up with all its output under
                        ' H.
                        If CT.Serve_SoloH Or CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                            Call Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(CT, CT.out_Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto, nMese, E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            ' A DHW-only plant likewise gets its whole total under W.
                            If CT.Serve_SoloW Then
                                Call Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(CT, CT.out_Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto, nMese, E_SINGOLO_SERVIZIO.W, swrScrivi)
                            Else
                                ' With the instantaneous-DHW priority case, H and W are
                                ' distributed separately from their own service totals, and only
                                ' for the services this generator is set to serve.
                                If CT.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                                    If gen_XML_IN_CALCOLO.Serve_H Then
                                        Call Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(CT, CT.outH.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto, nMese, E_SINGOLO_SERVIZIO.H, swrScrivi)

                                    End If
                                    If gen_XML_IN_CALCOLO.Serve_W Then
                                        Call Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(CT, CT.outW.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto, nMese, E_SINGOLO_SERVIZIO.W, swrScrivi)
                                    End If
                                Else
                                    ' A cooling-only plant distributes the C total; a plant that
                                    ' matches none of the branches above gets no distribution for
                                    ' this generator.
                                    If CT.Serve_SoloC Then
                                        Call Epix5_MULTIGENERAZIONE_SENZA_PRIORITA_tra_generatori_SingoloServizio(CT, CT.outC.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto, nMese, E_SINGOLO_SERVIZIO.C, swrScrivi)
                                    End If
                                End If

                            End If
                        End If


                        ' Only vapour-compression heat pumps get a further calculation; other
                        ' categories keep just the proportional share set above.
                        Select Case gen_XML_IN_CALCOLO.categoria
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                ' Cooling-only plants send the heat pump to the cooling routine
                                ' with the share already written into the generator's calculation
                                ' record.
                                If CT.Serve_SoloC Then 'HVR

                                    Select Case gen_XML_IN_CALCOLO.categoria
                                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                            Call Epix14_POMPA_RAFFRESCAMENTO(CT, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, gen_IN_CALCOLO, swrScrivi)
                                        Case Else
                                            'niente o solo generatore classico
                                    End Select


                                Else 'HR - HW*

                                    Dim CasoACS_TrasferisciFabbisognoSuRISC As Boolean = False
                                    Dim CasoRISC_RaccoltoApartire_ACS As Boolean = False
                                    Dim CasoRISC_usco_H_resto_W As Boolean = False

                                    ' The cast assumes every generator in this category is a
                                    ' clPompaDiCalore; pumps flagged
                                    ' LOMBARDIA_boolPompaSemplificata get no further calculation
                                    ' here.
                                    If CType(gen_XML_IN_CALCOLO, Archivi.clPompaDiCalore).LOMBARDIA_boolPompaSemplificata Then

                                    Else

                                        'Passo come fabbisogni termici la parte parte di fabbisogni che dovra' gestire in questa porzione di calcolo (l'output deve essere inserito nell'ultimo passaggio)
                                        Call Epix5_POMPA_PassaggioDati(CT, nMese, gen_XML_IN_CALCOLO, swrScrivi)

                                        ' These, and the three Caso flags above, are declared
                                        ' inside the generator loop, so each generator starts with
                                        ' fresh values; in the HW branches the same variables are
                                        ' handed to both the DHW and the heating call.
                                        Dim RisCalcPompa_ACS As Archivi.RisCalcoloPompa = Nothing
                                        Dim Hinstallazione_Coeff_Tendenza_pompaacs As Dictionary(Of Integer, Double) = Nothing

                                        ' The pump routines receive both the plant's service total
                                        ' and this generator's share of it, the share divided by
                                        ' 3.6 while the plant total is passed as is.
                                        Select Case CT.Servizio
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                                                Call Epix14_POMPA_RISCALDAMENTO(CT, CT.outH.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outH.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoRISC_usco_H_resto_W, CasoRISC_RaccoltoApartire_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                                                Call Epix14_POMPA_ACS(CT, CT.outW.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outW.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoACS_TrasferisciFabbisognoSuRISC, RisCalcPompa_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                                                ' With priority, the DHW call runs before the
                                                ' heating call, and each runs only for a service the
                                                ' generator is set to serve; results stay split
                                                ' between outH and outW.
                                                If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                                                    'ma se lo stesso genereratore fosse una vaporiera!!!!
                                                    If gen_XML_IN_CALCOLO.Serve_W Then
                                                        Call Epix14_POMPA_ACS(CT, CT.outW.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outW.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoACS_TrasferisciFabbisognoSuRISC, RisCalcPompa_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                                    End If
                                                    If gen_XML_IN_CALCOLO.Serve_H Then
                                                        Call Epix14_POMPA_RISCALDAMENTO(CT, CT.outH.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outH.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoRISC_usco_H_resto_W, CasoRISC_RaccoltoApartire_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                                    End If
                                                Else 'codice originale

                                                    ' Without priority the same two calls run in the
                                                    ' same order, then every W result for this month is
                                                    ' added onto H and the W slots are set to 0. The
                                                    ' generator thus reports its whole month under H,
                                                    ' matching the distribution step that put the full
                                                    ' plant total on H.
                                                    If gen_XML_IN_CALCOLO.Serve_W Then
                                                        Call Epix14_POMPA_ACS(CT, CT.outW.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outW.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoACS_TrasferisciFabbisognoSuRISC, RisCalcPompa_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                                    End If
                                                    If gen_XML_IN_CALCOLO.Serve_H Then
                                                        Call Epix14_POMPA_RISCALDAMENTO(CT, CT.outH.Qgn_out(nMese), genCALC_In_CalcoloRiscIndiretto.outH.Qgn_out(nMese) / 3.6, nMese, genCALC_In_CalcoloRiscIndiretto, gen_XML_IN_CALCOLO, swrScrivi, True, CasoRISC_usco_H_resto_W, CasoRISC_RaccoltoApartire_ACS, Hinstallazione_Coeff_Tendenza_pompaacs)
                                                    End If

                                                    'Accorpo sempre quello che rimane in ACS al riscaldamento
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qgn_in(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qgn_in(nMese)
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qaux_gn(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qaux_gn(nMese)
                                                    ' Qgn_out is merged too, so outH.Qgn_out ends up
                                                    ' holding the heating share plus whatever the DHW
                                                    ' call left in outW.Qgn_out.
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qgn_out(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qgn_out(nMese)
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qaux_GS(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qaux_GS(nMese)
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qaux_GU(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qaux_GU(nMese)
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qel(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qel(nMese)
                                                    genCALC_In_CalcoloRiscIndiretto.outH.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) += genCALC_In_CalcoloRiscIndiretto.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese)

                                                    'Azzero i dati parzialmente corretti nel calcolo senza priorità sulle generazioni in parallelo con pompe senza serbatoio di accumulo
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qgn_in(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qaux_gn(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qgn_out(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qaux_GS(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qaux_GU(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qel(nMese) = 0
                                                    genCALC_In_CalcoloRiscIndiretto.outW.Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese) = 0

                                                End If

                                        End Select

                                    End If

                                End If
                            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                        End Select

                        ' Blank line between generators in the log.
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    End With
                Next

                If AbilitaTXT Then swrScrivi.WriteLine("")

            End If
        Next

        ' The file is closed only after all twelve months, since every helper called above writes
        ' to it.
        If AbilitaTXT Then swrScrivi.Close() 'Chiudo sempre il file alla fine

        ' One progress step per plant processed; the value is held at the maximum so it never goes
        ' past it.
        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            ' Controls other than ToolStripProgressBar are repainted directly, and the parent is
            ' repainted too unless the control is a ToolStripProgressBar or a ProgressBarX.
            If (Not (TypeOf Me.progressBar Is ToolStripProgressBar)) Then progressBar.refresh()
            If Not (TypeOf Me.progressBar Is ToolStripProgressBar Or TypeOf Me.progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If lblStato IsNot Nothing Then lblStato.Text = "Multigeneratore senza priorità, distribuzione Qgn out"
            If lblStato IsNot Nothing Then lblStato.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the building's cogenerated-electricity totals plant by plant, then adds every
    ''' unit's delivered energy per fuel into the building-level output of each service.
    ''' </summary>
    Private Sub Epix5_SoloCogenerazione()
        'Calcolo Elettrico da Cogenerazione
        On Error Resume Next
        ' The building-level Qel_CG_out arrays are zeroed for all six services first, because
        ' Epix5_Riproporziono_Elettrico_Da_Cogenerazione adds into them with +=; without this a
        ' second run would double the totals.
        Array.Clear(Edificio.out_UnitaCalcoloH_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloH_2013.Qel_CG_out.Length)
        Array.Clear(Edificio.out_UnitaCalcoloW_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloW_2013.Qel_CG_out.Length)
        Array.Clear(Edificio.out_UnitaCalcoloC_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloC_2013.Qel_CG_out.Length)
        Array.Clear(Edificio.out_UnitaCalcoloL_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloL_2013.Qel_CG_out.Length)
        Array.Clear(Edificio.out_UnitaCalcoloV_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloV_2013.Qel_CG_out.Length)
        Array.Clear(Edificio.out_UnitaCalcoloT_2013.Qel_CG_out, 0, Edificio.out_UnitaCalcoloT_2013.Qel_CG_out.Length)

        ' For each plant, the monthly electrical output is rebuilt as the sum of the H, W and C
        ' cogeneration outputs, so L, V and T do not feed this figure.
        For Each CT As Archivi.cl_CentraleTermica In CentraliTermiche
            For i As Integer = 0 To 11
                CT.out.Q_Phv_el_out(i) = CT.outH.Qel_CG_out(i) + CT.outW.Qel_CG_out(i) + CT.outC.Qel_CG_out(i)
            Next
            ' Epix5_Cogenerazione runs only for plants with a positive seasonal total; plants with
            ' none leave the building totals untouched.
            If CT.out.Q_Phv_el_out_Stagionale > 0 Then
                Call Epix5_Cogenerazione(CT)
            End If
        Next

        Dim UnitaCalcoloPasso As cl_UnitaDiCalcolo_OUTPUT_PerServizio = Nothing
        Dim UnitaCalcoloRiempita As cl_UnitaDiCalcolo_OUTPUT_PerServizio = Nothing
        ' Services 1 to 6 map in order to H, W, C, L, V, T for both the building block and the
        ' unit block, so the two Select Case tables must stay aligned.
        For Servizio As Integer = 1 To 6
            Select Case Servizio
                Case 1 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloH_2013
                Case 2 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloW_2013
                Case 3 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloC_2013
                Case 4 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloL_2013
                Case 5 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloV_2013
                Case 6 : UnitaCalcoloPasso = Edificio.out_UnitaCalcoloT_2013
            End Select
            ' Unit values are added onto the building figures, which are not cleared here, so the
            ' building totals must start from the intended base before this loop runs.
            For nUI As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1
                Select Case Servizio
                    Case 1 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloH_2013
                    Case 2 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloW_2013
                    Case 3 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloC_2013
                    Case 4 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloL_2013
                    Case 5 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloV_2013
                    Case 6 : UnitaCalcoloRiempita = Edificio.UnitàImmobiliari(nUI).out_UnitaCalcoloT_2013
                End Select
                ' Each of the ten fuel arrays is summed month by month; a fuel not listed here is
                ' not carried up to the building.
                For m As Integer = 0 To 11
                    UnitaCalcoloPasso.Qdel_i_GAS_NATURALE(m) += UnitaCalcoloRiempita.Qdel_i_GAS_NATURALE(m)
                    UnitaCalcoloPasso.Qdel_i_GASOLIO(m) += UnitaCalcoloRiempita.Qdel_i_GASOLIO(m)
                    UnitaCalcoloPasso.Qdel_i_GPL(m) += UnitaCalcoloRiempita.Qdel_i_GPL(m)
                    UnitaCalcoloPasso.Qdel_i_OLIO_COMBUSTIBILE(m) += UnitaCalcoloRiempita.Qdel_i_OLIO_COMBUSTIBILE(m)
                    UnitaCalcoloPasso.Qdel_i_BIOMASSA_SOLIDA(m) += UnitaCalcoloRiempita.Qdel_i_BIOMASSA_SOLIDA(m)
                    UnitaCalcoloPasso.Qdel_i_TELERISCALDAMENTO(m) += UnitaCalcoloRiempita.Qdel_i_TELERISCALDAMENTO(m)
                    UnitaCalcoloPasso.Qdel_i_CARBONE(m) += UnitaCalcoloRiempita.Qdel_i_CARBONE(m)
                    UnitaCalcoloPasso.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m) += UnitaCalcoloRiempita.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA(m)
                    UnitaCalcoloPasso.Qdel_i_RIFIUTI_SOLIDI_URBANI(m) += UnitaCalcoloRiempita.Qdel_i_RIFIUTI_SOLIDI_URBANI(m)
                    UnitaCalcoloPasso.Qdel_i_TELERAFFRESCAMENTO(m) += UnitaCalcoloRiempita.Qdel_i_TELERAFFRESCAMENTO(m)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Gives one property unit, for one service and month, the part of the plant's cogenerated
    ''' electricity that matches the unit's share of the plant's electrical input, and adds it to
    ''' the building total for that service.
    ''' </summary>
    Private Sub Epix5_Riproporziono_Elettrico_Da_Cogenerazione(ByRef UI As Archivi.Edificio.UnitàImmobiliare, ByVal nMese As Integer, ByVal CT As Archivi.cl_CentraleTermica, singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next
        Dim UI_out_Cogenerazione As Archivi.Edificio.clUI_OUTPUT_CG_PerServizio = Nothing
        Dim UI_out_Potenza_elettrica_convenevlarix As Archivi.Edificio.clUI_OUTPUT_Phv_PerServizio = Nothing
        Dim UC_out_Energia_elettrica As Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio = Nothing

        'rilevo codice servizio
        Select Case singoloServizio
            ' Each service maps to the unit's cogeneration output, the unit's Phv output and the
            ' building's output block; a value outside these six leaves all three unset.
            Case (clDati.E_SINGOLO_SERVIZIO.H)
                UI_out_Cogenerazione = UI.outCG_H_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_H_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloH_2013
            Case (clDati.E_SINGOLO_SERVIZIO.W)
                UI_out_Cogenerazione = UI.outCG_W_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_W_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloW_2013
            Case (clDati.E_SINGOLO_SERVIZIO.C)
                UI_out_Cogenerazione = UI.outCG_C_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_C_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloC_2013
            Case (clDati.E_SINGOLO_SERVIZIO.L)
                UI_out_Cogenerazione = UI.outCG_L_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_L_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloL_2013
            Case (clDati.E_SINGOLO_SERVIZIO.V)
                UI_out_Cogenerazione = UI.outCG_V_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_V_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloV_2013
            Case (clDati.E_SINGOLO_SERVIZIO.T)
                UI_out_Cogenerazione = UI.outCG_T_2013
                UI_out_Potenza_elettrica_convenevlarix = UI.outPhv_T_2013
                UC_out_Energia_elettrica = Edificio.out_UnitaCalcoloT_2013
        End Select

        If AbilitaTXT Then
            ' The table heading is written only on the H call, so the caller is expected to start
            ' each unit's set of services with H for the table to appear once.
            If singoloServizio = (clDati.E_SINGOLO_SERVIZIO.H) Then
                swrScrivi.WriteLine(StrDup(50, "-"))
                swrScrivi.WriteLine(String.Format("|{0}|{1}|{2}|", "Servizio", "fattore proporzione", "  Qel_CG_out [MJ]  "))
                swrScrivi.WriteLine(StrDup(50, "-"))
            End If
        End If

        Dim Fri_scaling As Double
        ' Fri_scaling stays 0 when the plant's electrical input is 0, so the unit then receives no
        ' cogenerated electricity instead of a division by zero.
        If CT.out.Q_Phv_el_in(nMese) <> 0 Then Fri_scaling = UI_out_Potenza_elettrica_convenevlarix.Qel_AlLordo_Phv(nMese) / CT.out.Q_Phv_el_in(nMese)
        ' Example: plant input 200, unit's Qel_AlLordo_Phv 50 gives Fri_scaling 0.25; with plant
        ' output 80 the unit gets 80 * 0.25 = 20.
        UI_out_Cogenerazione.Qel_CG_out(nMese) = CT.out.Q_Phv_el_out(nMese) * Fri_scaling
        ' Accumulated rather than assigned, so each unit adds its part to the building total for
        ' the service; that total is zeroed in Epix5_SoloCogenerazione.
        UC_out_Energia_elettrica.Qel_CG_out(nMese) += UI_out_Cogenerazione.Qel_CG_out(nMese)

        If AbilitaTXT Then
            ' Service name centred in 8 characters and both numbers right-aligned in 19, to match
            ' the widths of the heading row.
            swrScrivi.WriteLine(String.Format("|{0}|{1}|{2}|", CentraStringa(singoloServizio.ToString, 8), Fri_scaling.ToString.PadLeft(19, " "c), UI_out_Cogenerazione.Qel_CG_out(nMese).ToString.PadLeft(19, " "c)))
        End If
    End Sub

    ''' <summary>
    ''' Pads a string to ntot characters, putting the left padding in front so that a short string
    ''' sits roughly in the middle.
    ''' </summary>
    Private Function CentraStringa(ByVal stringa As String, ntot As Integer) As String
        On Error Resume Next
        ' Assigning ntot / 2 to an Integer rounds the Double result half to even, so ntot = 8
        ' gives n1 = 4 and ntot = 7 gives n1 = 4, n2 = 3.
        Dim n1 As Integer = ntot / 2
        Dim n2 As Integer = ntot - n1

        ' PadLeft to n2 then PadRight to ntot: for "H" with ntot = 8 this yields three spaces, H,
        ' then four spaces; strings longer than ntot are returned unchanged, not cut.
        CentraStringa = stringa.PadLeft(n2, " "c).PadRight(ntot, " "c)
    End Function

End Class
