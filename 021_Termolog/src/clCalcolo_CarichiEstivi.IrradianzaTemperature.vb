' Computes hourly sun position and irradiance for the summer-load calculation over day indices
' 0–30 of the selected month and hours hStart..hEnd, plus helpers that read station weather data
' by string key. Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa fills the class-level
' outPRO_C_Irr arrays with sun angles and splits the horizontal Radiazione from outPRO_C_Ext into
' diffuse and beam parts. Irradianza_Diretta_Diffusa_Sulla_Superficie_Singola_Dispersione then
' reads those arrays to compute irradiance on every dispersione of the zones in
' ZoneRiscaldate_conRAFF, so it must run after the first sub. Both can trace every value through
' the shared swrScrivi writer when AbilitaTXT is set. Temperature helpers look up
' HashtableDatiMeteo with keys built by function_KEY_HashtableDatiMeteo.
#Region "Imports"
Imports LibraryEvidenzia
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

#End Region

Partial Public Class clCalcolo_CarichiEstivi
#Region "Variabili"

#Region "Variabili - Dichiarate"

    'Parametri NON memorizzati sul progetto
    '---------------------------------------------------

    '-----------------------------------------------------------------------------------------------------------------------------------------
    ' Hashtable contenente tutti i dati meteo della stazione meteo
    ' key = mese; giorno; ora
    '-----------------------------------------------------------------------------------------------------------------------------------------

#End Region

#End Region

#Region "Funzioni e Procedure"

#Region "Funzioni e Procedure - ACTION"

    ''' <summary>
    ''' Fills outPRO_C_Irr per day index and hour. Day-level values depend only on the day of year.
    ''' Hour-level values chain from solar time to Omega, Senalfa, Alfa and the azimuth terms, then
    ''' to the diffuse split and the f1, f2 and b factors. The surface sub reads these cells later.
    ''' </summary>
    Private Sub Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa(ByVal Latitudine_40 As Boolean)
        ' A failing statement is skipped and execution goes on with the next one, so an affected
        ' array cell keeps whatever value it held before instead of stopping the run.
        On Error Resume Next
        Dim Latitudine As Double
        Dim NomeFile As String

        ' The trace file is overwritten on each run, and its name carries the latitude variant.
        ' swrScrivi is a class-level writer that each sub reassigns and closes, so the two subs
        ' must not run interleaved.
        If AbilitaTXT Then
            NomeFile = CreaNomeTxt("Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa" & IIf(Latitudine_40, "_Latitudine40", "_LatitudineComune"))
            swrScrivi = New IO.StreamWriter(NomeFile & ".txt", False)
        End If

        ' Every later latitude term in this sub uses this value, either a fixed 40 degrees or the
        ' comune's latitude. Longitude in Tsa always comes from the comune.
        If Latitudine_40 Then
            Latitudine = 40
        Else
            Latitudine = progettoCorrente.istanzaComune.Latitudine_sessagesimale
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("Latitudine utilizzata " & Latitudine)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' nGiorno is zero-based, so index 0 is day 1 of the month.
        For nGiorno As Integer = 0 To 30
            ' OmegaTerra = 2π(N−1)/365 is 0 on day of year 1. Delta takes the sine of
            ' 360·(284+N)/365 degrees and scales it to ±23.45. G_zero and E_t are series in
            ' OmegaTerra, and E_t is in hours. Example N = 202: OmegaTerra = 2π·201/365 ≈ 3.460,
            ' and 360·486/365 ≈ 479.34°, whose sine is 0.8717, so Delta ≈ 20.44.
            If AbilitaTXT Then swrScrivi.WriteLine("GIORNO " & nGiorno + 1)

            '---------------------------------------------------
            'AGGIUNGI vettoriale giorni
            '---------------------------------------------------
            Dim DataRif As DateTime = New DateTime(2010, progettoCorrente.CarichiEstivi_mese + 1, nGiorno + 1)
            ' The date is built from day, month and year in a fixed non-leap year, whatever
            ' the current culture's date order. CarichiEstivi_mese is zero-based, hence
            ' the +1. Example: day index 20 with month index 6 gives day of year
            ' 31+28+31+30+31+30+21 = 202.
            Dim NumGiorno As Integer = DataRif.DayOfYear

            'NUOVO
            outPRO_C_Irr.OmegaTerra(nGiorno) = (2 * Math.PI * (NumGiorno - 1)) / 365

            'NUOVA
            outPRO_C_Irr.Delta(nGiorno) = 23.45 * Math.Sin((((360 * (284 + NumGiorno)) / 365) * Math.PI) / 180)

            'NUOVA
            outPRO_C_Irr.G_zero(nGiorno) = 1367 * (1.00011 + 0.034221 * Math.Cos(outPRO_C_Irr.OmegaTerra(nGiorno)) + 0.00128 * Math.Sin(outPRO_C_Irr.OmegaTerra(nGiorno)) + 0.000719 * Math.Cos(2 * outPRO_C_Irr.OmegaTerra(nGiorno)) + 0.000077 * Math.Sin(2 * outPRO_C_Irr.OmegaTerra(nGiorno)))

            'NUOVO
            '*******************************************************************************************************************************************
            'Equazione del tempo
            '* Per l'orologio finto le 12 cadono circa alle 12 e 15 (scostamento NON trascurabile)
            '* Dovuto al fatto che l'orbita non è cicrolare e la traiettoria della terra è curva 
            'formula vera semplificata per avere le ore trasformando il minuti in ore
            outPRO_C_Irr.E_t(nGiorno) = 3.819718634205488 * (0.000075 + 0.001868 * Math.Cos(outPRO_C_Irr.OmegaTerra(nGiorno)) - 0.032077 * Math.Sin(outPRO_C_Irr.OmegaTerra(nGiorno)) - 0.014615 * Math.Cos(2 * outPRO_C_Irr.OmegaTerra(nGiorno)) - 0.04089 * Math.Sin(2 * outPRO_C_Irr.OmegaTerra(nGiorno))) 'in ore
            '*******************************************************************************************************************************************

            If AbilitaTXT Then swrScrivi.WriteLine("OmegaTerra " & outPRO_C_Irr.OmegaTerra(nGiorno))
            If AbilitaTXT Then swrScrivi.WriteLine("Delta " & outPRO_C_Irr.Delta(nGiorno))
            If AbilitaTXT Then swrScrivi.WriteLine("G_zero " & outPRO_C_Irr.G_zero(nGiorno))
            If AbilitaTXT Then swrScrivi.WriteLine("E_t " & outPRO_C_Irr.E_t(nGiorno))
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' Each hour uses clock hour nOra + 1, so the index range hStart..hEnd must match the
            ' one used by the surface sub and the temperature helpers.
            For nOra As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                ' Tsa adds E_t and (longitude − 15)/15 hours to nOra + 1. Example: nOra 11, E_t
                ' −0.1, longitude 12 gives 12 − 0.1 − 0.2 = 11.7.
                If AbilitaTXT Then swrScrivi.WriteLine("GIORNO " & nGiorno + 1 & " - ORA: " & nOra + 1)

                'NUOVO
                outPRO_C_Irr.Tsa(nGiorno, nOra) = CDbl(nOra + 1) + outPRO_C_Irr.E_t(nGiorno) + (progettoCorrente.istanzaComune.Longitudine_sessagesimale - 15) / 15 ' Per il fuso orario Italia = 1
                ' Omega is 15 degrees per hour away from solar noon, so 11.7 gives −4.5, negative
                ' in the morning. Senalfa combines latitude, Delta and Omega in radians, and Alfa
                ' is its Asin in degrees. TetaZeta is 90 − Alfa expressed in radians, so Alfa 60
                ' gives π/6 ≈ 0.5236.
                outPRO_C_Irr.Omega(nGiorno, nOra) = 15 * (outPRO_C_Irr.Tsa(nGiorno, nOra) - 12)

                'NUOVO
                outPRO_C_Irr.Senalfa(nGiorno, nOra) = Math.Cos((Latitudine * Math.PI) / 180) * Math.Cos((outPRO_C_Irr.Delta(nGiorno) * Math.PI) / 180) * Math.Cos((outPRO_C_Irr.Omega(nGiorno, nOra) * Math.PI) / 180) + Math.Sin((Latitudine * Math.PI) / 180) * Math.Sin((outPRO_C_Irr.Delta(nGiorno) * Math.PI) / 180)
                'NUOVO
                outPRO_C_Irr.Alfa(nGiorno, nOra) = Math.Asin(outPRO_C_Irr.Senalfa(nGiorno, nOra)) * 180 / Math.PI

                'NUOVO
                outPRO_C_Irr.TetaZeta(nGiorno, nOra) = 2 * Math.PI * ((90 - outPRO_C_Irr.Alfa(nGiorno, nOra)) / 360)

                'NUOVO
                If outPRO_C_Irr.Alfa(nGiorno, nOra) > 0 Then
                    'NUOVO
                    outPRO_C_Irr.M(nGiorno, nOra) = 1 / (outPRO_C_Irr.Senalfa(nGiorno, nOra) + 0.50572 * ((6.07995 + outPRO_C_Irr.Alfa(nGiorno, nOra)) ^ -1.6364))
                Else
                    ' M is 0 when Alfa ≤ 0, meaning the sun is at or below the horizon. That zero
                    ' carries into Luminosita for those hours.
                    outPRO_C_Irr.M(nGiorno, nOra) = 0
                End If

                'NUOVO
                outPRO_C_Irr.AlfaMax(nGiorno, nOra) = 90 - Math.Abs(Latitudine - outPRO_C_Irr.Delta(nGiorno))

                'NUOVO
                outPRO_C_Irr.SenGammas(nGiorno, nOra) = Math.Cos((outPRO_C_Irr.Delta(nGiorno) * Math.PI) / 180) * Math.Sin((outPRO_C_Irr.Omega(nGiorno, nOra) * Math.PI) / 180) / Math.Cos((outPRO_C_Irr.Alfa(nGiorno, nOra) * Math.PI) / 180)
                'NUOVO
                outPRO_C_Irr.GammaPrimos(nGiorno, nOra) = Math.Asin(outPRO_C_Irr.SenGammas(nGiorno, nOra)) * 180 / Math.PI

                'NUOVO
                outPRO_C_Irr.CosOmegaer(nGiorno, nOra) = Math.Tan((outPRO_C_Irr.Delta(nGiorno) * Math.PI) / 180) / Math.Tan((Latitudine * Math.PI) / 180)
                'NUOVO
                outPRO_C_Irr.Omegaer(nGiorno, nOra) = Math.Acos(outPRO_C_Irr.CosOmegaer(nGiorno, nOra)) * 180 / Math.PI

                'NUOVO
                If Math.Abs(outPRO_C_Irr.Omega(nGiorno, nOra)) <= outPRO_C_Irr.Omegaer(nGiorno, nOra) Then 'Calcolo C1
                    ' Omegaer is the Acos of tan(Delta)/tan(Latitudine) in degrees. At 40° with
                    ' Delta 20.44, tan(20.44°) is 0.3728 and tan(40°) is 0.8391, so the ratio
                    ' 0.4443 gives Omegaer ≈ 63.6°. Hours with |Omega| up to 63.6 then get C1 = 1.
                    outPRO_C_Irr.C1(nGiorno, nOra) = 1
                Else
                    ' A larger |Omega| sets C1 to −1, which flips the GammaPrimos term in Gammas.
                    outPRO_C_Irr.C1(nGiorno, nOra) = -1
                End If
                '--------
                'NUOVO
                If Latitudine - outPRO_C_Irr.Delta(nGiorno) >= 0 Then 'Calcolo C2
                    ' C2 is +1 whenever the latitude is at least Delta, so 40 − 20.44 gives +1.
                    ' Only latitudes below the declination give −1.
                    outPRO_C_Irr.C2(nGiorno, nOra) = 1
                Else
                    outPRO_C_Irr.C2(nGiorno, nOra) = -1
                End If
                '--------
                'NUOVO
                If outPRO_C_Irr.Omega(nGiorno, nOra) >= 0 Then
                    ' C3 follows the sign of Omega: +1 at solar noon and after, −1 in the morning.
                    outPRO_C_Irr.C3(nGiorno, nOra) = 1

                Else
                    outPRO_C_Irr.C3(nGiorno, nOra) = -1
                End If

                'NUOVO
                outPRO_C_Irr.Gammas(nGiorno, nOra) = outPRO_C_Irr.C1(nGiorno, nOra) * outPRO_C_Irr.C2(nGiorno, nOra) * outPRO_C_Irr.GammaPrimos(nGiorno, nOra) + outPRO_C_Irr.C3(nGiorno, nOra) * ((1 - outPRO_C_Irr.C1(nGiorno, nOra) * outPRO_C_Irr.C2(nGiorno, nOra)) / 2) * 180
                'NUOVO
                outPRO_C_Irr.DeltaOmbre(nGiorno, nOra) = outPRO_C_Irr.Gammas(nGiorno, nOra) + 180

                'NUOVO
                outPRO_C_Irr.Iho(nGiorno, nOra) = outPRO_C_Irr.G_zero(nGiorno) * outPRO_C_Irr.Senalfa(nGiorno, nOra)

                ' Gammas equals GammaPrimos when C1·C2 = 1. When C1·C2 = −1 it becomes
                ' −GammaPrimos + C3·180, so GammaPrimos 70 with C3 = 1 gives 110. DeltaOmbre is
                ' Gammas + 180. Iho = G_zero·Senalfa turns negative when the sun is below the
                ' horizon.
                If AbilitaTXT Then swrScrivi.WriteLine("Tsa " & outPRO_C_Irr.Tsa(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Omega " & outPRO_C_Irr.Omega(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Senalfa " & outPRO_C_Irr.Senalfa(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("TetaZeta " & outPRO_C_Irr.TetaZeta(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("M " & outPRO_C_Irr.M(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("AlfaMax " & outPRO_C_Irr.AlfaMax(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("SenGammas " & outPRO_C_Irr.SenGammas(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("GammaPrimos " & outPRO_C_Irr.GammaPrimos(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("CosOmegaer " & outPRO_C_Irr.CosOmegaer(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Omegaer " & outPRO_C_Irr.Omegaer(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("C1 " & outPRO_C_Irr.C1(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("C2 " & outPRO_C_Irr.C2(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("C3 " & outPRO_C_Irr.C3(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Gammas " & outPRO_C_Irr.Gammas(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("DeltaOmbre " & outPRO_C_Irr.DeltaOmbre(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Iho " & outPRO_C_Irr.Iho(nGiorno, nOra))
                ' Radiazione is the horizontal value read from outPRO_C_Ext and must already be
                ' filled. Below, Kt = Radiazione/Iho, and the diffuse fraction is
                ' 1/(1+exp(−5+8.6·Kt)): Kt 0.5 gives 0.668 and Kt 0.8 gives 0.132. Ihd is that
                ' fraction of Radiazione and Ihb is the remainder, so the two sum back to
                ' Radiazione.
                If AbilitaTXT Then swrScrivi.WriteLine("Radiazione " & outPRO_C_Ext.Radiazione(nGiorno, nOra))

                '-----------------------
                'NUOVO (nell'excell era una vecchia curva)
                outPRO_C_Irr.Kt(nGiorno, nOra) = outPRO_C_Ext.Radiazione(nGiorno, nOra) / outPRO_C_Irr.Iho(nGiorno, nOra)
                'NUOVO
                outPRO_C_Irr.Ihd_su_Ih(nGiorno, nOra) = 1 / (1 + Math.Exp(-5 + 8.6 * outPRO_C_Irr.Kt(nGiorno, nOra)))
                '------------------------
                'NUOVO
                outPRO_C_Irr.Ihd(nGiorno, nOra) = outPRO_C_Irr.Ihd_su_Ih(nGiorno, nOra) * outPRO_C_Ext.Radiazione(nGiorno, nOra)
                '------------------------
                'NUOVO
                outPRO_C_Irr.Ihb(nGiorno, nOra) = outPRO_C_Ext.Radiazione(nGiorno, nOra) - outPRO_C_Irr.Ihd(nGiorno, nOra)
                '--------------------------
                'NUOVO
                outPRO_C_Irr.Luminosita(nGiorno, nOra) = outPRO_C_Irr.M(nGiorno, nOra) * outPRO_C_Irr.Ihd(nGiorno, nOra) / outPRO_C_Irr.G_zero(nGiorno)
                '---------------------------
                'NUOVO
                If outPRO_C_Irr.Ihd(nGiorno, nOra) > 0 Then
                    ' Epsilon is computed only when Ihd > 0, because it divides by Ihd. Example:
                    ' Ihd 200, Ihb 400, Senalfa 0.8 and TetaZeta 0.5236 give (200 + 500)/200 =
                    ' 3.5, and 1.041·0.1435 ≈ 0.1494, so Epsilon = 3.6494/1.1494 ≈ 3.175.
                    outPRO_C_Irr.Epsilon(nGiorno, nOra) = ((outPRO_C_Irr.Ihd(nGiorno, nOra) + outPRO_C_Irr.Ihb(nGiorno, nOra) / outPRO_C_Irr.Senalfa(nGiorno, nOra)) / outPRO_C_Irr.Ihd(nGiorno, nOra) + 1.041 * (outPRO_C_Irr.TetaZeta(nGiorno, nOra) ^ 3)) / (1 + 1.041 * (outPRO_C_Irr.TetaZeta(nGiorno, nOra) ^ 3))
                Else
                    ' With no diffuse part, Epsilon is 0, and the coefficient functions below are
                    ' evaluated at 0.
                    outPRO_C_Irr.Epsilon(nGiorno, nOra) = 0
                End If
                '---------------------------
                'NUOVO
                outPRO_C_Irr.f1(nGiorno, nOra) = Math.Max(0, function_f11(outPRO_C_Irr.Epsilon(nGiorno, nOra)) + function_f12(outPRO_C_Irr.Epsilon(nGiorno, nOra)) * outPRO_C_Irr.Luminosita(nGiorno, nOra) + function_f13(outPRO_C_Irr.Epsilon(nGiorno, nOra)) * outPRO_C_Irr.TetaZeta(nGiorno, nOra))
                '----------------------------
                outPRO_C_Irr.f2(nGiorno, nOra) = Math.Max(0, function_f21(outPRO_C_Irr.Epsilon(nGiorno, nOra)) + function_f22(outPRO_C_Irr.Epsilon(nGiorno, nOra)) * outPRO_C_Irr.Luminosita(nGiorno, nOra) + function_f23(outPRO_C_Irr.Epsilon(nGiorno, nOra)) * outPRO_C_Irr.TetaZeta(nGiorno, nOra))
                '------
                'NUOVO
                outPRO_C_Irr.b(nGiorno, nOra) = Math.Max(Math.Cos(1.4835298641951802), Math.Cos(outPRO_C_Irr.TetaZeta(nGiorno, nOra)))

                ' f1 and f2 combine the coefficient functions of Epsilon with Luminosita and
                ' TetaZeta, and Math.Max clamps them at 0. b is cos(TetaZeta) but never below the
                ' cosine of the fixed angle. That floor keeps the a/b ratio in the surface sub
                ' bounded at low sun.
                If AbilitaTXT Then swrScrivi.WriteLine("Kt " & outPRO_C_Irr.Kt(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Ihd_su_Ih " & outPRO_C_Irr.Ihd_su_Ih(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Ihd " & outPRO_C_Irr.Ihd(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Ihb " & outPRO_C_Irr.Ihb(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Luminosita " & outPRO_C_Irr.Luminosita(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("Epsilon " & outPRO_C_Irr.Epsilon(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("f1 " & outPRO_C_Irr.f1(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("f2 " & outPRO_C_Irr.f2(nGiorno, nOra))
                If AbilitaTXT Then swrScrivi.WriteLine("b " & outPRO_C_Irr.b(nGiorno, nOra))

                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next
        Next

        ' The writer is closed only when the trace was opened at the start.
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

    ''' <summary>
    ''' Scans hours hStart..hEnd of the current month for day nGiorno and reports the extremes
    ''' through the ByRef Max and Min.
    ''' </summary>
    Private Function function_Temperatura_MinMax_Giorno_Stazione(ByVal nGiorno As Integer, ByRef Max As Double, ByRef Min As Double) As Double
        On Error Resume Next
        Dim i As Integer
        Dim STRUCT_DATO As STRUCT_DATO_METEREOLOGICO
        Dim Temperatura As Double

        With progettoCorrente
            For i = .CarichiEstivi_hStart To .CarichiEstivi_hEnd
                'estrazione dati meteo; se il dato manca la struttura resta vuota
                STRUCT_DATO = DirectCast(HashtableDatiMeteo.Item(function_KEY_HashtableDatiMeteo(.CarichiEstivi_mese, nGiorno, i)), STRUCT_DATO_METEREOLOGICO)
                ' A missing key leaves Temperatura at 0, and that zero takes part in the min/max
                ' like a real reading.
                Temperatura = STRUCT_DATO.Temperatura
                ' Max and Min are seeded from the current temperature only at hour index 0. When
                ' hStart is above 0, the comparisons start from whatever values the caller passed
                ' in.
                If i = 0 Then
                    Max = Temperatura
                    Min = Temperatura
                Else
                    If Temperatura > Max Then Max = Temperatura
                    If Temperatura < Min Then Min = Temperatura
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Builds a key of the form day*beta*gamma with two decimals, e.g. "14*90.00*-45.00". ToString
    ''' follows the current culture, so the decimal separator can be a comma, and writers and
    ''' readers of the key must run under the same culture.
    ''' </summary>
    Private Function KEY_IrrMax_Giornaliera_per_beta_gamma(ByVal nGiorno As Integer, ByVal beta As Double, ByVal gamma As Double) As String
        On Error Resume Next
        KEY_IrrMax_Giornaliera_per_beta_gamma = nGiorno.ToString("0") & "*" & beta.ToString("0.00") & "*" & gamma.ToString("0.00")
    End Function

    ''' <summary>
    ''' Same as the daily key without the day. Angles that round to the same two decimals, such as
    ''' 30.004 and 30.001, share the key "30.00".
    ''' </summary>
    Private Function KEY_IrrMax_Assoluta_per_beta_gamma(ByVal beta As Double, ByVal gamma As Double) As String
        On Error Resume Next
        KEY_IrrMax_Assoluta_per_beta_gamma = beta.ToString("0.00") & "*" & gamma.ToString("0.00")
    End Function

    ''' <summary>
    ''' The key is month*day*hour without padding, e.g. "6*14*9". The separators keep pairs like
    ''' "1*11*1" and "11*1*1" distinct.
    ''' </summary>
    Private Function function_KEY_HashtableDatiMeteo(ByVal nMese As Integer, ByVal nGiorno As Integer, ByVal nOra As Integer) As String
        On Error Resume Next
        function_KEY_HashtableDatiMeteo = nMese.ToString("0") & "*" & nGiorno.ToString("0") & "*" & nOra.ToString("0")
    End Function

    ''' <summary>
    ''' Returns the station temperature at that day and hour, shifted by the altitude difference
    ''' between the comune and its station times the gradient for the comune's geographic zone.
    ''' </summary>
    Private Function function_Temperatura_Comune_Corretta_Rispetto_Stazione(ByVal nGiorno As Integer, ByVal nOra As Integer) As Double
        On Error Resume Next

        'se il dato manca la struttura resta vuota
        Dim STRUCT_DATO As STRUCT_DATO_METEREOLOGICO = DirectCast(HashtableDatiMeteo.Item(function_KEY_HashtableDatiMeteo(progettoCorrente.CarichiEstivi_mese, nGiorno, nOra)), STRUCT_DATO_METEREOLOGICO)
        ' Example: station at 20 m reading 25, comune at 520 m and gradient 0.006 give 25 −
        ' 500·0.006 = 22. A comune below its station gets a higher value.
        Dim Temperatura_Giorno_Stazione As Double = STRUCT_DATO.Temperatura

        '------------------------------------------------------------------
        ' Temperatura Corretta con Grad Temperatura
        '------------------------------------------------------------------
        function_Temperatura_Comune_Corretta_Rispetto_Stazione = Temperatura_Giorno_Stazione - (progettoCorrente.istanzaComune.Altezza - progettoCorrente.istanzaComune.Stazione.Altezza) * Comune.Calcola_GradienteTemperatura(progettoCorrente.istanzaComune.ZonaGeografica)
    End Function

    ''' <summary>
    ''' Latitudine_40 only changes the trace file name and the latitude line. The geometry comes
    ''' from outPRO_C_Irr as the first sub last filled it, so calling the first sub with the same
    ''' flag beforehand is what makes the variants match.
    ''' </summary>
    Private Sub Irradianza_Diretta_Diffusa_Sulla_Superficie_Singola_Dispersione(ByVal Latitudine_40 As Boolean)
        On Error Resume Next
        Dim NomeFile As String

        If AbilitaTXT Then
            NomeFile = CreaNomeTxt("Irradianza_Diretta_Diffusa_Sulla_Superficie_Singola_Dispersione" & IIf(Latitudine_40, "_Latitudine40", "_LatitudineComune"))
            swrScrivi = New IO.StreamWriter(NomeFile & ".txt", False)
        End If
        If Latitudine_40 Then
            If AbilitaTXT Then swrScrivi.WriteLine("Latitudine utilizzata 40")
        Else
            If AbilitaTXT Then swrScrivi.WriteLine("Latitudine utilizzata " & progettoCorrente.istanzaComune.Latitudine_sessagesimale)
        End If
        If AbilitaTXT Then swrScrivi.WriteLine("")

        Dim nGiorno As Integer

        ' Results go into each Dispersione's own outPRO_C_Irr. The class-level arrays are only
        ' read here, so every surface sees the same sun data.
        For Each ZonaRiscaldata_conRAFF As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            With ZonaRiscaldata_conRAFF
                For Each Locale As clLocale_11300 In .collLocali
                    With Locale
                        For Each Dispersione As clDispersione_11300 In .collDispersioni

                            If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata " & ZonaRiscaldata_conRAFF.Descrizione & " - Locale: " & Locale.Descrizione)
                            If AbilitaTXT Then swrScrivi.WriteLine("Dispersione " & Dispersione.Elemento_Disperdente & " - Area: " & Format(Dispersione.AreaNetta, "#,##0.00"))
                            If AbilitaTXT Then swrScrivi.WriteLine("Verso " & Dispersione.Verso & " - Direzione: " & Dispersione.Direzione)
                            If AbilitaTXT Then swrScrivi.WriteLine("Gamma " & Dispersione.gamma & " - Beta: " & Dispersione.beta)

                            If AbilitaTXT Then swrScrivi.WriteLine("")

                            ' The day and hour ranges match the first sub, so every class-level
                            ' cell read below was written there.
                            For nGiorno = 0 To 30
                                For nOra As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                                    ' The surface sees the sun only when its azimuth gamma is
                                    ' within 90 degrees of Gammas. Example: a vertical wall (β =
                                    ' 90°) with Alfa 30 and zero azimuth difference gives
                                    ' 0·Senalfa + 0.866·1·1 = 0.866.
                                    If Math.Abs(outPRO_C_Irr.Gammas(nGiorno, nOra) - Dispersione.gamma) < 90 Then
                                        Dispersione.outPRO_C_Irr.CosTeta(nGiorno, nOra) = (outPRO_C_Irr.Senalfa(nGiorno, nOra) * Math.Cos(Dispersione.beta_radianti) + Math.Cos((outPRO_C_Irr.Alfa(nGiorno, nOra) * Math.PI) / 180) * Math.Cos(((outPRO_C_Irr.Gammas(nGiorno, nOra) - Dispersione.gamma) * Math.PI) / 180) * Math.Sin(Dispersione.beta_radianti)) 'Pag 6 appendice A1 dispensa1
                                    Else
                                        ' A sun azimuth 90 or more degrees from the surface
                                        ' azimuth means no direct incidence.
                                        Dispersione.outPRO_C_Irr.CosTeta(nGiorno, nOra) = 0
                                    End If
                                    ' Rb scales horizontal beam to the surface and is capped at 1.
                                    ' Senalfa 0.5 with CosTeta 0.866 would give 1.73 but is cut to
                                    ' 1.
                                    Dispersione.outPRO_C_Irr.Rb(nGiorno, nOra) = (Dispersione.outPRO_C_Irr.CosTeta(nGiorno, nOra) / outPRO_C_Irr.Senalfa(nGiorno, nOra)) 'Pag. 6 appendice A1 - Generalizzazione da superficie orizzontale a superficie inclinata 
                                    If Dispersione.outPRO_C_Irr.Rb(nGiorno, nOra) > 1 Then Dispersione.outPRO_C_Irr.Rb(nGiorno, nOra) = 1
                                    ' a is CosTeta clamped at 0 and feeds the f1·a/b term of the
                                    ' sky diffuse part.
                                    Dispersione.outPRO_C_Irr.a(nGiorno, nOra) = Math.Max(0, Dispersione.outPRO_C_Irr.CosTeta(nGiorno, nOra))
                                    ' Beam on the surface is the horizontal beam Ihb scaled by Rb,
                                    ' so it is 0 whenever CosTeta is 0.
                                    Dispersione.outPRO_C_Irr.Iib(nGiorno, nOra) = Dispersione.outPRO_C_Irr.Rb(nGiorno, nOra) * outPRO_C_Irr.Ihb(nGiorno, nOra) 'Pag. 6 appendice A1 - Radiazione solare
                                    ' The sky part weights Ihd by (1 − f1)·(1 + cosβ)/2, plus
                                    ' f1·a/b, plus f2·sinβ. For a vertical wall this reduces to (1
                                    ' − f1)/2 + f1·a/b + f2, and for a horizontal surface to (1 −
                                    ' f1) + f1·a/b.
                                    Dispersione.outPRO_C_Irr.Iid_sky(nGiorno, nOra) = outPRO_C_Irr.Ihd(nGiorno, nOra) * ((1 - outPRO_C_Irr.f1(nGiorno, nOra)) * ((1 + Math.Cos(Dispersione.beta_radianti)) / 2) + outPRO_C_Irr.f1(nGiorno, nOra) * Dispersione.outPRO_C_Irr.a(nGiorno, nOra) / outPRO_C_Irr.b(nGiorno, nOra) + outPRO_C_Irr.f2(nGiorno, nOra) * Math.Sin(Dispersione.beta_radianti)) 'Pag. 6 appendice A1 - Radiazione Solare
                                    ' Ground reflection is computed from the global horizontal
                                    ' Radiazione, times albedo and (1 − cosβ)/2. It is 0 for
                                    ' β = 0 and half of albedo·Radiazione for a vertical wall.
                                    Dispersione.outPRO_C_Irr.Iid_g(nGiorno, nOra) = outPRO_C_Ext.Radiazione(nGiorno, nOra) * clProgetto.function_Albedo(progettoCorrente.CarichiEstivi_Albedo) * ((1 - Math.Cos(Dispersione.beta_radianti)) / 2) 'Pag. 6 appendice A1 - Radiazione Solare
                                    ' Total diffuse on the surface is sky plus ground part. Ii
                                    ' then adds the beam part, giving the value the surface
                                    ' receives per hour.
                                    Dispersione.outPRO_C_Irr.Iid(nGiorno, nOra) = Dispersione.outPRO_C_Irr.Iid_sky(nGiorno, nOra) + Dispersione.outPRO_C_Irr.Iid_g(nGiorno, nOra) 'Pag. 6 appendice A1 - Radiazione Solare
                                    Dispersione.outPRO_C_Irr.Ii(nGiorno, nOra) = Dispersione.outPRO_C_Irr.Iid(nGiorno, nOra) + Dispersione.outPRO_C_Irr.Iib(nGiorno, nOra) 'Pag. 6 appendice A1 - Radiazione Solare

                                    ' Trace lines follow the same order as the computation for
                                    ' easy cross-checking.
                                    If AbilitaTXT Then swrScrivi.WriteLine("GIORNO " & nGiorno + 1 & " - ORA: " & nOra + 1)
                                    If AbilitaTXT Then swrScrivi.WriteLine("CosTeta " & Dispersione.outPRO_C_Irr.CosTeta(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Rb " & Dispersione.outPRO_C_Irr.Rb(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("a " & Dispersione.outPRO_C_Irr.a(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Iib " & Dispersione.outPRO_C_Irr.Iib(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Iid_sky " & Dispersione.outPRO_C_Irr.Iid_sky(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Iid_g " & Dispersione.outPRO_C_Irr.Iid_g(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Iid " & Dispersione.outPRO_C_Irr.Iid(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Ii " & Dispersione.outPRO_C_Irr.Ii(nGiorno, nOra))
                                    If AbilitaTXT Then swrScrivi.WriteLine("")

                                Next
                            Next
                        Next
                    End With
                Next
            End With
        Next

        ' The writer is closed only if this sub opened it at its start.
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

#End Region

#End Region

End Class
