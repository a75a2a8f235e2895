Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Text
Imports VB = Microsoft.VisualBasic

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "EPix8. Calcolo emissione involucro"

#Region "Epix8c. Capitolo 8.3.4. Calcolo della suddivisione del fabbisogno ideale netto di energia termica per ogni sistema impiantistico"

    ''' <summary>
    ''' Splits each cooled zone's monthly Q' among its plant systems. The split follows priority
    ''' order when boolSI_C_ConPriorita is set and is proportional to nominal power otherwise.
    ''' Results go to each system's output and to two text reports.
    ''' </summary>
    Private Sub Epix8_C_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico()
        ' With On Error Resume Next a failing statement is skipped and the loops go on, leaving
        ' its target with the earlier value. Double divisions by zero raise nothing and give
        ' Infinity or NaN, for example when a month's duration is zero.
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_suddivisione_fabbisogn)

        Dim sbProspetto_StampaRET, sbProspetto_Debug_ConPriorita As New System.Text.StringBuilder
        Dim sistemaImpiantistico As cl_SistemaImpiantistico_C
        Dim OUT As clZR_OUTPUT_PerOgni_SI_H_C_2013
        For Each ZR As clZonaRiscaldata_11300 In ZoneRaffrescate

            ' The zone's average power must be set before the priority loop because priority 1
            ' reads it. Months with no cooling days keep their earlier value.
            If (ZR.boolSI_C_ConPriorita) Then
                'Qui devo suddividere il fabbisogno
                For i As Integer = 0 To 11
                    If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then

                        sbProspetto_Debug_ConPriorita.Append("Mese: ")
                        sbProspetto_Debug_ConPriorita.AppendLine(MonthName(i + 1))

                        'SEGMENTAZIONE DEL FABBISOGNO IPOTETICO TOTALE DELL'EDIFICIO PER OGNI MESE IN SEZIONE 8.3.2
                        'bsonesimo indica il numero della priorità partendo da 0
                        'La priorità 1 è quella associata al generatore di calore servito dalla fonte primaria energia
                        'to_bsonesimo_av è il minimo delle potenze medie dissipabili dal generatore al SI considerato ed il
                        'carico totale dissipabile nel mese dell'erogazione di ACS (qui riscaldamento)
                        'Fi_n_i_j è dato dal prodotto tra la superficie esterna lorda (parete e infisso)
                        'SUPERFICIE ESTERNA LORDA DEL COMPONENTE ok
                        'coefficiente di scambio termico globale ok
                        'e la differenza tra le temperatura dell'ambiente interno e quella (tutta da prendere) dell'ambiente esterno aggiornatai per ogni mese j.
                        'nella realtà indica (delta teta)

                        ZR.outSI_C_2013.Fi_av_i_tot(i) = ZR.outSI_C_2013.Qprimo_Tot(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                        sbProspetto_Debug_ConPriorita.Append("Fi_av_i_tot: ")
                        sbProspetto_Debug_ConPriorita.AppendLine(ZR.outSI_C_2013.Fi_av_i_tot(i))

                    End If
                Next
            End If

            For priorita As Integer = 1 To ZR.coll_OUT_PerOgni_SI_C_2013.Count

                If (ZR.boolSI_C_ConPriorita) Then
                    ' With priorities the system is looked up by its priority number; a number
                    ' that no system holds gives Nothing.
                    OUT = ZR.coll_OUT_PerOgni_SI_C_2013.FindBy_NPriorita_SI_H_C(priorita)
                Else
                    'La collezione è ordinata per priorità crescente
                    OUT = ZR.coll_OUT_PerOgni_SI_C_2013(priorita - 1)
                End If

                sistemaImpiantistico = Nothing

                ' A missing system is logged as a grave calculation issue and skipped for this
                ' priority. The description is filled only in priority mode.
                If (OUT Is Nothing) Then
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.Info
                    If (ZR.boolSI_C_ConPriorita) Then
                        'Grave
                        err.Descrizione = String.Format("Zona [{0}]: non hai impostato correttamente l'ordine di priorità fra i sistemi impiantistici del raffrescamento", ZR.Descrizione)
                    Else
                        'Non è grave
                    End If
                    err.Suggerimento = ""
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    err.GoToDove = "C|" & ZR.GUID & "|" & ZR.GUID_UI
                    gestioneProblematiche.Add(err)
                    err = Nothing
                Else
                    sistemaImpiantistico = SistemiImpiantistici_C.Find(OUT.GUID_SI_H_C)
                End If

                If (sistemaImpiantistico Is Nothing) = False Then
                    ' Mixed air-water systems take no share in this step, so their f_i_j and Q'
                    ' are not written here.
                    If (sistemaImpiantistico.IsAeraulicoMistoAriaAcqua) = True Then
                        'Questo servizio non mi enra necessario
                    Else
                        sbProspetto_StampaRET.AppendLine("Zona raffrescata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome)
                        sbProspetto_Debug_ConPriorita.AppendLine("Zona raffrescata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome)
                        For i As Integer = 0 To 11

                            If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then

                                sbProspetto_Debug_ConPriorita.Append("Mese: ")
                                sbProspetto_Debug_ConPriorita.AppendLine(MonthName(i + 1))

                                If (ZR.boolSI_C_ConPriorita) Then

                                    'SEGMENTAZIONE DEL FABBISOGNO IPOTETICO TOTALE DELL'EDIFICIO PER OGNI MESE IN SEZIONE 8.3.2
                                    'bsonesimo indica il numero della priorità partendo da 0
                                    'La priorità 1 è quella associata al generatore di calore servito dalla fonte primaria energia
                                    'to_bsonesimo_av è il minimo delle potenze medie dissipabili dal generatore al SI considerato ed il
                                    'carico totale dissipabile nel mese dell'erogazione di ACS (qui riscaldamento)
                                    'Fi_n_i_j è dato dal prodotto tra la superficie esterna lorda (parete e infisso)
                                    'SUPERFICIE ESTERNA LORDA DEL COMPONENTE ok
                                    'coefficiente di scambio termico globale ok
                                    'e la differenza tra le temperatura dell'ambiente interno e quella (tutta da prendere) dell'ambiente esterno aggiornatai per ogni mese j.
                                    'nella realtà indica (delta teta)

                                    If (priorita = 1) Then
                                        OUT.Fi_tot(i) = ZR.outSI_C_2013.Fi_av_i_tot(i)
                                    Else
                                        ' Priority n takes as its load the residual left by
                                        ' priority n-1, so the loop must run in ascending
                                        ' priority, with each number from 1 to Count held by one
                                        ' system. A negative residual is passed further down the
                                        ' chain and gives f_i_j = 0.
                                        OUT.Fi_tot(i) = ZR.coll_OUT_PerOgni_SI_C_2013.FindBy_NPriorita_SI_H_C(priorita - 1).Delta_Fi_i_j(i)

                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("Fi_tot: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.Fi_tot(i))

                                    ' Worked example with Fi_av_i_tot 10 and nominal powers 6 and
                                    ' 6. Priority 1 gets Delta 4 and f 0.6. Priority 2 gets Fi_tot
                                    ' 4, Delta -2 and f 0.4. A third would get Fi_tot -2 and f 0,
                                    ' so the shares add up to 1.
                                    OUT.Delta_Fi_i_j(i) = OUT.Fi_tot(i) - OUT.Fi_n_i_j

                                    sbProspetto_Debug_ConPriorita.Append("Delta_Fi_i_j: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.Delta_Fi_i_j(i))


                                    If (OUT.Delta_Fi_i_j(i) > 0) Then

                                        ' With residual left the system carries its full nominal
                                        ' power; otherwise it takes only what reached it.
                                        OUT.f_i_j(i) = OUT.Fi_n_i_j / ZR.outSI_C_2013.Fi_av_i_tot(i)

                                    Else

                                        ' A zero or negative residual from earlier priorities
                                        ' gives a share of 0.
                                        If (OUT.Fi_tot(i) > 0) Then
                                            OUT.f_i_j(i) = OUT.Fi_tot(i) / ZR.outSI_C_2013.Fi_av_i_tot(i)
                                        Else '= 0
                                            OUT.f_i_j(i) = 0
                                        End If

                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("f_i_j: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.f_i_j(i))

                                    OUT.Qprimo(i) = ZR.outSI_C_2013.Qprimo_Tot(i) * OUT.f_i_j(i)

                                    sbProspetto_Debug_ConPriorita.Append("QprimoC: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.Qprimo(i))


                                    ' Equals f_i_j × Fi_av_i_tot, for example 0.6 × 10 = 6.
                                    OUT.Fi_i_j_av(i) = OUT.Qprimo(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                                    sbProspetto_Debug_ConPriorita.Append("Fi_i_j_av: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.Fi_i_j_av(i))

                                    ' Fc_ue is the load factor against the zone's total nominal
                                    ' power, clamped to 1: Fi_i_j_av 4 over Fi_n_i_tot 12 gives
                                    ' 0.333. With Fi_n_i_tot zero, a positive average gives
                                    ' Infinity and Fc_ue 1, while a zero average gives NaN.
                                    If (OUT.Fi_i_j_av(i) / ZR.outSI_C_2013.Fi_n_i_tot > 1) Then
                                        'Potenza richiesta dal parallelo eccede la capacità di calcolo del SI
                                        OUT.Fc_ue(i) = 1
                                    Else
                                        OUT.Fc_ue(i) = OUT.Fi_i_j_av(i) / ZR.outSI_C_2013.Fi_n_i_tot
                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("Fc_ue: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(OUT.Fc_ue(i))

                                Else

                                    sbProspetto_StampaRET.Append("Mese: ")
                                    sbProspetto_StampaRET.AppendLine(MonthName(i + 1))

                                    ' The parallel split is proportional to nominal power, so
                                    ' systems of 6 and 4 out of 10 get 0.6 and 0.4. With a total
                                    ' of zero every system gets f = 1, that is the whole zone Q'.
                                    If (ZR.outSI_C_2013.Fi_n_i_tot > 0) Then
                                        OUT.f_i_j(i) = OUT.Fi_n_i_j / ZR.outSI_C_2013.Fi_n_i_tot
                                    Else
                                        OUT.f_i_j(i) = 1
                                    End If
                                    OUT.Qprimo(i) = ZR.outSI_C_2013.Qprimo_Tot(i) * OUT.f_i_j(i)


                                    sbProspetto_StampaRET.Append("f_i_j: ")
                                    sbProspetto_StampaRET.AppendLine(OUT.f_i_j(i))

                                    sbProspetto_StampaRET.Append("Q'c: ")
                                    sbProspetto_StampaRET.AppendLine(OUT.Qprimo(i))

                                    sbProspetto_StampaRET.AppendLine(String.Empty)

                                End If

                            End If

                        Next
                    End If
                End If
            Next
        Next

        sistemaImpiantistico = Nothing
        OUT = Nothing

        ' Both reports are written even when empty. The parallel file is filled only by zones
        ' without priorities.
        swrScriviTXT("C_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico_Parallelo", sbProspetto_StampaRET.ToString())
        sbProspetto_StampaRET.Clear()
        sbProspetto_StampaRET = Nothing

        swrScriviTXT("C_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico_ConPriorita", sbProspetto_Debug_ConPriorita.ToString())
        sbProspetto_Debug_ConPriorita.Clear()
        sbProspetto_Debug_ConPriorita = Nothing

    End Sub

#End Region

#Region "Epix8d. Capitolo 8.3.5. Calcolo della suddivisione del fabbisogno ideale netto di energia termica per ogni ramificazione"

    ''' <summary>
    ''' Splits each system's Q' among its active branches, by priority or by emission power. It sets
    ''' Fc_ue for each branch and warns when emitters cannot cover the load; it needs the system
    ''' split to have run first.
    ''' </summary>
    Private Sub Epix8_C_Suddivisione_FabbisognoIdealeNetto_PerRamificazione()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_suddivisione_fabbisogn2)

        Dim sbProspetto_Debug_ConPriorita As New System.Text.StringBuilder
        Dim sbProspetto_StampaRET As New System.Text.StringBuilder

        Dim sistemaImpiantistico As cl_SistemaImpiantistico_C
        Dim COLLECTION_ramificazioni As cl_Collezione_Ramificazioni_C
        Dim ramificazione As cl_Ramificazione_C
        Dim sErrore As Boolean

        For Each ZR As clZonaRiscaldata_11300 In ZoneRaffrescate

            For Each OUT_SI_COLLEZIONE As clZR_OUTPUT_PerOgni_SI_H_C_2013 In ZR.coll_OUT_PerOgni_SI_C_2013
                sistemaImpiantistico = SistemiImpiantistici_C.Find(OUT_SI_COLLEZIONE.GUID_SI_H_C)

                If (sistemaImpiantistico Is Nothing) = False AndAlso sistemaImpiantistico.IsAeraulicoMistoAriaAcqua = False Then

                    If (ZR.boolRamificazioni_C_ConPriorita) Then

                        ' The system's average power comes from the Q' set by the system split,
                        ' which must run first.
                        sbProspetto_Debug_ConPriorita.AppendLine("Zona raffrescata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome)

                        For i As Integer = 0 To 11
                            If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then

                                sbProspetto_Debug_ConPriorita.Append("Mese: ")
                                sbProspetto_Debug_ConPriorita.AppendLine(MonthName(i + 1))

                                'SEGMENTAZIONE DEL FABBISOGNO IPOTETICO TOTALE DELL'EDIFICIO PER OGNI MESE IN SEZIONE 8.3.2
                                'bsonesimo indica il numero della priorità partendo da 0
                                'La priorità 1 è quella associata al generatore di calore servito dalla fonte primaria energia
                                'to_bsonesimo_av è il minimo delle potenze medie dissipabili dal generatore al SI considerato ed il
                                'carico totale dissipabile nel mese dell'erogazione di ACS (qui riscaldamento)
                                'Fi_n_i_j è dato dal prodotto tra la superficie esterna lorda (parete e infisso)
                                'SUPERFICIE ESTERNA LORDA DEL COMPONENTE ok
                                'coefficiente di scambio termico globale ok
                                'e la differenza tra le temperatura dell'ambiente interno e quella (tutta da prendere) dell'ambiente esterno aggiornatai per ogni mese j.
                                'nella realtà indica (delta teta)

                                OUT_SI_COLLEZIONE.Fi_av_i_tot(i) = OUT_SI_COLLEZIONE.Qprimo(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                                sbProspetto_Debug_ConPriorita.Append("Fi_av_i_tot: ")
                                sbProspetto_Debug_ConPriorita.AppendLine(OUT_SI_COLLEZIONE.Fi_av_i_tot(i))

                            End If

                        Next

                    End If

                    ' Only branches active in StatoIMPIANTO_C are split; others keep whatever
                    ' outDISCarichi_2013 held.
                    COLLECTION_ramificazioni = ZR.Get_Ramificazioni_C_Attive_Di_Un_SI_C(sistemaImpiantistico.GUID(), StatoIMPIANTO_C)

                    For Contatore_Priorita As Integer = 1 To COLLECTION_ramificazioni.Count

                        ' Reset for each branch, so every branch whose demand exceeds its emitters
                        ' in any month gets its own warning.
                        sErrore = False

                        If ZR.boolRamificazioni_C_ConPriorita Then
                            ramificazione = COLLECTION_ramificazioni.Find_ByNPriorita_Ramificazione_sul_SI(Contatore_Priorita)
                        Else
                            ramificazione = COLLECTION_ramificazioni(Contatore_Priorita - 1)
                        End If

                        ' A priority number held by no branch is skipped, with no message.
                        If (ramificazione Is Nothing) Then Continue For

                        If ZR.boolRamificazioni_C_ConPriorita Then
                            sbProspetto_Debug_ConPriorita.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome & " - Ramificazione: " & ramificazione.Nome)
                        Else
                            sbProspetto_StampaRET.AppendLine("Zona raffrescata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome & " - Ramificazione: " & ramificazione.Nome)
                        End If

                        For i As Integer = 0 To 11
                            If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then
                                If (ZR.boolRamificazioni_C_ConPriorita) Then
                                    'SOLO SE CON PRIORITà

                                    'Poi devo suddividere il fabbisogno fra le ramificazioni di questo servizio

                                    'Qui devo moltiplicare per determinare la quota di fabbisogno E tener conto
                                    'della priorità sui generatori


                                    sbProspetto_Debug_ConPriorita.Append("Mese: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(MonthName(i + 1))

                                    ' Priority n reads Delta_Fi_i_j of priority n-1 for the same
                                    ' month, so the counter must run from 1 to Count in order.
                                    If (Contatore_Priorita = 1) Then
                                        'Questo è il primo, quello che vede tutto il delta
                                        ramificazione.outDISCarichi_2013.Fi_tot(i) = OUT_SI_COLLEZIONE.Fi_av_i_tot(i)
                                    Else
                                        'LA ?TRAMEDI recupera anche l'output della dis carichi del servizio della ramificazione ORDER BY PRIORITA N-1 che c'è in collezione OUTPUT 2013
                                        ramificazione.outDISCarichi_2013.Fi_tot(i) = COLLECTION_ramificazioni.Find_ByNPriorita_Ramificazione_sul_SI(Contatore_Priorita - 1).outDISCarichi_2013.Delta_Fi_i_j(i)
                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("Fi_tot: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.Fi_tot(i))

                                    ' Branches follow the same residual chain as systems, measured
                                    ' against the system's average power and each branch's
                                    ' emission power. Example: system Fi_av 8 with branch powers 5
                                    ' and 5 gives branch 1 Delta 3 and f 0.625, and branch 2
                                    ' Fi_tot 3, Delta -2 and f 0.375.
                                    ramificazione.outDISCarichi_2013.Delta_Fi_i_j(i) = ramificazione.outDISCarichi_2013.Fi_tot(i) - ramificazione.PotenzaEmissione(Edificio)

                                    sbProspetto_Debug_ConPriorita.Append("Delta_Fi_i_j: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.Delta_Fi_i_j(i))

                                    ' Fi_av_i_tot is zero when the system Q' is zero over a
                                    ' nonzero duration, so f = 1 still gives the branch zero Q'
                                    ' while avoiding the division.
                                    If (OUT_SI_COLLEZIONE.Fi_av_i_tot(i) = 0) Then
                                        'Non ci può essere fabbisogno perchè non ho potenza dal SI
                                        ramificazione.outDISCarichi_2013.f_i_j(i) = 1

                                    Else
                                        '(+=Fi_n_i_j)
                                        If (ramificazione.outDISCarichi_2013.Delta_Fi_i_j(i) > 0) Then

                                            'CONDIZIONE: il fabbisogno ideale netto di energia termica sul ramo j-esimo è parizlae o inferiore al
                                            'al fabbisogno ideale di energia termica disponibile per i successivi j-esimi rami

                                            ramificazione.outDISCarichi_2013.f_i_j(i) = ramificazione.PotenzaEmissione(Edificio) / OUT_SI_COLLEZIONE.Fi_av_i_tot(i)

                                        Else
                                            '(+=Fi_tot)
                                            'CONDIZIONE: il fabbisogno ideale lordo di energia termica sul ramo j-esimo è maggiore al fabbisogno ideale di energia termica disponibile per i successivi j-esimi rami
                                            If (ramificazione.outDISCarichi_2013.Fi_tot(i) > 0) Then
                                                ramificazione.outDISCarichi_2013.f_i_j(i) = ramificazione.outDISCarichi_2013.Fi_tot(i) / OUT_SI_COLLEZIONE.Fi_av_i_tot(i)
                                            Else
                                                '= 0
                                                ramificazione.outDISCarichi_2013.f_i_j(i) = 0
                                            End If


                                        End If
                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("f_i_j: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.f_i_j(i))


                                    ramificazione.outDISCarichi_2013.Qprimo(i) = OUT_SI_COLLEZIONE.Qprimo(i) * ramificazione.outDISCarichi_2013.f_i_j(i)

                                    sbProspetto_Debug_ConPriorita.Append("QprimoH: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.Qprimo(i))

                                    ramificazione.outDISCarichi_2013.Fi_i_j_av(i) = ramificazione.outDISCarichi_2013.Qprimo(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                                    sbProspetto_Debug_ConPriorita.Append("Fi_i_j_av: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.Fi_i_j_av(i))

                                    ' Zero emission power would divide by zero below, so Fc_ue is
                                    ' set to 1 instead. sErrore is not raised, so a zero-power
                                    ' branch produces no warning.
                                    If (ramificazione.PotenzaEmissione(Edificio) = 0) Then

                                        'Se la ramificazione ha potenza di emissione = 0, NON la deve servire.
                                        'Ha senso tenere questa ramificazione collegata.
                                        'Ha senso mettere una priorità.
                                        'Nella logica attuale, l'elettrico. Nella logica calcolata dopo setta Fc_ue = 0 !
                                        'ma come funziona se poi ci appoggio l'ACS che usa l'Fc_ue (e non so se è = 0 per via del già fatto qeste verifiche)

                                        sbProspetto_Debug_ConPriorita.AppendLine("N.B. potenza emissione = 0 per questa ramificazione")

                                        ramificazione.outDISCarichi_2013.Fc_ue(i) = 1

                                    Else

                                        ' An average power above the emission power clamps Fc_ue
                                        ' to 1 and marks the branch for the warning after the
                                        ' month loop.
                                        If (ramificazione.outDISCarichi_2013.Fi_i_j_av(i) / ramificazione.PotenzaEmissione(Edificio) > 1) Then
                                            'Potenza richiesta dalla ramificazione eccede la capacità di calcolo del SI'
                                            sErrore = True
                                            ramificazione.outDISCarichi_2013.Fc_ue(i) = 1

                                        Else
                                            ramificazione.outDISCarichi_2013.Fc_ue(i) = ramificazione.outDISCarichi_2013.Fi_i_j_av(i) / ramificazione.PotenzaEmissione(Edificio)
                                        End If
                                    End If

                                    sbProspetto_Debug_ConPriorita.Append("Fc_ue: ")
                                    sbProspetto_Debug_ConPriorita.AppendLine(ramificazione.outDISCarichi_2013.Fc_ue(i))

                                Else

                                    sbProspetto_StampaRET.Append("Mese: ")
                                    sbProspetto_StampaRET.AppendLine(MonthName(i + 1))


                                    ' In parallel a branch's share is its emission power over the
                                    ' system nominal power, so 3 of 6 gives 0.5. The shares add to
                                    ' 1 only when branch powers add to the system power. A system
                                    ' power of zero gives every branch f = 1.
                                    If (OUT_SI_COLLEZIONE.Fi_n_i_j > 0) Then
                                        ramificazione.outDISCarichi_2013.f_i_j(i) = ramificazione.PotenzaEmissione(Edificio) / OUT_SI_COLLEZIONE.Fi_n_i_j
                                    Else
                                        ramificazione.outDISCarichi_2013.f_i_j(i) = 1
                                    End If

                                    ramificazione.outDISCarichi_2013.Qprimo(i) = OUT_SI_COLLEZIONE.Qprimo(i) * ramificazione.outDISCarichi_2013.f_i_j(i)

                                    If ramificazione.PotenzaEmissione(Edificio) = 0 Then

                                        'Se la ramificazione ha potenza di emissione = 0, NON la deve servire.
                                        'Ha senso tenere questa ramificazione collegata
                                        'Ha senso mettere una priorità
                                        'Come riscalda devo capire cosa chiedere credo, al momento => Fc_ue = 0
                                        'Come raffresca stessa cosa

                                        'Nella logica attuale, l'elettrico. Nella logica calcolata dopo setta Fc_ue = 0 ! quindi non viene influenzato
                                        'Quindi finche è vuota non viene influenzato nessun altro parametro di rendimento da Fc_ue

                                        sbProspetto_StampaRET.AppendLine("N.B. potenza di emissione = 0 per questa ramificazione")

                                        ramificazione.outDISCarichi_2013.Fc_ue(i) = 1

                                    Else
                                        ramificazione.outDISCarichi_2013.Fc_ue(i) = ramificazione.outDISCarichi_2013.Qprimo(i) / ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i) / ramificazione.PotenzaEmissione(Edificio)
                                    End If

                                    ' Same clamp as in priority mode. Q' 4320 over 720 hours is 6
                                    ' against power 5, a ratio of 1.2, which is stored as 1 and
                                    ' flagged.
                                    If (ramificazione.outDISCarichi_2013.Fc_ue(i) > 1) Then
                                        sErrore = True
                                        ramificazione.outDISCarichi_2013.Fc_ue(i) = 1
                                    End If

                                    sbProspetto_StampaRET.Append("f_i_j: ")
                                    sbProspetto_StampaRET.AppendLine(ramificazione.outDISCarichi_2013.f_i_j(i))

                                    sbProspetto_StampaRET.Append("Q'h: ")
                                    sbProspetto_StampaRET.AppendLine(ramificazione.outDISCarichi_2013.Qprimo(i))

                                    sbProspetto_StampaRET.Append("Fc_ue: ")
                                    sbProspetto_StampaRET.AppendLine(ramificazione.outDISCarichi_2013.Fc_ue(i))

                                    sbProspetto_StampaRET.AppendLine(String.Empty)

                                End If
                            End If
                        Next

                        ' No warning when the project is marked as a building without a cooling
                        ' plant. The message names the system code, not the branch.
                        If ((ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013) = False) Then
                            If sErrore Then
                                Dim err As New clErrore
                                err.Categoria = clErrore.E_CATEGORIA.Info
                                err.Descrizione = My.Resources.La_potenza_dei_terminali_di_em0 & sistemaImpiantistico.Codice & My.Resources._per_la_zona_raffrescata & ZR.Descrizione & My.Resources._non_è_sufficiente_per_coprire0
                                err.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.Verifica_dimensionamento_Qrest_PromozioneKyotoClima_Art28_DLgs28_29)
                                err.Grave = True
                                err.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(err)
                                err = Nothing
                            End If

                        End If

                    Next
                End If
            Next

        Next

        sistemaImpiantistico = Nothing
        COLLECTION_ramificazioni = Nothing
        ramificazione = Nothing

        swrScriviTXT("C_Suddivisione_FabbisognoIdealeNetto_PerRamificazione_Parallelo", sbProspetto_StampaRET.ToString())
        sbProspetto_StampaRET.Clear()
        sbProspetto_StampaRET = Nothing

        swrScriviTXT("C_Suddivisione_FabbisognoIdealeNetto_PerRamificazione_ConPriorita", sbProspetto_Debug_ConPriorita.ToString())
        sbProspetto_Debug_ConPriorita.Clear()
        sbProspetto_Debug_ConPriorita = Nothing

    End Sub

#End Region

#Region "Epix8m. Capitolo 8.3.10. Fabbisogno mensile dovuto all'azione dei ventilatori coassiali e macchine frigorifere"


#Region "Epix8m. Capitolo 8.3.10. Calcolo dei componenti elettrici"

    ''' <summary>
    ''' Adds monthly fan electricity for each branch, and nozzle electricity for aeraulic systems,
    ''' into the zone totals. It then writes a report for each zone and a monthly summary.
    ''' </summary>
    Private Sub Epix8_C_Emissione_Elettrici()
        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con9)

        Dim sbProspetto_StampaRET, sbProspetto_Debug_Ugelli As New StringBuilder
        ' Twelve slots with index 0 for January, matching MonthName(i + 1). Summed over all zones
        ' for the final summary.
        Dim Qaux_e_k(11) As Double
        Array.Clear(Qaux_e_k, 0, 12)

        Dim SI_LETTO As cl_SistemaImpiantistico_C
        Dim IDAT_VentilazioneDAL As String = ""
        Dim PortataAria As Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica

        For Each ZR As clZonaRiscaldata_11300 In ZoneRaffrescate
            For Each RAMI As cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive(StatoIMPIANTO_C)

                SI_LETTO = SistemiImpiantistici_C.Find(RAMI.GUID_SI)

                If (SI_LETTO.IsAeraulicoMistoAriaAcqua) = False Then

                    'definire la potenza elettrica nominale dei sistemi impiantistici per la ventilazione meccanica
                    'dell'aria, direttamente in Qwv

                    'nel caso di scambiatori di clore a recupero termico per ventilazione (ma anche nel caso dei ventilconvettori con ciclo di funzionamento freuent),
                    'il valore Wvn deve essere sommato anche alla potenza elettrica assorbita dai sistemi di ventilazione (Wvn + Wv) quando prevista. 

                    sbProspetto_StampaRET.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Sistema impiantistico: " & SI_LETTO.Nome & " - Ramificazione: " & RAMI.Nome)

                    sbProspetto_StampaRET.Append("Wvn:")
                    sbProspetto_StampaRET.AppendLine(RAMI.PotenzaElettrica)
                    'wvn della rami

                    sbProspetto_StampaRET.AppendLine(String.Empty)
                    For i As Integer = 0 To 11
                        If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then


                            sbProspetto_StampaRET.Append("Mese:")
                            sbProspetto_StampaRET.AppendLine(MonthName(i + 1))

                            'Qaux,e,k(i) è il fabbisogno energetico mensile del componente elettrico associato alla k-esima ramificazione
                            'Qaux,e,k(i) = fc_aux,k(i) * Wvn,k * (tfb(i) - th,0,k(i))

                            Select Case (RAMI.cmbVentilatore)
                                ' Only the values 0 and 1 assign Qaux_e(i). Any other value leaves
                                ' whatever it held, and that is still added to the zone total
                                ' below.
                                Case 0 'nessuna possibilità di regolazione per fancoil
                                    RAMI.outEMI.Qaux_e(i) = RAMI.PotenzaElettrica * ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)
                                Case 1 'funzionamento a stadi con modulazione della velocità
                                    ' Worked example: Wvn 50, duration 720 and Fc_ue 0.4 give 50 ×
                                    ' 720 × 0.4 = 14400. With case 0 the same branch gives 36000,
                                    ' because the unregulated fan counts for the whole cooling
                                    ' duration.
                                    RAMI.outEMI.Qaux_e(i) = RAMI.PotenzaElettrica * ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i) * RAMI.outDISCarichi_2013.Fc_ue(i)

                                    sbProspetto_StampaRET.Append("Fc_ue:")
                                    sbProspetto_StampaRET.AppendLine(RAMI.outDISCarichi_2013.Fc_ue(i))

                            End Select


                            sbProspetto_StampaRET.Append("Qaux e:")
                            sbProspetto_StampaRET.AppendLine(RAMI.outEMI.Qaux_e(i))

                            ' The zone total only accumulates, so ZR.outEMI_C_2013.Qaux_e must
                            ' start at zero for this run; running the method twice doubles it.
                            ZR.outEMI_C_2013.Qaux_e(i) += RAMI.outEMI.Qaux_e(i)


                            sbProspetto_StampaRET.AppendLine(String.Empty)

                        End If
                    Next

                End If

                ' Tested separately from IsAeraulicoMistoAriaAcqua, so a branch can get both the
                ' fan energy above and the nozzle energy below.
                If (SI_LETTO.IsAeraulico) = True Then

                    sbProspetto_Debug_Ugelli.AppendLine("Zona raffrescata: " & ZR.Descrizione & " - Sistema impiantistico: " & SI_LETTO.Nome & " - Ramificazione: " & RAMI.Nome)

                    sbProspetto_Debug_Ugelli.Append("GH2O:")
                    sbProspetto_Debug_Ugelli.AppendLine(RAMI.GH2O)

                    sbProspetto_Debug_Ugelli.Append("Wind:")
                    sbProspetto_Debug_Ugelli.AppendLine(RAMI.Wind)

                    sbProspetto_Debug_Ugelli.Append("Wdir:")
                    sbProspetto_Debug_Ugelli.AppendLine(RAMI.Wdir)

                    sbProspetto_Debug_Ugelli.AppendLine(String.Empty)


                    'ALGORITMO NORMATIVO -> Selezione di D , GH2O , Wind e Wdir in catalogo.

                    'Waux,wv   = GH2O * (Wind  + Wdir);

                    RAMI.outEMI.Waux_Wv = RAMI.GH2O * (RAMI.Wind + RAMI.Wdir)

                    sbProspetto_Debug_Ugelli.Append("Waux_Wv:")
                    sbProspetto_Debug_Ugelli.AppendLine(RAMI.outEMI.Waux_Wv)

                    sbProspetto_Debug_Ugelli.AppendLine(String.Empty)

                    'Qaux,Wv   = Qwv,    k * fc_ue

                    'REVISIONE 578
                    If (RAMI.listaGUID_PortateAriaMeccaniche.Count > 0) Then

                        'l’utilizzo di portate differenti d’aria nelle diverse stagioni di riscaldamento, raffrescamento e
                        'rinnovo comporta un utilizzo differente di potenza elettrica e quindi un differente contributo energetico 
                        'mensile di alimentazione dei sistemi di ventilazione meccanica. In questi casi la stima dell’energia elettrica
                        'fornita al ventilatore viene eseguita utilizzando come valore di portata aria riciclata quello associato alla 
                        'stagione d’utilizzo (uhr = 0) e come valori di portata aria esterna quelli dettati dalle normative vigenti (uve)

                        'PRIMO ALGORITMO - FUNZIONAMENTO CON DATO PUNTUALE DI UTILIZZO EVENTUALE COIL NON A TUTTA ARIA ESTERNA

                        'SEMPRE VERDE - solo il primo e uso uhr
                        PortataAria = ZR.Get_PortataMeccanicaByGUID(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, RAMI.listaGUID_PortateAriaMeccaniche(0), IDAT_VentilazioneDAL)

                        ' Only the first linked flow is read, as the Riciclo service. Its fc_ve is
                        ' one value for all months, so the monthly change comes only from the
                        ' cooling duration.
                        For i As Integer = 0 To 11
                            If (ZR.outINV.ggMeseRaffrescamento(i) > 0) Then

                                sbProspetto_Debug_Ugelli.Append("Mese:")
                                sbProspetto_Debug_Ugelli.AppendLine(MonthName(i + 1))

                                If Not (PortataAria Is Nothing) Then

                                    sbProspetto_Debug_Ugelli.AppendLine("1° Portata meccanica servita da questo SI [" & IDAT_VentilazioneDAL & "] - fc_ve: " & PortataAria.outVENT.fc_ve)
                                    sbProspetto_Debug_Ugelli.AppendLine(String.Empty)
                                    ' Worked example: Waux_Wv = 2 × (10 + 5) = 30, and with fc_ve
                                    ' 0.5 and duration 720, Qaux_Wv = 30 × 0.5 × 720 = 10800.
                                    RAMI.outEMI.Qaux_Wv(i) = RAMI.outEMI.Waux_Wv * PortataAria.outVENT.fc_ve * ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(i)

                                    sbProspetto_Debug_Ugelli.Append("Qaux_Wv:")
                                    sbProspetto_Debug_Ugelli.AppendLine(RAMI.outEMI.Qaux_Wv(i))

                                Else
                                    sbProspetto_Debug_Ugelli.AppendLine("NESSUNA PORTATA MECCANICA")
                                End If

                                ' Runs even when no flow was found, so what is added is whatever
                                ' Qaux_Wv(i) already held for this branch.
                                ZR.outEMI_C_2013.Qaux_Wv(i) += RAMI.outEMI.Qaux_Wv(i)

                                sbProspetto_Debug_Ugelli.AppendLine(String.Empty)

                            End If
                        Next

                    Else
                        ' One entry for each aeraulic branch with no mechanical flow; its nozzle
                        ' energy is then not added for any month.
                        Dim err_NessunaPortataMeccanica As New clErrore
                        err_NessunaPortataMeccanica.Categoria = clErrore.E_CATEGORIA.Info
                        err_NessunaPortataMeccanica.Descrizione = "Al sistema impiantistico '" & SI_LETTO.Codice & My.Resources._per_la_zona_raffrescata & ZR.Descrizione & "' non è collegata nessuna portata meccanica."
                        err_NessunaPortataMeccanica.Suggerimento = ""
                        err_NessunaPortataMeccanica.Grave = True
                        err_NessunaPortataMeccanica.ErroreDiCalcolo = True

                        gestioneProblematiche.Add(err_NessunaPortataMeccanica)
                        err_NessunaPortataMeccanica = Nothing
                    End If

                End If

            Next

            sbProspetto_StampaRET.Append("Sommatoria ramificazioni per zona raffrescata: ")
            sbProspetto_StampaRET.AppendLine(ZR.Descrizione)

            sbProspetto_Debug_Ugelli.Append("Sommatoria ramificazioni per zona riscaldata: ")
            sbProspetto_Debug_Ugelli.AppendLine(ZR.Descrizione)

            For i As Short = 0 To 11

                ' The summaries use ProgettoCorrente.MeseRaffrescato rather than the zone's
                ' cooling days, so a month can be printed whose branch values were not computed
                ' above.
                If (ProgettoCorrente.MeseRaffrescato(i)) Then

                    'riassuntino
                    sbProspetto_StampaRET.Append("Mese: ")
                    sbProspetto_StampaRET.AppendLine(MonthName(i + 1))

                    sbProspetto_StampaRET.Append("Qaux_e:")
                    sbProspetto_StampaRET.AppendLine(ZR.outEMI_C_2013.Qaux_e(i))

                    sbProspetto_StampaRET.AppendLine(String.Empty)

                    ' The month total across zones, used only by the final summary.
                    Qaux_e_k(i) += ZR.outEMI_C_2013.Qaux_e(i)


                    sbProspetto_Debug_Ugelli.Append("Mese: ")
                    sbProspetto_Debug_Ugelli.AppendLine(MonthName(i + 1))

                    sbProspetto_Debug_Ugelli.Append("Qaux_Wv:")
                    sbProspetto_Debug_Ugelli.AppendLine(ZR.outEMI_C_2013.Qaux_Wv(i))

                    sbProspetto_Debug_Ugelli.AppendLine(String.Empty)

                End If

            Next
        Next

        SI_LETTO = Nothing
        PortataAria = Nothing

        sbProspetto_StampaRET.AppendLine("--Riassunto mensile--")

        For i As Short = 0 To 11
            If (ProgettoCorrente.MeseRaffrescato(i)) Then
                'riassuntino
                sbProspetto_StampaRET.Append("Mese: ")
                sbProspetto_StampaRET.AppendLine(MonthName(i + 1))

                sbProspetto_StampaRET.Append("Qaux_e:")
                sbProspetto_StampaRET.AppendLine(Qaux_e_k(i))

                sbProspetto_StampaRET.AppendLine(String.Empty)
            End If
        Next

        swrScriviTXT("C_Emissione_Consumi_Elettrici", sbProspetto_StampaRET.ToString())
        sbProspetto_StampaRET.Clear()
        sbProspetto_StampaRET = Nothing

        swrScriviTXT("C_Emissione_Consumi_Elettrici_Ugelli", sbProspetto_Debug_Ugelli.ToString())
        sbProspetto_Debug_Ugelli.Clear()
        sbProspetto_Debug_Ugelli = Nothing

    End Sub

#End Region

#End Region

#End Region

End Class
