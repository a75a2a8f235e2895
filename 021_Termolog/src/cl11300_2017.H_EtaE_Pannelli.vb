' Computes three parts of the heating emission and regulation calculation for each hydronic
' branch, and writes a readable trace of each step. The first function derives the embedded-panel
' correction factor f,emb from the layer resistances on either side of the pipe depth. The second
' fills either twelve monthly regulation efficiencies or a single value, depending on the control
' type and inertia. The subroutine sums auxiliary electric energy for fans and nozzle units per
' branch, per heated zone and for the whole project, and writes its two traces to files itself,
' while the functions return theirs as text. All three use On Error Resume Next, so a failing
' statement is skipped and the remaining steps run on whatever values are already present.
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi
Imports Termolog.Strumenti
Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Calcolo del fattore di correzione f,emb per i pannelli radianti ad acqua
    ''' annegati nelle strutture (soffitto, parete verticale o pavimentazione)
    ''' CASO RAMIFICAZIONE 
    ''' </summary>
    Private Function Epix5_H_function_EtaE_Ramificazione_Correzione_Pannelli(ByRef Ram_H As Archivi.cl_Ramificazione_H) As String
        '---------------------------------------------------------------------------------------------------------------------
        On Error Resume Next

        ' With no embedded structures the factor is neutral (1) and no trace text is returned.
        If Ram_H.coll_StruttureAnnegate.Count = 0 Then
            Ram_H.outEMI.correzione_f_emb = 1
            Return String.Empty
        End If

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Strutture annegate:")
        ' The factor is built as a sum of each structure's fj weighted by its load percentage, so
        ' it must start at zero; it is divided by 100 after the loop.
        Ram_H.outEMI.correzione_f_emb = 0

        Dim st As Archivi.cl_Ramificazione_StrutturaAnnegata
        Dim str_OPAC As Archivi.Elementi.Opaca
        Dim intIndice_Strato_Pannello_Annegato As Integer
        Dim dblSpessorePerUi As Double
        Dim dblSpessorePerUe As Double
        Dim dbl_UiPannello As Double
        Dim dblUePannello As Double

        For Each st In Ram_H.coll_StruttureAnnegate

            ' Opaque structures are cached in dictionaryOPACHE by ID, so each is read from the
            ' database once and reused for later structures with the same ID.
            If dictionaryOPACHE.ContainsKey(st.IDStruttura) Then
                str_OPAC = dictionaryOPACHE(st.IDStruttura)
            Else
                str_OPAC = New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                str_OPAC.RetrieveFromId(Me.nomeDB_RELAZIONE, st.IDStruttura, False, Nothing)
                dictionaryOPACHE.Add(st.IDStruttura, str_OPAC)
            End If

            ' A Nothing entry taken from the cache skips the structure, so it adds nothing to the
            ' weighted sum.
            If str_OPAC Is Nothing Then Continue For

            sb.AppendLine(String.Concat("Nome struttura: ", str_OPAC.Nome, " - U: ", CStr(str_OPAC.U)))
            sb.AppendLine(String.Concat("Profondità di posa: ", CStr(st.ProfonditaPosa), " - Percentuale carico: ", CStr(st.PercentualeCarico)))

            ' Resetting per structure keeps the split from the previous structure from carrying
            ' over when no layer passes the laying depth.
            intIndice_Strato_Pannello_Annegato = 0
            dblSpessorePerUi = 0
            dblSpessorePerUe = 0

            Dim dblSommaSpessori As Double = 0
            Dim i As Integer
            ' Walks the layers from index 0, which is the side feeding Ui, and adds thicknesses
            ' until the running sum passes the laying depth; that layer holds the pipes and is
            ' split in two. Example: layers of 20 and 50 with depth 30: the sum 20 is not above
            ' 30, but 70 is, so index 1 is chosen, with 10 on the Ui side and 40 on the Ue side.
            For i = 0 To str_OPAC.Materiali.Count - 1
                'spessore strato
                dblSommaSpessori += str_OPAC.Materiali(i).Spessore
                'cerca profondità di posa dei pannelli
                If dblSommaSpessori > st.ProfonditaPosa Then
                    intIndice_Strato_Pannello_Annegato = i
                    ' The Ui part of the pipe layer is the depth minus the thickness of all the
                    ' layers before it.
                    dblSpessorePerUi = st.ProfonditaPosa - (dblSommaSpessori - str_OPAC.Materiali(i).Spessore)
                    dblSpessorePerUe = str_OPAC.Materiali(i).Spessore - dblSpessorePerUi
                    sb.AppendLine(String.Concat("Strato contenente pannelli: ", str_OPAC.Materiali(i).Nome, " - Spessore strato: ", CStr(str_OPAC.Materiali(i).Spessore)))
                    sb.AppendLine(String.Concat("Spessore per Ui: ", CStr(dblSpessorePerUi), " - Spessore per Ue: ", CStr(dblSpessorePerUe)))
                    Exit For
                End If
            Next

            ' A depth at or beyond the total thickness, or a depth that is not positive, is
            ' recorded as a severe calculation error; the structure is still processed afterwards.
            If st.ProfonditaPosa >= str_OPAC.Spessore Then
                Dim er As New Strumenti.clErrore
                er.Categoria = Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                er.Descrizione = String.Format(My.Resources.La_profondità_di_posa_del_pann, Ram_H.Nome, str_OPAC.Nome)
                er.Grave = True
                er.ErroreDiCalcolo = True
                Me.gestioneProblematiche.Add(er)
                er = Nothing
            End If

            If st.ProfonditaPosa <= 0 Then
                Dim er As New Strumenti.clErrore
                er.Categoria = Strumenti.clErrore.E_CATEGORIA.IMPIANTO
                er.Descrizione = String.Format(My.Resources.La_profondità_di_posa_del_pann0, Ram_H.Nome)
                er.Grave = True
                er.ErroreDiCalcolo = True
                Me.gestioneProblematiche.Add(er)
                er = Nothing
            End If

            ' Ui is the inverse of the summed resistance from the first layer to the pipe plane.
            ' Each layer adds its thickness divided by 1000 and by lambda, and layers with Tipo 0
            ' add nothing. The pipe layer contributes only the fraction dblSpessorePerUi/thickness
            ' of its own resistance.
            Dim dblRsiRseStratiI As Single = 0
            Dim strato_materiale As Archivi.Elementi.Materiale
            Dim rTemp As Single
            For i = 0 To intIndice_Strato_Pannello_Annegato
                strato_materiale = str_OPAC.Materiali(i)
                If strato_materiale.Tipo = 0 Then Continue For
                rTemp = strato_materiale.Spessore / 1000 / strato_materiale.Lambda

                If i = intIndice_Strato_Pannello_Annegato Then
                    rTemp = rTemp / str_OPAC.Materiali(i).Spessore * dblSpessorePerUi
                End If

                dblRsiRseStratiI += rTemp
            Next
            ' Continuing the example with lambda 1 for both layers: 0.02 + 0.05*10/50 = 0.03, so
            ' Ui ≈ 33.3. The sum is held in Single precision.
            st.outEMI.Ui = 1 / dblRsiRseStratiI

            dblRsiRseStratiI = 0
            ' Ue uses the same sum from the pipe layer to the last layer, with the pipe layer
            ' scaled by dblSpessorePerUe. In the example this gives 0.05*40/50 = 0.04, so Ue = 25.
            For i = intIndice_Strato_Pannello_Annegato To str_OPAC.Materiali.Count - 1
                strato_materiale = str_OPAC.Materiali(i)
                If strato_materiale.Tipo = 0 Then Continue For
                rTemp = strato_materiale.Spessore / 1000 / strato_materiale.Lambda
                If i = intIndice_Strato_Pannello_Annegato Then rTemp = rTemp / str_OPAC.Materiali(i).Spessore * dblSpessorePerUe
                dblRsiRseStratiI += rTemp
            Next
            st.outEMI.Ue = 1 / dblRsiRseStratiI

            Dim eV As Archivi.ClGlobal.E_VERSO = Archivi.ClGlobal.VERSO_DaStringaAEnum(str_OPAC.DisperdeVerso)
            ' Only direction values 0 to 2 keep Ue; any other value sets Ue to zero, which makes
            ' fj exactly 1 below.
            If CInt(eV) >= 0 AndAlso CInt(eV) <= 2 Then
            Else
                st.outEMI.Ue = 0
            End If

            ' fj is the Ui share of the total conductance: in the example, 33.3/(33.3+25) ≈ 0.571.
            st.outEMI.fj = st.outEMI.Ui / (st.outEMI.Ui + st.outEMI.Ue)
            Ram_H.outEMI.correzione_f_emb += (st.outEMI.fj * st.PercentualeCarico)
            sb.AppendLine(String.Concat("Ui: ", CStr(st.outEMI.Ui), " - Ue: ", CStr(st.outEMI.Ue), " - fj: ", CStr(st.outEMI.fj)))
            sb.AppendLine(String.Empty)
        Next
        ' Dividing by 100 turns the percentage-weighted sum into the factor. With one structure at
        ' 100 the example gives 57.1/100 = 0.571. Percentages that do not add up to 100 scale the
        ' result in proportion.
        Ram_H.outEMI.correzione_f_emb /= 100
        sb.Append("f,emb: ")
        sb.AppendLine(Ram_H.outEMI.correzione_f_emb)
        sb.AppendLine(String.Empty)

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Calcolo eta Rg (rendimento regolazione)
    ''' CASO RAMIFICAZIONE
    ''' </summary>
    Private Function Epix5_H_function_EtaRg_Ramificazione(ByVal ZR As clZonaRiscaldata_11300, ByRef Ram_H As Archivi.cl_Ramificazione_H) As String
        '--------------------------------------------------------------------------------------------------------------------------------------------
        On Error Resume Next
        Dim sb As New System.Text.StringBuilder

        'Riferimento Proposta L^N per 11300-2:2019
        ' modifca del 21_01_2023
        If Ram_H.cmbTipoRegolazione = E_H_TIPOLOGIA_REGOLAZIONE.SoRR_senza_compensazione_climatica Or Ram_H.cmbTipoRegolazione = E_H_TIPOLOGIA_REGOLAZIONE.SoRR_primaria_con_compensazione_climatica Then
            If Ram_H.CheckEtaRg = True Then
                ' The flag tells later steps to read Eta_rg_mensile instead of Eta_rg.
                Ram_H.outREG.boolEtaRg12Valori = True
                If Ram_H.RadioBassaInerzia = True Then
                    'EtaRg calcolato secondo UNI-EN 11300-2:2019 Annesso A
                    '          EtaRg = 1 – 0.6 * etaH,gn * fH,gn        (BASSA INERZIA)
                    For k As Int16 = 0 To 11
                        ' Months without heating days are neither computed nor traced.
                        If ZR.outINV.ggMeseRiscaldamento(k) > 0 Then
                            If Ram_H.cmbTipoRegolazione = E_H_TIPOLOGIA_REGOLAZIONE.SoRR_senza_compensazione_climatica Then
                                ' Example: etaH_gn_EFF 0.9 and gammaH_EFF 0.5 give 1 - 0.6*0.45 =
                                ' 0.73; the primary-with-compensation branch starts from 0.95 and
                                ' gives 0.68.
                                Ram_H.outREG.Eta_rg_mensile(k) = 1 - 0.6 * ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k)
                            Else
                                'Se il sistema di regolazione è "SoRR a valle (PRIMARIO + SECONDARIO) con almeno 1 sonda" si sutilizi la seguente formula
                                Ram_H.outREG.Eta_rg_mensile(k) = 0.95 - 0.6 * ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k)
                            End If
                            sb.Append(String.Concat("EtaRg, ", MonthName(k + 1, False), ": "))
                            sb.AppendLine(Ram_H.outREG.Eta_rg_mensile(k))
                        End If
                    Next k
                Else
                    ' For high inertia the constant depends on where the panels are embedded:
                    ' ceiling uses 0.98 or 0.93, vertical wall uses 0.94 or 0.89. Any other value
                    ' matches no case, so no monthly value is set here even though the flag is
                    ' already True.
                    Select Case Ram_H.cmbPannelliIntegrati_Annegati

                        Case E_ANNEGATI.SOFFITTO 'alta inerzia
                            For k As Int16 = 0 To 11
                                If ZR.outINV.ggMeseRiscaldamento(k) > 0 Then
                                    If Ram_H.cmbTipoRegolazione = E_H_TIPOLOGIA_REGOLAZIONE.SoRR_senza_compensazione_climatica Then
                                        Ram_H.outREG.Eta_rg_mensile(k) = 0.98 - (0.6 * (ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k)))
                                    Else
                                        'Se il sistema di regolazione è "SoRR a valle (PRIMARIO + SECONDARIO) con almeno 1 sonda" si sutilizi la seguente formula
                                        Ram_H.outREG.Eta_rg_mensile(k) = 0.93 - 0.6 * (ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k))
                                    End If
                                    sb.Append(String.Concat("EtaRg, ", MonthName(k + 1, False), ": "))
                                    sb.AppendLine(Ram_H.outREG.Eta_rg_mensile(k))
                                End If
                            Next k

                        Case E_ANNEGATI.PARETE_VERTICALE
                            For k As Int16 = 0 To 11
                                If ZR.outINV.ggMeseRiscaldamento(k) > 0 Then
                                    If Ram_H.cmbTipoRegolazione = E_H_TIPOLOGIA_REGOLAZIONE.SoRR_senza_compensazione_climatica Then
                                        Ram_H.outREG.Eta_rg_mensile(k) = 0.94 - (0.6 * (ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k)))
                                    Else
                                        'Se il sistema di regolazione è "SoRR a valle (PRIMARIO + SECONDARIO) con almeno 1 sonda" si sutilizi la seguente formula
                                        Ram_H.outREG.Eta_rg_mensile(k) = 0.89 - 0.6 * (ZR.outINV.risultatiH.etaH_gn_EFF(k) * ZR.outINV.risultatiH.gammaH_EFF(k))
                                    End If
                                    sb.Append(String.Concat("EtaRg, ", MonthName(k + 1, False), ": "))
                                    sb.AppendLine(Ram_H.outREG.Eta_rg_mensile(k))
                                End If
                            Next k
                    End Select
                End If
            Else
                Ram_H.outREG.boolEtaRg12Valori = False
                sb.Append("Eta rg: ")
                sb.AppendLine(Ram_H.Eta_rg)
            End If
        Else
            Ram_H.outREG.boolEtaRg12Valori = False
            sb.Append("Eta rg: ")
            sb.AppendLine(Ram_H.Eta_rg)
        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' calcolo dei contributi di energia ausiliaria relativi agli aerotermi elettrici 
    ''' e termoconvettori elettrici e solare ibrido termico.
    ''' </summary>
    Private Sub Epix8_H_Emissione_Elettrici()
        '---------------------------------------
        On Error Resume Next
        ' Shows progress status before the zone loop starts.
        Me.AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_con10)
        Dim sb As New System.Text.StringBuilder
        Dim sbUgelli As New System.Text.StringBuilder

        ' These arrays hold project-wide monthly totals across all zones, with index 0 to 11
        ' matching MonthName(index + 1).
        Dim vett_QauxMensile(11) As Double
        Array.Clear(vett_QauxMensile, 0, 12)

        Dim vett_QauxLRHMensile(11) As Double
        Array.Clear(vett_QauxLRHMensile, 0, 12)

        Dim SI As Archivi.cl_SistemaImpiantistico_H
        Dim stringaGuid As String = ""
        Dim portataMeccanica As clLocale_Ventilazione_PortataMeccanica
        ' Uses only the branches active for the current StatoIMPIANTO_H; a branch whose plant
        ' system GUID is not found is skipped entirely.
        For Each ZR As clZonaRiscaldata_11300 In Me.ZoneRiscaldate
            For Each Ram_H As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive(Me.StatoIMPIANTO_H)

                SI = Me.SistemiImpiantistici_H.Find(Ram_H.GUID_SI)
                If SI Is Nothing Then Continue For

                ' Fan energy is computed only when the system is not mixed air-water. A system
                ' that is also aeraulic runs the nozzle block below as well, for the same branch.
                If SI.IsAeraulicoMistoAriaAcqua = False Then

                    sb.AppendLine(String.Concat("Zona riscaldata: ", ZR.Descrizione, " - Sistema impiantistico: ", SI.Nome, " - Ramificazione: ", Ram_H.Nome))
                    sb.Append("Wvn:")
                    sb.AppendLine(Ram_H.Wvn)
                    sb.AppendLine(String.Empty)

                    Dim mese As Integer
                    For mese = 0 To 11
                        If ZR.outINV.ggMeseRiscaldamento(mese) > 0 Then
                            sb.Append("Mese:")
                            sb.AppendLine(MonthName(mese + 1, False))
                            ' Index 0 runs the fan for the whole heating duration; index 1 scales
                            ' it by the monthly load factor Fc_ue. Example: Wvn 0.05 and duration
                            ' 720 give 36, and with Fc_ue 0.4 give 14.4. Any other index assigns
                            ' nothing, so Qaux_e keeps its previous value.
                            Select Case Ram_H.indexCmbVentilatore
                                Case 0 'Sempre attivo
                                    Ram_H.outEMI.Qaux_e(mese) = Ram_H.Wvn * ZR.outDURATE_2013.Durata_RISCALDAMENTO(mese)

                                Case 1 'modulazione acceso su richiesta
                                    Ram_H.outEMI.Qaux_e(mese) = Ram_H.outDISCarichi_2013.Fc_ue(mese) * Ram_H.Wvn * ZR.outDURATE_2013.Durata_RISCALDAMENTO(mese)
                                    sb.Append("Fc_ue:")
                                    sb.AppendLine(Ram_H.outDISCarichi_2013.Fc_ue(mese))

                            End Select

                            sb.Append("Qaux e:")
                            sb.AppendLine(Ram_H.outEMI.Qaux_e(mese))

                            ' All of the auxiliary fan energy is also counted as recoverable.
                            Ram_H.outEMI.Qlrh_aux_e(mese) = Ram_H.outEMI.Qaux_e(mese)

                            sb.Append("Qlrh aux e:")
                            sb.AppendLine(Ram_H.outEMI.Qlrh_aux_e(mese))
                            ' Zone arrays are accumulated with +=, so each branch's monthly value
                            ' adds to whatever the zone arrays hold on entry.
                            ZR.outEMI_H_2013.Qaux_e(mese) += Ram_H.outEMI.Qaux_e(mese)
                            ZR.outEMI_H_2013.Qlrh_aux_e(mese) += Ram_H.outEMI.Qlrh_aux_e(mese)
                            sb.AppendLine(String.Empty)
                        End If
                    Next
                End If

                If SI IsNot Nothing AndAlso SI.IsAeraulico = True Then

                    sbUgelli.AppendLine(String.Concat("Zona riscaldata: ", ZR.Descrizione, " - Sistema impiantistico: ", SI.Nome, " - Ramificazione: ", Ram_H.Nome))


                    sbUgelli.Append("GH2O:")
                    sbUgelli.AppendLine(Ram_H.GH2O)
                    sbUgelli.Append("Wind:")
                    sbUgelli.AppendLine(Ram_H.Wind)
                    sbUgelli.Append("Wdir:")
                    sbUgelli.AppendLine(Ram_H.Wdir)
                    sbUgelli.AppendLine(String.Empty)

                    ' Nozzle unit power is GH2O times the sum of Wind and Wdir; for example, 2 ×
                    ' (0.1 + 0.05) = 0.3.
                    Ram_H.outEMI.Waux_Wv = Ram_H.GH2O * (Ram_H.Wind + Ram_H.Wdir)

                    sbUgelli.Append("Waux_Wv:")
                    sbUgelli.AppendLine(Ram_H.outEMI.Waux_Wv)
                    sbUgelli.AppendLine(String.Empty)

                    ' Only the first mechanical air flow linked to the branch supplies the load
                    ' factor fc_ve. With no linked flow, a severe error is logged and no Qaux_Wv
                    ' is computed for the branch.
                    If Ram_H.listaGUID_PortateAriaMeccaniche.Count > 0 Then
                        'Presa la prima portata servita dal SI
                        portataMeccanica = ZR.Get_PortataMeccanicaByGUID(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento, Ram_H.listaGUID_PortateAriaMeccaniche(0), stringaGuid)
                        ' If the lookup returns Nothing, the branch gets no Qaux_Wv and no error
                        ' is logged.
                        If portataMeccanica IsNot Nothing Then
                            For mese As Integer = 0 To 11
                                If ZR.outINV.ggMeseRiscaldamento(mese) > 0 Then
                                    sbUgelli.Append("Mese:")
                                    sbUgelli.AppendLine(MonthName(mese + 1, False))
                                    sbUgelli.Append(String.Concat("1° Portata meccanica servita da questo SI [", stringaGuid, "] - fc_ve: "))
                                    sbUgelli.AppendLine(portataMeccanica.outVENT.fc_ve)
                                    sbUgelli.AppendLine(String.Empty)
                                    ' Qaux_Wv = Waux_Wv × fc_ve × duration, with the same fc_ve
                                    ' used for every month.
                                    Ram_H.outEMI.Qaux_Wv(mese) = Ram_H.outEMI.Waux_Wv * portataMeccanica.outVENT.fc_ve * ZR.outDURATE_2013.Durata_RISCALDAMENTO(mese)

                                    sbUgelli.Append("Qaux_Wv:")
                                    sbUgelli.AppendLine(Ram_H.outEMI.Qaux_Wv(mese))

                                    ZR.outEMI_H_2013.Qaux_Wv(mese) += Ram_H.outEMI.Qaux_Wv(mese)
                                    sbUgelli.AppendLine(String.Empty)
                                End If
                            Next

                        End If
                    Else
                        'ERROR
                        Dim eC As New clErrore
                        eC.Categoria = clErrore.E_CATEGORIA.IMPIANTO
                        eC.Descrizione = String.Concat("Al sistema impiantistico '", SI.Codice, My.Resources._per_la_zona_riscaldata, ZR.Descrizione, "' non è collegata nessuna portata meccanica.")
                        eC.Suggerimento = String.Empty
                        eC.Grave = True
                        eC.ErroreDiCalcolo = True
                        Me.gestioneProblematiche.Add(eC)
                        eC = Nothing

                    End If
                End If
            Next

            sb.Append("Sommatoria ramificazioni per zona riscaldata: ")
            sb.AppendLine(ZR.Descrizione)

            sbUgelli.Append("Sommatoria ramificazioni per zona riscaldata: ")
            sbUgelli.AppendLine(ZR.Descrizione)

            Dim mese_ As Int16
            ' The zone summary tests the project's MeseRiscaldato rather than the zone's heating
            ' days, so a month can be listed with zero zone values.
            For mese_ = 0 To 11
                ' modificato 3_2_2023
                If Me.progettoCorrente.MeseRiscaldato(mese_) Then

                    sb.Append("Mese: ")
                    sb.AppendLine(MonthName(mese_ + 1, False))
                    sb.Append("Qaux_e:")
                    sb.AppendLine(ZR.outEMI_H_2013.Qaux_e(mese_))
                    sb.Append("Qlrh_aux_e:")
                    sb.AppendLine(ZR.outEMI_H_2013.Qlrh_aux_e(mese_))
                    sb.AppendLine(String.Empty)

                    ' Only Qaux_e and Qlrh_aux_e go into the project totals; Qaux_Wv appears only
                    ' in the per-zone nozzle trace.
                    vett_QauxMensile(mese_) += ZR.outEMI_H_2013.Qaux_e(mese_)
                    vett_QauxLRHMensile(mese_) += ZR.outEMI_H_2013.Qlrh_aux_e(mese_)

                    sbUgelli.Append("Mese: ")
                    sbUgelli.AppendLine(MonthName(mese_ + 1, False))
                    sbUgelli.Append("Qaux_Wv:")
                    sbUgelli.AppendLine(ZR.outEMI_H_2013.Qaux_Wv(mese_))
                    sbUgelli.AppendLine(String.Empty)

                End If
            Next
        Next
        SI = Nothing
        portataMeccanica = Nothing

        sb.AppendLine("--Riassunto mensile--")
        For mese_ As Int16 = 0 To 11
            If Me.progettoCorrente.MeseRiscaldato(mese_) Then
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(mese_ + 1, False))
                sb.Append("Qaux_e:")
                sb.AppendLine(vett_QauxMensile(mese_))
                sb.Append("Qlrh_aux_e:")
                sb.AppendLine(vett_QauxLRHMensile(mese_))
                sb.AppendLine(String.Empty)
            End If
        Next

        ' Writes two separate trace files: fan consumption with the monthly summary, and nozzle
        ' units.
        Me.swrScriviTXT("H_Emissione_Consumi_Elettrici", sb.ToString)
        sb.Clear()
        sb = Nothing

        Me.swrScriviTXT("H_Emissione_Consumi_Elettrici_Ugelli", sbUgelli.ToString)
        sbUgelli.Clear()
        sbUgelli = Nothing


    End Sub

End Class
