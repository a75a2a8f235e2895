Partial Public Class cl11300_2017
    Inherits cl11300
    '10.4	RAFFRESCAMENTO
    Private Function Epix14_POMPA_RAFFRESCAMENTO(ByVal CT As Archivi.cl_CentraleTermica, ByVal nMese As Integer, ByRef gen_CALCOLO As Termolog.Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Termolog.Archivi.clGeneratoreBase_XML, ByVal gen_DB As Archivi.clGeneratore_DB, ByVal swrScrivi As System.IO.StreamWriter) As Double
        ' On Error Resume Next skips any statement that fails and runs the next one. Outputs of a
        ' failed step keep whatever value they already had.
        On Error Resume Next

        ' Mn is never assigned here, so this function always returns 0. The results are written
        ' into gen_CALCOLO.outC.
        Dim Mn As Double = 0
        With CType(gen_XML, Archivi.clPompaDiCalore)
            ' Only heat pumps get the part-load EER curve. For other categories EER_Fc_gn(nMese)
            ' is not touched here.
            If gen_XML.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                '10.4.2.1	Metodo B
                '10.4.2.1.1	Prospetti 13, 14, 15 e 16
                Select Case .RAFF_Funzionamento
                    Case Archivi.clPompaDiCalore.E_RAFF_Funzionamento.A_2_velocita
                        ' The EER at 20, 15, 10, 5, 2 and 1 percent load are fixed fractions of
                        ' RAFF_EER(3), the 25 percent point. For example, RAFF_EER(3) = 4 gives
                        ' EER_20 = 3.76 and EER_1 = 0.56. If neither pair of flags is set, the
                        ' EER_x values keep their earlier contents.
                        If .RAFF_bool_ARIA_ARIA Or .RAFF_bool_ACQUA_ARIA Then
                            'prospetto 8
                            gen_CALCOLO.outC.EER_20 = .RAFF_EER(3) * 0.94
                            gen_CALCOLO.outC.EER_15 = .RAFF_EER(3) * 0.85
                            gen_CALCOLO.outC.EER_10 = .RAFF_EER(3) * 0.73
                            gen_CALCOLO.outC.EER_5 = .RAFF_EER(3) * 0.5
                            gen_CALCOLO.outC.EER_2 = .RAFF_EER(3) * 0.26
                            gen_CALCOLO.outC.EER_1 = .RAFF_EER(3) * 0.14
                        ElseIf .RAFF_bool_ACQUA_ACQUA Or .RAFF_bool_ARIA_ACQUA Then
                            'prospetto 9
                            gen_CALCOLO.outC.EER_20 = .RAFF_EER(3) * 0.95
                            gen_CALCOLO.outC.EER_15 = .RAFF_EER(3) * 0.94
                            gen_CALCOLO.outC.EER_10 = .RAFF_EER(3) * 0.87
                            gen_CALCOLO.outC.EER_5 = .RAFF_EER(3) * 0.71
                            gen_CALCOLO.outC.EER_2 = .RAFF_EER(3) * 0.46
                            gen_CALCOLO.outC.EER_1 = .RAFF_EER(3) * 0.29
                        End If
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_20: " & gen_CALCOLO.outC.EER_20)
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_15: " & gen_CALCOLO.outC.EER_15)
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_10: " & gen_CALCOLO.outC.EER_10)
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_5: " & gen_CALCOLO.outC.EER_5)
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_2: " & gen_CALCOLO.outC.EER_2)
                        If AbilitaTXT Then swrScrivi.WriteLine("EER_1: " & gen_CALCOLO.outC.EER_1)


                        ' Fc_gn is a fraction, so it is turned into a percent and capped at 100. A
                        ' negative value matches no Case below, which leaves x1 = x3 = 0. The
                        ' interpolation then divides 0 by 0.
                        Dim x2 As Double = gen_CALCOLO.outC.Fc_gn(nMese) * 100
                        If x2 > 100 Then x2 = 100
                        Dim x1, x3, y1, y3 As Double
                        ' The Case ranges share their end points and the first match wins, so x2 =
                        ' 1 uses the 0 to 1 segment. Both neighbouring segments give the same EER
                        ' at a shared end point.
                        Select Case x2
                            Case 0 To 1
                                x1 = 0
                                y1 = 0
                                x3 = 1
                                y3 = gen_CALCOLO.outC.EER_1
                            Case 1 To 2
                                x1 = 1
                                y1 = gen_CALCOLO.outC.EER_1
                                x3 = 2
                                y3 = gen_CALCOLO.outC.EER_2
                            Case 2 To 5
                                x1 = 2
                                y1 = gen_CALCOLO.outC.EER_2
                                x3 = 5
                                y3 = gen_CALCOLO.outC.EER_5
                            Case 5 To 10
                                x1 = 5
                                y1 = gen_CALCOLO.outC.EER_5
                                x3 = 10
                                y3 = gen_CALCOLO.outC.EER_10
                            Case 10 To 15
                                x1 = 10
                                y1 = gen_CALCOLO.outC.EER_10
                                x3 = 15
                                y3 = gen_CALCOLO.outC.EER_15
                            Case 15 To 20
                                x1 = 15
                                y1 = gen_CALCOLO.outC.EER_15
                                x3 = 20
                                y3 = gen_CALCOLO.outC.EER_20
                            Case 20 To 25
                                x1 = 20
                                y1 = gen_CALCOLO.outC.EER_20
                                x3 = 25
                                ' RAFF_EER is indexed from full load down: (0) is 100 percent, (1)
                                ' is 75, (2) is 50 and (3) is 25.
                                y3 = .RAFF_EER(3)
                            Case 25 To 50
                                x1 = 25
                                y1 = .RAFF_EER(3)
                                x3 = 50
                                y3 = .RAFF_EER(2)
                            Case 50 To 75
                                x1 = 50
                                y1 = .RAFF_EER(2)
                                x3 = 75
                                y3 = .RAFF_EER(1)
                            Case 75 To 100
                                x1 = 75
                                y1 = .RAFF_EER(1)
                                x3 = 100
                                y3 = .RAFF_EER(0)
                        End Select
                        ' This is linear interpolation within the segment. For example, x2 = 30,
                        ' RAFF_EER(3) = 4 and RAFF_EER(2) = 3.5 give (3.5 - 4) * 5 / 25 + 4 = 3.9.
                        ' Below 1 percent the curve starts from an EER of 0 at zero load.
                        Dim EER_RAFF As Double = (y3 - y1) * (x2 - x1) / (x3 - x1) + y1
                        ' A non-numeric result, such as the 0/0 case above, is stored as 0.
                        If Strumenti.Programma.isNumero(EER_RAFF) = False Then EER_RAFF = 0
                        gen_CALCOLO.outC.EER_Fc_gn(nMese) = EER_RAFF  're 12.2

                    Case Archivi.clPompaDiCalore.E_RAFF_Funzionamento.A_velocita_singola
                        ' A single-speed unit uses its full-load EER whatever the load factor is.
                        gen_CALCOLO.outC.EER_Fc_gn(nMese) = .RAFF_EER(0)
                End Select
                If AbilitaTXT Then swrScrivi.WriteLine("EER_Fc_gn: " & gen_CALCOLO.outC.EER_Fc_gn(nMese))
            End If
            If .RAFF_bool_Test_Fissa Then
                gen_CALCOLO.outC.Teta_ext(nMese) = .RAFF_Test
            Else
                gen_CALCOLO.outC.Teta_ext(nMese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)
            End If
            If AbilitaTXT Then swrScrivi.WriteLine("Teta_ext: " & gen_CALCOLO.outC.Teta_ext(nMese))
            '10.4.2.1.2.1	η1 - Fattore di riduzione dovuto ai cicli di accensione e spegnimento
            Dim poten_insuff_H As Boolean = False
            ' poten_insuff_H is passed in as False, and its value is checked once the call
            ' returns.
            gen_CALCOLO.outC.Eta1(nMese) = Epix5_POMPA_RAFFRESCAMENTO_Eta1(gen_XML, nMese, gen_CALCOLO, poten_insuff_H)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta1: " & gen_CALCOLO.outC.Eta1(nMese))
            ' The undersized-generator message is added only once per generator. The flag set
            ' below stops the same error being added again in later months.
            If poten_insuff_H And Not gen_CALCOLO.outC.HoGiaScrittoPotenzaNonSufficiente Then
                Dim myErr As New Strumenti.clErrore
                myErr.Categoria = Strumenti.clErrore.E_CATEGORIA.NON_PREVISTO
                myErr.Descrizione = My.Resources.Il_generatore_di_calore & gen_DB.NomeGeneratore & My.Resources._della_centrale_termica & CT.Nome & My.Resources._non_ha_potenza_sufficiente_pe0
                myErr.Grave = False
                myErr.ErroreDiCalcolo = True
                gestioneProblematiche.Add(myErr)
                myErr = Nothing
                gen_CALCOLO.outC.HoGiaScrittoPotenzaNonSufficiente = True
            End If

            ' Eta2 to Eta7 are single values, not kept per month. A factor that a branch does not
            ' set keeps its previous value. If several type flags are true, only the first
            ' matching branch applies.
            If .RAFF_bool_ARIA_ARIA = True Then
                '10.4.2.1.2. η2 - Fattore di correzione per regolazione inefficiente dal Prospetto 8
                gen_CALCOLO.outC.Eta2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD1_eta2(.RAFF_D_1_1)
                '10.4.2.1.3. η3 - Fattore di correzione che tiene conto delle perdite delle tubazioni di  distribuzione del fluido termovettore nei refrigeratori d’acqua, o del refrigerante
                If .RAFF_D_1_2 = True Then
                    gen_CALCOLO.outC.Eta3 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD2_eta3(.RAFF_D_1_2_L)
                End If
                '10.4.2.1.4. η4 - Fattore di correzione che tiene conto della riduzione del carico frigorifero per deumidificazione
                If .RAFF_D_1_3 = True Then
                    gen_CALCOLO.outC.Eta4 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD3_eta4(.RAFF_D_1_3_Perc)
                End If
                '10.4.2.1.5. η5 - Fattore di correzione che tiene conto dei carichi termici parassiti nelle macchine split.
                If .RAFF_D_1_4 = True Then
                    gen_CALCOLO.outC.Eta5 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD4_eta5(.RAFF_D_1_4_Perc)
                End If
            ElseIf .RAFF_bool_ARIA_ACQUA Then
                '10.4.2.1.7.1. η2 - Fattore di correzione per la temperatura del fluido in uscita
                gen_CALCOLO.outC.Eta2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD11_eta2(.RAFF_D_3_1_Teta)
                '10.4.2.1.7.2. η3 - Fattore di correzione che tiene conto della temperatura del refrigerante
                gen_CALCOLO.outC.Eta3 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD12_eta3(.RAFF_D_3_1_Fatt)
                '10.4.2.1.7.3. η4 - Fattore di correzione per la variabilità della temperatura dell’aria esterna
                If .RAFF_D_3_2 = True Then
                    gen_CALCOLO.outC.Eta4 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD13_eta4(.RAFF_D_3_2_Perc)
                End If
                '10.4.2.1.7.4. η5 - Fattore di correzione che tiene conto della riduzione del carico frigorifero per deumidificazione
                If .RAFF_D_3_3 = True Then
                    gen_CALCOLO.outC.Eta5 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD14_eta5(.RAFF_D_3_3_Perc)
                End If
                '10.4.2.1.7.5. η6 - Fattore di correzione che tiene conto delle perdite di carico interne al refrigeratore, o  all’unità interna della macchina split, del fluido termovettore/refrigerante
                If .RAFF_D_3_4 = True Then
                    gen_CALCOLO.outC.Eta6 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD15_eta6(.RAFF_D_3_4_L)
                End If
            ElseIf .RAFF_bool_ACQUA_ACQUA Then
                '10.4.2.1.7.1. η2 - Fattore di correzione per la temperatura del fluido in uscita
                gen_CALCOLO.outC.Eta2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD16_eta2(.RAFF_D_4_1_Teta)
                '10.4.2.1.7.2. η3 - Fattore di correzione che tiene conto della temperatura del refrigerante
                gen_CALCOLO.outC.Eta3 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD17_eta3(.RAFF_D_4_1_Fatt)
                '10.4.2.1.7.3. η4 - Fattore di correzione per la variabilità della temperatura dell’aria esterna
                If .RAFF_D_4_2 = True Then
                    gen_CALCOLO.outC.Eta4 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD18_eta4(.RAFF_D_4_2_Perc)
                End If
                '10.4.2.1.7.4. η5 - Fattore di correzione che tiene conto della riduzione del carico frigorifero per deumidificazione
                If .RAFF_D_4_3 = True Then
                    gen_CALCOLO.outC.Eta5 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD19_eta5(.RAFF_D_4_3_Teta)
                    gen_CALCOLO.outC.Eta6 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD20_eta6(.RAFF_D_4_3_Fatt)
                End If
                '10.4.2.1.7.5. η6 - Fattore di correzione che tiene conto delle perdite di carico interne al refrigeratore, o  all’unità interna della macchina split, del fluido termovettore/refrigerante
                If .RAFF_D_4_4 = True Then
                    gen_CALCOLO.outC.Eta7 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD21_eta7(.RAFF_D_4_4_Perc)
                End If
            ElseIf .RAFF_bool_ACQUA_ARIA Then
                '10.4.2.1.6.1. η2 - Fattore di correzione che tiene conto della regolazione per inefficiente del  rendimento
                gen_CALCOLO.outC.Eta2 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD5_eta2(.RAFF_D_2_1)
                '10.4.2.1.6.2. η3 - Fattore di correzione che tiene conto delle perdite delle tubazioni di  distribuzione del fluido termovettore nei refrigeratori d’acqua
                If .RAFF_D_2_2 = True Then
                    gen_CALCOLO.outC.Eta3 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD6_eta3(.RAFF_D_2_2_L)
                End If
                '10.4.2.1.6.3. η4 - Fattore di correzione che tiene conto della temperatura del fluido termovettore (solo per l’estate)
                If .RAFF_D_2_3 = True Then
                    gen_CALCOLO.outC.Eta4 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD7_eta4(.RAFF_D_2_3_Perc)
                End If
                '10.4.2.1.6.4. η5 - Fattore di correzione che tiene conto della variabilità della temperatura dell’acqua di raffreddamento (solo per l’estate)
                If .RAFF_D_2_4 = True Then
                    gen_CALCOLO.outC.Eta5 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD8_eta5(.RAFF_D_2_4_Perc)
                End If
                '10.4.2.1.6.5. η6 - Fattore di correzione che tiene conto della temperatura del refrigeratore (solo per l’estate);
                If .RAFF_D_2_4 = True Then
                    gen_CALCOLO.outC.Eta6 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD9_eta6(.RAFF_D_2_4_Fatt)
                End If
                '10.4.2.1.6.6. η7 - Fattore di correzione che tiene conto della riduzione delle emissioni di calore utilizzo di acqua di falda o geotermica (solo per l’estate).
                If .RAFF_D_2_5 = True Then
                    gen_CALCOLO.outC.Eta7 = clFunzioni_11300.RAFFRESCAMENTO_ProspettoD10_eta7(.RAFF_D_2_5_Perc)
                End If
            End If
            If AbilitaTXT Then swrScrivi.WriteLine("Eta2: " & gen_CALCOLO.outC.Eta2)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta3: " & gen_CALCOLO.outC.Eta3)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta4: " & gen_CALCOLO.outC.Eta4)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta5: " & gen_CALCOLO.outC.Eta5)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta6: " & gen_CALCOLO.outC.Eta6)
            If AbilitaTXT Then swrScrivi.WriteLine("Eta7: " & gen_CALCOLO.outC.Eta7)
            ' Heat exchangers skip the EER curve above. Their efficiency starts from RAFF_GUE
            ' times Cd, where Cd is either imposed or calculated for the month.
            If gen_XML.categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SCAMBIATORE_DI_CALORE Then
                If .RAFF_Imponi_Cd Then
                    gen_CALCOLO.outC.Cd(nMese) = .RAFF_Cd
                Else
                    gen_CALCOLO.outC.Cd(nMese) = Epix5_POMPA_RAFFRESCAMENTO_Cd(gen_XML, nMese, gen_CALCOLO)
                End If

                gen_CALCOLO.outC.Eta_mm(nMese) = .RAFF_GUE * gen_CALCOLO.outC.Cd(nMese) * gen_CALCOLO.outC.Eta1(nMese) * gen_CALCOLO.outC.Eta2 * gen_CALCOLO.outC.Eta3 * gen_CALCOLO.outC.Eta4 * gen_CALCOLO.outC.Eta5 * gen_CALCOLO.outC.Eta6 * gen_CALCOLO.outC.Eta7
                If AbilitaTXT Then swrScrivi.WriteLine("Eta_mm: " & gen_CALCOLO.outC.Eta_mm(nMese))
            Else
                gen_CALCOLO.outC.Eta_mm(nMese) = gen_CALCOLO.outC.EER_Fc_gn(nMese) * gen_CALCOLO.outC.Eta1(nMese) * gen_CALCOLO.outC.Eta2 * gen_CALCOLO.outC.Eta3 * gen_CALCOLO.outC.Eta4 * gen_CALCOLO.outC.Eta5 * gen_CALCOLO.outC.Eta6 * gen_CALCOLO.outC.Eta7
                If AbilitaTXT Then swrScrivi.WriteLine("Eta_mm: " & gen_CALCOLO.outC.Eta_mm(nMese))
            End If
            ' Double division does not raise an error, so Eta_mm = 0 gives a non-finite Qgn_in
            ' here.
            gen_CALCOLO.outC.Qgn_in(nMese) = gen_CALCOLO.outC.Qgn_out(nMese) / gen_CALCOLO.outC.Eta_mm(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in: " & gen_CALCOLO.outC.Qgn_in(nMese))
            '10.4.2.1.8.2. Qaux,gn - Fabbisogno di energia elettrica degli apparecchi ausiliari
            gen_CALCOLO.outC.Qaux_gn(nMese) = .AusiliariElettrici_H_C * gen_CALCOLO.outC.Fc_gn(nMese) * gen_CALCOLO.outC.Durata(nMese) / 1000

            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn: " & gen_CALCOLO.outC.Qaux_gn(nMese))

            '10.4.2.1.8.3. Qaux,GS - Fabbisogno di energia elettrica degli apparecchi ausiliari ai fini della ventilazione
            '10.4.2.1.8.4. Qaux,GU - Fabbisogno di energia elettrica degli apparecchi ausiliari ai fini dell’umidificazione
            '10.4.2.1.8.1. Qaux – Fabbisogno di energia elettrica degli apparecchi ausiliari
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_CALCOLO.outC, gen_XML)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GS: " & gen_CALCOLO.outC.Qaux_GS(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GU: " & gen_CALCOLO.outC.Qaux_GU(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux: " & gen_CALCOLO.outC.Qaux(nMese))

            '10.4.2.1.9. Qgn,in - Potenza elettrica assorbita dalla pompa
            Dim debug_Commento As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_CALCOLO.outC, gen_XML)
            Dim debug_Commento2 As String = Epix5_genCALCOLO_Qel(nMese, gen_CALCOLO.outC, gen_XML)
            If AbilitaTXT Then swrScrivi.WriteLine(debug_Commento)
            If AbilitaTXT Then swrScrivi.WriteLine(debug_Commento2)
            '10.4.2.1.10. Qel - Quota del fabbisogno di energia elettrica assorbita in servizi energetici
            If AbilitaTXT Then swrScrivi.WriteLine("Qel: " & gen_CALCOLO.outC.Qel(nMese))

        End With
        Return Mn
    End Function

    ''' <summary>
    ''' This hands the heating load that is still unassigned to this generator in priority order.
    ''' The remaining load arrives in MJ and is converted before the call.
    ''' </summary>
    Private Function Epix14_POMPA_RISCALDAMENTO_MULTIGENERAZIONE_CON_PRIORITA(ByVal CT As Archivi.cl_CentraleTermica, ByVal Qgn_Out_CT_H As Double, ByVal Qgn_Out_AncoraDaDistribuireTraGeneratori_H As Double, ByRef LASTgen_CALCOLO_UtilizzatoPerIlMese_H As Termolog.Archivi.clGeneratore_Calcolo_2013, ByVal nMese As Integer, ByRef gen_CALCOLO As Termolog.Archivi.clGeneratore_Calcolo_2013, ByVal gen_XML As Termolog.Archivi.clGeneratoreBase_XML, ByVal swrScrivi As System.IO.StreamWriter, ByVal ultimoGeneratore As Boolean, ByRef POMPA_HoGiaScrittoErroreCutOff_H As Boolean, ByRef POMPA_HoGiaScrittoErroreDimensionamento_H As Boolean, ByRef binACS As Dictionary(Of Integer, Double)) As Double
        ' An error raised inside Epix14_POMPA_RISCALDAMENTO that it does not handle resumes here
        ' at the next statement. So LASTgen_CALCOLO_UtilizzatoPerIlMese_H is still assigned after
        ' such an error.
        On Error Resume Next

        Dim Mn As Double = 0
        If AbilitaTXT Then swrScrivi.WriteLine("")
        If AbilitaTXT Then swrScrivi.WriteLine("[--CALCOLO di Riscaldamento--]")

        Dim Qgn_Out_LocaleA_H As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_H
        ' This is logged before the conversion, so the value in the trace is in MJ.
        If AbilitaTXT Then swrScrivi.WriteLine("QgnOut_Mese_H [MJ]: " & Qgn_Out_LocaleA_H)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' This converts MJ to kWh, since 1 kWh = 3.6 MJ. For example, 360 MJ becomes 100 kWh.
        ' Qgn_Out_CT_H is passed on below without this conversion.
        Qgn_Out_LocaleA_H = Qgn_Out_LocaleA_H / 3.6

        ' When no load is left (zero or negative), this generator is not calculated, the function
        ' returns 0, and the last-used generator stays as it was.
        If Qgn_Out_LocaleA_H > 0 Then
            Mn = Epix14_POMPA_RISCALDAMENTO(CT, Qgn_Out_CT_H, Qgn_Out_LocaleA_H, nMese, gen_CALCOLO, gen_XML, swrScrivi, ultimoGeneratore, POMPA_HoGiaScrittoErroreCutOff_H, POMPA_HoGiaScrittoErroreDimensionamento_H, binACS)
            ' The last-used generator for the month is updated only when this generator actually
            ' took part of the load.
            LASTgen_CALCOLO_UtilizzatoPerIlMese_H = gen_CALCOLO
        End If


        Return Mn
    End Function

End Class
