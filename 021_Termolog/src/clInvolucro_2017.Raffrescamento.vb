' Per-zone monthly envelope calculations for the heating and cooling seasons, each writing into
' the zone's ZR.outINV or ZR.outDURATE_2013 containers and returning or writing a text log of
' every intermediate value. The solar recalculation scales the design-based Qsol values of
' risultatiCprimo into risultatiC by the ratio of zone to project cooling days. It therefore has
' to run before the zone-specific cooling balance, which reads Qsol_e and Qsol_i from whichever
' result set it was given. The heating-season routine fills the day counts and durations (in Ms)
' and the monthly external temperatures, and the internal-gains routine sets QprimoOth_2013 and
' QInt_2013. The cooling balance reads QInt_2013 and adds each zone's monthly totals into the
' class-level outINV_C arrays.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region " NEW 2017 - CALCOLO DEL PROGETTO"
#Region " RAFFRESCAMENTO "
    ''' <summary>
    ''' Monthly cooling energy balance for one zone. The flag picks the data set: True uses the
    ''' design set (risultatiCprimo, project cooling days and temperatures, and this class's
    ''' Durata_RAFFRESCAMENTO), while False uses the zone's own risultatiC, days, temperatures and
    ''' outDURATE_2013 durations. Values are written into the selected zone result object, and a
    ''' running total goes into the matching outINV_C object.
    ''' </summary>
    Private Function INVOLUCRO_Raffrescamento_ZR(ByRef ZR As clZonaRiscaldata_11300, ByVal CALCOLO_CON_TEMPERATURA_DI_PROGETTO As Boolean) As String

        ' With On Error Resume Next, a run-time error skips only the failing statement, so the
        ' array element it was meant to set keeps its earlier value and the loop goes on.
        On Error Resume Next

        Dim sb_info As New System.Text.StringBuilder

        Dim k, j As Double

        'Periodi FULL YEAR !!!!
        Dim risultatiC_presenti As clOUTPUT_INV_C_DoppioCalcolo
        Dim risultatiC_2013_presenti As clZR_OUTPUT_INV_C_DoppioCalcolo

        Dim ggMeseRaffrescamento() As Double = New Double(11) {}
        Dim Temperatura_MediaMensile_Esterna_C() As Double = New Double(11) {}
        Dim Durata_RAFFRESCAMENTO() As Double = New Double(11) {}

        ' Both branches assign references, so the results written below go straight into the
        ' zone's or the class's existing result objects.
        If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
            risultatiC_presenti = outINV_C.risultatiCprimo
            risultatiC_2013_presenti = ZR.outINV.risultatiCprimo

            ggMeseRaffrescamento = progettoCorrente.ggMeseRaffrescamento
            Temperatura_MediaMensile_Esterna_C = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO
            Durata_RAFFRESCAMENTO = Me.Durata_RAFFRESCAMENTO

        Else
            risultatiC_presenti = outINV_C.risultatiC
            risultatiC_2013_presenti = ZR.outINV.risultatiC

            ggMeseRaffrescamento = ZR.outINV.ggMeseRaffrescamento
            Temperatura_MediaMensile_Esterna_C = ZR.outINV.Temperatura_MediaMensile_Esterna_C
            Durata_RAFFRESCAMENTO = ZR.outDURATE_2013.Durata_RAFFRESCAMENTO

        End If

        For i As Integer = 0 To 11

            ' Months with no cooling days are skipped entirely, so their entries in every result
            ' array keep whatever they held before.
            If ggMeseRaffrescamento(i) <= 0 Then Continue For

            ' k is the monthly temperature difference times the cooling duration. Multiplying it
            ' by each H coefficient turns the coefficient into energy for Qd, Qg, Qu and both
            ' ventilation terms.
            k = ZR.DeltaTeta_Mensile(False, Temperatura_MediaMensile_Esterna_C(i)) * Durata_RAFFRESCAMENTO(i)

            risultatiC_2013_presenti.Qd(i) = ZR.outINV.Hd_Raff * k
            risultatiC_2013_presenti.Qg(i) = ZR.outINV.Hg * k
            risultatiC_2013_presenti.Qu(i) = ZR.outINV.Hu_Raff_2013 * k

            '------------------------------------------------------------------------------------------------------
            'Calcolo QA = SUM
            'lo scambio verso l'ambiente riscaldato adiacente:
            '[Qa i = SUM (Hz i zero (tCi -teta a))]
            'Calcolo Hz i zero da alimentare con l'indice che individua il locale confinate
            '------------------------------------------------------------------------------------------------------

            For Each eCds As clZonaConfinante In EdificiConfinanti_INV

                'Calcolo del delta teta PER LE SINGOLE ZONE CONFINANTI
                j = (ZR.TempIntRaffrescamento - eCds.T_raff) * Durata_RAFFRESCAMENTO(i)

                ' Qa is added to with +=, once per neighbouring zone, and is not reset in this
                ' method. Each term uses the Htia found by the neighbour's Id and its own
                ' difference j, built from the zone's cooling setpoint and the neighbour's T_raff,
                ' not from k.
                risultatiC_2013_presenti.Qa(i) += ZR.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(eCds.Id).Htia * j

                sb_info.AppendLine(String.Empty)
                sb_info.Append("Mese: ")
                sb_info.AppendLine(MonthName(i + 1))
                sb_info.AppendLine("Edificio confinante: " & eCds.Descrizione & " - T Raff: " & eCds.T_raff)
                sb_info.AppendLine("TempIntRaffrescamento ZR: " & ZR.TempIntRaffrescamento & " - salto termico per Qa: " & j)
                sb_info.AppendLine(String.Empty)

            Next eCds
            '-----------------------------------------------------------------------------------------------------

            risultatiC_2013_presenti.QCv_RIF(i) = ZR.outINV.Hv_RIF_raff(i) * k
            risultatiC_2013_presenti.QCv_EFF(i) = ZR.outINV.Hv_EFF_raff(i) * k

            'Qr = hr * Ar * (teta (e,rif) - teta (e,sky)) * Ts
            risultatiC_2013_presenti.Qr(i) = ZR.outINV.Qr_Raff_Potenza_2013(i) * Durata_RAFFRESCAMENTO(i)

            ' Qsol_e is subtracted here but is not computed in this method. In the zone branch it
            ' comes from INVOLUCRO_Ricalcolo_QSol_CorrezioneDurata_Raffrescamento.
            risultatiC_2013_presenti.QC_tr(i) = risultatiC_2013_presenti.Qd(i) + risultatiC_2013_presenti.Qg(i) + risultatiC_2013_presenti.Qu(i) + risultatiC_2013_presenti.Qa(i) + risultatiC_2013_presenti.Qr(i) - risultatiC_2013_presenti.Qsol_e(i)
            ' The RIF and EFF totals share QC_tr and differ only in the reference or effective
            ' ventilation term.
            risultatiC_2013_presenti.QC_ht_RIF(i) = risultatiC_2013_presenti.QC_tr(i) + risultatiC_2013_presenti.QCv_RIF(i)
            risultatiC_2013_presenti.QC_ht_EFF(i) = risultatiC_2013_presenti.QC_tr(i) + risultatiC_2013_presenti.QCv_EFF(i)

            'Qi = QInt_2013 * DURATA_RAFFRESCAMENTO
            risultatiC_2013_presenti.Qi(i) = ZR.outINV.QInt_2013 * Durata_RAFFRESCAMENTO(i)

            risultatiC_2013_presenti.Qgn(i) = risultatiC_2013_presenti.Qi(i) + risultatiC_2013_presenti.Qsol_i(i)
            ' gamma is the ratio of gains to losses. It drives the choice of formula for the
            ' utilisation factor eta below.
            risultatiC_2013_presenti.gammaC_RIF(i) = risultatiC_2013_presenti.Qgn(i) / risultatiC_2013_presenti.QC_ht_RIF(i)
            risultatiC_2013_presenti.gammaC_EFF(i) = risultatiC_2013_presenti.Qgn(i) / risultatiC_2013_presenti.QC_ht_EFF(i)
            'N.B.: NELLE TABELLE TUTTAVIA, PER PRASSI CONSOLIDATA ALL'INTERNO DELLE PROCEDURE DI CALCOLO, I SIMBOLI (γH) E (ηH,L.S.) SONO RIFERITI SEMPLICEMENTE AL TERMINE <g> E <h> E PRIVI DEL PEDICE UTILIZZATO NELLE FORMULE MATEMATICHE.

            'Definizione efficienza utilizzazione dei contributi Eta
            'Se è negativo allora eta L.S=1, se è uguale a 1 eta=a /(a +1), se è maggiore di 0 e diverso da 1,eta=(1-Gamma^-a)/(1-Gamma ^(-a-1))

            If risultatiC_2013_presenti.gammaC_RIF(i) < 0 Then
                ' A negative ratio gives eta 1. No branch assigns eta when gamma is exactly 0, so
                ' the element keeps its previous value.
                risultatiC_2013_presenti.etaC_ls_RIF(i) = 1
            ElseIf risultatiC_2013_presenti.gammaC_RIF(i) = 1 Then
                ' Example: with aC = 2 and gamma = 1, eta = 2/3 ≈ 0.667.
                risultatiC_2013_presenti.etaC_ls_RIF(i) = ZR.outINV.aC(i) / (ZR.outINV.aC(i) + 1)
            ElseIf risultatiC_2013_presenti.gammaC_RIF(i) <> 1 And risultatiC_2013_presenti.gammaC_RIF(i) > 0 Then
                ' Example: with gamma = 2 and aC = 2, eta = (1 − 2^−2)/(1 − 2^−3) = 0.75/0.875 ≈
                ' 0.857.
                risultatiC_2013_presenti.etaC_ls_RIF(i) = (1 - risultatiC_2013_presenti.gammaC_RIF(i) ^ (-ZR.outINV.aC(i))) / (1 - risultatiC_2013_presenti.gammaC_RIF(i) ^ (-ZR.outINV.aC(i) - 1))
            End If

            If risultatiC_2013_presenti.gammaC_EFF(i) < 0 Then
                ' Same three-way rule as for RIF, applied to the effective-ventilation ratio.
                risultatiC_2013_presenti.etaC_ls_EFF(i) = 1
            ElseIf risultatiC_2013_presenti.gammaC_EFF(i) = 1 Then
                risultatiC_2013_presenti.etaC_ls_EFF(i) = ZR.outINV.aC(i) / (ZR.outINV.aC(i) + 1)
            ElseIf risultatiC_2013_presenti.gammaC_EFF(i) <> 1 And risultatiC_2013_presenti.gammaC_EFF(i) > 0 Then
                risultatiC_2013_presenti.etaC_ls_EFF(i) = (1 - risultatiC_2013_presenti.gammaC_EFF(i) ^ (-ZR.outINV.aC(i))) / (1 - risultatiC_2013_presenti.gammaC_EFF(i) ^ (-ZR.outINV.aC(i) - 1))
            End If

            ' The need uses only the RIF eta and the RIF losses. Example: Qgn 10, eta 0.857 and
            ' QC_ht_RIF 5 give 10 − 4.285 = 5.715. The EFF gamma and eta only appear in the log.
            risultatiC_2013_presenti.QC_nd(i) = risultatiC_2013_presenti.Qgn(i) - risultatiC_2013_presenti.etaC_ls_RIF(i) * risultatiC_2013_presenti.QC_ht_RIF(i)
            risultatiC_2013_presenti.QC_e_out(i) = risultatiC_2013_presenti.QC_nd(i)

            'PER LA RIDISTRIBUZIONE DEL carico sulla durata delle stagioni
            risultatiC_presenti.Qgn_C_sc(i) += risultatiC_2013_presenti.Qgn(i)
            ' These _sc arrays belong to outINV_C, a class-level object, and are added to with +=.
            ' Each zone passed through this method adds its monthly Qgn, QC_ht_RIF and QC_nd to
            ' the same totals.
            risultatiC_presenti.QC_ht_RIF_sc(i) += risultatiC_2013_presenti.QC_ht_RIF(i)
            risultatiC_presenti.QC_nd_sc(i) += risultatiC_2013_presenti.QC_nd(i)

            ' The per-month log is written after all values for the month are computed, so it
            ' shows the final figures.
            sb_info.Append("Mese: ")
            sb_info.AppendLine(MonthName(i + 1))
            sb_info.Append("Temperatura: ")
            sb_info.AppendLine(Temperatura_MediaMensile_Esterna_C(i))
            sb_info.Append("GG Raffrescamento: ")
            sb_info.AppendLine(ggMeseRaffrescamento(i))
            sb_info.Append("Durata Raffrescamento: ")
            sb_info.AppendLine(Durata_RAFFRESCAMENTO(i))
            sb_info.Append("Qsol_e: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qsol_e(i))
            sb_info.Append("Qsol_i: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qsol_i(i))
            sb_info.Append("Qd: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qd(i))
            sb_info.Append("Qg: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qg(i))
            sb_info.Append("Qu: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qu(i))
            sb_info.Append("Qa: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qa(i))
            sb_info.Append("Qcv RIFERIMENTO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QCv_RIF(i))
            sb_info.Append("Qcv EFFETTIVO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QCv_EFF(i))
            sb_info.Append("Qr: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qr(i))
            sb_info.Append("QC tr: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QC_tr(i))
            sb_info.Append("QC ht RIFERIMENTO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QC_ht_RIF(i))
            sb_info.Append("QC ht EFFETTIVO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QC_ht_EFF(i))
            sb_info.Append("Qi: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qi(i))
            sb_info.Append("Qgn: ")
            sb_info.AppendLine(risultatiC_2013_presenti.Qgn(i))
            sb_info.Append("gammaC RIFERIMENTO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.gammaC_RIF(i))
            sb_info.Append("gammaC EFFETTIVO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.gammaC_EFF(i))
            sb_info.Append("etaC ls RIFERIMENTO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.etaC_ls_RIF(i))
            sb_info.Append("etaC ls EFFETTIVO: ")
            sb_info.AppendLine(risultatiC_2013_presenti.etaC_ls_EFF(i))
            sb_info.Append("QC nd: ")
            sb_info.AppendLine(risultatiC_2013_presenti.QC_nd(i))
            sb_info.AppendLine(String.Empty)

        Next

        ' Only the log text is returned. The numeric results are stored in the result objects.
        Return sb_info.ToString()

    End Function

    ''' <summary>
    ''' Rescales the design solar gains to the zone's own cooling season and writes them into the
    ''' zone's risultatiC, leaving risultatiCprimo untouched.
    ''' </summary>
    Private Function INVOLUCRO_Ricalcolo_QSol_CorrezioneDurata_Raffrescamento(ByRef ZR As clZonaRiscaldata_11300) As String

        On Error Resume Next

        Dim sb_info As New System.Text.StringBuilder

        Dim _data As Double

        sb_info.AppendLine("-RICALCOLO Apporti solari [Correzione Durata]-")

        For i As Integer = 0 To 11

            ' Months in which the zone has no cooling days are skipped, so their risultatiC solar
            ' values stay as they were.
            If ZR.outINV.ggMeseRaffrescamento(i) <= 0 Then Continue For

            sb_info.Append("Mese: ")
            sb_info.AppendLine(MonthName(i + 1))
            sb_info.Append("Qsol,e di partenza: ")
            sb_info.AppendLine(ZR.outINV.risultatiCprimo.Qsol_e(i))
            sb_info.Append("Qsol,i di partenza: ")
            sb_info.AppendLine(ZR.outINV.risultatiCprimo.Qsol_i(i))

            ' Example: 15 zone cooling days against 30 project days gives 0.5, which halves both
            ' solar gains for that month.
            _data = ZR.outINV.ggMeseRaffrescamento(i) / progettoCorrente.ggMeseRaffrescamento(i)

            ' Both solar terms scale by the same ratio, so the share between external and internal
            ' solar gains is kept.
            ZR.outINV.risultatiC.Qsol_e(i) = ZR.outINV.risultatiCprimo.Qsol_e(i) * _data
            ZR.outINV.risultatiC.Qsol_i(i) = ZR.outINV.risultatiCprimo.Qsol_i(i) * _data

            sb_info.Append("coefficiente (ggRaffrescamento della ZR/ggRaffrescamento del progetto): ")
            sb_info.AppendLine(_data)
            sb_info.Append("Qsol,e: ")
            sb_info.AppendLine(ZR.outINV.risultatiC.Qsol_e(i))
            sb_info.Append("Qsol,i: ")
            sb_info.AppendLine(ZR.outINV.risultatiC.Qsol_i(i))
            sb_info.AppendLine(String.Empty)

        Next

        Return sb_info.ToString()

    End Function

#End Region

#Region " RISCALDAMENTO "
    ''' <summary>
    ''' CALCOLO DEL GIORNO DI INIZIO E FINE RISCALDAMENTO
    ''' </summary>
    Private Sub INVOLUCRO_Stagione_Riscaldamento_ZR(ByRef ZR As clZonaRiscaldata_11300)

        ' Works out the zone's heating days per month, the heating and remaining durations, and
        ' the external temperature for each month, then writes the log to a text file.
        On Error Resume Next

        Dim sb_info As New System.Text.StringBuilder

        sb_info.AppendLine("-CALCOLO STAGIONE DI RISCALDAMENTO-")
        sb_info.Append("Zona riscaldata: ")
        sb_info.AppendLine(ZR.Descrizione)
        sb_info.Append("Zona climatica: ")
        ' The climatic zone index is converted to its name and upper-cased for the log only.
        sb_info.AppendLine(Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
        sb_info.AppendLine("Stagione riscaldamento di progetto: " & _
                            progettoCorrente.istanzaComune.GiornoINIZIALE_RISC & "/" & _
                            progettoCorrente.istanzaComune.MeseINIZIALE_RISC & " - " & _
                            progettoCorrente.istanzaComune.GiornoFINALE_RISC & "/" & _
                            progettoCorrente.istanzaComune.MeseFINALE_RISC)

        ' Gets the same builder, so its log lines come before the monthly ones. The loop below
        ' reads primoGiornoH and ultimoGiornoH, which must therefore be set once this call
        ' returns.
        INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ZR, sb_info)

        For i As Integer = 0 To 11

            sb_info.Append("Mese: ")
            sb_info.AppendLine(MonthName(i + 1))

            ' In diagnosis mode with plant switching enabled, the monthly days come from
            ' DIAGNOSI_ggImpianto unchanged. Otherwise they are counted between the zone's first
            ' and last heating day under the project decree, for month i + 1.
            If DIAGNOSI_AccensioneImpianto Then
                ZR.outINV.ggMeseRiscaldamento(i) = DIAGNOSI_ggImpianto(i)

            Else
                ZR.outINV.ggMeseRiscaldamento(i) = clDati.Calcolo_Giorni_RISCALDAMENTO_2013(progettoCorrente.Decreto, _
                                                                                       ZR.outINV.primoGiornoH.Month, _
                                                                                       ZR.outINV.primoGiornoH.Day, _
                                                                                       ZR.outINV.ultimoGiornoH.Month, _
                                                                                       ZR.outINV.ultimoGiornoH.Day, _
                                                                                       i + 1)

            End If

            ' Days are converted to megaseconds. Example: 17 days × 86400 / 1,000,000 = 1.4688 Ms.
            ' The ventilation duration is the rest of the month: a 31-day month gives 2.6784 −
            ' 1.4688 = 1.2096 Ms. DaysInMonth uses 2010, a non-leap year, so February always
            ' counts 28 days.
            ZR.outDURATE_2013.Durata_RISCALDAMENTO(i) = ZR.outINV.ggMeseRiscaldamento(i) * 24 * 3600 / 1000000

            'DURATA RESTANTI GIORNI MESE
            'Restanti giorni mese - Durata Riscaldamento
            ZR.outDURATE_2013.Durata_VENTILAZIONE(i) = (DateTime.DaysInMonth(2010, i + 1) * 24 * 3600) / 1000000 - ZR.outDURATE_2013.Durata_RISCALDAMENTO(i)

            sb_info.Append("Giorni riscaldamento: ")
            sb_info.AppendLine(ZR.outINV.ggMeseRiscaldamento(i))
            sb_info.Append("Durata riscaldamento (Ms): ")
            sb_info.AppendLine(ZR.outDURATE_2013.Durata_RISCALDAMENTO(i))
            sb_info.Append("Durata ventilazione (Ms): ")
            sb_info.AppendLine(ZR.outDURATE_2013.Durata_VENTILAZIONE(i))
            '-----------------------------------------------------

            'RICALCOLO DELLA TEMPERATURA MEDIA MENSILE ESTERNA NEL MESE IN CUI CADE il primoGiornoH/ultimoGiornoH RISCALDAMENTO ottenuta come media dei GIORNI EFFETTIVI di RISCALDAMENTO
            If i + 1 = ZR.outINV.primoGiornoH.Month Then
                ' In the month of the first heating day, the temperature is recomputed from the
                ' actual heating days (True flag). Because this branch comes first, if the first
                ' and last days fall in the same month, only the first-day recalculation runs.
                sb_info.AppendLine("- Ricalcolo temperatura media mensile esterna mese PRIMO giorno riscaldamento " & Format(ZR.outINV.primoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                ZR.outINV.Temperatura_MediaMensile_Esterna_H(i) = INVOLUCRO_Temperature_MedieMensili_Esterne(True, ZR.outINV.primoGiornoH)

            ElseIf i + 1 = ZR.outINV.ultimoGiornoH.Month Then
                sb_info.AppendLine("- Ricalcolo temperatura media mensile esterna mese ULTIMO giorno riscaldamento " & Format(ZR.outINV.ultimoGiornoH, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                ' In the month of the last heating day, the temperature is recomputed with the
                ' False flag, based on ultimoGiornoH.
                ZR.outINV.Temperatura_MediaMensile_Esterna_H(i) = INVOLUCRO_Temperature_MedieMensili_Esterne(False, ZR.outINV.ultimoGiornoH)
            Else
                ' Every other month uses the project's calculation temperature unchanged,
                ' including months with no heating days.
                ZR.outINV.Temperatura_MediaMensile_Esterna_H(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                sb_info.Append("Temperatura media mensile esterna uguale a quella di progetto: ")
                sb_info.AppendLine(ZR.outINV.Temperatura_MediaMensile_Esterna_H(i))

            End If

            sb_info.AppendLine(String.Empty)

        Next

        'SCRIVE FILE DI INPUT
        swrScriviTXT("H__Stagione_Riscaldamento_" & ZR.Descrizione, sb_info.ToString)

        ' The log was already written to file above, so the builder is emptied and released.
        sb_info.Clear()
        sb_info = Nothing

    End Sub

#End Region

    ''' <summary>
    ''' La QOth ai fini dei calcoli di durata è mensile....secondo ISO 13790-8(2008):2011[E-8][5]
    ''' </summary>
    Private Function INVOLUCRO_QOth_QInt(ByRef ZR As clZonaRiscaldata_11300, AreaUI As Double) As String

        ' Sets the zone's QprimoOth_2013 (residential only) and QInt_2013, and returns a log of
        ' both.
        On Error Resume Next

        Dim sb_info As New System.Text.StringBuilder

        ' Fixed at 1, so it leaves every product it appears in unchanged.
        Dim _appartamentiULTIMO_PIANO As Integer = 1
        Dim _superficie As Double

        _superficie = ZR.SupUtile

        ' Only residential zones get QprimoOth_2013, picked by useful floor area in three bands.
        If ZR.E_Residenziale Then
            'Qui interviene la Superfice Utile
            'QprimoOth (2013): Perdite termiche non recuperabili per numero di occupanti equivalenti all unita' abitativa ULTIMO piano

            Select Case _superficie

                ' Example: 40 m² gives 1000/60 ≈ 16.67.
                Case Is < 50
                    ZR.outINV.QprimoOth_2013 = _appartamentiULTIMO_PIANO * (1000 / 60)

                ' 120 m² or more gives 1500/60 = 25, so exactly 120 falls in this band.
                Case Is >= 120
                    ZR.outINV.QprimoOth_2013 = _appartamentiULTIMO_PIANO * (1500 / 60)

                ' From 50 up to just under 120 m², e.g. 80 m², gives 1250/60 ≈ 20.83.
                Case Else
                    ZR.outINV.QprimoOth_2013 = _appartamentiULTIMO_PIANO * (1250 / 60)

            End Select

            sb_info.Append("QprimoOth: ")
            sb_info.AppendLine(ZR.outINV.QprimoOth_2013)
            sb_info.AppendLine(String.Empty)

        End If

        'FIX - 3.9.2 - 26-02-2012
        'Aggiunto DIAGNOSI_QInt primo giro....
        If StoCalcolando_DIAGNOSI AndAlso DIAGNOSI_Qint AndAlso ZR.QInt_2012_e_DIAGNOSI < 0 Then
            'IL VALORE QInt_2012_e_DIAGNOSI è negativo
            ZR.outINV.QInt_2013 = Math.Abs(ZR.QInt_2012_e_DIAGNOSI)

            ' In diagnosis with Qint enabled, a negative QInt_2012_e_DIAGNOSI is used as its
            ' absolute value, e.g. −300 becomes 300, and the table values below are bypassed.
            sb_info.Append("QInt - DIAGNOSI -: ")
            sb_info.AppendLine(ZR.outINV.QInt_2013)

        Else
            'PER QUALCHE CLASSIFICAZIONE NON RESIDENZIALE VALE
            'Ref: TAB.NT 3
            If ZR.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_8 AndAlso _
               ZR.SubClassificazione = clProgetto.E_SUBCLASSIFICAZIONE.ProcessoProduttivoTurno Then

                ' E_8 with a ProcessoProduttivoTurno subclass is handled here, before the
                ' residential test and the Select. Other E_8 zones fall to the Case E_8 below and
                ' get the factor 5.
                ZR.outINV.QInt_2013 = ZR.SupUtile * 6

            ElseIf ZR.E_Residenziale Then

                ' The formula uses AreaUI, and the result is scaled by the zone's useful area over
                ' AreaUI.
                If AreaUI <= 120 Then
                    ' Example: AreaUI 80 and a 160 m² zone give (7.987·80 − 0.0353·6400) = 413.04,
                    ' then 413.04 × 160 / 80 = 826.08.
                    ZR.outINV.QInt_2013 = _appartamentiULTIMO_PIANO * (7.987 * AreaUI - 0.0353 * AreaUI ^ 2) * _superficie / AreaUI
                Else
                    ' Above 120 the value is flat at 450 per AreaUI. Example: AreaUI 150 and a 150
                    ' m² zone give 450.
                    ZR.outINV.QInt_2013 = _appartamentiULTIMO_PIANO * 450 * _superficie / AreaUI
                End If

            Else
                'ESCLUSO ZONE NON RESIDENZIALI DESTINATE AD USO ESCLUSIVO DI PARCHEGGIO
                Select Case ZR.Classificazione

                    ' A classification matched by none of these cases leaves QInt_2013 at whatever
                    ' value it already held.
                    Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3, clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2, clProgetto.E_CLASSIFICAZIONE.E_4_3
                        ZR.outINV.QInt_2013 = ZR.SupUtile * 6

                    Case clProgetto.E_CLASSIFICAZIONE.E_7, clProgetto.E_CLASSIFICAZIONE.E_3, clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_2
                        ZR.outINV.QInt_2013 = ZR.SupUtile * 8

                    Case clProgetto.E_CLASSIFICAZIONE.E_5, clProgetto.E_CLASSIFICAZIONE.E_1_1
                        ZR.outINV.QInt_2013 = ZR.SupUtile * 10

                    Case clProgetto.E_CLASSIFICAZIONE.E_8
                        ZR.outINV.QInt_2013 = ZR.SupUtile * 5

                    Case clProgetto.E_CLASSIFICAZIONE.E_8, clProgetto.E_CLASSIFICAZIONE.E_5
                        ZR.outINV.QInt_2013 = ZR.SupUtile * 4

                End Select
            End If

            ' Logged for every non-diagnosis path, including when no case matched.
            sb_info.Append("QInt: ")
            sb_info.AppendLine(ZR.outINV.QInt_2013)
        End If

        sb_info.AppendLine(String.Empty)

        ' Returns only the log. The computed values are already stored on ZR.outINV.
        Return sb_info.ToString

    End Function

#End Region

End Class
