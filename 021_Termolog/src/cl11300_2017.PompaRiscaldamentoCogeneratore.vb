' Works out, for one month, how much heating or domestic hot water demand a heat pump or a series
' of cogeneration units covers, and fills that generator's monthly result tables (Fc_gn, Qgn_out,
' Qgn_in, Qaux_gn and the values derived from them) that are later summed into annual values. Both
' generator functions take the demand still to be distributed in MJ, work in kWh inside the unit
' calculations, and return in MJ the part left for the next generator in series.
' Epix5_COGENERATORE_PassaggioDati loads the month index, climate data and log writer into the
' clCogeneratori object, and the cogeneration loop reads that month index, so it must run first
' for the same month. Errors go to the shared gestioneProblematiche list, with ByRef flags or
' flags on the pump object keeping each message to a single entry.
Imports TERMOLOG.Strumenti.clErrori11300
Imports TERMOLOG.Strumenti.clErrore
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "QgnOut_H ancora da distribuire"
#Region "Pompa"

    ''' <summary>
    ''' Runs the heat pump heating calculation for month nMese on demand QgnOut_Mese_H, stores the
    ''' month's H results in gen_CALCOLO.outH and returns the uncovered heating demand in MJ for the
    ''' next generator. It returns 0 when there is no demand, when the shortfall is at most 0.1, or
    ''' when this is the last generator, where a shortfall becomes an error entry instead.
    ''' </summary>
    Private Function Epix14_POMPA_RISCALDAMENTO(ByVal CT As cl_CentraleTermica, ByVal Qgn_Out_CT_H As Double, ByVal QgnOut_Mese_H As Double, ByVal nMese As Integer,
                                              ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML,
                                              ByVal swrScrivi As IO.StreamWriter, ByVal ultimoGeneratore As Boolean, ByRef POMPA_HoGiaScrittoErroreCutOff_H As Boolean, ByRef POMPA_HoGiaScrittoErroreDimensionamento_H As Boolean,
                                              ByRef binACS As Dictionary(Of Integer, Double)) As Double

        On Error Resume Next

        ' Starts at zero so that every path that does not set a shortfall hands nothing on to the
        ' next generator.
        Dim QgnOut_Ancora_Da_Distribuire_CurrentGen_h As Double = 0

        'Se H è già servita non avvio il suo calcolo
        If QgnOut_Mese_H <= 0 Then
            ' Leaving here returns the Double default 0 and leaves outH untouched for this month,
            ' AttivoQuestoMese included.
            Exit Function
        End If

        Dim PompaCorrente As clPompaDiCalore = gen_XML
        ' Set on the shared pump object before Pompa_Riscaldamento runs, so that call sees it is
        ' in the heating pass.
        PompaCorrente.iterazioneRISCALDAMENTO = True

        ' In single-step mode the class-level cold-source temperature overrides the pump's own
        ' value before the calculation.
        If CalcoloSingoloStep Then PompaCorrente.CalcoloOrario_TemperaturaPozzoFreddo = CalcoloSingoloStep_TemperaturaPozzoFreddo


        ' PompaRis holds monthly arrays in kWh; they are converted to MJ with MJ_su_kWh where they
        ' are copied into outH and into the returned shortfall.
        Dim PompaRis As RisCalcoloPompa = PompaCorrente.Pompa_Riscaldamento(QgnOut_Mese_H, binACS)

        ' Load factor = hours the pump is on ÷ hours in the month's heating days, capped at 1;
        ' e.g. 360 h over 30 days gives 360 / (24·30) = 0.5.
        Dim FC_pompa As Double = PompaRis.OreAttivazione(nMese) / (ventiquattro * progettoCorrente.ggMeseRiscaldamento(nMese))
        If FC_pompa > 1 Then FC_pompa = 1

        'Verifico se la pompa è endotermica e, nel caso, scalo i calori sviluppati per la quota di capacità termica perduta per raggiungere la stessa temperatura di partenza
        'Devo correggere Qgn_in e Qgn_out che sono i valori con ACS (qualora essa sia presente)
        If PompaCorrente.TipoPompa <> clPompaDiCalore.E_TipoPompa.ACQUA Then
            ' Only endothermic pumps whose source is not water, in a plant serving both H and W,
            ' get the Cp correction.
            If PompaCorrente.boolEndotermico Then

                If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then

                    ' Cp depends on the load factor just computed. It scales the W values already
                    ' stored in outW for this month, so it only has an effect after the DHW pass
                    ' has filled them.
                    Dim Cp As Double = PompaCorrente.CalcolaCp(FC_pompa)
                    If AbilitaTXT Then swrScrivi.WriteLine("La pompa è endotermica, correggo Qgn,out e Qgn,in dell'ACS con fattore Cp: " & Cp & ".")
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out W prima della correzione: " & gen_CALCOLO.outW.Qgn_out(nMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in W prima della correzione: " & gen_CALCOLO.outW.Qgn_in(nMese))
                    ' Multiplies in place: with Cp 0.9 a stored 1000 MJ becomes 900 MJ, and a
                    ' second call for the same month would scale it again.
                    gen_CALCOLO.outW.Qgn_out(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) * Cp
                    gen_CALCOLO.outW.Qgn_in(nMese) = gen_CALCOLO.outW.Qgn_in(nMese) * Cp
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out W dopo la correzione: " & gen_CALCOLO.outW.Qgn_out(nMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in W dopo la correzione: " & gen_CALCOLO.outW.Qgn_in(nMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                End If

            End If
        End If

        ' Marks the heat pump as active in heating for this month; the early exit above never
        ' reaches this.
        gen_CALCOLO.outH.AttivoQuestoMese(nMese) = True 'Aggiunto per Verifica 20240130

        'QUESTO MODO DI RIEMPIRE LE TABELLE 2013 MI FACILITA IL SUCCESSIVO SUMPRODUCT PER AVERE I VALORI ANNUALI
        gen_CALCOLO.outH.Fc_gn(nMese) = FC_pompa
        ' kWh from the pump result times MJ_su_kWh gives the MJ values kept in the 2013 tables.
        gen_CALCOLO.outH.Qgn_out(nMese) = PompaRis.QHhpout_mese(nMese) * MJ_su_kWh
        gen_CALCOLO.outH.Qgn_in(nMese) = PompaRis.QHhpin_mese(nMese) * MJ_su_kWh
        gen_CALCOLO.outH.Qaux_gn(nMese) = PompaRis.QHhpaux_mese(nMese) * MJ_su_kWh

        'Qaux deve essere fatto per ogni generatore. Quindi lo faccio qui.
        Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_CALCOLO.outH, gen_XML)

        ' These helpers receive outH after this month's Fc_gn, Qgn_out, Qgn_in and Qaux_gn have
        ' been stored; the strings they return are only used for the text log.
        Dim messaggio_In As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_CALCOLO.outH, gen_XML)
        Dim messaggio_el As String = Epix5_genCALCOLO_Qel(nMese, gen_CALCOLO.outH, gen_XML)

        If AbilitaTXT Then swrScrivi.WriteLine(messaggio_In)
        If AbilitaTXT Then swrScrivi.WriteLine(messaggio_el)

        'Calcolo una percentuale di calore prodotto rispetto al totale prodotto dalla Centrale Termica

        gen_CALCOLO.outH.Percentuale_Qgn_out(nMese) = gen_CALCOLO.outH.Qgn_out(nMese) / (Qgn_Out_CT_H)

        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' nMese is zero-based while MonthName expects 1–12, hence nMese + 1 (nMese 0 → January).
        If AbilitaTXT Then swrScrivi.WriteLine("Valori per Epix ricavati dal calcolo della pompa [" & MonthName(nMese + 1, False) & "] - " & "RISCALDAMENTO" & " per questo generatore:")
        If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn: " & gen_CALCOLO.outH.Fc_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out [MJ]: " & gen_CALCOLO.outH.Qgn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in [MJ]: " & gen_CALCOLO.outH.Qgn_in(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn [MJ]: " & gen_CALCOLO.outH.Qaux_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GS [MJ]: " & gen_CALCOLO.outH.Qaux_GS(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GU [MJ]: " & gen_CALCOLO.outH.Qaux_GU(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux [MJ]: " & gen_CALCOLO.outH.Qaux(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("Qel [MJ]: " & gen_CALCOLO.outH.Qel(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_Out_CT_H & " - " & "Percentuale_Qgn_out: " & gen_CALCOLO.outH.Percentuale_Qgn_out(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' QHint_mese is the heating demand the pump could not cover, in kWh; anything up to 0.1 is
        ' treated as fully covered.
        If PompaRis.QHint_mese(nMese) > 0.1 Then


            'ERRORE CUT OFF
            If ultimoGeneratore Then
                ' With no generator left to take the shortfall, it is reported as an error: as a
                ' cut-off problem if the pump flagged one, otherwise as undersizing.
                If CType(gen_XML, clPompaDiCalore).HoErroreCutOff_RISC Then
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("La pompa di calore" & " [" & gen_XML.NomeGeneratore & "] " & "si disattiva per alcuni periodi dei mesi di Riscaldamento. Verificare il valore della temperatura di cut-off impostata.")
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                    'Aggiungo errore cut-off solo una volta
                    If Not POMPA_HoGiaScrittoErroreCutOff_H Then
                        Dim errore As New Strumenti.clErrore
                        errore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.CENTRALE
                        errore.Descrizione = My.Resources.La_pompa_di_calore & gen_XML.NomeGeneratore & "] " & "della centrale [" & CT.Nome & My.Resources._si_disattiva_per_alcuni_perio0
                        errore.Grave = True
                        errore.ErroreDiCalcolo = True

                        errore.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.TEMPERATURA_CUT_OFF)

                        gestioneProblematiche.Add(errore)
                        errore = Nothing
                        ' Set only after the error is added, so later months skip the entry but
                        ' still write the text log line.
                        POMPA_HoGiaScrittoErroreCutOff_H = True
                    End If
                Else
                    'Errore dimensionamento a seguito del cut-off
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("La pompa di calore" & " [" & gen_XML.NomeGeneratore & "] " & " non ha una potenza sufficiente a coprire il fabbisogno di Riscaldamento" & "(QHint_mese = " & PompaRis.QHint_mese(nMese) & ")")
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                    'Aggiungo errore dimensionamento solo una volta
                    If Not POMPA_HoGiaScrittoErroreDimensionamento_H Then
                        Dim errore As New Strumenti.clErrore
                        errore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.CENTRALE
                        'su indicazione ANIT specificare nel messaggio il generatore e la centrale 2024.04
                        errore.Descrizione = My.Resources.La_pompa_di_calore & gen_XML.NomeGeneratore & "] " & "della centrale [" & CT.Nome & My.Resources._non_ha_una_potenza_sufficient1 & " nel mese di " & MonthName(nMese + 1, False) & ". Verifica la potenza termica indicata, la temperatura di cutoff impostata e le temperature di pozzo caldo fornite."
                        errore.Grave = True
                        errore.ErroreDiCalcolo = True

                        gestioneProblematiche.Add(errore)
                        errore = Nothing
                        POMPA_HoGiaScrittoErroreDimensionamento_H = True
                    End If
                End If
            Else
                'NON FACCIO IL RECUPERO PER LE POMPE DI CALORE: AL CUT-OFF LASCIO IL FABBISOGNO AL GENERATORE SUCCESSIVO
                QgnOut_Ancora_Da_Distribuire_CurrentGen_h = PompaRis.QHint_mese(nMese) * MJ_su_kWh
                ' The shortfall is handed on whole in MJ; the heat pump keeps nothing back for
                ' recovery, as the comment above says.
                If AbilitaTXT Then swrScrivi.WriteLine("==Ho disavanzo RISC== " & UCase(MonthName(nMese + 1, False)) & " [MJ]: " & PompaRis.QHint_mese(nMese) * MJ_su_kWh)
            End If


        Else
            ' No shortfall: the following generators receive nothing further for heating this
            ' month.
            QgnOut_Ancora_Da_Distribuire_CurrentGen_h = 0
            If AbilitaTXT Then swrScrivi.WriteLine("==Non ho disavanzo Riscaldamento== QgnOut H ancora da distribuire è 0")
            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If


        ' These flags live on the pump object, so each pump reports a hot-side convergence warning
        ' at most once; it is marked not grave, unlike the sizing errors above.
        If Not PompaCorrente.HoGiaScrittoErroreTemperatureCALDE_RISC Then
            If PompaCorrente.HoErroreTemperatureCALDE_RISC Then
                Dim errore As New Strumenti.clErrore
                errore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.CENTRALE
                errore.Descrizione = My.Resources.Lo_scostamento_per_almeno_un_b & gen_XML.NomeGeneratore & My.Resources._è_superiore_a_5_C_i_risultati1
                errore.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.PDC_NO_CONVERGENZA_TCALDA)
                errore.Grave = False
                errore.ErroreDiCalcolo = True
                gestioneProblematiche.Add(errore)
                errore = Nothing

                PompaCorrente.HoGiaScrittoErroreTemperatureCALDE_RISC = True
            End If
        End If
        ' Same handling for the cold side, with its own flags; it uses a different description
        ' resource but the same message ending and suggestion as the hot side.
        If Not PompaCorrente.HoGiaScrittoErroreTemperatureFREDDE_RISC Then
            If PompaCorrente.HoErroreTemperatureFREDDE_RISC Then
                Dim errore As New Strumenti.clErrore
                errore.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.CENTRALE
                errore.Descrizione = My.Resources.Lo_scostamento_per_almeno_un_b0 & gen_XML.NomeGeneratore & My.Resources._è_superiore_a_5_C_i_risultati1
                errore.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.PDC_NO_CONVERGENZA_TCALDA)
                errore.Grave = False
                errore.ErroreDiCalcolo = True
                gestioneProblematiche.Add(errore)
                errore = Nothing

                PompaCorrente.HoGiaScrittoErroreTemperatureFREDDE_RISC = True
            End If
        End If

        ' Returned in MJ, the unit the caller uses for the demand still to distribute.
        Return QgnOut_Ancora_Da_Distribuire_CurrentGen_h


    End Function

#End Region

#Region "Cogeneratore"

    ''' <summary>
    ''' Computes one service (H, W or C) of a group of cogeneration units working in series for
    ''' month nMese. It takes the storage term off the demand for the first group, runs each unit on
    ''' what the previous one left, sums the units' outputs into the per-service tables of
    ''' gen_CALCOLO, adds electricity produced into the plant's table, and returns in MJ what the
    ''' last unit leaves uncovered.
    ''' </summary>
    Private Function Epix5_COGENERATORE_SingoloServizio(ByVal GUID_XML As String,
                                                         ByRef CT As cl_CentraleTermica, ByVal Qgn_Out_CT As Double, ByRef Qgn_Out_AncoraDaDistribuireTraGeneratori As Double, ByVal primoCogeneratore As Boolean,
                                                         ByVal gen_XML As clGeneratoreBase_XML, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013,
                                                           ByVal nMese As Integer, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As IO.StreamWriter) As Double

        'L'iterazione per calcolare i generatori è la stessa di quella per calcolare una Centrale Termica lavorata in serie

        On Error Resume Next
        Dim Qgn_Out_AncoraDaDistribuireCurrentGen_h As Double = 0

        ' Heat from storage for this month, in kWh. It stays 0 unless this is the first
        ' cogeneration group, a storage is found and the service is H or W.
        Dim Q_l_CG_s_mese As Double = 0
        Dim QgnOut_Mese_h As Double = 0

        If AbilitaTXT Then swrScrivi.WriteLine("")

        Dim gen_CALCOLO_OUT_PerServizio As clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing
        Dim CT_OUTPUT_PerServizio As cl_CentraleTermica_OUTPUT_PerServizio = Nothing

        Dim acc As cl_Accumulo = Nothing
        ' Whether a storage applies, and which one, is read from the first unit of the group only.
        If CType(CType(gen_XML, clCogeneratori).Cogeneratori(0), clGeneratoreBase_XML).boolHoAccumulo_2013 Then acc = Edificio.Accumuli.Find(CType(CType(gen_XML, clCogeneratori).Cogeneratori(0), clGeneratoreBase_XML).GUID_ACCUMULO_2013)


        ' Chooses the per-service tables written at the end. Service C takes no storage term.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                gen_CALCOLO_OUT_PerServizio = gen_CALCOLO.outH
                CT_OUTPUT_PerServizio = CT.outH

                'N.B. in un accumulo a carico misto w su volume accumulo è contenuta anche la quota di calore di spazio,
                'non essenzialmente quella in w.
                'Ql_W_s lo metto in H. Assorbo anche la parte in W su H
                If Not CT.Serve_SoloH Then If AbilitaTXT Then swrScrivi.WriteLine("== H ==")

                'RISCALDAMENTO: il calore Ql_s accumulato lo considero solo per la prima cogenerazione o per la prima pompa di calore.
                If primoCogeneratore Then
                    If acc IsNot Nothing Then
                        ' In a plant serving H and W without instant DHW priority, the whole
                        ' generation goes to H, so both the H and the W storage terms are taken
                        ' here: (Ql_s + Ql_W_s) / MJ_su_kWh.
                        If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW And Not CT.CasoHW_ConPriorita_ProduzioneIstantaneaW Then
                            If AbilitaTXT Then swrScrivi.WriteLine("N.B. La Centrale è HW senza priorità [per la generazione ho tutto in H].")
                            If AbilitaTXT Then swrScrivi.WriteLine("Ql_s accumulo" & " [" & acc.Nome & "]" & " [MJ]: " & acc.outH.Ql_s(nMese))
                            If AbilitaTXT Then swrScrivi.WriteLine("Ql_W_s accumulo" & " [" & acc.Nome & "]" & " [MJ]: " & acc.outW.Ql_W_s(nMese))
                            If AbilitaTXT Then swrScrivi.WriteLine("")

                            Q_l_CG_s_mese = (acc.outH.Ql_s(nMese) + acc.outW.Ql_W_s(nMese)) / MJ_su_kWh
                        Else
                            Q_l_CG_s_mese = acc.outH.Ql_s(nMese) / MJ_su_kWh
                        End If
                    End If
                End If
            Case clDati.E_SINGOLO_SERVIZIO.W
                gen_CALCOLO_OUT_PerServizio = gen_CALCOLO.outW
                CT_OUTPUT_PerServizio = CT.outW

                If Not CT.Serve_SoloW Then If AbilitaTXT Then swrScrivi.WriteLine("== W ==")

                'RISCALDAMENTO: il calore Ql_s accumulato lo considero solo per la prima cogenerazione o per la prima pompa di calore.
                If primoCogeneratore Then
                    If acc IsNot Nothing Then
                        ' For W only the W storage term is used, converted from MJ to kWh like the
                        ' H case.
                        Q_l_CG_s_mese = acc.outW.Ql_W_s(nMese) / MJ_su_kWh
                    End If
                End If

            Case clDati.E_SINGOLO_SERVIZIO.C
                gen_CALCOLO_OUT_PerServizio = gen_CALCOLO.outC
                CT_OUTPUT_PerServizio = CT.outC

                If Not CT.Serve_SoloC Then If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
        End Select
        acc = Nothing

        ' From here the demand is in kWh: QgnOut_Mese_h = demand left in MJ ÷ MJ_su_kWh − storage
        ' term, e.g. 500 kWh left with 20 kWh from storage gives 480 kWh.
        If AbilitaTXT Then swrScrivi.WriteLine("Q_l_CG_s_mese [kWh]: " & Q_l_CG_s_mese)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        '2.7 Calcolo  del  fabbisogno    energetico    mensile    da    fornire    da    parte    dei    generatori  di  energia  termica
        QgnOut_Mese_h = Qgn_Out_AncoraDaDistribuireTraGeneratori / MJ_su_kWh - Q_l_CG_s_mese

        If AbilitaTXT Then swrScrivi.WriteLine("QgnOut_Mese [kWh]: " & QgnOut_Mese_h)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' Zero-initialised values passed to the clCogeneratori methods in the loop; this function
        ' does not assign them again.
        Dim Q_GN_npref_out_COGE_C_ZERO As Double = 0
        Dim Q_l_CG_p_out_th_COGEcorrente As Double = 0
        Dim Q_GN_npref_out_COGE_H_ZERO As Double = 0

        'Temperature per il rendimento di Carnot
        Dim Temperatura_def_usc As Double = 25 '°C
        ' Fixed temperatures for the Carnot efficiency used at Calcola_eta_ass; they do not come
        ' from project or climate data.
        Dim Tua_Temperatura_utenze As Double = 85 '°C
        Dim Temperatura_aria_esterna As Double = 8 '°C

        Dim gen_Cogeneratori As clCogeneratori = CType(gen_XML, clCogeneratori)

        ' Filled only from the first unit, so the group's Fc_gn reflects that unit alone.
        Dim FC_cogegeneratore As Double = 0
        Dim Qc_ass_in_COGEcorrente As Double = 0
        Dim Qc_ass_out_COGEcorrente As Double = 0
        Dim Eta_rend_W As Double = 0

        ' Totals over all units in kWh; they are converted to MJ when copied into the per-service
        ' tables.
        Dim OutCedutaGeneratore_Q_CG_th_total As Double = 0
        Dim OutIngressoGeneratore_total As Double = 0
        Dim Q_CG_p_in_th As Double = 0
        Dim Q_CG_p_in_el As Double = 0
        Dim Q_CG_aux_el As Double = 0

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                ' H sets the month's H demand and starts the remaining H from it. W does the same
                ' for W and zeroes the remaining H, so the first unit only sees W demand. C
                ' changes neither value.
                gen_Cogeneratori.Q_H_d_in_mese(nMese) = QgnOut_Mese_h
                gen_Cogeneratori.Q_H_d_in_rimanente(nMese) = gen_Cogeneratori.Q_H_d_in_mese(nMese)
            Case clDati.E_SINGOLO_SERVIZIO.W
                gen_Cogeneratori.Q_W_d_in_mese(nMese) = QgnOut_Mese_h
                gen_Cogeneratori.Q_W_d_in_rimanente(nMese) = gen_Cogeneratori.Q_W_d_in_mese(nMese)
                gen_Cogeneratori.Q_H_d_in_rimanente(nMese) = 0
            Case clDati.E_SINGOLO_SERVIZIO.C
        End Select


        'Per tutte le generazioni gli passo il calore prodotto da cogenerazione
        gen_Cogeneratori.Q_l_CG_s_mese(nMese) = Q_l_CG_s_mese

        'INIZIO SCORRENDO TUTTI I COGENERATORI E AVANZO SOTTRAENDO LE OUT UTILI AL FABBISOGNO
        For i = 0 To gen_Cogeneratori.Cogeneratori.Count - 1

            ' Every Calcola_* method works on CogneratoreCorrente, so it is switched to unit i
            ' before anything else; list order is the series order.
            gen_Cogeneratori.CogneratoreCorrente = CType(gen_XML, clCogeneratori).Cogeneratori(i)

            ' The volume comes from the storage linked to the group object, not from the first
            ' unit's flag checked earlier.
            If Not String.IsNullOrEmpty(CType(gen_Cogeneratori, clGeneratoreBase_XML).GUID_ACCUMULO_2013) Then
                gen_Cogeneratori.CogneratoreCorrente.V = Edificio.Accumuli.Find(CType(gen_Cogeneratori, clGeneratoreBase_XML).GUID_ACCUMULO_2013).VolumeAccumulo / 1000
            End If

            ' The unit objects keep their values between calls, so the auxiliary term is reset
            ' before each unit is computed.
            gen_Cogeneratori.CogneratoreCorrente.Q_CG_aux_el = 0 'da azzerare tutte le iterazioni

            'solo il primo generatore tra più generatori e cogeneratore prestano servizio ausiliario elettrico.
            If i = 0 Then
                ' Only unit 0 gets auxiliary consumption: Fi_aux/1000 × OreInUnGiorno × days in
                ' month. With Fi_aux 500, 24 hours a day and 31 days this gives 0.5·24·31 = 372.
                ' The month index comes from gen_Cogeneratori.mese, set in
                ' Epix5_COGENERATORE_PassaggioDati.
                gen_Cogeneratori.CogneratoreCorrente.Q_CG_aux_el = gen_Cogeneratori.CogneratoreCorrente.Fi_aux / 1000 * OreInUnGiorno * gen_Cogeneratori.GiorniMese(gen_Cogeneratori.mese)

                ' For H, alfa is computed and saved in the class-level alfaCoge for the month. In
                ' heated months W reuses that saved value, so the H pass must run before the W
                ' pass. In months without heating W computes its own.
                If primoCogeneratore Then
                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            gen_Cogeneratori.Calcola_alfa(Q_l_CG_p_out_th_COGEcorrente)
                            alfaCoge(nMese) = gen_Cogeneratori.alfa(nMese)

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            If Not progettoCorrente.MeseRiscaldato(nMese) Then
                                'Non riporto alfa della H se non c'è riscaldamento
                                gen_Cogeneratori.Calcola_alfa(Q_l_CG_p_out_th_COGEcorrente)
                            Else
                                'Riporto alfa della H
                                gen_Cogeneratori.alfa(nMese) = alfaCoge(nMese)
                            End If

                        Case clDati.E_SINGOLO_SERVIZIO.C
                    End Select
                End If
            End If

            ' Single-component units compute useful heat, absorption efficiency, absorption input
            ' and output, fuel input, electric output and residual demand, then monthly auxiliary
            ' energy.
            If gen_Cogeneratori.CogneratoreCorrente.ModoFunzionamento = clSingoloCogeneratore.E_ModoFunzionamento.SINGOLO_COMPONENTE Then

                'Calcolo potenza utile necessaria
                gen_Cogeneratori.Calcola_Q_CG_ter_out_COGECorrente(Q_GN_npref_out_COGE_H_ZERO, Q_l_CG_p_out_th_COGEcorrente)

                'Calcolo rendimento per Carnot
                Eta_rend_W = gen_Cogeneratori.Calcola_eta_ass(Temperatura_def_usc, Tua_Temperatura_utenze, Temperatura_aria_esterna)

                Qc_ass_in_COGEcorrente = gen_Cogeneratori.Calcola_Qc_ass_in(Q_l_CG_p_out_th_COGEcorrente)
                Qc_ass_out_COGEcorrente = gen_Cogeneratori.Calcola_Qc_ass_out(Q_GN_npref_out_COGE_C_ZERO)

                gen_Cogeneratori.Calcola_Q_CG_p_in_COGEcorrente()
                gen_Cogeneratori.Calcola_Q_CG_el_out_COGEcorrente()

                ' The storage term subtracted earlier is added back to the H demand handed to
                ' the first unit.
                gen_Cogeneratori.Calcola_Q_GN_npref_out_COGEcorrente(gen_Cogeneratori.Q_H_d_in_rimanente(nMese) + If(i = 0, gen_Cogeneratori.Q_l_CG_s_mese(nMese), 0), gen_Cogeneratori.Q_W_d_in_rimanente(nMese), Q_GN_npref_out_COGE_C_ZERO, Q_GN_npref_out_COGE_H_ZERO)
                gen_Cogeneratori.Calcola_Q_CG_aux_el_mese_COGEcorrente()

            Else
                'NON SINGOLO COMPONENTE
                gen_Cogeneratori.CogneratoreCorrente.outQ_CG_ter_out(nMese) = 0
                ' Outputs are zeroed first so CalcolaModulanti starts from clean values for this
                ' month rather than a previous call's results.
                gen_Cogeneratori.CogneratoreCorrente.outQ_CG_el_out(nMese) = 0
                gen_Cogeneratori.CogneratoreCorrente.outQ_CG_p_in(nMese) = 0
                gen_Cogeneratori.CogneratoreCorrente.outQ_CG_aux_el_mese(nMese) = 0

                ' The unit's monthly auxiliary value is passed in as an argument.
                gen_Cogeneratori.CalcolaModulanti(Q_l_CG_p_out_th_COGEcorrente, Q_GN_npref_out_COGE_H_ZERO, gen_Cogeneratori.CogneratoreCorrente.outQ_CG_aux_el_mese(nMese))
                ' Residual for the next unit = H remaining + storage term (first unit only) +
                ' W remaining − thermal output of this unit.
                gen_Cogeneratori.CogneratoreCorrente.outQ_GN_npref_out(nMese) = gen_Cogeneratori.Q_H_d_in_rimanente(nMese) + If(i = 0, gen_Cogeneratori.Q_l_CG_s_mese(nMese), 0) + gen_Cogeneratori.Q_W_d_in_rimanente(nMese) - gen_Cogeneratori.CogneratoreCorrente.outQ_CG_ter_out(nMese)
            End If

            ' Each unit's outputs are added to the group totals whatever its operating mode.
            OutCedutaGeneratore_Q_CG_th_total += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_ter_out(nMese)
            OutIngressoGeneratore_total += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_p_in(nMese)
            Q_CG_p_in_th += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_p_in_th(nMese)
            Q_CG_p_in_el += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_p_in_el(nMese)
            Q_CG_aux_el += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_aux_el_mese(nMese)

            ' Added with +=, so the plant's electricity table for this month builds up over units
            ' and over every call that targets the same service.
            CT_OUTPUT_PerServizio.Qel_CG_out(nMese) += gen_Cogeneratori.CogneratoreCorrente.outQ_CG_el_out(nMese) * MJ_su_kWh

            If i = 0 Then
                ' Only the first unit's thermal load factor is kept, capped at 1; e.g. 1.2 becomes
                ' 1.
                FC_cogegeneratore = gen_Cogeneratori.CogneratoreCorrente.outFC_term(nMese)
                If FC_cogegeneratore > 1 Then FC_cogegeneratore = 1
            End If

            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' What this unit leaves uncovered becomes the remaining demand of the next
                    ' unit in the same service; the other service's remaining value is set to 0.
                    gen_Cogeneratori.Q_H_d_in_rimanente(nMese) = gen_Cogeneratori.CogneratoreCorrente.outQ_GN_npref_out(nMese)
                    gen_Cogeneratori.Q_W_d_in_rimanente(nMese) = 0
                Case clDati.E_SINGOLO_SERVIZIO.W
                    gen_Cogeneratori.Q_H_d_in_rimanente(nMese) = 0
                    gen_Cogeneratori.Q_W_d_in_rimanente(nMese) = gen_Cogeneratori.CogneratoreCorrente.outQ_GN_npref_out(nMese)
                Case clDati.E_SINGOLO_SERVIZIO.C
            End Select

        Next

        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' The value returned is the last unit's uncovered demand, converted to MJ for the next
        ' generator in the plant.
        Qgn_Out_AncoraDaDistribuireCurrentGen_h = gen_Cogeneratori.CogneratoreCorrente.outQ_GN_npref_out(nMese) * MJ_su_kWh
        If AbilitaTXT Then swrScrivi.WriteLine("QgnOut ancora da distribuire " & UCase(MonthName(nMese + 1, False)) & " [MJ]: " & gen_Cogeneratori.CogneratoreCorrente.outQ_GN_npref_out(nMese) * MJ_su_kWh)

        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' Marks the group active in this service for the month, then stores the totals in MJ.
        gen_CALCOLO_OUT_PerServizio.AttivoQuestoMese(nMese) = True

        'QUESTO MODO DI RIEMPIRE LE TABELLE 2013 MI FACILITA IL SUCCESSIVO SUMPRODUCT PER AVERE I VALORI ANNUALI
        gen_CALCOLO_OUT_PerServizio.Fc_gn(nMese) = FC_cogegeneratore
        gen_CALCOLO_OUT_PerServizio.Qgn_out(nMese) = OutCedutaGeneratore_Q_CG_th_total * MJ_su_kWh
        gen_CALCOLO_OUT_PerServizio.Qgn_in(nMese) = OutIngressoGeneratore_total * MJ_su_kWh
        gen_CALCOLO_OUT_PerServizio.Qgn_in_th(nMese) = Q_CG_p_in_th * MJ_su_kWh
        gen_CALCOLO_OUT_PerServizio.Qgn_in_el(nMese) = Q_CG_p_in_el * MJ_su_kWh
        gen_CALCOLO_OUT_PerServizio.Qaux_gn(nMese) = Q_CG_aux_el * MJ_su_kWh

        ' Helpers receive the per-service table after this month's totals have been written into
        ' it.
        Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_CALCOLO_OUT_PerServizio, gen_XML)

        Dim messaggio_In As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_CALCOLO_OUT_PerServizio, gen_XML)
        Dim messaggio_el As String = Epix5_genCALCOLO_Qel(nMese, gen_CALCOLO_OUT_PerServizio, gen_XML)

        If AbilitaTXT Then swrScrivi.WriteLine(messaggio_In)
        If AbilitaTXT Then swrScrivi.WriteLine(messaggio_el)

        ' With zero plant output the share is set to 0 instead of dividing.
        If Not Qgn_Out_CT = 0 Then
            gen_CALCOLO_OUT_PerServizio.Percentuale_Qgn_out(nMese) = gen_CALCOLO_OUT_PerServizio.Qgn_out(nMese) / (Qgn_Out_CT)
        Else
            gen_CALCOLO_OUT_PerServizio.Percentuale_Qgn_out(nMese) = 0
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.WriteLine("Valori per Epix ricavati dal calcolo del cogeneratore [" & MonthName(nMese + 1, False) & "] per questo generatore:")
        If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn: " & gen_CALCOLO_OUT_PerServizio.Fc_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qgn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qgn_in(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qaux_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GS [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qaux_GS(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GU [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qaux_GU(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qaux(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("Qel [MJ]: " & gen_CALCOLO_OUT_PerServizio.Qel(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_Out_CT & " - " & "Percentuale_Qgn_out: " & gen_CALCOLO_OUT_PerServizio.Percentuale_Qgn_out(nMese))

        If AbilitaTXT Then swrScrivi.WriteLine("")
        Return Qgn_Out_AncoraDaDistribuireCurrentGen_h
    End Function

    ''' <summary>
    ''' Copies the month's climate and project data into the clCogeneratori object before the
    ''' per-service calculation: heating days, total irradiation (direct + diffuse), temperature
    ''' difference, mean outdoor temperature, climatic zone and month index.
    ''' </summary>
    Private Sub Epix5_COGENERATORE_PassaggioDati(ByVal nMese As Integer, ByVal gen_XML As clGeneratoreBase_XML, ByVal swrScrivi As IO.StreamWriter)
        On Error Resume Next

        ' The group gets the same log writer, so its own methods can write to the text log.
        CType(gen_XML, clCogeneratori).swrScrivi = swrScrivi

        '1GiorniRiscMeseConPermMese
        CType(gen_XML, clCogeneratori).GiorniRiscMese(nMese) = progettoCorrente.ggMeseRiscaldamento(nMese)

        '2HMeseConPermMese
        CType(gen_XML, clCogeneratori).HMese(nMese) = progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(nMese) + progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(nMese)

        '3DeltathetaMese
        CType(gen_XML, clCogeneratori).DeltathetaMese(nMese) = progettoCorrente.Comune_DeltaTheta_CALCOLO(nMese)

        '4ThetaeMe
        CType(gen_XML, clCogeneratori).ThetaMese(nMese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)

        '2.1 Completamento  dei  dati  generali

        Select Case p_idRegione
            ' Region ids 11 to 19 map to Zona_A and every other id to Zona_B; e.g. 12 → Zona_A, 20
            ' → Zona_B.
            Case 11 To 19
                CType(gen_XML, clCogeneratori).ZonaClimatica = clCogeneratori.E_ZonaClimatica.Zona_A

            Case Else
                CType(gen_XML, clCogeneratori).ZonaClimatica = clCogeneratori.E_ZonaClimatica.Zona_B

        End Select

        'identificazione    del    mese
        CType(gen_XML, clCogeneratori).mese = nMese
    End Sub

#End Region

#End Region

End Class
