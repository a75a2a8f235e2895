' Loads one month of climate and zone data into a heat pump generator and computes its share of a
' thermal plant's monthly ACS demand. Epix5_POMPA_PassaggioDati writes its inputs onto the
' clPompaDiCalore object behind gen_XML. Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA receives
' the demand not yet assigned to other generators and, when it is positive, calls
' Epix14_POMPA_ACS. That routine runs the pump's tipoA or tipoB ACS calculation, fills
' gen_CALCOLO.outW for the month and returns any uncovered remainder for the next generator.
' Results pass back through the ByRef rcACS, binACS and error flags.
Option Explicit On
Imports system.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi


Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Pompa"

    Private Sub Epix5_POMPA_PassaggioDati(ByVal CT As cl_CentraleTermica, ByVal nMese As Integer, ByVal gen_XML As clGeneratoreBase_XML, ByVal swrScrivi As IO.StreamWriter)

        ' Any failing statement is skipped and execution carries on, so later fields can still be
        ' set after an earlier assignment failed.
        On Error Resume Next

        ' HP is gen_XML cast to the pump type, so every assignment below is stored on the
        ' generator object passed in.
        Dim HP As clPompaDiCalore = gen_XML
        HP.swrScrivi = swrScrivi
        HP.GiorniRiscMese = progettoCorrente.ggMeseRiscaldamento
        HP.progettoCorrente = progettoCorrente

        ' nMese is a 0-based month index. The monthly H is the sum of direct and diffuse
        ' irradiation for that month.
        HP.HMese(nMese) = progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(nMese) + progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(nMese)
        HP.DeltathetaMese(nMese) = progettoCorrente.Comune_DeltaTheta_CALCOLO(nMese)
        HP.ThetaMese(nMese) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)
        HP.ThetaProgetto = progettoCorrente.istanzaComune.TRif

        '==================================================
        Dim ThetaHoff As Double = 0
        ' With the UNI 14825 climate flag, ThetaHoff is the fixed 16. Otherwise it is the highest
        ' heating setpoint over all heated zones, e.g. zones at 20 and 22 give 22. The search
        ' starts from 0, so with no zones it stays 0.
        If HP.CalcoloClimaUNI14825 = True Then
            ThetaHoff = 16
        Else
            For Each ZR As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                If ZR.TempIntRiscaldamento > ThetaHoff Then
                    ThetaHoff = ZR.TempIntRiscaldamento
                End If
            Next
        End If
        ' The cast writes ThetaHOff on the same object as HP. The region then picks the climate
        ' zone: the listed regions get E and every other region gets B.
        CType(gen_XML, clPompaDiCalore).ThetaHOff = ThetaHoff : Select Case p_idRegione
            'ValleAosta
            Case Archivi.Elementi.Comune.E_ID_REGIONE.Valle_D_Aosta, Archivi.Elementi.Comune.E_ID_REGIONE.Lombardia, Archivi.Elementi.Comune.E_ID_REGIONE.Trentino_Alto_Adige, Archivi.Elementi.Comune.E_ID_REGIONE.Veneto, Archivi.Elementi.Comune.E_ID_REGIONE.Friuli_Venezia_Giulia, Archivi.Elementi.Comune.E_ID_REGIONE.Emilia_Romagna, Archivi.Elementi.Comune.E_ID_REGIONE.Toscana, Archivi.Elementi.Comune.E_ID_REGIONE.Marche
                HP.ZonaClimatica = C_Bin.E_ZonaClimatica.E
            Case Else
                HP.ZonaClimatica = C_Bin.E_ZonaClimatica.B
        End Select
        HP.mese = nMese

        ' The per-zone arrays are built only when the generator serves heating. Otherwise they
        ' keep whatever the pump object already held.
        If gen_XML.Serve_H = True Then 'messo per aeraulico

            ' Two passes use the same filter. The first counts the zones this plant serves in
            ' state StatoIMPIANTO_H so the arrays can be sized, and the second fills them, so
            ' index cont matches in both. With no matching zone, every array has length 0.
            Dim cont As Integer = 0

            For Each ZR As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                If ZR.Get_Utilizza_Una_CT_H(CT, StatoIMPIANTO_H) = True Then
                    cont += 1
                End If
            Next

            HP.ZR_Theta_a = New Double(cont - 1) {}
            HP.ZR_DeltaThetaEdes = New Double(cont - 1) {}
            HP.ZR_nZona = New Double(cont - 1) {}
            HP.ZR_FiZona = New Double(cont - 1) {}
            ' There are 12 month rows. The array is reallocated on each call, so only row nMese
            ' receives a value and the other rows stay zero.
            HP.ZR_Qhrmese = New Double(11, cont - 1) {}
            HP.ZR_cmbTipoRegolazione_11300 = New Integer(cont - 1) {}

            cont = 0
            For Each ZR As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate
                If ZR.Get_Utilizza_Una_CT_H(CT, StatoIMPIANTO_H) = True Then
                    HP.ZR_Theta_a(cont) = ZR.TempIntRiscaldamento
                    ' Every per-zone value comes from the first active heating branch (Item(0)).
                    HP.ZR_DeltaThetaEdes(cont) = ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).item(0).DeltaTeta_des
                    If ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).item(0).coll_TerminaliEmissione.Count > 0 Then
                        HP.ZR_nZona(cont) = ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).item(0).coll_TerminaliEmissione.Item(0).Esponente_curva
                    Else
                        ' When the branch has no emission terminals, the curve exponent defaults
                        ' to 1.3.
                        HP.ZR_nZona(cont) = 1.3
                    End If
                    HP.ZR_FiZona(cont) = ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).item(0).PotenzaEmissione(Edificio, progettoCorrente, True)


                    ' Each served zone gets the same figure: the monthly Qhr of the plant's
                    ' heating system divided by 3.6.
                    HP.ZR_Qhrmese(nMese, cont) = SistemiImpiantistici_H.Find(CT.GUID_SI_H).outFABB.Qhr(nMese) / 3.6

                    HP.ZR_cmbTipoRegolazione_11300(cont) = ZR.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).Item(0).cmbTipoRegolazione

                    cont = cont + 1
                End If
            Next
        End If

        ' This clears only the local reference. The data stays on gen_XML.
        HP = Nothing

    End Sub
    ''' <summary>
    ''' Returns the part of the pending ACS demand this pump left uncovered (×3.6), or 0. It records
    ''' gen_CALCOLO as the last generator used in the month only when the pump actually ran.
    ''' </summary>
    Private Function Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA(ByVal CT As cl_CentraleTermica, ByVal Qgn_Out_CT_W As Double, ByVal Qgn_Out_AncoraDaDistribuireTraGeneratori_W As Double, ByRef LASTgen_CALCOLO_UtilizzatoPerIlMese_W As clGeneratore_Calcolo_2013, ByVal nMese As Integer, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML, ByVal swrScrivi As IO.StreamWriter, ByVal ultimoGeneratore As Boolean, ByRef POMPA_HoGiaScrittoErroreDimensionamento_W As Boolean, ByRef rcACS As RisCalcoloPompa, ByRef binACS As Dictionary(Of Integer, Double)) As Double

        On Error Resume Next

        Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA = 0.0#
        If AbilitaTXT Then swrScrivi.WriteLine("[--CALCOLO di ACS--]")

        'calcolo ACS
        Dim QgnOut_Mese_W As Double = Qgn_Out_AncoraDaDistribuireTraGeneratori_W
        If AbilitaTXT Then
            swrScrivi.WriteLine("QgnOut_Mese_W [MJ]: " & QgnOut_Mese_W)
            If AbilitaTXT Then swrScrivi.WriteLine("")
        End If

        ' The incoming value is logged as MJ. The pump calculation works on it divided by 3.6, and
        ' the results are multiplied by 3.6 again before being stored.
        QgnOut_Mese_W = QgnOut_Mese_W / 3.6

        If QgnOut_Mese_W > 0.0# Then

            Epix14_POMPA_ACS_MULTIGENERAZIONE_CON_PRIORITA = Epix14_POMPA_ACS(CT, Qgn_Out_CT_W, QgnOut_Mese_W, nMese, gen_CALCOLO, gen_XML, swrScrivi, ultimoGeneratore, POMPA_HoGiaScrittoErroreDimensionamento_W, rcACS, binACS)
            LASTgen_CALCOLO_UtilizzatoPerIlMese_W = gen_CALCOLO

        Else
            ' When nothing is left to distribute, no calculation runs and the deficit already held
            ' in rcACS for the month is only logged.
            If AbilitaTXT Then swrScrivi.WriteLine("[disavanzo ACS] " & MonthName(nMese + 1).ToUpper & " [MJ]: " & rcACS.QWbumese(nMese) * 3.6)
        End If
        If AbilitaTXT Then swrScrivi.WriteLine("")

    End Function
    ''' <summary>
    ''' Runs the pump's ACS calculation for one month and stores its results in gen_CALCOLO.outW. It
    ''' returns the uncovered demand ×3.6 when another generator follows and 0 otherwise, and adds
    ''' warnings to gestioneProblematiche.
    ''' </summary>
    Private Function Epix14_POMPA_ACS(ByVal CT As cl_CentraleTermica, ByVal Qgn_Out_CT_W As Double, ByVal QgnOut_Mese_W As Double, ByVal nMese As Integer, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As clGeneratoreBase_XML, ByVal swrScrivi As IO.StreamWriter, ByVal ultimoGeneratore As Boolean, ByRef POMPA_HoGiaScrittoErroreDimensionamento_W As Boolean, ByRef rcACS As RisCalcoloPompa, ByRef binACS As Dictionary(Of Integer, Double)) As Double

        On Error Resume Next

        ' A non-positive demand returns 0 before gen_CALCOLO, rcACS or the pump object are
        ' touched.
        If QgnOut_Mese_W <= 0.0# Then Return 0.0#

        Dim HP As clPompaDiCalore = gen_XML
        HP.iterazioneRISCALDAMENTO = False

        Dim FCw As Double
        FCw = 0.0#

        'non dovrebbe essere più possibile calcolare tipoA poiché scomparsa per i generatori a combustibili fossili
        If HP.FonteEnergia <> clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica And HP.FonteEnergia <> clPompaDiCalore.E_FonteEnergia.GPL_Elettrica Then
            If AbilitaTXT Then swrScrivi.WriteLine("Pompa ACS tipoA")
            ' tipoA takes a daily demand: the monthly value divided by the days in month nMese+1
            ' of a non-leap reference year. For example, 310 in January (nMese 0) gives 10 per
            ' day.
            Dim Qwd_out_Mese_W As Double = QgnOut_Mese_W / DateTime.DaysInMonth(2010, nMese + 1)
            rcACS = HP.Pompa_ACS_tipoA(Qwd_out_Mese_W, binACS)
            FCw = rcACS.FCw(nMese)
            ' Both tipoA results are scaled by 3.6: Qgn_in comes from QWinmese and Qaux_gn from
            ' QWelmese.
            gen_CALCOLO.outW.Qgn_in(nMese) = rcACS.QWinmese(nMese) * 3.6
            gen_CALCOLO.outW.Qaux_gn(nMese) = rcACS.QWelmese(nMese) * 3.6
        Else
            If AbilitaTXT Then swrScrivi.WriteLine("Pompa ACS tipoB")
            Dim Qwd_out_Mese_W As Double = QgnOut_Mese_W
            ' tipoB takes no arguments. It reads the monthly demand from Qwdinmese on the pump,
            ' which is why that value is stored first.
            HP.Qwdinmese(nMese) = Qwd_out_Mese_W
            rcACS = HP.Pompa_ACS_tipoB()
            FCw = rcACS.FCw(nMese)
            gen_CALCOLO.outW.Qgn_in(nMese) = rcACS.QWphpmese(nMese) * 3.6
            ' Here Qaux_gn is copied from AusiliariElettrici_W without the 3.6 factor used in
            ' tipoA.
            gen_CALCOLO.outW.Qaux_gn(nMese) = HP.AusiliariElettrici_W
        End If

        ' A hot-sink temperature below 18, including 0 when unset, adds a grave error that links
        ' to this generator. The calculation still continues.
        If HP.TPozzoCaldo_ACS < 18 Then
            Dim er As New clErrore
            er.Categoria = clErrore.E_CATEGORIA.E
            er.Descrizione = String.Format("{0} - {1} - La temperatura di pozzo caldo per ACS è nulla o errata", CT.Nome, HP.NomeGeneratore)
            er.Grave = True
            er.GoToDove = "Generatori|" & CT.GUID & "|" & gen_XML.GUID_XML
            er.ErroreDiCalcolo = True
            gestioneProblematiche.Aggiungi(er)
            er = Nothing
        End If

        gen_CALCOLO.outW.AttivoQuestoMese(nMese) = True

        ' FCw is capped at 1 before it is stored. No lower bound is applied.
        If FCw > 1 Then FCw = 1
        gen_CALCOLO.outW.Fc_gn(nMese) = FCw
        gen_CALCOLO.outW.Qgn_out(nMese) = QgnOut_Mese_W * 3.6
        Dim OreAttivazione_GN_Mese As Double = rcACS.OreAttivazione(nMese) * 3.6
        ' These helpers are called after Qgn_in, Qaux_gn, Fc_gn and Qgn_out for the month are
        ' stored. The two summary strings they return go only to the log.
        Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_CALCOLO.outW, gen_XML)
        Dim RiepilogoRegolazionePrimaria_GN As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_CALCOLO.outW, gen_XML)
        Dim RiepilogoRegolazionePrimaria_Gs As String = Epix5_genCALCOLO_Qel(nMese, gen_CALCOLO.outW, gen_XML)
        If AbilitaTXT Then
            swrScrivi.WriteLine(RiepilogoRegolazionePrimaria_GN)
            swrScrivi.WriteLine(RiepilogoRegolazionePrimaria_Gs)
        End If

        ' This gives the generator's share of the plant output, e.g. 500 / 2000 = 0.25. A zero
        ' plant total gives Infinity or NaN in Double division, not an exception.
        gen_CALCOLO.outW.Percentuale_Qgn_out(nMese) = gen_CALCOLO.outW.Qgn_out(nMese) / Qgn_Out_CT_W

        If AbilitaTXT Then swrScrivi.WriteLine("")

        'debug
        If AbilitaTXT Then swrScrivi.WriteLine("Valori per Epix ricavati dal calcolo della pompa [" & MonthName(nMese + 1) & "] - ACS per questo generatore:")
        If AbilitaTXT Then swrScrivi.WriteLine("Fc_gn:" & gen_CALCOLO.outW.Fc_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out [MJ]:" & gen_CALCOLO.outW.Qgn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in [MJ]:" & gen_CALCOLO.outW.Qgn_in(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn [MJ]:" & gen_CALCOLO.outW.Qaux_gn(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GS [MJ]: " & gen_CALCOLO.outW.Qaux_GS(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux_GU [MJ]: " & gen_CALCOLO.outW.Qaux_GU(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qaux [MJ]: " & gen_CALCOLO.outW.Qaux(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qel [MJ]: " & gen_CALCOLO.outW.Qel(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out CT: " & Qgn_Out_CT_W & " - Percentuale_Qgn_out: " & gen_CALCOLO.outW.Percentuale_Qgn_out(nMese))
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' Only a residual above 0.1 counts as uncovered. A smaller one is treated as covered, and
        ' the function returns 0.
        If rcACS.QWbumese(nMese) > 0.1 Then

            ' The last generator has nobody to pass the remainder to, so the return value stays 0.
            ' The undersizing warning is added only while the caller's ByRef flag is False, and
            ' setting the flag stops later months from repeating it.
            If ultimoGeneratore = True Then

                'termino se ho iniziato con il più potente
                'do errore
                If AbilitaTXT Then swrScrivi.WriteLine("La pompa di calore [" & gen_XML.NomeGeneratore & "]  non ha una potenza sufficiente a coprire il fabbisogno di ACS(QWbumese = " & rcACS.QWbumese(nMese) & ")")
                If AbilitaTXT Then swrScrivi.WriteLine("")
                If POMPA_HoGiaScrittoErroreDimensionamento_W = False Then
                    Dim er As New clErrore
                    er.Categoria = clErrore.E_CATEGORIA.C
                    er.Descrizione = My.Resources.La_pompa_di_calore & gen_XML.NomeGeneratore & "] della centrale [" & CT.Nome & My.Resources._non_ha_una_potenza_sufficient0 & " nel mese di " & MonthName(nMese + 1) & ". Verifica la potenza termica indicata, la temperatura di cutoff impostata e le temperature di pozzo caldo fornite."
                    er.Grave = False
                    er.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(er)
                    er = Nothing
                    POMPA_HoGiaScrittoErroreDimensionamento_W = True
                End If

            Else 'if ultimoGeneratore=true then
                'There is more generators that can cover QWbuout
                Epix14_POMPA_ACS = rcACS.QWbumese(nMese) * 3.6
                If AbilitaTXT Then swrScrivi.WriteLine("==Ho disavanzo ACS== " & MonthName(nMese + 1).ToUpper & " [MJ]: " & rcACS.QWbumese(nMese) * 3.6)
            End If

        Else
            Epix14_POMPA_ACS = 0.0#
            If AbilitaTXT Then swrScrivi.WriteLine("==Non ho disavanzo ACS== QgnOut W ancora da distribuire è 0")
            If AbilitaTXT Then swrScrivi.WriteLine("")

        End If


        ' The pump calculation raises the deviation flags. The HoGiaScritto flags live on the pump
        ' object, so each warning is added once per generator across all months.
        If HP.HoGiaScrittoErroreTemperatureCALDE_ACS = False Then
            If HP.HoErroreTemperatureCALDE_ACS = True Then
                Dim er As New clErrore
                er.Categoria = clErrore.E_CATEGORIA.C
                er.Descrizione = My.Resources.Lo_scostamento_per_almeno_un_b & gen_XML.NomeGeneratore & My.Resources._è_superiore_a_5_C_i_risultati
                er.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.Temp_pozzo_caldo_di_solito_minore_55_C)
                er.Grave = False
                er.ErroreDiCalcolo = True
                gestioneProblematiche.Add(er)
                er = Nothing
                HP.HoGiaScrittoErroreTemperatureCALDE_ACS = True
            End If
        End If

        ' The cold side works the same way, with its own resource text but the same FAQ suggestion
        ' as the hot side.
        If HP.HoGiaScrittoErroreTemperatureFREDDE_ACS = False Then
            If HP.HoErroreTemperatureFREDDE_ACS = True Then
                Dim er As New clErrore
                er.Categoria = clErrore.E_CATEGORIA.C
                er.Descrizione = My.Resources.Lo_scostamento_per_almeno_un_b0 & gen_XML.NomeGeneratore & My.Resources._è_superiore_a_5_C_i_risultati
                er.Suggerimento = clErrori11300.GetSuggerimento_FAQ(clErrori11300.E_SUGGERIMENTO.Temp_pozzo_caldo_di_solito_minore_55_C)
                er.Grave = False
                er.ErroreDiCalcolo = True
                gestioneProblematiche.Add(er)
                er = Nothing
                HP.HoGiaScrittoErroreTemperatureFREDDE_ACS = True
            End If
        End If

    End Function

#End Region

End Class
