' For one heated zone that is cooled, this code works out which days of each month fall in the
' cooling season and then the solar gains over those days. The season routine turns each month's
' reference gamma values into a fraction fC, converts it to whole cooling days and to durations in
' megaseconds, finds the first and last cooling dates, and recomputes the external monthly
' temperatures for the months that hold those dates. The gains routine reads those days and dates
' back from the zone's outINV, or uses the project-wide days when the design-temperature flag is
' set. It adds per-element gains into element, room and zone result arrays and returns its log as
' text. Run without the flag, it therefore relies on the season routine having filled
' ggMeseRaffrescamento, primoGiornoC and ultimoGiornoC first. Both routines use On Error Resume
' Next, so a statement that raises an error is skipped and its target is left unchanged.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' Termolog Maggio 2025 - DLgs 48/2020 (se ZR RAFFRESCATA)
    ''' </summary>
    Private Sub INVOLUCRO_Stagione_Raffrescamento_ZR(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        'mesi
        On Error Resume Next


        ' Every intermediate value is logged here, and the log is written out at the end under a
        ' fixed prefix followed by the zone description.
        Dim sb_Verifica As New System.Text.StringBuilder
        sb_Verifica.AppendLine("-CALCOLO STAGIONE DI RAFFRESCAMENTO-")
        sb_Verifica.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Zona climatica: " & TERMOLOG.Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)

        sb_Verifica.Append("Zona climatica: ")
        sb_Verifica.AppendLine(TERMOLOG.Archivi.Elementi.Comune.DaIndexAZona(progettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)

        Dim val_ggMese As Integer
        Dim mPrecedente As Integer
        Dim mSuccessivo As Integer
        ' These flags mark the first cooling month and the first month without cooling after it,
        ' so only the first run of cooling months sets the season dates.
        Dim primoTrovato As Boolean = False
        Dim secondoTrovato As Boolean = False
        'mesi
        For m = 0 To 11
            ' The year is fixed at 2010, which is not a leap year, so February always counts 28
            ' days; the same year is used in the dates built below.
            val_ggMese = System.DateTime.DaysInMonth(2010, m + 1)
            mPrecedente = m - 1
            mSuccessivo = m + 1
            ' Neighbour months wrap around the year: January's previous month is December and
            ' December's next month is January.
            If m = 0 Then
                mPrecedente = 11
            End If
            If m = 11 Then
                mSuccessivo = 0
            End If
            'Calcolo
            Dim gammaQuestoMese As Double = 1 / ZR.outINV.risultatiCprimo.gammaC_RIF(m)
            Dim gammaMesePRECEDENTE As Double = 1 / ZR.outINV.risultatiCprimo.gammaC_RIF(mPrecedente)
            Dim gammaMeseSUCCESSIVO As Double = 1 / ZR.outINV.risultatiCprimo.gammaC_RIF(mSuccessivo)
            ' The month's edge values are averages with the neighbour months, e.g. this 1.0,
            ' previous 0.8 and next 1.2 give 0.9 at the start and 1.1 at the end, so the minimum
            ' is 0.9 and the maximum is 1.1.
            Dim gammaCInizioMese As Double = (gammaMesePRECEDENTE + gammaQuestoMese) / 2
            Dim gammaCFineMese As Double = (gammaQuestoMese + gammaMeseSUCCESSIVO) / 2
            Dim gammaCMinimo As Double = System.Math.Min(gammaCInizioMese, gammaCFineMese)
            Dim gammaCMassimo As Double = System.Math.Max(gammaCInizioMese, gammaCFineMese)

            '57 comma 2
            If gammaCMassimo < (1 / ZR.outINV.gammaC_limite(m)) Then
                ZR.outINV.fC(m) = 1
            Else
                If gammaCMinimo > (1 / ZR.outINV.gammaC_limite(m)) Then
                    ZR.outINV.fC(m) = 0
                Else
                    ' This splits the month linearly around its own value. With the edges above,
                    ' 1.05 in both limit fields and this month at 1.0 (not above the limit), fC =
                    ' 0.5 + 0.5 × 0.05 / 0.1 = 0.75. A this-month value above the limit uses the
                    ' lower-half formula instead, which gives 0 to 0.5 when both limit fields
                    ' agree.
                    If gammaQuestoMese > ZR.outINV.UnoSu_gammaC_limite(m) Then
                        ZR.outINV.fC(m) = (1 / 2) * (ZR.outINV.UnoSu_gammaC_limite(m) - gammaCMinimo) / (gammaQuestoMese - gammaCMinimo)
                    Else
                        ZR.outINV.fC(m) = 1 / 2 + (1 / 2) * (ZR.outINV.UnoSu_gammaC_limite(m) - gammaQuestoMese) / (gammaCMassimo - gammaQuestoMese)
                    End If
                End If
            End If
            ' A zero denominator, as when this month's value equals the edge it is compared with,
            ' can give NaN (0/0), and that case is counted as no cooling.
            If Double.IsNaN(ZR.outINV.fC(m)) Then
                ZR.outINV.fC(m) = 0
            End If

            ' Cooling days are rounded down, e.g. fC 0.75 in a 31-day month gives Floor(23.25) =
            ' 23 days. The duration that follows is in megaseconds: 23 × 86400 / 10^6 = 1.9872.
            ZR.outINV.ggMeseRaffrescamento(m) = System.Math.Floor(ZR.outINV.fC(m) * val_ggMese)

            '01/03/2013
            ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(m) = ZR.outINV.ggMeseRaffrescamento(m) * 24 * 3600 / 10 ^ 6

            If ZR.outINV.ggMeseRaffrescamento(m) > 0 Then
                ' Ventilation duration is reduced from whatever value it already holds, so it must
                ' be filled before this runs, and running the routine twice on the same zone
                ' subtracts the cooling duration twice.
                ZR.outDURATE_2013.Durata_VENTILAZIONE(m) -= ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(m)
                If Not primoTrovato Then
                    primoTrovato = True
                    ' Cooling days are placed at the end of the first cooling month, e.g. 10 days
                    ' in June (30 days) give 30 - 10 + 1 = 21, so 21/6/2010. CDate reads the built
                    ' text using the current culture's date order.
                    ZR.outINV.primoGiornoC = CDate(val_ggMese - ZR.outINV.ggMeseRaffrescamento(m) + 1 & "/" & m + 1 & "/2010")
                End If
            Else
                If primoTrovato And Not secondoTrovato Then
                    ' The season ends in the month before the first month without cooling, with
                    ' that month's cooling days placed at its start: 12 days in September and then
                    ' 0 in October give 12/9/2010. m - 1 is never -1 here, because primoTrovato is
                    ' still False in January. If cooling lasts through December, no end date is
                    ' set and secondoTrovato stays False.
                    ZR.outINV.ultimoGiornoC = CDate(ZR.outINV.ggMeseRaffrescamento(m - 1) & "/" & m & "/2010")
                    secondoTrovato = True
                End If
            End If

            sb_Verifica.AppendLine(String.Empty)
            sb_Verifica.Append("Mese: ")
            sb_Verifica.AppendLine(MonthName(m + 1))
            sb_Verifica.Append("1/gamma C questo mese: ")
            sb_Verifica.AppendLine(gammaQuestoMese)
            sb_Verifica.Append("1/gamma C mese precedente (" & MonthName(mPrecedente + 1) & "): ")
            sb_Verifica.AppendLine(gammaMesePRECEDENTE)
            sb_Verifica.Append("1/gamma C mese successivo (" & MonthName(mSuccessivo + 1) & "): ")
            sb_Verifica.AppendLine(gammaMeseSUCCESSIVO)
            sb_Verifica.Append("1/gamma C limite: ")
            sb_Verifica.AppendLine(ZR.outINV.UnoSu_gammaC_limite(m))
            sb_Verifica.Append("1/gamma C inizio mese: ")
            sb_Verifica.AppendLine(gammaCInizioMese)
            sb_Verifica.Append("1/gamma C fine mese: ")
            sb_Verifica.AppendLine(gammaCFineMese)
            sb_Verifica.Append("1/gamma C 1: ")
            sb_Verifica.AppendLine(gammaCMinimo)
            sb_Verifica.Append("1/gamma C 2: ")
            sb_Verifica.AppendLine(gammaCMassimo)
            sb_Verifica.Append("fC: ")
            sb_Verifica.AppendLine(ZR.outINV.fC(m))
            sb_Verifica.Append("Giorni raffrescamento: ")
            sb_Verifica.AppendLine(ZR.outINV.ggMeseRaffrescamento(m))
            sb_Verifica.Append("Durata raffrescamento [Ms]: ")
            sb_Verifica.AppendLine(ZR.outDURATE_2013.Durata_RAFFRESCAMENTO(m))
            sb_Verifica.Append("Durata ventilazione [Ms]: ")
            sb_Verifica.AppendLine(ZR.outDURATE_2013.Durata_VENTILAZIONE(m))
            sb_Verifica.AppendLine(String.Empty)
        Next
        sb_Verifica.Append("Primo giorno raffrescamento: ")
        sb_Verifica.AppendLine(Format$(ZR.outINV.primoGiornoC, "dd/MM/yyyy"))
        sb_Verifica.Append("Ultimo giorno raffrescamento: ")
        sb_Verifica.AppendLine(Format$(ZR.outINV.ultimoGiornoC, "dd/MM/yyyy"))
        sb_Verifica.AppendLine(String.Empty)

        ' This second pass replaces each month's external mean temperature. The months holding the
        ' first and last cooling days get a value recomputed from that date, and every other month
        ' takes the project's calculation temperature.
        For m = 0 To 11
            If primoTrovato AndAlso (m + 1) = ZR.outINV.primoGiornoC.Month Then
                sb_Verifica.AppendLine("- Ricalcolo temperatura media mensile esterna mese PRIMO giorno raffrescamento " & Format$(ZR.outINV.primoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                ZR.outINV.Temperatura_MediaMensile_Esterna_C(m) = INVOLUCRO_Temperature_MedieMensili_Esterne(True, ZR.outINV.primoGiornoC)
            Else
                ' This is reached only when the first-day test fails, so if both dates fall in the
                ' same month the first-day recomputation is the one used.
                If secondoTrovato AndAlso (m + 1) = ZR.outINV.ultimoGiornoC.Month Then
                    sb_Verifica.AppendLine("- Ricalcolo temperatura media mensile esterna mese ULTIMO giorno raffrescamento " & Format$(ZR.outINV.ultimoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                    ZR.outINV.Temperatura_MediaMensile_Esterna_C(m) = INVOLUCRO_Temperature_MedieMensili_Esterne(False, ZR.outINV.ultimoGiornoC)
                Else
                    ZR.outINV.Temperatura_MediaMensile_Esterna_C(m) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(m)
                    sb_Verifica.Append("Temperatura media mensile esterna uguale a quella di progetto: ")
                    sb_Verifica.AppendLine(ZR.outINV.Temperatura_MediaMensile_Esterna_C(m))
                End If
            End If
            sb_Verifica.AppendLine(String.Empty)
        Next


        '"C_Stagione_Raffrescamento"
        swrScriviTXT("C_Stagione_Raffrescamento_" & ZR.Descrizione, sb_Verifica.ToString)
        sb_Verifica.Clear()
        sb_Verifica = Nothing
    End Sub

    ''' <summary>
    ''' Termolog Maggio 2025 - DLgs 48/2020 (se ZR RAFFRESCATA)
    ''' </summary>
    Private Function INVOLUCRO_Apporti_Solari_ZoneRiscaldate_Raffrescamento(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, ByVal CALCOLO_CON_TEMPERATURA_DI_PROGETTO As Boolean) As String
        'L’apporto solare attraverso una struttura trasparente(componente finestrato, lucernario, facciata continua) conte-
        'nente una superficie trasparente  (qsol, fin, win, e), espresso in Wh, sarà calcolato dalla seguente equazione:

        On Error Resume Next
        ' Monthly solar gains for the zone's cooling season are computed here and added into the
        ' element, room and zone results.
        Dim sb_Verifica As New System.Text.StringBuilder
        sb_Verifica.AppendLine("-CALCOLO Apporti solari-")

        Dim _RISULTATI As TERMOLOG.Archivi.Edificio.clZR_OUTPUT_INV_C_DoppioCalcolo
        Dim ggMeseRaffrescamento(11) As Double
        ' The flag picks both the target and the days. True writes into risultatiCprimo using the
        ' project-wide cooling days; False writes into risultatiC using the zone's own days from
        ' the season routine. The array allocated above is replaced by the chosen one, and months
        ' with zero days are skipped throughout.
        If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
            _RISULTATI = ZR.outINV.risultatiCprimo
            ggMeseRaffrescamento = progettoCorrente.ggMeseRaffrescamento
        Else
            _RISULTATI = ZR.outINV.risultatiC
            ggMeseRaffrescamento = ZR.outINV.ggMeseRaffrescamento
        End If

        'locali di ZR
        For Each localeCorrente As TERMOLOG.Archivi.Edificio.clLocale_11300 In ZR.collLocali
            'dispersioni di ZR
            For Each dispCorrente As TERMOLOG.Archivi.Edificio.clDispersione_11300 In localeCorrente.collDispersioni
                sb_Verifica.AppendLine("Dispersione: " & dispCorrente.Elemento_Disperdente & " - Area dispersione: " & Format(dispCorrente.AreaNetta, "#,##0.00"))
                sb_Verifica.AppendLine("Verso: " & dispCorrente.Verso & " - Direzione: " & dispCorrente.Direzione)
                sb_Verifica.AppendLine("Gamma: " & dispCorrente.gamma & " - Beta: " & dispCorrente.beta)
                sb_Verifica.AppendLine(String.Empty)

                ' This is evaluated once per element and required in every month below; when it is
                ' False, the element adds nothing and only a note is logged.
                Dim ApportoSolare_Possibile_e_Incluso As Boolean = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, dispCorrente, False)

                ' The sunspace check only writes a note; it does not change whether the element's
                ' gain is counted.
                If dispCorrente.Verso_SerraSolare Then
                    Dim ZoneNON_e_SerreSolari As TERMOLOG.Archivi.Edificio.clZonaConfinante = ZoneNON_e_SerreSolari_INV.Find(dispCorrente.Verso)
                    If (Not ZoneNON_e_SerreSolari Is Nothing) AndAlso ZoneNON_e_SerreSolari.EscludiRaffrescamento_SerreSolari Then
                        sb_Verifica.AppendLine("- N.B. dispersione verso Serra Solare e raffrescamento escluso dal calcolo serre solari -")
                    End If
                End If

                If Not ApportoSolare_Possibile_e_Incluso Then
                    sb_Verifica.AppendLine("- Apporto solare escluso o non permesso per il RAFFRESCAMENTO -")
                End If

                ' Windows feed the Qsol_i totals, and opaque or precalculated structures feed the
                ' Qsol_e totals. Elements towards unheated zones or ground, and any other type,
                ' add nothing here.
                Select Case dispCorrente.tipoStrutt
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        '------------------SERRA di ZR----------------------
                        For m As Int16 = 0 To 11
                            If (ggMeseRaffrescamento(m) > 0) And ApportoSolare_Possibile_e_Incluso Then
                                sb_Verifica.AppendLine("Mese: " & MonthName(m + 1) & " - ggMese Raffrescamento: " & ggMeseRaffrescamento(m))
                                Dim H_GG As Double = 0
                                ' With the design-temperature flag, irradiation always comes from
                                ' the per-orientation table keyed by beta and gamma. Otherwise the
                                ' months holding the first and last cooling dates use the value
                                ' interpolated for that date. If a lookup or interpolation raises
                                ' an error, the assignment is skipped and H_GG stays 0, so the
                                ' gain is 0.
                                If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
                                    H_GG = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(dispCorrente.beta, dispCorrente.gamma)).H_GG_SenzaOstruzioni(m)
                                    sb_Verifica.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                    sb_Verifica.AppendLine(H_GG)
                                Else
                                    If (m + 1) = ZR.outINV.primoGiornoC.Month Then
                                        sb_Verifica.AppendLine("- Ricalcolo irradianza mese PRIMO giorno raffrescamento " & Format$(ZR.outINV.primoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        H_GG = Me.INVOLUCRO_Irradiazione_Interpolazione(True, ZR.outINV.primoGiornoC, dispCorrente)
                                    Else
                                        If (m + 1) = ZR.outINV.ultimoGiornoC.Month Then
                                            sb_Verifica.AppendLine("- Ricalcolo irradianza mese ULTIMO giorno raffrescamento " & Format$(ZR.outINV.ultimoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                            H_GG = INVOLUCRO_Irradiazione_Interpolazione(False, ZR.outINV.ultimoGiornoC, dispCorrente)
                                        Else
                                            H_GG = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(dispCorrente.beta, dispCorrente.gamma)).H_GG_SenzaOstruzioni(m)
                                            sb_Verifica.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                            sb_Verifica.AppendLine(H_GG)
                                        End If
                                    End If
                                End If
                                ' The gain is the product of Fshob, ASol_Raff, irradiation and
                                ' cooling days, e.g. 0.8 × 2.0 × 5000 × 10 = 80000; the element's
                                ' value for the month is overwritten, not added to.
                                dispCorrente.OutINV.Qsol_Raff(m) = dispCorrente.OutINV.Fshob(m) * dispCorrente.OutINV.ASol_Raff(m) * H_GG * ggMeseRaffrescamento(m)
                                sb_Verifica.Append("Qsol i raff: ")
                                sb_Verifica.AppendLine(dispCorrente.OutINV.Qsol_Raff(m))
                                ' Room and zone totals are added to and never reset here, so they
                                ' must start from zero, and a second call with the same flag
                                ' counts the gain twice.
                                localeCorrente.outINV.Qsol_i_Raff(m) += dispCorrente.OutINV.Qsol_Raff(m)

                                _RISULTATI.Qsol_i(m) += dispCorrente.OutINV.Qsol_Raff(m)
                                sb_Verifica.AppendLine(String.Empty)
                            End If
                        Next

                    ' Opaque elements follow the same month and irradiation logic as windows, but
                    ' their gains go to Qsol_e.
                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, _
                         TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, _
                         TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        '------------------PARETI, PAVIMENTI, COPERTURE
                        For m As Int16 = 0 To 11
                            If (ggMeseRaffrescamento(m) > 0) And ApportoSolare_Possibile_e_Incluso Then
                                sb_Verifica.AppendLine("Mese: " & MonthName(m + 1) & " - ggMese Raffrescamento: " & ggMeseRaffrescamento(m))
                                Dim H_GG As Double = 0
                                If CALCOLO_CON_TEMPERATURA_DI_PROGETTO Then
                                    H_GG = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(dispCorrente.beta, dispCorrente.gamma)).H_GG_SenzaOstruzioni(m)
                                    sb_Verifica.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                    sb_Verifica.AppendLine(H_GG)
                                Else
                                    If (m + 1) = ZR.outINV.primoGiornoC.Month Then
                                        sb_Verifica.AppendLine("- Ricalcolo irradianza mese PRIMO giorno raffrescamento " & Format$(ZR.outINV.primoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                        H_GG = Me.INVOLUCRO_Irradiazione_Interpolazione(True, ZR.outINV.primoGiornoC, dispCorrente)
                                    Else
                                        If (m + 1) = ZR.outINV.ultimoGiornoC.Month Then
                                            sb_Verifica.AppendLine("- Ricalcolo irradianza mese ULTIMO giorno raffrescamento " & Format$(ZR.outINV.ultimoGiornoC, "dd/MM/yyyy") & " per la zona: " & ZR.Descrizione)
                                            H_GG = INVOLUCRO_Irradiazione_Interpolazione(False, ZR.outINV.ultimoGiornoC, dispCorrente)
                                        Else
                                            H_GG = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(dispCorrente.beta, dispCorrente.gamma)).H_GG_SenzaOstruzioni(m)
                                            sb_Verifica.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                            sb_Verifica.AppendLine(H_GG)
                                        End If
                                    End If
                                End If
                                dispCorrente.OutINV.Qsol_Raff(m) = dispCorrente.OutINV.Fshob(m) * dispCorrente.OutINV.ASol_Raff(m) * H_GG * ggMeseRaffrescamento(m)
                                sb_Verifica.Append("Qsol e raff: ")
                                sb_Verifica.AppendLine(dispCorrente.OutINV.Qsol_Raff(m))
                                localeCorrente.outINV.Qsol_e_Raff(m) += dispCorrente.OutINV.Qsol_Raff(m)

                                ' The zone total accumulates across every room and element of the
                                ' zone.
                                _RISULTATI.Qsol_e(m) += dispCorrente.OutINV.Qsol_Raff(m)
                                sb_Verifica.AppendLine(String.Empty)
                            End If
                        Next


                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.ZONA_NON_RISCALDATA
                        'no solo inv riscald

                    Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                        'niente

                End Select
                sb_Verifica.AppendLine(String.Empty)
            Next
        Next

        'QSol,ie 5.12) 5.13) 
        For m = 0 To 11
            ' After all elements, contributions computed elsewhere for this zone are added, only
            ' for months with cooling days and only when positive. The unheated-zone and external
            ' sunspace parts go to Qsol_e, and the internal sunspace part goes to Qsol_i.
            If ggMeseRaffrescamento(m) > 0 Then
                sb_Verifica.Append("Mese: ")
                sb_Verifica.AppendLine(MonthName(m + 1))

                If ZR.outINV.QSol_Da_ZNR_C_2013(m) > 0 Then
                    sb_Verifica.AppendLine("Aggiungo a Qsol,e [" & _RISULTATI.Qsol_e(m) & "] il Qsol da ZNR: " & ZR.outINV.QSol_Da_ZNR_C_2013(m))
                    _RISULTATI.Qsol_e(m) += ZR.outINV.QSol_Da_ZNR_C_2013(m)
                End If
                If ZR.outINV.QSol_e_Da_SERRA_C_2013(m) > 0 Then
                    sb_Verifica.AppendLine("Aggiungo a Qsol,e [" & _RISULTATI.Qsol_e(m) & "] il Qsol,e da SERRA: " & ZR.outINV.QSol_e_Da_SERRA_C_2013(m))
                    _RISULTATI.Qsol_e(m) += ZR.outINV.QSol_e_Da_SERRA_C_2013(m)
                End If
                If ZR.outINV.QSol_i_Da_SERRA_C_2013(m) > 0 Then
                    sb_Verifica.AppendLine("Aggiungo a Qsol,i [" & _RISULTATI.Qsol_i(m) & "] il Qsol,i da SERRA: " & ZR.outINV.QSol_i_Da_SERRA_C_2013(m))
                    _RISULTATI.Qsol_i(m) += ZR.outINV.QSol_i_Da_SERRA_C_2013(m)
                End If

                sb_Verifica.AppendLine(String.Empty)
            End If
        Next

        sb_Verifica.AppendLine(String.Empty)
        sb_Verifica.AppendLine(String.Empty)

        ' The summary repeats the final zone totals, for cooling months only.
        sb_Verifica.AppendLine("-Conclusioni-")
        For m As Int16 = 0 To 11
            If ggMeseRaffrescamento(m) > 0 Then
                sb_Verifica.AppendLine("Mese: " & MonthName(m + 1) & " - ggMese Raffrescamento: " & ggMeseRaffrescamento(m))
                sb_Verifica.Append("Qsol e raff: ")
                sb_Verifica.AppendLine(_RISULTATI.Qsol_e(m))
                sb_Verifica.Append("Qsol i raff: ")
                sb_Verifica.AppendLine(_RISULTATI.Qsol_i(m))
                sb_Verifica.AppendLine(String.Empty)
            End If
        Next

        ' Only the log text is returned; the results themselves are in the arrays updated above.
        Return sb_Verifica.ToString
    End Function

End Class
