Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

' The heating steps Epix5_H calls before the branch split: the heating twins of the cooling steps
' (Epix8_C_Fabbisogno_SI, Epix5_C_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale and
' Epix8_C_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico), with the recovery of the
' hot-water losses that makes the ideal need a net one.
Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Regulation types of cl_Ramificazione_H.cmbTipoRegolazione (combo order): the two that offer
    ''' the automatic EtaRg of UNI/TS 11300-2:2019 (CheckEtaRg), climatic compensation only (0) and
    ''' manual regulation (5).
    ''' </summary>
    Public Enum E_H_TIPOLOGIA_REGOLAZIONE
        SoRR_primaria_con_compensazione_climatica = 0
        SoRR_senza_compensazione_climatica = 5
    End Enum

    ''' <summary>
    ''' Where the high-inertia panels lie (cl_Ramificazione_H.cmbPannelliIntegrati_Annegati, combo
    ''' order): the first gives the higher efficiency, as in Calcola_EtaRg_2013.
    ''' </summary>
    Public Enum E_ANNEGATI
        SOFFITTO = 0
        PARETE_VERTICALE = 1
    End Enum

    ' Hot-water losses each heated zone recovers, month by month (zone Id). Filled by
    ' Epix5_H_Recuperi_da_W, taken off the ideal need by Epix5_H_FabbisognoIdealeNetto.
    Private Recuperi_W_H As New Dictionary(Of Integer, Double())

#Region "Fabbisogno ideale netto: riscaldamento"

    ''' <summary>
    ''' Recoverable hot-water losses of each heated zone (distribution and storage) in its heating
    ''' months, never more than the zone's ideal need of that month.
    ''' </summary>
    Private Sub Epix5_H_Recuperi_da_W()

        On Error Resume Next

        Dim outText As New System.Text.StringBuilder
        Recuperi_W_H.Clear()

        For Each z As clZonaRiscaldata_11300 In ZoneRiscaldate
            Dim recupero(11) As Double
            outText.Append("Zona riscaldata: ")
            outText.AppendLine(z.Descrizione)
            For M As Integer = 0 To 11
                If z.outINV.ggMeseRiscaldamento(M) > 0.0 Then
                    recupero(M) = z.outDIS_W_2013.Qlrh_W_d(M) + z.outACC_W_2013.Qlrh_W_s(M)
                    If recupero(M) > z.outINV.Get_QH_nd_IMPIANTO(CosaCalcolo, M) Then recupero(M) = z.outINV.Get_QH_nd_IMPIANTO(CosaCalcolo, M)
                    If recupero(M) < 0 Then recupero(M) = 0
                    outText.Append("Mese: ")
                    outText.AppendLine(MonthName(M + 1))
                    outText.Append("Qlrh_W: ")
                    outText.AppendLine(recupero(M))
                End If
            Next M
            Recuperi_W_H(z.Id) = recupero
            outText.AppendLine(String.Empty)
        Next

        swrScriviTXT("H_Recuperi_da_W", outText.ToString) : outText.Clear() : outText = Nothing

    End Sub

    ''' <summary>
    ''' Q'H of each heated zone: the ideal need less the recovered hot-water losses, not below 0.
    ''' </summary>
    Private Sub Epix5_H_FabbisognoIdealeNetto()

        On Error Resume Next

        AggiornaStato("Calcolo fabbisogno Riscaldamento")

        Dim outZona_H As New System.Text.StringBuilder

        For Each z As clZonaRiscaldata_11300 In ZoneRiscaldate
            outZona_H.Append("Zona riscaldata: ")
            outZona_H.AppendLine(z.Descrizione)
            Dim recupero() As Double = Nothing
            Recuperi_W_H.TryGetValue(z.Id, recupero)
            For M As Short = 0 To 11
                If z.outINV.ggMeseRiscaldamento(M) > 0.0 Then
                    With z.outFABB_IDEALE_H
                        .Qprimo(M) = z.outINV.Get_QH_nd_IMPIANTO(CosaCalcolo, M)
                        If recupero IsNot Nothing Then .Qprimo(M) -= recupero(M)
                        If .Qprimo(M) < 0 Then .Qprimo(M) = 0
                        outZona_H.Append("Mese: ")
                        outZona_H.AppendLine(MonthName(M + 1))
                        outZona_H.Append("QH nd EFFETTIVO:")
                        outZona_H.AppendLine(z.outINV.Get_QH_nd_IMPIANTO(CosaCalcolo, M))
                        outZona_H.Append("Q'H:")
                        outZona_H.AppendLine(.Qprimo(M))
                        outZona_H.AppendLine(String.Empty)
                    End With
                End If
            Next M
        Next

        swrScriviTXT("H_FabbisognoIdealeNetto", outZona_H.ToString) : outZona_H.Clear() : outZona_H = Nothing

    End Sub

    ''' <summary>
    ''' Air systems of each heated zone: mixed air-water ones give the load their supply air carries
    ''' (Q', negative when the air is warmer than the zone, so it lowers the need); air-only ones get
    ''' the emission power of their branches.
    ''' </summary>
    Private Sub Epix8_H_CaricoAggiuntivo_da_SI_Aeraulici()

        On Error Resume Next

        Dim outMisto As New System.Text.StringBuilder
        Dim outSoloAria As New System.Text.StringBuilder
        Dim SistemaImpiantistico_H As cl_SistemaImpiantistico_H
        Dim qve_aria, qve_sup_Max As Double
        Dim NomePortata As String = ""
        Dim portata As clLocale_Ventilazione_PortataMeccanica

        For Each z As clZonaRiscaldata_11300 In ZoneRiscaldate
            For Each curSI As clZR_OUTPUT_PerOgni_SI_H_C_2013 In z.coll_OUT_PerOgni_SI_H_2013
                SistemaImpiantistico_H = SistemiImpiantistici_H.Find(curSI.GUID_SI_H_C)
                If SistemaImpiantistico_H Is Nothing OrElse Not SistemaImpiantistico_H.IsAeraulico Then Continue For

                Dim misto As Boolean = SistemaImpiantistico_H.Aeraulico_bool_ImpiantoMistoAriaAcqua
                Dim sb As System.Text.StringBuilder = If(misto, outMisto, outSoloAria)
                sb.AppendLine("Zona riscaldata: " & z.Descrizione & " - Sistema aeraulico: " & SistemaImpiantistico_H.Nome)

                For Each ramificazione As cl_Ramificazione_H In z.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SistemaImpiantistico_H.GUID, StatoIMPIANTO_H)
                    sb.Append("Ramificazione: ")
                    sb.AppendLine(ramificazione.Nome)
                    qve_aria = 0
                    qve_sup_Max = 0
                    For Each GUID_PortataMeccanica As String In ramificazione.listaGUID_PortateAriaMeccaniche
                        portata = z.Get_PortataMeccanicaByGUID(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione, GUID_PortataMeccanica, NomePortata)
                        If portata Is Nothing Then Continue For
                        qve_aria += portata.outVENT.qve_f * portata.outVENT.fc_ve
                        If qve_sup_Max < portata.qve_sup Then qve_sup_Max = portata.qve_sup
                    Next

                    ' Mixed systems, and air-only ones that also serve ventilation, carry the mean
                    ' flow; the other air-only ones the largest supply flow.
                    If misto OrElse SistemaImpiantistico_H.Aeraulico_bool_ImpiantoSoddisfaServizioVentilazione Then
                        ramificazione.outEMI.Vv_av_i = qve_aria
                    Else
                        ramificazione.outEMI.Vv_av_i = qve_sup_Max
                    End If
                    sb.Append("Vv,av,i: ")
                    sb.AppendLine(ramificazione.outEMI.Vv_av_i)
                    curSI.Vv_av_i += ramificazione.outEMI.Vv_av_i

                    If Not misto Then
                        ramificazione.outEMI.Fi_des_Aria = 1200 * ramificazione.outEMI.Vv_av_i * (SistemaImpiantistico_H.Aeraulico_TemperaturaImmissioneAria - z.TempIntRiscaldamento)
                        If ramificazione.outEMI.Fi_des_Aria < 0 Then ramificazione.outEMI.Fi_des_Aria = 0
                        sb.Append("Fi_des_Aria: ")
                        sb.AppendLine(ramificazione.outEMI.Fi_des_Aria)
                    End If
                Next
                sb.Append("Vv,av,i come somma ramificazioni: ")
                sb.AppendLine(curSI.Vv_av_i)

                If misto Then
                    For M As Integer = 0 To 11
                        If z.outINV.ggMeseRiscaldamento(M) > 0.0 Then
                            curSI.Qprimo(M) = 1210 * curSI.Vv_av_i * (z.TempIntRiscaldamento - SistemaImpiantistico_H.Aeraulico_TemperaturaImmissioneAria) * z.outDURATE_2013.Durata_RISCALDAMENTO(M)
                            curSI.Delta_Qprimo(M) = curSI.Qprimo(M) / z.outFABB_IDEALE_H.Qprimo(M)
                            z.outSI_H_2013.Qprimo_MistoAriaAcqua(M) += curSI.Qprimo(M)
                            outMisto.Append("Mese: ")
                            outMisto.AppendLine(MonthName(M + 1))
                            outMisto.Append("Q'h: ")
                            outMisto.AppendLine(curSI.Qprimo(M))
                            outMisto.Append("Delta Q'h: ")
                            outMisto.AppendLine(curSI.Delta_Qprimo(M))
                        End If
                    Next
                End If
                sb.AppendLine(String.Empty)
            Next
        Next

        SistemaImpiantistico_H = Nothing
        portata = Nothing

        swrScriviTXT("H_CaricoAggiuntivo_da_SI_Aeraulici_ImpiantoMistoAriaAcqua", outMisto.ToString) : outMisto.Clear() : outMisto = Nothing
        swrScriviTXT("H_PotenzaEmissione_SI_Aeraulici_ImpiantoSoloAria", outSoloAria.ToString) : outSoloAria.Clear() : outSoloAria = Nothing

    End Sub

    ''' <summary>
    ''' Q'H Tot of each heated zone (ideal net need plus the mixed air-water load) and the emission
    ''' power of its active branches, in total and per plant system. Mixed air-water systems take no
    ''' share, as in the splits that follow.
    ''' </summary>
    Private Sub Epix5_H_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_potenze_totali_e_fabbi)

        Dim outText As New System.Text.StringBuilder
        Dim SistemaImpiantistico_H As cl_SistemaImpiantistico_H

        For Each z As clZonaRiscaldata_11300 In ZoneRiscaldate
            outText.Append("Zona riscaldata: ")
            outText.AppendLine(z.Descrizione)

            For M As Integer = 0 To 11
                If z.outINV.ggMeseRiscaldamento(M) > 0.0 Then
                    z.outSI_H_2013.Qprimo_Tot(M) = z.outFABB_IDEALE_H.Qprimo(M) + z.outSI_H_2013.Qprimo_MistoAriaAcqua(M)
                    outText.Append("Mese: ")
                    outText.AppendLine(MonthName(M + 1))
                    outText.Append("Q'h Tot: ")
                    outText.AppendLine(z.outSI_H_2013.Qprimo_Tot(M))
                    outText.AppendLine(String.Empty)
                End If
            Next M

            For Each ram As cl_Ramificazione_H In z.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)
                SistemaImpiantistico_H = SistemiImpiantistici_H.Find(ram.GUID_SI)
                If SistemaImpiantistico_H IsNot Nothing AndAlso Not SistemaImpiantistico_H.IsAeraulicoMistoAriaAcqua Then
                    z.outSI_H_2013.Fi_n_i_tot += ram.PotenzaEmissione(Edificio, progettoCorrente, True)
                End If
            Next
            outText.Append("Fi_n_i_tot: ")
            outText.AppendLine(z.outSI_H_2013.Fi_n_i_tot)

            For Each curSI As clZR_OUTPUT_PerOgni_SI_H_C_2013 In z.coll_OUT_PerOgni_SI_H_2013
                SistemaImpiantistico_H = SistemiImpiantistici_H.Find(curSI.GUID_SI_H_C)
                If SistemaImpiantistico_H Is Nothing OrElse SistemaImpiantistico_H.IsAeraulicoMistoAriaAcqua Then Continue For
                For Each ram As cl_Ramificazione_H In z.Get_Ramificazioni_H_Attive_Di_Un_SI_H(SistemaImpiantistico_H.GUID, StatoIMPIANTO_H)
                    curSI.Fi_n_i_j += ram.PotenzaEmissione(Edificio, progettoCorrente, True)
                Next
                outText.Append("Fi_n_i_j per sistema impiantistico " & SistemaImpiantistico_H.Nome & ": ")
                outText.AppendLine(curSI.Fi_n_i_j)
            Next
            outText.AppendLine(String.Empty)
        Next

        SistemaImpiantistico_H = Nothing

        swrScriviTXT("H_Potenze_Totali_SI_FabbisognoIdealeNetto_Totale", outText.ToString) : outText.Clear() : outText = Nothing

    End Sub

    ''' <summary>
    ''' Splits each heated zone's monthly Q' Tot among its plant systems: in priority order when
    ''' boolSI_H_ConPriorita is set, in proportion to their emission power otherwise.
    ''' </summary>
    Private Sub Epix8_H_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico()

        On Error Resume Next

        AggiornaStato(My.Resources.Calcolo_suddivisione_fabbisogn)

        Dim sbParallelo, sbPriorita As New System.Text.StringBuilder
        Dim sistemaImpiantistico As cl_SistemaImpiantistico_H
        Dim OUT As clZR_OUTPUT_PerOgni_SI_H_C_2013

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate

            If ZR.boolSI_H_ConPriorita Then
                For i As Integer = 0 To 11
                    If ZR.outINV.ggMeseRiscaldamento(i) > 0 Then
                        ZR.outSI_H_2013.Fi_av_i_tot(i) = ZR.outSI_H_2013.Qprimo_Tot(i) / ZR.outDURATE_2013.Durata_RISCALDAMENTO(i)
                        sbPriorita.Append("Mese: ")
                        sbPriorita.AppendLine(MonthName(i + 1))
                        sbPriorita.Append("Fi_av_i_tot: ")
                        sbPriorita.AppendLine(ZR.outSI_H_2013.Fi_av_i_tot(i))
                    End If
                Next
            End If

            For priorita As Integer = 1 To ZR.coll_OUT_PerOgni_SI_H_2013.Count

                If ZR.boolSI_H_ConPriorita Then
                    OUT = ZR.coll_OUT_PerOgni_SI_H_2013.FindBy_NPriorita_SI_H_C(priorita)
                Else
                    OUT = ZR.coll_OUT_PerOgni_SI_H_2013(priorita - 1)
                End If

                sistemaImpiantistico = Nothing
                If OUT Is Nothing Then
                    Dim err As New clErrore
                    err.Categoria = clErrore.E_CATEGORIA.Info
                    If ZR.boolSI_H_ConPriorita Then
                        err.Descrizione = String.Format("Zona [{0}]: non hai impostato correttamente l'ordine di priorità fra i sistemi impiantistici del riscaldamento", ZR.Descrizione)
                    End If
                    err.Suggerimento = ""
                    err.Grave = True
                    err.ErroreDiCalcolo = True
                    err.GoToDove = "H|" & ZR.GUID & "|" & ZR.GUID_UI
                    gestioneProblematiche.Add(err)
                    err = Nothing
                Else
                    sistemaImpiantistico = SistemiImpiantistici_H.Find(OUT.GUID_SI_H_C)
                End If

                If sistemaImpiantistico Is Nothing OrElse sistemaImpiantistico.IsAeraulicoMistoAriaAcqua Then Continue For

                sbParallelo.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome)
                sbPriorita.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Sistema impiantistico: " & sistemaImpiantistico.Nome)

                For i As Integer = 0 To 11
                    If ZR.outINV.ggMeseRiscaldamento(i) <= 0 Then Continue For

                    If ZR.boolSI_H_ConPriorita Then
                        sbPriorita.Append("Mese: ")
                        sbPriorita.AppendLine(MonthName(i + 1))

                        ' Priority 1 takes the zone's mean load, each later one what the one before left.
                        If priorita = 1 Then
                            OUT.Fi_tot(i) = ZR.outSI_H_2013.Fi_av_i_tot(i)
                        Else
                            OUT.Fi_tot(i) = ZR.coll_OUT_PerOgni_SI_H_2013.FindBy_NPriorita_SI_H_C(priorita - 1).Delta_Fi_i_j(i)
                        End If
                        OUT.Delta_Fi_i_j(i) = OUT.Fi_tot(i) - OUT.Fi_n_i_j

                        If OUT.Delta_Fi_i_j(i) > 0 Then
                            OUT.f_i_j(i) = OUT.Fi_n_i_j / ZR.outSI_H_2013.Fi_av_i_tot(i)
                        ElseIf OUT.Fi_tot(i) > 0 Then
                            OUT.f_i_j(i) = OUT.Fi_tot(i) / ZR.outSI_H_2013.Fi_av_i_tot(i)
                        Else
                            OUT.f_i_j(i) = 0
                        End If

                        OUT.Qprimo(i) = ZR.outSI_H_2013.Qprimo_Tot(i) * OUT.f_i_j(i)
                        OUT.Fi_i_j_av(i) = OUT.Qprimo(i) / ZR.outDURATE_2013.Durata_RISCALDAMENTO(i)

                        If OUT.Fi_i_j_av(i) / ZR.outSI_H_2013.Fi_n_i_tot > 1 Then
                            OUT.Fc_ue(i) = 1
                        Else
                            OUT.Fc_ue(i) = OUT.Fi_i_j_av(i) / ZR.outSI_H_2013.Fi_n_i_tot
                        End If

                        sbPriorita.Append("Fi_tot: ")
                        sbPriorita.AppendLine(OUT.Fi_tot(i))
                        sbPriorita.Append("Delta_Fi_i_j: ")
                        sbPriorita.AppendLine(OUT.Delta_Fi_i_j(i))
                        sbPriorita.Append("f_i_j: ")
                        sbPriorita.AppendLine(OUT.f_i_j(i))
                        sbPriorita.Append("QprimoH: ")
                        sbPriorita.AppendLine(OUT.Qprimo(i))
                        sbPriorita.Append("Fi_i_j_av: ")
                        sbPriorita.AppendLine(OUT.Fi_i_j_av(i))
                        sbPriorita.Append("Fc_ue: ")
                        sbPriorita.AppendLine(OUT.Fc_ue(i))
                    Else
                        ' In parallel each system takes the share of its emission power; with no
                        ' power at all each takes the whole need.
                        If ZR.outSI_H_2013.Fi_n_i_tot > 0 Then
                            OUT.f_i_j(i) = OUT.Fi_n_i_j / ZR.outSI_H_2013.Fi_n_i_tot
                        Else
                            OUT.f_i_j(i) = 1
                        End If
                        OUT.Qprimo(i) = ZR.outSI_H_2013.Qprimo_Tot(i) * OUT.f_i_j(i)

                        sbParallelo.Append("Mese: ")
                        sbParallelo.AppendLine(MonthName(i + 1))
                        sbParallelo.Append("f_i_j: ")
                        sbParallelo.AppendLine(OUT.f_i_j(i))
                        sbParallelo.Append("Q'h: ")
                        sbParallelo.AppendLine(OUT.Qprimo(i))
                        sbParallelo.AppendLine(String.Empty)
                    End If
                Next
            Next
        Next

        sistemaImpiantistico = Nothing
        OUT = Nothing

        swrScriviTXT("H_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico_Parallelo", sbParallelo.ToString()) : sbParallelo.Clear() : sbParallelo = Nothing
        swrScriviTXT("H_Suddivisione_FabbisognoIdealeNetto_PerSistemaImpiantistico_ConPriorita", sbPriorita.ToString()) : sbPriorita.Clear() : sbPriorita = Nothing

    End Sub

#End Region

End Class
