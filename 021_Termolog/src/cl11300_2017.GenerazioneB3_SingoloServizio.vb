' Computes, for one month and one service (H, W or C), the generation losses and auxiliary
' energies of a fossil-fuel or biomass generator, and writes each intermediate value to a text
' trace when AbilitaTXT is set. The method reads the B3 parameters from gen_XML and takes the
' matching per-service output block from gen_CALCOLO. It then iterates a single-stage load factor
' FC until it settles. If the generator modulates and that FC comes out above 1, a second loop
' iterates an average firing power between the minimum and maximum power. The results are stored
' in the month-indexed arrays of the output block, after which sibling helpers in the class derive
' auxiliary and electric totals from them.
Imports System.IO
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Computi
Partial Public Class cl11300_2017
    Inherits cl11300


#Region "GENERAZIONE 11300-2:2019"
    ''' <summary>
    ''' Does nothing when Qgn_out for the month is not positive, so no array of gen_risultati is
    ''' touched for that month. The service header is printed only when the matching Serve_Solo flag
    ''' of the plant is False.
    ''' </summary>
    Private Sub Epix5_Generazione_B3_CombustibileFossile_o_Biomassa_SingoloServizio(ByVal CT As cl_CentraleTermica, ByRef gen_CALCOLO As clGeneratore_Calcolo_2013, ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal gen_DB As Archivi.clGeneratore_DB, ByVal nMese As Integer, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByRef swrScrivi As StreamWriter)
        ' Any runtime error, for example a CType cast of gen_XML to the wrong generator class or a
        ' member access on a Nothing output block, makes execution continue at the next statement,
        ' so later steps use whatever values the locals already hold.
        On Error Resume Next

        ' Stays Nothing if singoloServizio matches none of the three cases below.
        Dim gen_risultati As Archivi.clGeneratore_Calcolo_2013_OUTPUT_PerServizio = Nothing

        Select Case singoloServizio
            Case E_SINGOLO_SERVIZIO.H
                gen_risultati = gen_CALCOLO.outH
                If CT.Serve_SoloH = False Then If AbilitaTXT Then swrScrivi.WriteLine("== H ==")
            Case E_SINGOLO_SERVIZIO.W
                gen_risultati = gen_CALCOLO.outW
                If CT.Serve_SoloW = False Then If AbilitaTXT Then swrScrivi.WriteLine("== W ==")
            Case E_SINGOLO_SERVIZIO.C
                gen_risultati = gen_CALCOLO.outC
                If CT.Serve_SoloC = False Then If AbilitaTXT Then swrScrivi.WriteLine("== C ==")
        End Select

        Dim idControlloPotenza As Boolean
        Dim idControlloPerditaCamino As Boolean

        Dim UDM_Calcolo As Double

        Dim epsilon1 As Double
        Dim epsilon2_gn As Double


        Dim Waf As Double
        Dim Kaf As Double
        Dim Kbr As Double
        Dim PprimochOFF As Double
        Dim PprimochONMin As Double
        Dim PprimochONMax As Double
        Dim PprimoGnEnv As Double
        Dim Wbr As Double
        Dim WbrMax As Double
        Dim FiBrMin As Double
        Dim PprimochON As Double


        Dim teta_gnwATest As Double
        Dim kgnenv As Double
        Dim teta_agn As Double
        Dim teta_atest As Double
        Dim tgn As Double
        Dim usaValoriDefaultPLF As Integer


        Dim Ficn As Double
        Dim FicnMin As Double
        Dim FicnMax As Double
        Dim Firef As Double
        Dim tON As Double
        Dim tOFF As Double
        Dim PchON As Double
        Dim PchONMax As Double
        Dim PchONMin As Double
        Dim Pgn_Env As Double
        Dim Pch_OFF As Double
        Dim Qafrh As Double
        Dim Qbrrh As Double

        Dim FicnAvg As Double
        Dim FicnAvgOLD As Double
        Dim PchONAvg As Double
        Dim FiBrAvg As Double


        Dim FC As Double
        Dim FCold As Double
        Dim loop_FC As Boolean
        Dim nStadiFunzionamento As Integer
        Dim nStadiFunzionamentoMulti As Integer


        'GENERATORE
        'FATTORI
        If (gen_risultati.Qgn_out(nMese) > 0) Then
            'Per combustibili fossili la parte di calcolo è dipendente anche dal tipo di generatore
            If TypeOf gen_XML Is Archivi.clGeneratore_Gas_CombustibileFossile Then


                ' idControlloPotenza is True for types 0 and 2, and idControlloPerditaCamino for
                ' types 2 and 3. Type 2 sets both flags, and type 1 or any other value sets
                ' neither.
                idControlloPotenza = CBool(CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).cmbTipoGeneratore = 0) Or CBool(CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).cmbTipoGeneratore = 2)
                idControlloPerditaCamino = CBool(CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).cmbTipoGeneratore = 2) Or CBool(CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).cmbTipoGeneratore = 3)

                ' B3_B13 picks the load exponent n: indexes 0, 1 and 2 give 0.05, 0.1 and 0.15.
                ' Any other index leaves 0, so FC^0 = 1 and PchON no longer depends on FC.
                Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_B13
                    Case 0
                        UDM_Calcolo = 0.05
                    Case 1
                        UDM_Calcolo = 0.1
                    Case 2
                        UDM_Calcolo = 0.15
                End Select

                ' B3_B16 sets m and p to the same value. Index 0, or an unlisted one, gives
                ' exponent 0, so the envelope and off-cycle losses ignore FC.
                Select Case CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_B16
                    Case 0
                        epsilon1 = 0
                        epsilon2_gn = 0
                    Case 1
                        epsilon1 = 0.15
                        epsilon2_gn = 0.15
                    Case 2
                        epsilon1 = 0.1
                        epsilon2_gn = 0.1
                    Case 3
                        epsilon1 = 0.05
                        epsilon2_gn = 0.05
                End Select
                ' The two branches read the same set of B3 fields, each through its own generator
                ' class.
                teta_gnwATest = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_TetaWTest
                PprimoGnEnv = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_PgnEnv
                PprimochOFF = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_PchOff
                PprimochONMin = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_PchOnMin
                Waf = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_Waf
                Kaf = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_Kaf
                Kbr = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_Kbr
                FiBrMin = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_WbrMin
                Wbr = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_Wbr
                Firef = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).Pref_B3
                PprimochON = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_PchOn
            Else
                ' Any gen_XML that is not the fossil-fuel class is treated as biomass here.
                idControlloPotenza = CBool(CType(gen_XML, Archivi.clGeneratore_Biomassa).cmbTipoGeneratore = 0) Or CBool(CType(gen_XML, Archivi.clGeneratore_Biomassa).cmbTipoGeneratore = 2)
                idControlloPerditaCamino = CBool(CType(gen_XML, Archivi.clGeneratore_Biomassa).cmbTipoGeneratore = 2) Or CBool(CType(gen_XML, Archivi.clGeneratore_Biomassa).cmbTipoGeneratore = 3)

                Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_B13
                    Case 0
                        UDM_Calcolo = 0.05
                    Case 1
                        UDM_Calcolo = 0.1
                    Case 2
                        UDM_Calcolo = 0.15
                End Select

                Select Case CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_B16
                    Case 0
                        epsilon1 = 0
                        epsilon2_gn = 0
                    Case 1
                        epsilon1 = 0.15
                        epsilon2_gn = 0.15
                    Case 2
                        epsilon1 = 0.1
                        epsilon2_gn = 0.1
                    Case 3
                        epsilon1 = 0.05
                        epsilon2_gn = 0.05
                End Select
                teta_gnwATest = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_TetaWTest
                PprimoGnEnv = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_PgnEnv
                PprimochOFF = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_PchOff
                PprimochONMin = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_PchOnMin
                Waf = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_Waf
                Kaf = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_Kaf
                Kbr = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_Kbr
                FiBrMin = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_WbrMin
                Wbr = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_Wbr
                Firef = CType(gen_XML, Archivi.clGeneratore_Biomassa).Pref_B3
                PprimochON = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_PchOn
            End If

            'GENERAZIONE Epix5.0
            gen_risultati.B3_m = epsilon1
            ' The exponents are stored in the output block so that later reporting can read the
            ' values used this month.
            gen_risultati.B3_n = UDM_Calcolo
            gen_risultati.B3_p = epsilon2_gn

            If AbilitaTXT Then swrScrivi.WriteLine("- Dati di input recuperati da form o calcolati: - ")
            If AbilitaTXT Then swrScrivi.WriteLine("n: " & UDM_Calcolo)
            If AbilitaTXT Then swrScrivi.WriteLine("m: " & epsilon1)
            If AbilitaTXT Then swrScrivi.WriteLine("p: " & epsilon2_gn)
            If AbilitaTXT Then swrScrivi.WriteLine("teta_gnwtest: " & teta_gnwATest)
            If AbilitaTXT Then swrScrivi.WriteLine("PprimoGnEnv: " & PprimoGnEnv)
            If AbilitaTXT Then swrScrivi.WriteLine("PprimoChOFF: " & PprimochOFF)

            If AbilitaTXT Then swrScrivi.WriteLine("Waf (se necessario riproporzionato): " & Waf)
            If AbilitaTXT Then swrScrivi.WriteLine("Kaf: " & Kaf)
            If AbilitaTXT Then swrScrivi.WriteLine("Kbr: " & Kbr)
            If AbilitaTXT Then swrScrivi.WriteLine("PprimochONMin: " & PprimochONMin)
            If AbilitaTXT Then swrScrivi.WriteLine("FiBrMin (se necessario riproporzionato): " & FiBrMin)

            If AbilitaTXT Then swrScrivi.WriteLine("")
            ' Ficn starts at maximum power and FicnMin at minimum power. For modulating generators
            ' both are moved further down before the iterations.
            Ficn = gen_risultati.PnMax
            FicnMin = gen_risultati.PnMin
            ' nMese is zero-based, so month 0 is printed with MonthName(1).
            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(nMese + 1))
            If AbilitaTXT Then swrScrivi.WriteLine("")

            If AbilitaTXT Then swrScrivi.WriteLine("- Dati di input recuperati ogni mese da form: - ")

            If AbilitaTXT Then swrScrivi.WriteLine("Wbr (se necessario riproporzionato): " & Wbr)
            If AbilitaTXT Then swrScrivi.WriteLine("Firef (se necessario riproporzionato): " & Firef)
            If AbilitaTXT Then swrScrivi.WriteLine("PprimochON: " & PprimochON)
            If AbilitaTXT Then swrScrivi.WriteLine("FicnMin (se necessario riproporzionato): " & FicnMin)
            If AbilitaTXT Then swrScrivi.WriteLine("Ficn (se necessario riproporzionato): " & Ficn)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            If TypeOf (gen_XML) Is Archivi.clGeneratore_Gas_CombustibileFossile Then
                usaValoriDefaultPLF = CType(gen_XML, Archivi.clGeneratore_Gas_CombustibileFossile).B3_B15
            Else
                usaValoriDefaultPLF = CType(gen_XML, Archivi.clGeneratore_Biomassa).B3_B15
            End If

            ' B3_B15 chooses kgnenv and the two reference temperatures. Case 3 takes teta_agn from
            ' the project's monthly mean temperature for nMese. An unlisted value leaves all three
            ' at 0.
            Select Case usaValoriDefaultPLF
                Case 0
                    kgnenv = 0.1
                    teta_agn = 20
                    teta_atest = 20

                Case 1
                    kgnenv = 0.2
                    teta_agn = 20
                    teta_atest = 20

                Case 2
                    kgnenv = 0.7
                    teta_agn = 15
                    teta_atest = 20

                Case 3
                    kgnenv = 1
                    teta_agn = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(nMese)
                    teta_atest = 20
            End Select

            gen_risultati.B3_Kgn_env = kgnenv

            If AbilitaTXT Then swrScrivi.WriteLine("kgnenv: " & kgnenv)
            If AbilitaTXT Then swrScrivi.WriteLine("teta_agn: " & teta_agn)
            If AbilitaTXT Then swrScrivi.WriteLine("teta_atest: " & teta_atest)

            'tgn
            tgn = gen_risultati.Durata(nMese) * 1000 / 3600

            ' tgn is Durata scaled by 1000/3600, so a Durata of 2592 gives 720 h. It is the
            ' month's total time and the base for tON, tOFF and every energy term below.
            If AbilitaTXT Then swrScrivi.WriteLine("tgn [h]: " & tgn)

            '' ********************** LOOP **********************
            nStadiFunzionamento = 0
            ' Each counter counts passes of its loop and is printed in the trace headings.
            nStadiFunzionamentoMulti = 0

            'PER I GENERATORI AD ARIA CALCOLO R ADDIEVLARIX
            Dim R As Double
            Dim Rmin As Double
            Dim Rmax As Double

            If idControlloPerditaCamino Then
                ' The False argument gives R at the normal operating point. When the generator
                ' modulates, this value is later kept as Rmax.
                R = Epix5_Generazione_B3_Calcola_R(nMese, gen_risultati, gen_XML, False, swrScrivi)

                ' True only when the generator is not fixed power. This is the same call as R,
                ' evaluated at minimum power.
                If idControlloPotenza = 0 Then
                    Rmin = Epix5_Generazione_B3_Calcola_R(nMese, gen_risultati, gen_XML, True, swrScrivi)
                End If
            End If

            'SE LA POTENZA E' FISSA
            If CBool(Math.Abs(Ficn - FicnMin) < 0.001) Or idControlloPotenza Then
                ' Power is treated as fixed when PnMax and PnMin differ by less than 0.001, for
                ' example 24 and 24.0005, or when the generator type already set the flag.
                ' Modulating generators therefore always have FicnMax - FicnMin >= 0.001, which
                ' keeps the interpolation divisions below finite.
                idControlloPotenza = True
            Else
                ' For a modulating generator, every quantity is switched to its minimum-power
                ' value so that the single-stage loop runs at minimum power. The maximum values
                ' are kept for the multistage interpolation.
                idControlloPotenza = False

                If AbilitaTXT Then swrScrivi.WriteLine("")

                'Setto WbrMax = Wbr
                WbrMax = Wbr
                ' From here on Wbr holds the minimum burner auxiliary power read from B3_WbrMin.
                Wbr = FiBrMin
                If AbilitaTXT Then swrScrivi.WriteLine("Setto WbrMax = Wbr: " & WbrMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Setto Wbr = FiBrMin: " & Wbr)

                'Setto PprimochONMax = PprimochON
                PprimochONMax = PprimochON
                PprimochON = PprimochONMin
                If AbilitaTXT Then swrScrivi.WriteLine("Setto PprimochONMax = PprimochON: " & PprimochONMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Setto PprimochON = PprimochONMin: " & PprimochON)

                'Setto FicnMax = Ficn
                FicnMax = Ficn
                Ficn = FicnMin
                If AbilitaTXT Then swrScrivi.WriteLine("Setto FicnMax = Ficn: " & FicnMax)
                If AbilitaTXT Then swrScrivi.WriteLine("Setto Ficn = FicnMin: " & Ficn)

                'Setto Firef = FicnMin
                Firef = FicnMin
                ' The reference power becomes the minimum power, so c1 and c2 below are expressed
                ' relative to it.
                If AbilitaTXT Then swrScrivi.WriteLine("Setto Firef = FicnMin: " & Firef)

                If idControlloPerditaCamino = True Then
                    'Setto Rmax = R
                    Rmax = R
                    ' R switches to its minimum-power value so that the single-stage loop matches
                    ' the other minimum-power inputs.
                    R = Rmin
                    If AbilitaTXT Then swrScrivi.WriteLine("Setto Rmax = R: " & Rmax)
                    If AbilitaTXT Then swrScrivi.WriteLine("Setto R = Rmin: " & R)
                End If
            End If


            '----CALCOLO MONOSTADIO----

            nStadiFunzionamento = 1

            ' Starting FC and FCold at 1 makes the first pass use the whole month as on-time.
            FC = 1

            FCold = 1

            ' tON + tOFF always equals tgn; the loop only moves time from on to off.
            tON = tgn
            tOFF = 0

            loop_FC = False

            If AbilitaTXT Then swrScrivi.WriteLine("")
            If AbilitaTXT Then swrScrivi.WriteLine("- CALCOLO MONOSTADIO -")
            If AbilitaTXT Then swrScrivi.WriteLine("Setto FC a 1")
            If AbilitaTXT Then swrScrivi.WriteLine("Setto tON = tgn")
            If AbilitaTXT Then swrScrivi.WriteLine("Setto tOFF = 0")
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' Each pass recomputes the losses with the current FC and tON, then derives a new FC.
            ' When FC moves by 0.01 or less, a final pass recomputes the losses with the settled
            ' FC, keeping the last tON, and leaves through the Else branch. After about 100 passes
            ' the loop also exits without settling.
            Do
                If AbilitaTXT Then swrScrivi.WriteLine("** Iterazione monostadio n. " & nStadiFunzionamento & " **")

                'pch ON
                PchON = ((PprimochON + ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_gnwATest) * 0.045)) * FC ^ UDM_Calcolo)

                'prendo il rendimento di generazione al carico nominale corrispondente
                If idControlloPerditaCamino Then
                    ' The R correction is subtracted from the on-cycle loss percentage, and the
                    ' result is clamped at zero.
                    PchON -= R
                End If

                If PchON < 0 Then PchON = 0

                'pgn env
                Pgn_Env = (PprimoGnEnv * kgnenv * ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_agn) / (teta_gnwATest - teta_atest))) * (FC ^ epsilon1)
                ' The envelope loss scales with (teta_gn - teta_agn)/(teta_gnwATest - teta_atest)
                ' and FC^m. For example, teta_gn 60, teta_agn 20 and test temperatures 70/20 give
                ' 40/50 = 0.8, so PprimoGnEnv 1, kgnenv 0.2 and FC 1 give 0.16.
                If Pgn_Env < 0 Then Pgn_Env = 0

                'pch off
                Pch_OFF = (PprimochOFF * ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_agn) / (teta_gnwATest - teta_atest))) * (FC ^ epsilon2_gn)
                ' The off-cycle loss uses the same temperature ratio without kgnenv, with exponent
                ' p. Negative results, as when teta_gn is below teta_agn, are clamped to zero.
                If Pch_OFF < 0 Then Pch_OFF = 0

                If AbilitaTXT Then swrScrivi.WriteLine("PchON: " & PchON)
                If AbilitaTXT Then swrScrivi.WriteLine("PGnEnv: " & Pgn_Env)
                If AbilitaTXT Then swrScrivi.WriteLine("PChOFF: " & Pch_OFF)

                'qafrh, qbrh
                Qafrh = ((Waf * Kaf * (tON * 3600)) / 1000000)
                ' These are auxiliary energy terms over the on-time: power times factor times
                ' seconds, divided by 1e6. Waf 100, Kaf 0.5 and tON 720 give 100*0.5*2592000/1e6 =
                ' 129.6. When the generator modulates, Wbr is the minimum value.
                Qbrrh = ((Wbr * Kbr * (tON * 3600)) / 1000000)

                If AbilitaTXT Then swrScrivi.WriteLine("Qafrh = (Waf * Kaf * (tON * 3600)) / 1000000: " & Qafrh)
                If AbilitaTXT Then swrScrivi.WriteLine("Qbrrh = (Wbr * Kbr * (tON * 3600)) / 1000000: " & Qbrrh)

                'calcolo FC
                If loop_FC = False Then
                    Dim c1 As Double
                    Dim c2 As Double
                    Dim Qotcasp As Double

                    ' The fan term Qafrh is subtracted from the required output, clamped at zero,
                    ' before the load factor is derived.
                    Qotcasp = gen_risultati.Qgn_out(nMese) - Qafrh  'modifica al 110224 12bis
                    If Qotcasp < 0 Then Qotcasp = 0

                    'pezza prov
                    '20 06 2016

                    c1 = ((100 * Qotcasp * 1000000) / ((tgn * 3600) * (Firef * 1000))) + Pch_OFF + Pgn_Env

                    c2 = (((100 * ((Ficn * 1000) + (Kbr * Wbr))) / (Firef * 1000)) - ((Ficn / Firef) * PchON)) + Pch_OFF

                    ' Example: with Qotcasp 36000, tgn 720 and Firef 20, the first term of c1 is
                    ' 3.6e12/5.184e10 = 69.44; adding Pch_OFF 1 and Pgn_Env 0.5 gives 70.94. With
                    ' Ficn 20, Kbr 0.8, Wbr 100 and PchON 8, c2 = 100.4 - 8 + 1 = 93.4, so FC =
                    ' 0.7595.
                    FC = c1 / c2

                    ' FC is capped at 1 only for fixed-power generators. A modulating generator
                    ' may exceed 1 here, and that is what starts the multistage calculation.
                    If idControlloPotenza Then
                        If FC > 1 Then FC = 1
                    End If

                    If AbilitaTXT Then swrScrivi.WriteLine("FC: " & FC)

                    '>1.01 <=0.99 0.01 errore prima era solo 0.01
                    If Math.Abs(FC - FCold) <= 0.01 Then
                        loop_FC = True
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                        If AbilitaTXT Then swrScrivi.WriteLine("Sto per uscire dal loop MONO [Fc è " & FC & "], calcolo l'ultima volta i valori:")
                    Else
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                        If AbilitaTXT Then swrScrivi.WriteLine("Per l'iterazione successiva MONO setto: ")

                        FCold = FC

                        ' FC 0.76 with tgn 720 gives tON 547.2 h and tOFF 172.8 h for the next
                        ' pass.
                        tON = tgn * FC
                        If AbilitaTXT Then swrScrivi.WriteLine("tON (tgn * FC): " & tON)

                        tOFF = tgn - tON
                        If AbilitaTXT Then swrScrivi.WriteLine("tOFF (tgn - tON): " & tOFF)

                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                    nStadiFunzionamento = nStadiFunzionamento + 1
                    ' Caps the loop; on this exit the losses come from the last pass rather than
                    ' from the final FC.
                    If (nStadiFunzionamento > 100) Then Exit Do
                Else
                    ' Reached only on the pass after convergence, once the losses have been
                    ' recomputed with the settled FC.
                    Exit Do
                End If
            Loop

            If AbilitaTXT Then swrScrivi.WriteLine("")
            ' Reset on every call so that a previous month's multistage result does not carry
            ' over.
            gen_risultati.B3_HoCalcolatoMultiStadio = False
            '----CALCOLO MULTISTADIO----

            'Prima controllo se dovevo calcolare o meno il multi
            If idControlloPotenza = 0 And FC > 1 Then
                gen_risultati.B3_HoCalcolatoMultiStadio = True
                nStadiFunzionamentoMulti = 1
                ' With FC fixed at 1, every FC power factor below equals 1, so the on, envelope
                ' and off losses are computed once, outside the loop.
                FC = 1

                FicnAvg = FicnMin
                ' Starting FicnAvgOLD at 0 makes the first comparison fail unless FicnAvg is
                ' already below 0.01, so at least two passes normally run.
                FicnAvgOLD = 0

                If AbilitaTXT Then swrScrivi.WriteLine("- CALCOLO MULTISTADIO -")
                If AbilitaTXT Then swrScrivi.WriteLine("Setto FC a 1")
                If AbilitaTXT Then swrScrivi.WriteLine("Setto FicnAvg = FicnMin: " & FicnAvg)
                If AbilitaTXT Then swrScrivi.WriteLine("")


                PchON = ((PprimochON + ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_gnwATest) * 0.045)) * FC ^ UDM_Calcolo)
                PchONMax = ((PprimochONMax + ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_gnwATest) * 0.045)) * FC ^ UDM_Calcolo)
                ' The same on-cycle formula is evaluated at the current, maximum and minimum
                ' reference values.
                PchONMin = ((PprimochONMin + ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_gnwATest) * 0.045)) * FC ^ UDM_Calcolo)

                'prendo il rendimento di generazione al carico nominale corrispondente
                If idControlloPerditaCamino Then
                    PchON -= R
                    PchONMax -= Rmax
                    PchONMin -= Rmin
                End If

                If PchON < 0 Then PchON = 0
                If PchONMax < 0 Then PchONMax = 0
                If PchONMin < 0 Then PchONMin = 0

                If AbilitaTXT Then swrScrivi.WriteLine("PchON: " & PchON)
                If AbilitaTXT Then swrScrivi.WriteLine("PchONMax: " & PchONMax)
                If AbilitaTXT Then swrScrivi.WriteLine("PchONMin: " & PchONMin)


                Pgn_Env = (PprimoGnEnv * kgnenv * ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_agn) / (teta_gnwATest - teta_atest))) * (FC ^ epsilon1)

                If Pgn_Env < 0 Then Pgn_Env = 0

                Pch_OFF = (PprimochOFF * ((gen_risultati.Teta_gnUtilizzato(nMese) - teta_agn) / (teta_gnwATest - teta_atest))) * (FC ^ epsilon2_gn)

                If Pch_OFF < 0 Then Pch_OFF = 0
                If AbilitaTXT Then swrScrivi.WriteLine("PGnEnv: " & Pgn_Env)
                If AbilitaTXT Then swrScrivi.WriteLine("PChOFF: " & Pch_OFF)


                ' This uses the tON left by the single-stage loop. It is recomputed over the full
                ' tgn after the multistage loop.
                Qafrh = ((Waf * Kaf * (tON * 3600)) / 1000000)
                If AbilitaTXT Then swrScrivi.WriteLine("Qafrh = (Waf * Kaf * (tON * 3600)) / 1000000: " & Qafrh)
                If AbilitaTXT Then swrScrivi.WriteLine("")

                If AbilitaTXT Then swrScrivi.WriteLine("")

                ' This loop has no pass limit; it ends only when FicnAvg changes by less than 0.01
                ' between passes.
                Do

                    If AbilitaTXT Then swrScrivi.WriteLine("** Iterazione MULTI n. " & nStadiFunzionamentoMulti & " **")

                    If idControlloPerditaCamino Then
                        Dim RavgAvg As Double

                        RavgAvg = Epix5_Generazione_B3_Calcola_Ravg(nMese, gen_risultati, gen_XML, swrScrivi, FicnAvg, FicnMin, FicnMax)
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                        ' The on-cycle loss is interpolated linearly between minimum and maximum
                        ' power, after adding back Rmin and subtracting the R computed at FicnAvg.
                        ' This branch has no clamp at zero. With FicnMin 10, FicnMax 30 and
                        ' FicnAvg 15, the fraction is 0.25, so PchONMin 2 and PchONMax 6 give 3
                        ' before the R terms.
                        PchONAvg = PchONMin + Rmin + ((PchONMax - PchONMin) * ((FicnAvg - FicnMin) / (FicnMax - FicnMin))) - RavgAvg

                        'prendo il rendimento di generazione al carico nominale corrispondente
                    Else
                        'pch ON avg
                        PchONAvg = PchONMin + ((PchONMax - PchONMin) * ((FicnAvg - FicnMin) / (FicnMax - FicnMin)))
                        If PchONAvg < 0 Then PchONAvg = 0


                    End If
                    If AbilitaTXT Then swrScrivi.WriteLine("PchONAvg: " & PchONAvg)

                    'fibr avg
                    FiBrAvg = FiBrMin + (WbrMax - FiBrMin) * ((FicnAvg - FicnMin) / (FicnMax - FicnMin))
                    If AbilitaTXT Then swrScrivi.WriteLine("FiBrAvg: " & FiBrAvg)


                    Dim Qgnin_Mult, c2_Mult As Double
                    Dim Qotcasp As Double

                    Qotcasp = gen_risultati.Qgn_out(nMese) - Qafrh  'modifica al 110224 12bis
                    If Qotcasp < 0 Then Qotcasp = 0
                    'pezza prov
                    '20 06 2016

                    Qgnin_Mult = (Qotcasp * 1000000) / (tgn * 3600) + (Pgn_Env / 100) * (Firef * 1000) - (Kbr * FiBrAvg)

                    ' Qgnin_Mult is the average output power plus the envelope loss at Firef,
                    ' minus the burner auxiliary term. Dividing by c2_Mult and by 1000 gives
                    ' FicnAvg. Example: 72000 MJ over 720 h is 27777.8; adding 50 and subtracting
                    ' 96 gives 27731.8; dividing by 0.97 and 1000 gives 28.59.
                    c2_Mult = 1 - PchONAvg / 100


                    'assegno a ficn il valore avg
                    FicnAvg = Qgnin_Mult / c2_Mult / 1000


                    'verifica qaux br
                    If (FicnAvg > FicnMax) Then FicnAvg = FicnMax

                    ' FicnAvg has already been capped at FicnMax, so once it is clamped on two
                    ' passes in a row it settles at FicnMax.
                    If AbilitaTXT Then swrScrivi.WriteLine("FicnAvg: " & FicnAvg)

                    ' The threshold 0.01 applies to FicnAvg itself, not to a ratio.
                    If Math.Abs(FicnAvg - FicnAvgOLD) < 0.01 Then
                        Exit Do
                    Else
                        FicnAvgOLD = FicnAvg
                        nStadiFunzionamentoMulti = nStadiFunzionamentoMulti + 1
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If

                Loop

                If AbilitaTXT Then swrScrivi.WriteLine(" - Sono uscita dal loop del calcolo multistadio, ricalcolo Qafrh e Qbrrh - calcolo Qch_On - Qch_Off - Qgn_env")

                ' After the multistage loop the generator counts as on for the whole month: tOFF 0
                ' makes Qch_Off zero, and the auxiliaries run over all of tgn, using FiBrAvg for
                ' the burner.
                Qafrh = ((Waf * Kaf * (tgn * 3600)) / 1000000)
                Qbrrh = ((FiBrAvg * Kbr * (tgn * 3600)) / 1000000)
                tON = tgn
                tOFF = 0

                If AbilitaTXT Then swrScrivi.WriteLine("Qafrh = (Waf * Kaf * (tgn * 3600)) / 1000000: " & Qafrh)
                If AbilitaTXT Then swrScrivi.WriteLine("Qbrrh = (FiBrAvg * Kbr * (tgn * 3600)) / 1000000: " & Qbrrh)

                ' FC becomes the average power as a fraction of maximum power, for example
                ' 28.59/30 = 0.953.
                FC = FicnAvg / FicnMax
            Else
                ' The message is printed only for modulating generators; fixed-power ones skip it.
                If idControlloPotenza = 0 Then
                    If AbilitaTXT Then swrScrivi.WriteLine("Non calcolo MULTISTADIO perchè FC <=1")
                End If
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("-Risultati-")
            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_out [MJ]: " & gen_risultati.Qgn_out(nMese))


            ' Each loss is percentage/100 times power times hours. Multistage uses FicnAvg.
            ' Single-stage uses Ficn, which is the minimum power for a modulating generator.
            ' Example: PchON 8, Ficn 20 and tON 547.2 give 0.08*20*547.2 = 875.5.
            If gen_risultati.B3_HoCalcolatoMultiStadio = True Then
                gen_risultati.Qch_On(nMese) = ((PchONAvg / 100) * FicnAvg * tON)
                gen_risultati.Qch_Off(nMese) = ((Pch_OFF / 100) * FicnAvg * tOFF)
                gen_risultati.Qgn_env(nMese) = ((Pgn_Env / 100) * FicnAvg * (tON + tOFF))
            Else
                gen_risultati.Qch_On(nMese) = (PchON / 100) * Ficn * tON
                gen_risultati.Qch_Off(nMese) = (Pch_OFF / 100) * Ficn * tOFF
                gen_risultati.Qgn_env(nMese) = (Pgn_Env / 100) * Ficn * (tON + tOFF)
            End If


            If AbilitaTXT Then swrScrivi.WriteLine("Qch_On [MJ]: " & gen_risultati.Qch_On(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qch_Off [MJ]: " & gen_risultati.Qch_Off(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_env [MJ]: " & gen_risultati.Qgn_env(nMese))

            'Qaux_br_lrh = Qbrrh
            gen_risultati.Qaux_br_lrh(nMese) = Qbrrh
            'Qaux_br = Qaux_br_lrh / nbr
            gen_risultati.Qaux_br(nMese) = (Qbrrh / Kbr)

            ' Qaux_br divides by Kbr, and Qaux_af below divides by Kaf. A zero factor gives
            ' infinity or NaN in Double arithmetic rather than an error.
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_br_lrh [MJ]: " & gen_risultati.Qaux_br_lrh(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_br [MJ]: " & gen_risultati.Qaux_br(nMese))

            'Qaux_af_lrh = Qafrh
            gen_risultati.Qaux_af_lrh(nMese) = Qafrh
            'Qaux_af = Qaux_af_lrh / naf
            gen_risultati.Qaux_af(nMese) = (Qafrh / Kaf)

            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_af_lrh [MJ]: " & gen_risultati.Qaux_af_lrh(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_af [MJ]: " & gen_risultati.Qaux_af(nMese))

            ' The load factor stored here is the final FC: minimum-power FC for single-stage,
            ' FicnAvg/FicnMax for multistage.
            gen_risultati.Fc_gn(nMese) = FC

            ' The helper runs again further down once Qaux_gn is filled, and the trace logs both
            ' results.
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_risultati, gen_XML)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GS: " & gen_risultati.Qaux_GS(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GU: " & gen_risultati.Qaux_GU(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux: " & gen_risultati.Qaux(nMese))

            If gen_risultati.B3_HoCalcolatoMultiStadio Then
                ' In multistage, FicnMax*FC equals FicnAvg; 30*1000*2592000*0.953/1e6 gives about
                ' 74106. In single-stage, Ficn*FC is the effective average firing power.
                gen_risultati.Qgn_in(nMese) = (FicnMax * 1000) * (tgn * 3600) * FC / 1000000
            Else
                gen_risultati.Qgn_in(nMese) = Ficn * 1000 * (tgn * 3600) * FC / 1000000
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("Qgn_in [MJ]: " & gen_risultati.Qgn_in(nMese))
            'questo viene calcolato in fase di verifica in base alle rese obiettivo
            gen_risultati.Ql_gn(nMese) = gen_risultati.Qgn_in(nMese) - gen_risultati.Qgn_out(nMese) + gen_risultati.Qaux_br_lrh(nMese) + gen_risultati.Qaux_af_lrh(nMese)

            ' Ql_gn is input minus useful output, plus the burner and fan auxiliary parts.
            If AbilitaTXT Then swrScrivi.WriteLine("Ql_gn [MJ]: " & gen_risultati.Ql_gn(nMese))
            ' Qgn_out is positive on this path, so a zero Qgn_in yields positive infinity rather
            ' than an error.
            gen_risultati.Etag_gn(nMese) = gen_risultati.Qgn_out(nMese) / gen_risultati.Qgn_in(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Etag gn: " & gen_risultati.Etag_gn(nMese))
            gen_risultati.Qaux_gn(nMese) = (gen_risultati.Qaux_br(nMese) + gen_risultati.Qaux_af(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn [MJ]: " & gen_risultati.Qaux_gn(nMese))
            Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese, gen_risultati, gen_XML)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GS: " & gen_risultati.Qaux_GS(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux GU: " & gen_risultati.Qaux_GU(nMese))
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux: " & gen_risultati.Qaux(nMese))

            ' Both helpers return text that goes only to the trace. The Qel value logged
            ' afterwards is read back from gen_risultati.
            Dim htmlTabellaQgn_in_PompaElettrica_o_GeneratoreElettrico As String = Epix5_genCALCOLO_Qgn_in_PompaElettrica_o_GeneratoreElettrico(nMese, gen_risultati, gen_XML)
            Dim htmlTabellaQel As String = Epix5_genCALCOLO_Qel(nMese, gen_risultati, gen_XML)

            If AbilitaTXT Then swrScrivi.WriteLine(htmlTabellaQgn_in_PompaElettrica_o_GeneratoreElettrico)
            If AbilitaTXT Then swrScrivi.WriteLine(htmlTabellaQel)

            If AbilitaTXT Then swrScrivi.WriteLine("Qel: " & gen_risultati.Qel(nMese))

            ' Qaux_gn_rl adds the burner and fan auxiliary parts, Qbrrh and Qafrh, as stored
            ' above.
            gen_risultati.Qaux_gn_rl(nMese) = gen_risultati.Qaux_br_lrh(nMese) + gen_risultati.Qaux_af_lrh(nMese)
            If AbilitaTXT Then swrScrivi.WriteLine("Qaux_gn_rl: " & gen_risultati.Qaux_gn_rl(nMese))

            If AbilitaTXT Then swrScrivi.WriteLine("")

        End If

    End Sub
#End Region
End Class
