' Estimates the first and last heating days and partial-month weather values for the 2017 envelope
' calculation, and writes two text reports. The day search walks one month of a heated zone day by
' day. It interpolates the monthly gammaH_RIF values linearly between month central days, and
' stores each day's gammaH and pass flag in the zone's outINV arrays until a day passes both the
' gammaH_limite test and the season bounds in progettoCorrente.istanzaComune. The first-day search
' has to run before the last-day search, because a last day is only accepted against the
' primoGiornoH already stored. The two interpolation functions turn monthly outdoor temperatures
' or unshaded daily irradiation into a mean over the covered part of a month, with values anchored
' on the 15th of each month of 2010. The report routines loop over ZoneRiscaldate_INV and pass
' their text to swrScriviTXT; the ACS routine also adds each zone's Qhw_2013 into
' outINV_W.Qh_w_sc.
#Region "Imports"

Imports System.Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.tabelle
Imports st = Termolog.My.Resources.Stringhe.Estati

#End Region ' Imports

Partial Public Class clInvolucro_2017
    Inherits clInvolucro


#Region "UP - INVOLUCRO 2017"

    ' calcolo di GammaH
    Private Function INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300,
                                                             ByVal primoGiorno As Boolean, ByVal SecondaMetaMese As Boolean, ByVal nMese_Da0a11 As Integer) As Boolean
        ' Searches month nMese_Da0a11 (0-11) for the first heating day of ZR when primoGiorno is
        ' True, or for the last heating day when it is False, and returns True once a day is
        ' accepted. With On Error Resume Next a failing statement is skipped and its assignment
        ' does not happen, so the loop carries on rather than raising.
        On Error Resume Next

        ' Stays False when no day of the month passes all the tests.
        INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR = False

        ' Neighbouring months wrap around the year: lines below make month 0's previous month 11
        ' and month 11's next month 0.
        Dim meseFineMese As Integer = nMese_Da0a11 - 1
        Dim meseInizioMese As Integer = nMese_Da0a11 + 1

        If nMese_Da0a11 = 0 Then meseFineMese = 11
        If nMese_Da0a11 = 11 Then meseInizioMese = 0

        ' The central days are requested with 1-based month numbers, and they act as the anchors
        ' where each month's gammaH_RIF holds exactly.
        Dim gCentraleG As Integer = function_Involucro_Calcolo_GiornoCentrale(nMese_Da0a11 + 1)
        Dim gCentraleGmese1 As Integer = function_Involucro_Calcolo_GiornoCentrale(meseFineMese + 1)
        Dim gCentraleGmese2 As Integer = function_Involucro_Calcolo_GiornoCentrale(meseInizioMese + 1)

        ' 2010 is not a leap year, so February always counts 28 days here.
        Dim gg1 As Integer = Date.DaysInMonth(2010, nMese_Da0a11 + 1)
        Dim gg2 As Integer = Date.DaysInMonth(2010, meseFineMese + 1)
        Dim gg3 As Integer = Date.DaysInMonth(2010, meseInizioMese + 1)

        ' Each examined day is written into gammaH_day and gammaH_Verificato_day at index giorno -
        ' 1, and the loop stops at the first accepted day.
        For giorno As Integer = 1 To gg1
            Dim Gammah_giorno As Double = 0

            ' calcolo del valore gammaH come da procedura di EN 13790

            If ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) > 0 Then
                ' When the current month's gammaH_RIF is zero or less, Gammah_giorno stays 0, and
                ' the tests below fail because they require a value above 0.
                If primoGiorno Then
                    If giorno < gCentraleG Then
                        If ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese) > 0 Then
                            ' Runs from the current value at the central day back toward the
                            ' previous month's central day. Example: central days 15 and 15,
                            ' previous month of 31 days, span 15+31-15 = 31; on day 5 with current
                            ' 2 and previous 4 the value is 2 + (4-2)/31*10 ≈ 2.65.
                            Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) + (ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese) - ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11)) / (gCentraleG + gg2 - gCentraleGmese1) * (gCentraleG - giorno)
                        Else
                            ' When the previous month has no positive value, the line through the
                            ' current and next month is used instead. Before the central day its
                            ' weight exceeds 1, so the value is extrapolated past the current
                            ' month's figure.
                            Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese) + (ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) - ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese)) / (gCentraleGmese2 + gg1 - gCentraleG) * (gCentraleGmese2 + gg1 - giorno)
                        End If
                    Else
                        ' From the central day on, the value moves toward the next month. The
                        ' weight is 1 at giorno = gCentraleG, giving the current value, and it
                        ' would reach 0 at the next month's central day.
                        Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese) + (ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) - ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese)) / (gCentraleGmese2 + gg1 - gCentraleG) * (gCentraleGmese2 + gg1 - giorno)
                    End If
                Else ' ultimo giorno
                    If ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) > 0 Then
                        If giorno < gCentraleG Then
                            ' Last-day case before the central day: the line starts from the
                            ' previous month's value and reaches the current value at the central
                            ' day.
                            Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese) + (ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) - ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese)) / (gCentraleG + gg2 - gCentraleGmese1) * (giorno + gg2 - gCentraleGmese1)
                        Else
                            If ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese) > 0 Then
                                ' After the central day the value moves toward the next month.
                                Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) + (ZR.outINV.risultatiHprimo.gammaH_RIF(meseInizioMese) - ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11)) / (gCentraleGmese2 + gg1 - gCentraleG) * (giorno - gCentraleG)
                            Else
                                ' When the next month has no positive value, the line from the
                                ' previous month is extended past the central day.
                                Gammah_giorno = ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese) + (ZR.outINV.risultatiHprimo.gammaH_RIF(nMese_Da0a11) - ZR.outINV.risultatiHprimo.gammaH_RIF(meseFineMese)) / (gCentraleG + gg2 - gCentraleGmese1) * (giorno + gg2 - gCentraleGmese1)
                            End If
                        End If
                    End If
                End If
            End If

            Dim gammaH_temp As Boolean = False
            If primoGiorno Then
                gammaH_temp = Gammah_giorno > 0 And Gammah_giorno < ZR.outINV.gammaH_limite(nMese_Da0a11)
            Else
                gammaH_temp = Gammah_giorno > 0 And Gammah_giorno > ZR.outINV.gammaH_limite(nMese_Da0a11)
            End If

            If gammaH_temp Then
                Dim giorno_valido As Boolean = True

                If primoGiorno Then

                    If SecondaMetaMese Then
                        ' Plain month numbers 1-12 are compared with MeseINIZIALE_RISC, with no
                        ' wrap. With SecondaMetaMese set, months before the start month are
                        ' rejected; otherwise months after it are rejected.
                        If nMese_Da0a11 + 1 < progettoCorrente.istanzaComune.MeseINIZIALE_RISC Then giorno_valido = False

                    Else
                        If nMese_Da0a11 + 1 > progettoCorrente.istanzaComune.MeseINIZIALE_RISC Then giorno_valido = False

                    End If

                    If giorno_valido Then
                        If progettoCorrente.istanzaComune.MeseINIZIALE_RISC = nMese_Da0a11 + 1 Then

                            ' Inside the start month itself, days before GiornoINIZIALE_RISC are
                            ' rejected.
                            If giorno < progettoCorrente.istanzaComune.GiornoINIZIALE_RISC Then giorno_valido = False

                        End If
                    End If

                Else ' ultimo giorno

                    If SecondaMetaMese Then
                        ' Same month rule against MeseFINALE_RISC for the last day; inside the end
                        ' month, days after GiornoFINALE_RISC are rejected.
                        If nMese_Da0a11 + 1 < progettoCorrente.istanzaComune.MeseFINALE_RISC Then giorno_valido = False
                    Else
                        If nMese_Da0a11 + 1 > progettoCorrente.istanzaComune.MeseFINALE_RISC Then giorno_valido = False

                    End If

                    If giorno_valido Then
                        If progettoCorrente.istanzaComune.MeseFINALE_RISC = nMese_Da0a11 + 1 Then

                            If giorno > progettoCorrente.istanzaComune.GiornoFINALE_RISC Then giorno_valido = False

                        End If
                    End If

                End If

                If giorno_valido Then
                    Dim giorno_accettato As Boolean = True

                    If primoGiorno Then
                        ' The date is built as day/month/2010 text, and CDate parses it with the
                        ' current culture's date settings.
                        ZR.outINV.primoGiornoH = CDate(giorno & "/" & nMese_Da0a11 + 1 & "/2010")
                    Else
                        ZR.outINV.ultimoGiornoH = CDate(giorno & "/" & nMese_Da0a11 + 1 & "/2010")

                        ' The last day is compared with primoGiornoH through the day before it.
                        ' Example: primo 10 Oct and ultimo 5 Oct give 4 Oct, same month, 10 > 4,
                        ' so it is rejected; primo in October and ultimo in April are accepted. A
                        ' year mismatch, for instance ultimo on 1 Jan giving 31 Dec 2009, is
                        ' always rejected.
                        If ZR.outINV.primoGiornoH.Year = DateAdd(DateInterval.Day, -1, ZR.outINV.ultimoGiornoH).Year Then
                            If ZR.outINV.primoGiornoH.Month = DateAdd(DateInterval.Day, -1, ZR.outINV.ultimoGiornoH).Month Then
                                If ZR.outINV.primoGiornoH.Day > DateAdd(DateInterval.Day, -1, ZR.outINV.ultimoGiornoH).Day Then
                                    giorno_accettato = False
                                End If
                            Else
                                ' Here ultimo is the 1st of a month, so its day before falls in
                                ' the previous month; it is rejected only when primo lies later in
                                ' ultimo's own month.
                                If ZR.outINV.primoGiornoH.Month = ZR.outINV.ultimoGiornoH.Month Then
                                    If ZR.outINV.primoGiornoH.Day > ZR.outINV.ultimoGiornoH.Day Then giorno_accettato = False
                                End If
                            End If
                        Else
                            giorno_accettato = False
                        End If
                    End If

                    If giorno_accettato Then
                        ' The accepted day's values are stored and the loop ends, so later days of
                        ' this month are not written in this call.
                        INVOLUCRO_Ricerca_GiornoRiscaldamento_ZR = True

                        ZR.outINV.gammaH_day(nMese_Da0a11, giorno - 1) = CSng(Gammah_giorno)
                        ZR.outINV.gammaH_Verificato_day(nMese_Da0a11, giorno - 1) = gammaH_temp

                        Exit For
                    End If
                End If
            End If

            ' Days that fail any test, including those rejected by the season bounds, still get
            ' their value and flag stored.
            ZR.outINV.gammaH_day(nMese_Da0a11, giorno - 1) = CSng(Gammah_giorno)
            ZR.outINV.gammaH_Verificato_day(nMese_Da0a11, giorno - 1) = gammaH_temp
        Next

    End Function

    ''' <summary>
    ''' Returns an outdoor temperature averaged over the part of Data's month that heating covers.
    ''' Values are interpolated linearly between monthly means placed on the 15th of each month of
    ''' 2010. In DataInizio's month the covered part runs from Data to the month end; in any other
    ''' month it runs from the 1st to Data. Means are read from
    ''' Comune_Temperatura_MediaMensile_CALCOLO with a 0-based month index.
    ''' </summary>
    Private Function INVOLUCRO_Temperature_MedieMensili_Esterne(ByVal inizio As Boolean, ByVal Data As Date) As Double
        On Error Resume Next

        Dim mese As Integer = Data.Month
        Dim NrMesePrima, NrMeseDopo As Integer

        ' The neighbouring months wrap: the month before January is 12, and the month after
        ' December is 1.
        NrMesePrima = Data.Month - 1
        NrMeseDopo = Data.Month + 1

        If NrMesePrima = 0 Then NrMesePrima = 12
        If NrMeseDopo = 13 Then NrMeseDopo = 1

        ' All three anchors are the 15th of a month in 2010, built as text and parsed by CDate.
        Dim dataMesePrima As Date = CDate(String.Format("15/{0}/2010", NrMesePrima.ToString))
        Dim dataMeseSucc As Date = CDate(String.Format("15/{0}/2010", NrMeseDopo.ToString))
        Dim dataMeseCorrente As Date = CDate(String.Format("15/{0}/2010", mese.ToString))

        Dim temp1 As Double
        Dim Data1 As Date
        Dim delta2A, delta2B, deltatot As Double
        Dim temp_interp1, temp_interp2, temp_interp3 As Double

        'caso particolare primo mese riscaldamento
        If Data.Month = progettoCorrente.istanzaComune.DataInizio.Month Then
            'la verifica che ha generato la data ?en prima met?del mese; inizio giorno
            If Data.Day < 15 Then
                'la meta del giorno 15 non ?coperta; prendo la temp media tra 2 estremi: temp gg inizio e temp gg15 (interpolo al g15)
                temp_interp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese - 1)
                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMesePrima - 1)
                ' Spans longer than 31 days come from the December/January pair. Example: 15 Jan
                ' to 15 Dec 2010 is 334 days, folded to 365 - 334 = 31.
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                ' Gives the value at Data on the line toward the previous month. Example: Data 5
                ' Oct, delta2B 10, deltatot 30; with October mean 14 and September 18 the value is
                ' 14 + 4*10/30 ≈ 15.33.
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                temp_interp2 = temp_interp1 + ((temp1 - temp_interp1) * delta2B / deltatot)

                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                ' delta2A is the number of days from the 15th to the month end, so temp_interp3 is
                ' the month-end value toward the next month. The three points (Data, 15th, month
                ' end) are then averaged.
                delta2A = Date.DaysInMonth(2010, mese) - dataMeseCorrente.Day
                temp_interp3 = temp_interp1 + ((temp1 - temp_interp1) * delta2A / deltatot)

                'temp media del 15 del mese attuale e del 15 mese prima
                INVOLUCRO_Temperature_MedieMensili_Esterne = (temp_interp2 + temp_interp1 + temp_interp3) / 3

            Else
                'la verifica che ha generato la data ?nella seconda met?del mese fine giorno
                temp_interp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese - 1)
                ' Data on or after the 15th of the start month: only the values at Data and at the
                ' month end are averaged, both on the line toward the next month.
                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                If delta2A > 31 Then delta2A = 365 - delta2A
                temp_interp2 = (temp_interp1 + ((temp1 - temp_interp1) * delta2A / deltatot))

                ' Month end of Data's month in 2010, the far edge of the covered part.
                Data1 = New Date(2010, Data.Month, Date.DaysInMonth(2010, Data.Month))
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data1))
                If delta2B > 31 Then delta2B = 365 - delta2B
                temp_interp1 = temp_interp1 + ((temp1 - temp_interp1) * delta2B / deltatot)

                INVOLUCRO_Temperature_MedieMensili_Esterne = temp_interp2 + temp_interp1
                INVOLUCRO_Temperature_MedieMensili_Esterne = INVOLUCRO_Temperature_MedieMensili_Esterne / 2
            End If
        Else
            'se il mese di stima ?l'ultimo di riscaldamento
            If Data.Day > 15 Then
                'punto temp_interp1 al 15 mese prossimo temp_interp2 al 15 del mese corrente
                'mese successivo
                temp_interp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese - 1)
                ' In any other month with Data after the 15th, three points are averaged: Data
                ' (toward the next month), the 15th (the mean itself) and 15 days before the 15th
                ' (toward the previous month).
                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                temp_interp2 = temp_interp1 + ((temp1 - temp_interp1) * delta2B / deltatot)

                'mese precedente
                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMesePrima - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                ' The fixed distance of 15 is taken from the anchor's day.
                delta2A = dataMeseCorrente.Day
                temp_interp3 = temp_interp1 + ((temp1 - temp_interp1) * delta2A / deltatot)

                'temp media del 15 del mese attuale e del 15 mese prima
                INVOLUCRO_Temperature_MedieMensili_Esterne = (temp_interp2 + temp_interp1 + temp_interp3) / 3

            Else
                ' Data on or before the 15th: the values at Data and at the 1st are averaged, both
                ' on the line toward the previous month. On the 15th itself delta2A is 0, so
                ' temp_interp2 equals the monthly mean.
                temp_interp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese - 1)
                temp1 = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(NrMesePrima - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                If delta2A > 31 Then delta2A = 365 - delta2A
                temp_interp2 = temp_interp1 + ((temp1 - temp_interp1) * delta2A / deltatot)

                ' The 1st lies 14 days before the anchor.
                Data1 = New Date(2010, Data.Month, 1)
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data1))
                If delta2B > 31 Then delta2B = 365 - delta2B
                temp_interp1 = temp_interp1 + ((temp1 - temp_interp1) * delta2B / deltatot)

                INVOLUCRO_Temperature_MedieMensili_Esterne = temp_interp2 + temp_interp1
                INVOLUCRO_Temperature_MedieMensili_Esterne = INVOLUCRO_Temperature_MedieMensili_Esterne / 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Same interpolation scheme as the temperature function, with the same anchors and cases,
    ''' applied to H_GG_SenzaOstruzioni. The entry is chosen in outINV.dct_Sole_per_beta_gamma by
    ''' the key function_KEY_Sole_per_beta_gamma builds from disp.beta and disp.gamma; every lookup
    ''' recomputes that key.
    ''' </summary>
    Private Function INVOLUCRO_Irradiazione_Interpolazione(ByVal inizio As Boolean, ByVal Data As Date, ByVal disp As clDispersione_11300) As Double

        ' Any failing lookup skips its statement, and the function returns whatever was last
        ' assigned to its result.
        On Error Resume Next

        Dim mese As Integer = Data.Month
        Dim NrMesePrima, NrMeseDopo As Integer

        NrMesePrima = Data.Month - 1
        NrMeseDopo = Data.Month + 1

        If NrMesePrima = 0 Then NrMesePrima = 12
        If NrMeseDopo = 13 Then NrMeseDopo = 1

        Dim dataMesePrima As Date = CDate(String.Format("15/{0}/2010", NrMesePrima.ToString))
        Dim dataMeseSucc As Date = CDate(String.Format("15/{0}/2010", NrMeseDopo.ToString))
        Dim dataMeseCorrente As Date = CDate(String.Format("15/{0}/2010", mese.ToString))

        Dim rad1 As Double
        Dim Data1 As Date
        Dim delta2A, delta2B, deltatot As Double
        Dim rad_interp1, rad_interp2, rad_interp3 As Double

        'caso particolare primo mese riscaldamento
        If Data.Month = progettoCorrente.istanzaComune.DataInizio.Month Then
            'la verifica che ha generato la data ?en prima met?del mese; inizio giorno
            If Data.Day < 15 Then
                'la meta del giorno 15 non ?coperta; prendo la temp media tra 2 estremi: temp gg inizio e temp gg15 (interpolo al g15)
                rad_interp1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mese - 1)
                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMesePrima - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                ' Irradiation at Data on the line toward the previous month; averaged below with
                ' the monthly value and the month-end value.
                rad_interp2 = rad_interp1 + ((rad1 - rad_interp1) * delta2B / deltatot)

                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = Date.DaysInMonth(2010, mese) - dataMeseCorrente.Day
                rad_interp3 = rad_interp1 + ((rad1 - rad_interp1) * delta2A / deltatot)

                'temp media del 15 del mese attuale e del 15 mese prima
                INVOLUCRO_Irradiazione_Interpolazione = (rad_interp2 + rad_interp1 + rad_interp3) / 3

            Else
                'la verifica che ha generato la data ?nella seconda met?del mese fine giorno
                rad_interp1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mese - 1)
                ' Start month with Data on or after the 15th: the values at Data and at the month
                ' end are averaged, both toward the next month.
                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                If delta2A > 31 Then delta2A = 365 - delta2A
                rad_interp2 = (rad_interp1 + ((rad1 - rad_interp1) * delta2A / deltatot))

                Data1 = New Date(2010, Data.Month, Date.DaysInMonth(2010, Data.Month))
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data1))
                If delta2B > 31 Then delta2B = 365 - delta2B
                rad_interp1 = rad_interp1 + ((rad1 - rad_interp1) * delta2B / deltatot)

                INVOLUCRO_Irradiazione_Interpolazione = rad_interp2 + rad_interp1
                INVOLUCRO_Irradiazione_Interpolazione = INVOLUCRO_Irradiazione_Interpolazione / 2
            End If
        Else
            'se il mese di stima ?l'ultimo di riscaldamento
            If Data.Day > 15 Then
                'punto temp_interp1 al 15 mese prossimo temp_interp2 al 15 del mese corrente
                'mese successivo
                rad_interp1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mese - 1)
                ' Other months with Data after the 15th: the values at Data, at the 15th and 15
                ' days earlier are averaged.
                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMeseDopo - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMeseSucc, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                rad_interp2 = rad_interp1 + ((rad1 - rad_interp1) * delta2B / deltatot)

                'mese precedente
                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMesePrima - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = dataMeseCorrente.Day
                rad_interp3 = rad_interp1 + ((rad1 - rad_interp1) * delta2A / deltatot)

                'temp media del 15 del mese attuale e del 15 mese prima
                INVOLUCRO_Irradiazione_Interpolazione = (rad_interp2 + rad_interp1 + rad_interp3) / 3

            Else
                ' Data on or before the 15th: the values at Data and at the 1st are averaged, both
                ' toward the previous month.
                rad_interp1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(mese - 1)
                rad1 = outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)).H_GG_SenzaOstruzioni(NrMesePrima - 1)
                deltatot = Math.Abs(DateDiff(DateInterval.Day, dataMesePrima, dataMeseCorrente))
                If deltatot > 31 Then deltatot = 365 - deltatot
                delta2A = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data))
                If delta2A > 31 Then delta2A = 365 - delta2A
                rad_interp2 = rad_interp1 + ((rad1 - rad_interp1) * delta2A / deltatot)

                Data1 = New Date(2010, Data.Month, 1)
                delta2B = Math.Abs(DateDiff(DateInterval.Day, dataMeseCorrente, Data1))
                If delta2B > 31 Then delta2B = 365 - delta2B
                rad_interp1 = rad_interp1 + ((rad1 - rad_interp1) * delta2B / deltatot)

                INVOLUCRO_Irradiazione_Interpolazione = rad_interp2 + rad_interp1
                INVOLUCRO_Irradiazione_Interpolazione = INVOLUCRO_Irradiazione_Interpolazione / 2
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds the intermittency report, and only for CONSIP diagnosis projects; other projects
    ''' return right after the status update.
    ''' </summary>
    Private Sub INVOLUCRO_Intermittenza()
        On Error Resume Next
        AggiornaStato("Calcolo dell’intermittenza e del fabbisogno effettivo")

        ' in questa fase di implementazione questa funzione ?presente solo per l' accesso CONSIP
        If Not progettoCorrente.isDiagnosiCONSIP Then Exit Sub

        ' One StringBuilder collects the text of every zone; the zone hook appends into it.
        Dim sb As New StringBuilder
        With sb
            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate_INV
                ' What each zone adds comes entirely from the overridable hook.
                INVOLUCRO_Intermittenza_ZR(ZR, sb)
                .AppendLine("========================================================================")
                .AppendLine(String.Empty)
            Next

            .AppendLine(String.Empty)
            .AppendLine("QH_mens, come somma delle zone")
            ' Twelve lines, one per month, read from outINV_H.QHmens with index 0-11 and labelled
            ' by MonthName with month 1-12.
            For i As Short = 0 To 11
                .Append(MonthName(i + 1) & ": ")
                .AppendLine(outINV_H.QHmens(i))
            Next

            ' The whole text is handed to swrScriviTXT under the name Intermittenza, then the
            ' builder is emptied.
            swrScriviTXT("Intermittenza", .ToString)
            .Clear()
        End With
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Does nothing in this class; a derived class can override it to write one zone's
    ''' intermittency results into sb.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Intermittenza_ZR(ByRef ZR As clZonaRiscaldata_11300, ByVal sb As StringBuilder)

    End Sub

    ''' <summary>
    ''' Builds the Qh w report for domestic hot water and adds each qualifying zone's Qhw_2013 to
    ''' outINV_W.Qh_w_sc, which keeps whatever it already held; nothing here resets it.
    ''' </summary>
    Private Sub INVOLUCRO_ACS()
        On Error Resume Next
        AggiornaStato("Calcolo Qh w")
        With New StringBuilder
            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate_INV
                .Append("Zona riscaldata: ")
                .AppendLine(ZR.Descrizione)

                ' AndAlso binds tighter than OrElse, so a residential zone is always computed. Any
                ' other zone needs both ACS present in the zone and a building with an ACS system.
                If ZR.boolACSassente = False AndAlso prog.EdificioNonDotatoDiImpianto_ACS_2013 = False OrElse ZR.E_Residenziale Then
                    If ZR.E_Residenziale Then
                        .AppendLine("Zona Residenziale")
                    Else
                        .AppendLine("Zona non Residenziale")
                    End If
                    ' INVOLUCRO_QhW returns the zone's report text.
                    .AppendLine(INVOLUCRO_QhW(ZR))

                    ' Qhw_2013 is read after INVOLUCRO_QhW has run for this zone.
                    outINV_W.Qh_w_sc += ZR.outINV.Qhw_2013
                Else
                    .AppendLine("- ACS assente in questa zona riscaldata -")
                End If
                .AppendLine(String.Empty)
            Next

            .AppendLine(String.Empty)
            .Append("Qh w, come somma delle zone: ")
            ' The total is printed with thousands grouping and three decimals.
            .AppendLine(Format(outINV_W.Qh_w_sc, "#,##0.000"))

            ' The text goes to swrScriviTXT under the name Qhw.
            swrScriviTXT("Qhw", .ToString)
            .Clear()
        End With

    End Sub


#End Region

End Class
