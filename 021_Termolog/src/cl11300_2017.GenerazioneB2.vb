Imports TERMOLOG.Archivi
Imports System.Math

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "CALCOLO"

#Region "EP_i,x,out,gn"

#Region "Generazione"

    ''' <summary>
    ''' Runs one month of the generator calculation for a single service (H, W or C) and writes the
    ''' results into that service's output arrays. With On Error Resume Next, a statement that
    ''' raises an error is skipped and the next one runs on whatever values the arrays already hold.
    ''' </summary>
    Private Sub Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, gen_XML As clGeneratoreBase_XML, nMese As Integer, singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As System.IO.StreamWriter)
        'Numerazione variabili a seconda della cartella di riferimento
        '1 - funzione chiamante
        '2 - sottofunzione
        '3 - variabile
        '_ - parametro

        '1 - Epix5
        '2 - Generazione
        '3 - Qgn_in_GU_Generazione

        On Error Resume Next

        ' The service decides which per-service output block every later step reads and writes, so
        ' H, W and C results never share arrays.
        Dim clGenCALCOLO_OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                clGenCALCOLO_OUT = gen_CALCOLO.outH

                ' The service header is written only when the plant serves more than one service,
                ' so a multi-service report can tell the blocks apart.
                If CT.Serve_SoloH = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== H ==")
                    End If

                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                clGenCALCOLO_OUT = gen_CALCOLO.outW

                If CT.Serve_SoloW = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== W ==")
                    End If

                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                clGenCALCOLO_OUT = gen_CALCOLO.outC

                If CT.Serve_SoloC = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== C ==")
                    End If

                End If

        End Select

        ' A month with no useful output is skipped entirely. Nothing for that month is written to
        ' the output arrays or to the report, not even the month name.
        If clGenCALCOLO_OUT.Qgn_out(nMese) > 0 Then

            Dim W_aux_Pn As Double
            Dim W_aux_Pint As Double
            Dim W_aux_P0 As Double
            Dim Eta_gn_Pn As Double
            Dim f_cor_Pn As Double
            Dim Teta_gn_test_Pn As Double
            Dim Eta_gn_Pint As Double
            Dim f_cor_Pint As Double
            Dim Teta_gn_test_Pint As Double
            Dim Fi_gn_l_P0 As Double
            Dim Kgn As Double
            Dim b_gn As Double
            Dim P_gn_env As Double
            ' Any generator that is not the gas type is read through the biomass type. Both expose
            ' the same thirteen input fields under the same names.
            If TypeOf (gen_XML) Is clGeneratore_Gas_CombustibileFossile Then
                W_aux_Pn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).W_aux_Pn
                W_aux_Pint = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).W_aux_Pint
                W_aux_P0 = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).W_aux_P0
                Eta_gn_Pn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Eta_gn_Pn
                f_cor_Pn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).f_cor_Pn
                Teta_gn_test_Pn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Teta_gn_test_Pn
                Eta_gn_Pint = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Eta_gn_Pint
                f_cor_Pint = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).f_cor_Pint
                Teta_gn_test_Pint = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Teta_gn_test_Pint
                Fi_gn_l_P0 = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Fi_gn_l_P0
                Kgn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Kgn
                b_gn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).b_gn
                P_gn_env = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).P_gn_env
            Else
                'biomassa
                W_aux_Pn = CType(gen_XML, clGeneratore_Biomassa).W_aux_Pn
                W_aux_Pint = CType(gen_XML, clGeneratore_Biomassa).W_aux_Pint
                W_aux_P0 = CType(gen_XML, clGeneratore_Biomassa).W_aux_P0
                Eta_gn_Pn = CType(gen_XML, clGeneratore_Biomassa).Eta_gn_Pn
                f_cor_Pn = CType(gen_XML, clGeneratore_Biomassa).f_cor_Pn
                Teta_gn_test_Pn = CType(gen_XML, clGeneratore_Biomassa).Teta_gn_test_Pn
                Eta_gn_Pint = CType(gen_XML, clGeneratore_Biomassa).Eta_gn_Pint
                f_cor_Pint = CType(gen_XML, clGeneratore_Biomassa).f_cor_Pint
                Teta_gn_test_Pint = CType(gen_XML, clGeneratore_Biomassa).Teta_gn_test_Pint
                Fi_gn_l_P0 = CType(gen_XML, clGeneratore_Biomassa).Fi_gn_l_P0
                Kgn = CType(gen_XML, clGeneratore_Biomassa).Kgn
                b_gn = CType(gen_XML, clGeneratore_Biomassa).b_gn
                P_gn_env = CType(gen_XML, clGeneratore_Biomassa).P_gn_env
            End If

            If AbilitaTXT = True Then
                ' nMese is zero-based (0 to 11), while MonthName expects 1 to 12.
                swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
            End If

            'Se il teta > Teta_gn_test, bisogna correggere il rendimento

            'Rendimento termico della generazione alla potenziaalit simbolica termica nominale al focolare in condizioni nominali : Etag_test in rif. al PCI

            clGenCALCOLO_OUT.Eta_gn_Pn_cor(nMese) = CSng(Eta_gn_Pn + f_cor_Pn * (Teta_gn_test_Pn - clGenCALCOLO_OUT.Teta_gnUtilizzato(nMese)))
            ' The efficiency just set moves by f_cor_Pn per degree the generator runs below its
            ' test temperature. For example, 0.90 + 0.001 × (70 − 50) = 0.92. It goes down when
            ' the running temperature is above the test temperature.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Eta_gn_Pn (valore input): " & Eta_gn_Pn & " - f_cor_Pn (valore input): " & f_cor_Pn & " - Teta_gn_test_Pn (valore input): " & Teta_gn_test_Pn)
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Eta gn Pn cor: " & clGenCALCOLO_OUT.Eta_gn_Pn_cor(nMese))
            End If

            'Potenza lorda generata nominale termica corretta: Fi,gn,l,Pn,cor al focolare in condizioni reali 

            clGenCALCOLO_OUT.Fi_gn_l_Pn_cor(nMese) = CSng(((1 - clGenCALCOLO_OUT.Eta_gn_Pn_cor(nMese)) / clGenCALCOLO_OUT.Eta_gn_Pn_cor(nMese)) * clGenCALCOLO_OUT.PnMax)
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Fi gn l Pn cor [KW]: " & clGenCALCOLO_OUT.Fi_gn_l_Pn_cor(nMese))
            End If

            'Rendimento termico della generazione alla potenziaalit simbolica Pint( intermedia) al focolare in condizioni nominali: Eta_gn_Pint(x)

            clGenCALCOLO_OUT.Eta_gn_Pint_cor(nMese) = CSng(Eta_gn_Pint + f_cor_Pint * (Teta_gn_test_Pint - clGenCALCOLO_OUT.Teta_gnUtilizzato(nMese)))
            ' Same correction as at Pn, but using the intermediate-load inputs.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Eta_gn_Pint (valore input): " & Eta_gn_Pint & " - f_cor_Pint (valore input): " & f_cor_Pint & " - Teta_gn_test_Pint (valore input): " & Teta_gn_test_Pint)
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Eta gn Pint cor: " & clGenCALCOLO_OUT.Eta_gn_Pint_cor(nMese))
            End If


            'Potenza lorda generata intermedia termica corretta: Fi,gn,l,Pint,cor al focolare in condizioni reali
            'Valori 11300-2:2019
            clGenCALCOLO_OUT.Fi_gn_l_Pint_cor(nMese) = CSng(((1 - clGenCALCOLO_OUT.Eta_gn_Pint_cor(nMese)) / clGenCALCOLO_OUT.Eta_gn_Pint_cor(nMese)) * clGenCALCOLO_OUT.Pint_Biomassa_Caldaia)

            ' The intermediate loss just computed scales Pint_Biomassa_Caldaia for both gas and
            ' biomass generators, not only for biomass.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Fi gn l Pint cor [KW]: " & clGenCALCOLO_OUT.Fi_gn_l_Pint_cor(nMese))
            End If

            'Perdita termica della generazione lorda a P0 per la temperatura del generatore dI TETA_agn
            Dim Teta_a_gn As Double = 0

            ' Teta_a_gn is either the user's fixed value or computed for this month, depending on
            ' the generator's boolTeta_a_gn_Imposto flag.
            If TypeOf (gen_XML) Is clGeneratore_Gas_CombustibileFossile Then
                'gas
                If CType(gen_XML, clGeneratore_Gas_CombustibileFossile).boolTeta_a_gn_Imposto Then
                    Teta_a_gn = CType(gen_XML, clGeneratore_Gas_CombustibileFossile).Teta_a_gn
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("[Teta_a_gn imposto dall'utente]")
                    End If
                Else
                    Teta_a_gn = Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn(gen_XML, nMese)
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("[Teta_a_gn calcolato]")
                    End If
                End If
            Else
                'biomassa
                If CType(gen_XML, clGeneratore_Biomassa).boolTeta_a_gn_Imposto = True Then
                    Teta_a_gn = CType(gen_XML, clGeneratore_Biomassa).Teta_a_gn
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("[Teta_a_gn imposto dall'utente]")
                    End If
                Else
                    Teta_a_gn = Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_Teta_a_gn(gen_XML, nMese)
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("[Teta_a_gn calcolato]")
                    End If
                End If
            End If


            '*************************** MODIFICA DEL 30_01_2024 ******************************


            clGenCALCOLO_OUT.Fi_gn_l_P0_cor(nMese) = CSng(Fi_gn_l_P0 * Pow((clGenCALCOLO_OUT.Teta_gnUtilizzato(nMese) - Teta_a_gn) / 50, 1.25))
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Fi_gn_l_P0 (valore input): " & Fi_gn_l_P0 & " - Teta_gn_avg : " & clGenCALCOLO_OUT.Teta_gnUtilizzato(nMese) & " - Teta_a_gn : " & Teta_a_gn)
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Fi gn l P0 cor [KW]: " & clGenCALCOLO_OUT.Fi_gn_l_P0_cor(nMese))
            End If

            'Se la potenza lorda generata effettivamente ceduta al fluido Fi,gn,out compresa tra zero e la potenza intermedia Pint
            If ((clGenCALCOLO_OUT.Fi_gn_out(nMese) >= 0) And (clGenCALCOLO_OUT.Fi_gn_out(nMese) <= clGenCALCOLO_OUT.Pint_Biomassa_Caldaia)) Then
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Fi_gn_out compreso tra 0 e Pint")
                End If
                ' This is a linear interpolation between the P0 and Pint losses. For example,
                ' Fi_gn_out = 5 with Pint = 10, a Pint loss of 1.0 and a P0 loss of 0.4 gives 0.4
                ' + 0.5 × 0.6 = 0.7 kW.
                clGenCALCOLO_OUT.Fi_gn_l_Px(nMese) = CSng(((clGenCALCOLO_OUT.Fi_gn_out(nMese) / clGenCALCOLO_OUT.Pint_Biomassa_Caldaia) * (clGenCALCOLO_OUT.Fi_gn_l_Pint_cor(nMese) - clGenCALCOLO_OUT.Fi_gn_l_P0_cor(nMese))) + clGenCALCOLO_OUT.Fi_gn_l_P0_cor(nMese))
            Else
                'Se la potenza lorda generata effettivamente ceduta al fluido Fi,gn,out compresa tra la potenza intermedia Pint e la potenza nominale Pn
                If ((clGenCALCOLO_OUT.Fi_gn_out(nMese) > clGenCALCOLO_OUT.Pint_Biomassa_Caldaia) And (clGenCALCOLO_OUT.Fi_gn_out(nMese) <= clGenCALCOLO_OUT.PnMax)) Then
                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("Fi_gn_out compreso tra Pint e Pn")
                    End If
                    ' This is a linear interpolation between the Pint and Pn losses. For example,
                    ' Fi_gn_out = 17 with Pint = 10 and Pn = 24 lands halfway: 7/14 = 0.5.
                    clGenCALCOLO_OUT.Fi_gn_l_Px(nMese) = CSng((((clGenCALCOLO_OUT.Fi_gn_out(nMese) - clGenCALCOLO_OUT.Pint_Biomassa_Caldaia) / (clGenCALCOLO_OUT.PnMax - clGenCALCOLO_OUT.Pint_Biomassa_Caldaia)) * (clGenCALCOLO_OUT.Fi_gn_l_Pn_cor(nMese) - clGenCALCOLO_OUT.Fi_gn_l_Pint_cor(nMese))) + clGenCALCOLO_OUT.Fi_gn_l_Pint_cor(nMese))
                Else

                    If clGenCALCOLO_OUT.Fi_gn_out(nMese) > clGenCALCOLO_OUT.PnMax Then

                    Else
                        If clGenCALCOLO_OUT.Fi_gn_out(nMese) < 0 Then

                        End If
                    End If
                End If
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Fi gn l Px [KW]: " & clGenCALCOLO_OUT.Fi_gn_l_Px(nMese))
            End If

            'Energia termica trasportata dal gas persam nel generatore di calore nella produzione della potenza Fi,gn,out,Px  per la parte calcolo relativa al servizio: ql_gn

            clGenCALCOLO_OUT.Ql_gn(nMese) = CSng(clGenCALCOLO_OUT.Fi_gn_l_Px(nMese) * clGenCALCOLO_OUT.Durata(nMese))
            ' Ql_gn is Fi_gn_l_Px times Durata with no scale factor, whereas Qaux_gn below divides
            ' by 1000.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Ql gn [MJ]: " & Format(clGenCALCOLO_OUT.Ql_gn(nMese), "#,##0.000"))
            End If
            '***************************************************************************************************************************************************************
            'Lettura dal database dei Waux in corrispondenza delle potenze: per il calcolo: H, W  C la lettura diretta da database nel servizio INVERNALE, NON più mediata
            'Potenza termica utile della produzione nominale Fcu,Pn
            '***************************************************************************************************************************************************************
            If clGenCALCOLO_OUT.Fc_gn(nMese) > 0 And clGenCALCOLO_OUT.Fc_gn(nMese) <= clGenCALCOLO_OUT.Fcu_Pint Then
                'Se la potenza utile effettivamente ceduta al fluido compresa tra zero e la potenza utile intermedia 
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Fc_gn compreso tra 0 e Fcu_Pint")
                End If
                ' The band test uses Fcu_Pint, but the ratio divides by Pint_Biomassa_Caldaia and
                ' multiplies by PnMax. For example, Fc_gn = 0.2, Pint = 12, PnMax = 24, W_aux_P0 =
                ' 10 and W_aux_Pint = 40 give 10 + 0.4 × 30 = 22. An Fc_gn of exactly 0 fails the
                ' > 0 test and goes to the other branch.
                clGenCALCOLO_OUT.Waux_px(nMese) = CSng(W_aux_P0 + (clGenCALCOLO_OUT.Fc_gn(nMese) / clGenCALCOLO_OUT.Pint_Biomassa_Caldaia) * clGenCALCOLO_OUT.PnMax * (W_aux_Pint - W_aux_P0))
            Else
                'Se la potenza utile effettivamente ceduta al fluido compreso tra la potenza utile intermedia e la potenza utile nominale 
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("Fc_gn non compreso tra 0 e Fcu_Pint")
                End If
                ' For example, Fc_gn = 0.75 with Pint/PnMax = 0.5 gives 0.25 / 0.5 = 0.5, which is
                ' halfway between W_aux_Pint and W_aux_Pn.
                clGenCALCOLO_OUT.Waux_px(nMese) = CSng(W_aux_Pint + ((clGenCALCOLO_OUT.Fc_gn(nMese) - clGenCALCOLO_OUT.Pint_Biomassa_Caldaia / clGenCALCOLO_OUT.PnMax) / (1 - clGenCALCOLO_OUT.Pint_Biomassa_Caldaia / clGenCALCOLO_OUT.PnMax)) * (W_aux_Pn - W_aux_Pint))
                ' A 0/0 in the ratio terms, such as Pint equal to PnMax with Fc_gn equal to that
                ' ratio, yields NaN. Only that case is replaced by the nominal value.
                If Double.IsNaN(clGenCALCOLO_OUT.Waux_px(nMese)) Then
                    clGenCALCOLO_OUT.Waux_px(nMese) = W_aux_Pn
                End If
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Waux pn: " & W_aux_Pn & " - Waux p0: " & W_aux_P0 & " - Waux pint: " & W_aux_Pint & " (valori input se necessario riproporzionati)")
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Waux px: " & clGenCALCOLO_OUT.Waux_px(nMese))
            End If
            '*******************************************************************************************************************************************
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso tGN,on 
            'per la parte calcolo e il servizio: Qaux_GN,S
            clGenCALCOLO_OUT.tgn_ON(nMese) = 24 * 3600.0
            ' tgn_ON is one full day in seconds and tgn_OFF is zero. The generator is treated as
            ' always on, so the tgn_OFF term in Qaux_gn adds nothing.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("tgn ON = 86400")
            End If
            '*******************************************************************************************************************************************
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione  in stato di spento tGN,OFF : Qaux,GN,U, 
            clGenCALCOLO_OUT.tgn_OFF(nMese) = 0

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("tgn OFF = 0")
            End If

            ' With tgn_OFF = 0 this reduces to Waux_px × Durata / 1000. For example, 50 × 2000 /
            ' 1000 = 100.
            clGenCALCOLO_OUT.Qaux_gn(nMese) = CSng(((clGenCALCOLO_OUT.Waux_px(nMese) * clGenCALCOLO_OUT.Durata(nMese)) + (W_aux_P0 * clGenCALCOLO_OUT.tgn_OFF(nMese))) / 1000)
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux gn [MJ]:" & clGenCALCOLO_OUT.Qaux_gn(nMese))
            End If

            'Preciso i valori parziali di Qaux_GS e Qaux_GU (prospetto L.15)

            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso ed in carico di servizio tGN,on per la parte calcolo e il servizio: Qaux_GN,S
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso ed in carico di servizio tGN,on per la parte calcolo e il servizio: Qaux_GN,U
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, clGenCALCOLO_OUT, gen_XML)
            ' Qaux_GS, Qaux_GU and Qaux are printed only after
            ' Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux has run for this month and service.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux GS: " & clGenCALCOLO_OUT.Qaux_GS(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux GU: " & clGenCALCOLO_OUT.Qaux_GU(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux: " & clGenCALCOLO_OUT.Qaux(nMese))
            End If

            'Energia termica perduta dalle linee di trasporto non recuperabile rispetto al bilancio energetico dello spazio definito,
            'perdute nell'ambiente non climatizzato; questo valore completa anche la perdita laterale.
            'Si suppone che il valore di Qaux_gn_rl sia composto da una parte dissipata nell'equipotenziale
            'e da un'altra parte dissipata comunque in ambiente climatizzato 
            'relative rispettivamente al rendimento della regolazione Kgn e al tergo della caldaia bgn;
            'Si specifica pero' che il mio valore rappresenta sia la parte non climatizzata,
            'sia quella perdita nell'equipotenziale: ovvero in tal senso * e' tutto non climatizzato. Cioe' il tergo e' considerato a
            'dissipazione nulla (e quindi si assume sia interno alla zona calcolo)

            'Energia termica trasportata dell'energia ausiliaria nell'intervallo di tempo in cui il gruppo di
            'generazione e in stato di acceso e in carico di servizio tgn,on perle la parte calcolo e il servizio: qaux,gn,rl
            clGenCALCOLO_OUT.Qaux_gn_rl(nMese) = CSng(clGenCALCOLO_OUT.Qaux_gn(nMese) * (1 - Kgn) * (1 - b_gn))

            ' The non-recovered auxiliary share just computed is Qaux_gn × (1 − Kgn) × (1 − b_gn).
            ' For example, 100 × 0.2 × 0.5 = 10. It drops to zero when Kgn or b_gn is 1.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Kgn (valore input): " & Kgn & " - b_gn (valore input): " & b_gn)
            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux gn rl [MJ]: " & clGenCALCOLO_OUT.Qaux_gn_rl(nMese))
            End If
            'Energia raccolta dalla fonte (non rinnovabile) per la parte calcolo e il servizio: qgn,env: tramite Q_gn,env,rl
            'componente dovuta alla quota parte di energia raccolta dall'ambiente circostante 'env' che si muove tra l'ingresso e 
            'l'uscita dell'interfaccia del sottosistema di generazione, riflessa sulle perdite dovute a rendimento caldaia

            clGenCALCOLO_OUT.Qgn_env_rl(nMese) = CSng(clGenCALCOLO_OUT.Fi_gn_l_P0_cor(nMese) * (1 - b_gn) * P_gn_env * clGenCALCOLO_OUT.Durata(nMese))

            ' The environment share just computed uses the standby loss at P0, not the loss at Px,
            ' times (1 − b_gn), P_gn_env and Durata. For example, 0.4 × 0.5 × 0.2 × 1000 = 40.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("P_gn_env (valore input): " & P_gn_env)
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qgn env rl [MJ]: " & clGenCALCOLO_OUT.Qgn_env_rl(nMese))
            End If
            'Energia perduta rispetto al bilancio energetico dello spazio della quota parte non rinnovabile di energia primaria : Qgn_RL
            clGenCALCOLO_OUT.Qgn_rl(nMese) = CSng(clGenCALCOLO_OUT.Qaux_gn_rl(nMese) + clGenCALCOLO_OUT.Qgn_env_rl(nMese))
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qgn rl [MJ]: " & clGenCALCOLO_OUT.Qgn_rl(nMese))
            End If
            'Energia fornita al sottosistema di distribuzione, tenuto conto delle perdite del sottosistema di generazione,
            'per il vettore energetico principale e ai fini della parte calcolo e servizio riferita al mese: qgn,in

            'MODIFICA DEL 04_05_2023 
            clGenCALCOLO_OUT.Qgn_in(nMese) = clGenCALCOLO_OUT.Qgn_out(nMese) + clGenCALCOLO_OUT.Ql_gn(nMese) - clGenCALCOLO_OUT.Qgn_rl(nMese)

            ' Qgn_in is output plus generation losses minus recovered losses. For example, 1000 +
            ' 70 − 50 = 1020. It depends on Ql_gn and Qgn_rl already being set for this month.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qgn in:" & clGenCALCOLO_OUT.Qgn_in(nMese))
            End If

            'Efficienza termica della generazione riferita al vettore energetico principale per la parte calcolo e il servizio nel mese : Etag_gn,avg
            clGenCALCOLO_OUT.Etag_gn(nMese) = clGenCALCOLO_OUT.Qgn_out(nMese) / clGenCALCOLO_OUT.Qgn_in(nMese)


            ' Qgn_out is above zero because of the month guard, so the efficiency is defined
            ' whenever Qgn_in is not zero. For example, 1000 / 1020 ≈ 0.980.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Etag gn: " & clGenCALCOLO_OUT.Etag_gn(nMese))
            End If

            'in eso_output adesso per ogni servizio c'è solo un termine da moltiplicare e non 2

            Dim Pompa_Elettrica_O_Generatore_Elettrico As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, clGenCALCOLO_OUT, gen_XML)
            Dim Qel As String = Epix5_genCALCOLO_Qel(nMese, clGenCALCOLO_OUT, gen_XML)


            If AbilitaTXT = True Then
                swrScrivi.WriteLine(Pompa_Elettrica_O_Generatore_Elettrico)
                swrScrivi.WriteLine(Qel)
            End If

            If AbilitaTXT = True Then
                ' Qel(nMese) is printed after Epix5_genCALCOLO_Qel has run for this month.
                swrScrivi.WriteLine("Qel: " & clGenCALCOLO_OUT.Qel(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs the generation step for every month and every service the plant and generator serve.
    ''' The per-service Fcu_Pint step runs once before the month loop. With On Error Resume Next, an
    ''' error in one call does not stop the calls that follow.
    ''' </summary>
    Private Sub Epix5_Generazione_B2_CombustibileFossile_o_Biomassa(CT As cl_CentraleTermica, ByRef swrScrivi As System.IO.StreamWriter, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, gen_XML As clGeneratoreBase_XML)
        On Error Resume Next
        'Numerazione variabili a seconda della cartella di riferimento
        '1 - funzione chiamante
        '2 - sottofunzione
        '3 - variabile
        '_ - parametro

        '1 - Epix5
        '2 - Generazione
        '3 - Qgn_in_GU_Generazione

        Select Case CT.Servizio

            ' There is no case for cooling or any other plant service, so those skip the Fcu_Pint
            ' step here. The monthly Select below has the same cases.
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
            ' In HW without instantaneous priority, a generator that serves HW is computed only as
            ' H. Otherwise the generator's own Serve_H and Serve_W flags choose which services
            ' run.
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                'Caso produzione istantanea
                If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                    'solo prioritaria
                    Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                Else
                    ' H and W are independent checks, so a generator with both flags runs twice,
                    ' once into outH and once into outW.
                    If gen_XML.Serve_H Then
                        Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    End If
                    If gen_XML.Serve_W Then
                        Epix5_Generazione_Semplificato_B2_Biomassa_B2_CombustibileFossile_SingoloServizio_Fcu_Pint(CT, gen_CALCOLO, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                    End If
                End If

        End Select

        ' Months run 0 to 11, matching the zero-based arrays that the single-service step indexes.
        For nMese As Integer = 0 To 11

            Dim SKIP_LoopMesi As Boolean = False

            ' Only heating-only and cooling-only plants skip months. Any other plant computes all
            ' twelve months.
            If CT.Serve_SoloH Then
                SKIP_LoopMesi = Not progettoCorrente.MeseRiscaldato(nMese)
            End If

            ' This assignment comes after the heating check, so when both Serve_SoloH and
            ' Serve_SoloC are set, the cooled-month list decides.
            If CT.Serve_SoloC Then
                SKIP_LoopMesi = Not progettoCorrente.MeseRaffrescato(nMese)
            End If

            If SKIP_LoopMesi = False Then

                Select Case CT.Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                        ' For each month and service, the mean-temperature step is called before
                        ' the B2 step. The B2 step reads Teta_gnUtilizzato(nMese), so keep this
                        ' order.
                        Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                        Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)

                    ' Same H/W choice as in the Fcu_Pint pass above, so the two passes cover the
                    ' same services.
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                        'Caso produzione istantanea
                        If CT.CasoHW_ConPriorita_ProduzioneIstantaneaW = False AndAlso gen_XML.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                            'solo prioritaria
                            Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                        Else
                            If gen_XML.Serve_H Then
                                Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                                Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                            End If
                            If gen_XML.Serve_W Then
                                Epix5_Generazione_B2_B3_CombustibileFossile_o_Biomassa_TemperaturaMedia_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                                Epix5_Generazione_B2_CombustibileFossile_o_Biomassa_SingoloServizio(CT, gen_CALCOLO, gen_XML, nMese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                            End If
                        End If


                End Select

            End If
        Next
    End Sub

    ''' <summary>
    ''' Simplified monthly step for a biomass generator that computes only the auxiliary electricity
    ''' terms and Qel. gen_XML is read through clGeneratore_Biomassa with no type check.
    ''' </summary>
    Private Sub Epix5_Generazione_Semplificato_Biomassa_SingoloServizio_QuartaParte(CT As cl_CentraleTermica, gen_CALCOLO As clGeneratore_Calcolo_2013, gen_XML As clGeneratoreBase_XML, nMese As Integer, singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As System.IO.StreamWriter)
        'RICHIAMATA DAL EP_I,W *************************************************************************************************************************************************

        On Error Resume Next

        ' The three simplified auxiliary powers are read once per call and used for every branch
        ' below.
        Dim Waux_Pn_Semp As Double = CType(gen_XML, clGeneratore_Biomassa).Waux_Pn_Semp
        Dim Waux_Pint_Semp As Double = CType(gen_XML, clGeneratore_Biomassa).Waux_Pint_Semp
        Dim Waux_P0_Semp As Double = CType(gen_XML, clGeneratore_Biomassa).Waux_P0_Semp

        ' These three lines are written before the service header and before the month guard. They
        ' appear even for a month that is skipped for having no output.
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Waux pn (valore input se necessario riproporzionato): " & Waux_Pn_Semp)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Waux pint (valore input se necessario riproporzionato): " & Waux_Pint_Semp)
        End If
        If AbilitaTXT = True Then
            swrScrivi.WriteLine("Waux p0 (valore input se necessario riproporzionato): " & Waux_P0_Semp)
        End If

        '********************************************************************************************************************************************************************

        Dim clGenCALCOLO_OUT As clGeneratore_Calcolo_2013_OUTPUT_PerServizio
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                clGenCALCOLO_OUT = gen_CALCOLO.outH

                If CT.Serve_SoloH = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== H ==")
                    End If

                End If

            Case clDati.E_SINGOLO_SERVIZIO.W
                clGenCALCOLO_OUT = gen_CALCOLO.outW

                If CT.Serve_SoloW = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== W ==")
                    End If

                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                clGenCALCOLO_OUT = gen_CALCOLO.outC

                If CT.Serve_SoloC = False Then

                    'Segue procedimento prospetto L.10b 

                    If AbilitaTXT = True Then
                        swrScrivi.WriteLine("== C ==")
                    End If

                End If

        End Select

        ' A month with no useful output writes nothing to the arrays and nothing further to the
        ' report.
        If clGenCALCOLO_OUT.Qgn_out(nMese) > 0 Then
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
            End If

            '***************************************************************************************************************************************************************
            'Modificato il 20/07/2013

            'Lettura dal database dei Waux in corrispondenza delle potenze: per il calcolo: H, W  C la lettura diretta da database nel servizio INVERNALE, NON più mediata
            'Potenza termica utile della produzione nominale Fcu,Pn
            '***************************************************************************************************************************************************************
            If clGenCALCOLO_OUT.Fc_gn(nMese) > 0 And clGenCALCOLO_OUT.Fc_gn(nMese) <= clGenCALCOLO_OUT.Fcu_Pint Then
                'Se la potenza utile effettivamente ceduta al fluido compresa tra zero e la potenza utile intermedia
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("- Fc_gn compreso tra 0 e Fcu_Pint -")
                End If

                clGenCALCOLO_OUT.Waux_px(nMese) = CSng(Waux_P0_Semp + (clGenCALCOLO_OUT.Fc_gn(nMese) / clGenCALCOLO_OUT.Fcu_Pint) * (Waux_Pint_Semp - Waux_P0_Semp))
            Else
                'Se la potenza utile effettivamente ceduta al fluido compreso tra la potenza utile intermedia e la potenza utile nominale
                If AbilitaTXT = True Then
                    swrScrivi.WriteLine("- Fc_gn non compreso tra 0 e Fcu_Pint -")
                End If

                ' An Fcu_Pint within 0.00001 of 1 would make the denominter below nearly zero, so
                ' the nominal value is used directly.
                If Abs(1 - clGenCALCOLO_OUT.Fcu_Pint) < 0.00001 Then
                    clGenCALCOLO_OUT.Waux_px(nMese) = Waux_Pn_Semp
                Else
                    ' For example, Fc_gn = 0.7 and Fcu_Pint = 0.4 give 0.3 / 0.6 = 0.5, which is
                    ' halfway between Waux_Pint_Semp and Waux_Pn_Semp.
                    clGenCALCOLO_OUT.Waux_px(nMese) = CSng(Waux_Pint_Semp + ((clGenCALCOLO_OUT.Fc_gn(nMese) - clGenCALCOLO_OUT.Fcu_Pint) / (1 - clGenCALCOLO_OUT.Fcu_Pint)) * (Waux_Pn_Semp - Waux_Pint_Semp))
                End If

            End If
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Waux px:" & clGenCALCOLO_OUT.Waux_px(nMese))
            End If

            '*******************************************************************************************************************************************
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso tGN,on 
            'per la parte calcolo e il servizio: Qaux_GN,S
            clGenCALCOLO_OUT.tgn_ON(nMese) = 24 * 3600.0
            ' The generator is treated as always on, with tgn_OFF = 0, so the off-state term of
            ' Qaux_gn adds nothing.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("tgn ON = 86400")
            End If

            '*******************************************************************************************************************************************
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione  in stato di spento tGN,OFF : Qaux,GN,U, 
            clGenCALCOLO_OUT.tgn_OFF(nMese) = 0
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("tgn OFF = 0")
            End If

            '*******************************************************************************************************************************************
            'Energia termica trasportata dalle ELETTRICITA' AUSILARIA nell'intervallo di tempo per il mese: Qaux,GN
            clGenCALCOLO_OUT.Qaux_gn(nMese) = CSng(((clGenCALCOLO_OUT.Waux_px(nMese) * clGenCALCOLO_OUT.Durata(nMese)) + (Waux_P0_Semp * clGenCALCOLO_OUT.tgn_OFF(nMese))) / 1000)

            ' With tgn_OFF = 0, Qaux_gn is Waux_px × Durata / 1000.
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux gn:" & clGenCALCOLO_OUT.Qaux_gn(nMese))
            End If
            '*******************************************************************************************************************************************
            'Preciso i valori parziali di Qaux_GS e Qaux_GU (prospetto L.15)

            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso ed in carico di servizio tGN,on per la parte calcolo e il servizio: Qaux_GN,S
            'Energia termica trasportata dall'energia ausiliaria nell'intervallo di tempo in cui il gruppo di generazione e in stato di acceso ed in carico di servizio tGN,on per la parte calcolo e il servizio: Qaux_GN,U
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, clGenCALCOLO_OUT, gen_XML)
            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux GS: " & clGenCALCOLO_OUT.Qaux_GS(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux GU: " & clGenCALCOLO_OUT.Qaux_GU(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qaux: " & clGenCALCOLO_OUT.Qaux(nMese))
            End If

            'Efficienza termica della generazione riferita al vettore energetico principale per la parte calcolo e il servizio nel mese : Etag_gn,avg
            'in eso_output adesso per ogni servizio c'è solo un termine da moltiplicare e non 2

            Dim Pompa_Elettrica_O_Generatore_Elettrico As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, clGenCALCOLO_OUT, gen_XML)
            Dim Qel As String = Epix5_genCALCOLO_Qel(nMese, clGenCALCOLO_OUT, gen_XML)

            If AbilitaTXT = True Then
                swrScrivi.WriteLine(Pompa_Elettrica_O_Generatore_Elettrico)
                swrScrivi.WriteLine(Qel)
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("Qel: " & clGenCALCOLO_OUT.Qel(nMese))
            End If

            If AbilitaTXT = True Then
                swrScrivi.WriteLine("")
            End If


            '*******************************************************************************************************************************************
        End If
    End Sub

#End Region

#End Region

#End Region

End Class
