' Runs an hourly heat-balance simulation of one thermal zone: each step builds a linear system
' with one node for the zone air and one node per layer of every enclosing structure, then solves
' it with a Meta.Numerics LU decomposition. Up to three right-hand sides share that one
' factorization: no power, maximum heating and maximum cooling. Because the system is linear, the
' power that meets the setpoint is interpolated from them, and when it lies within the limits the
' hour is solved again with that power from the serra label. Node temperatures written back into
' VecB become the previous-step values of the next hour, so steps must run in order from myStart.
' Shading schedules, darkening, overhang, obstacle and fin shadows and window angle factors
' reshape the solar inputs each hour before assembly, and results go to output_t, Calcola_output,
' the Sonde probe collections and the CalcolaImpianto and StepCalcolo events.
Imports TERMOLOG.Archivi.Meteo
Imports TERMOLOG.WordProcessor
Imports System.Xml.Serialization
Imports Meta.Numerics.Matrices
Imports TERMOLOG.Archivi.ISO52016
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace EN_ISO_DIS_52016
    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable


#Region "Core"

        ''' <summary>
        ''' Expects structures, climate, input_t, output_t, general and pDizTau to be filled before
        ''' the call. Step numbers itime run from 1 while the per-hour arrays are indexed from 0,
        ''' hence the itime - 1 used throughout.
        ''' </summary>
        Public Sub FillMatrix_AN()

            ' Creo il file gemello con i risultati orari
            Dim secondoFileOrario As Boolean = False
            ' The mere presence of orario2.txt in the INI folder switches on the hourly trace
            ' written further down to orario.txt.
            Dim FilePathAddFileOrario As String = IO.Path.Combine(Programma.Folder_INI, "orario2.txt")
            If IO.File.Exists(FilePathAddFileOrario) Then
                secondoFileOrario = True
            End If
            Dim FilePathFileOrario As String = IO.Path.Combine(Programma.Folder_INI, "orario.txt")
            ' orario.txt is deleted at every run because the trace is appended row by row, so old
            ' rows would otherwise remain in front of the new ones.
            If IO.File.Exists(FilePathFileOrario) Then
                IO.File.Delete(FilePathFileOrario)
            End If
            ' Degree-to-radian factor and a right angle in radians; together they form the ±90
            ' degree window of the obstacle test in the layer loop.
            Dim formulaAngleCardinalToMath As Double = Math.PI / 180

            Dim formulaAngleMathToCardinal As Double = Math.PI / 2

            ' Calcolo per le strutture ombreggianti
            Dim verificaOmbreggiamento As Boolean = False
            ' Any obstacle among the level-0 structures turns on the obstruction query for every
            ' structure with beam irradiance, not only for those that carry their own obstacle.
            For i2 = 0 To ClGlobal.Edificio.Livelli(0).Strutture.Count - 1
                If ClGlobal.Edificio.Livelli(0).Strutture(i2).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then
                    verificaOmbreggiamento = True
                End If
            Next i2

            ' The building angle is shifted by 90 degrees and converted to radians before it is
            ' handed to GetHLOstruzione.
            Dim orientamentoEdificio As Double = (ClGlobal.Edificio.AngoloOrientamento - 90) * Math.PI / 180

            ' contaPassi counts down from 100; when it reaches zero the stopwatch result updates
            ' the remaining-time estimate and the counter is reloaded.
            Const LimiterTempoCalcolo As Integer = 100 ' ogni N time step stimo il tempo di calcolo
            Dim contaPassi As Integer = LimiterTempoCalcolo
            Dim debugging As Boolean = False

            ' Most arrays below are 1-based with slot 0 unused, so structure i of the 1-based
            ' loops is structures(i - 1).
            ElnMax = Me.structures.Count

            Dim id As Double
            Dim month As Integer
            Dim week As Integer
            Dim tetaint_rm As Double
            Dim Deltat As Single

            Dim tetasetp_H As Double
            Dim tetasetp_C As Double
            Dim FiHC_nd As Double
            Dim FiHC_nd_raffr As Double

            'parametri Kr e Y
            Dim Hc As Double
            Dim Hr As Double
            Dim Kr As Double
            Dim Htg As Double
            Dim HrTemp As Double
            Dim HtgNR As Double
            Dim delta_theta_sk As Single

            Dim Phi_H As Single
            Dim Phi_C As Single
            Dim Phi_H_max As Single
            Dim Phi_C_max As Single
            Dim Cm_int As Single
            Dim f_int_c As Single
            Dim f_sol_c As Single
            Dim f_H_c As Single
            Dim f_C_c As Single
            Dim H_tb As Double

            Dim iIndx As Integer
            Dim jIndx As Integer
            Dim kIndx As Integer

            Dim azeroB As Integer

            Dim myStart As Integer
            Dim myEnd As Integer

            Dim anyTetaint As Double
            Dim uu As Integer
            Dim myCvCorr As Single

            Dim canUseDebug As Boolean = False

            Dim mm As Integer
            Dim nf As Integer
            Dim np As Integer
            Dim AvTetaint As Double
            Dim TempNodo As Double
            Dim TempNodoE As Double

            Dim ElnSum As Integer
            Dim nCalcNodes As Integer

            Dim ctrlSkyHeight_tmp As Double
            Dim OaevaiJi As Double
            Dim OaevaiYi As Double

            Dim Row As Integer
            Dim i As Integer
            Dim j As Integer
            Dim kk As Integer
            Dim Cnt1 As Integer
            Dim Cnt2 As Integer

            Dim AreaTot As Double
            Dim hri_medio As Single
            Dim hci_tot As Double
            Dim R_gr As Double
            Dim subtipiStrutture() As E_SUBTYPE
            Dim ListaProbes As List(Of Integer)
            Dim VecBedits() As Double
            Dim Phi_sol_zi_layer_tot As Double

            Dim Iradtot_locale As Double
            Dim Idirett_local As Double
            Dim theta_free_temp As Double
            Dim overhang_Eai As Double
            Dim lvetta_temp As Double
            Dim overhang_o As Double
            Dim overhang_o_effettiva As Double
            Dim fh_sched_horizya As Double
            Dim fin_larghezza_ctrl As Double
            Dim fin_larghezza_Rctrl As Double
            Dim fin_larghezzaTot_fins As Double
            Dim fin_larghezza_effettiva As Double
            Dim fh_fin As Double
            Dim alfa_orig As Double
            Dim Fw_dyn_zi As Double
            Dim fw_orario_strutt As Double

            Dim Aeli As Double
            Dim Kpli As Double
            Dim Hpli As Double
            Dim Hpli_m1 As Double

            Dim tetaniz As Double
            Dim esco_get_for As Boolean

            Dim myLUDec As SquareLUDecomposition
            Dim resVettD As ColumnVector
            Dim resVettE As ColumnVector
            Dim resVettF As ColumnVector

            Dim aStopWatch As System.Diagnostics.Stopwatch
            Dim pro As clEN_ISO_DIS_52016_Probe

            ' With hourly sky computation off, the sky temperature drop stays constant for the
            ' whole run and depends on the absolute latitude: 9 from 66 degrees up, 11 above 15
            ' and below 66, 13 at 15 or below; e.g. latitude 45 gives 11.
            If Not ClGlobal.prog.delta_teta_sky_abiilitato Then
                delta_theta_sk = general.delta_theta_sk
                If Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66 Then
                    delta_theta_sk = 9
                ElseIf Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15 Then
                    delta_theta_sk = 11
                Else
                    delta_theta_sk = 13
                End If
            End If

            ' Heat capacity lumped on the air node, proportional to the usable area; divided by
            ' the time step it weights the previous air temperature.
            Cm_int = general.k_int * general.A_use
            f_int_c = general.f_int_c
            f_sol_c = general.f_sol_c
            f_H_c = general.f_H_c
            f_C_c = general.f_C_c
            Phi_H_max = general.Phi_H
            ' The cooling limit is stored negative so heating and cooling are both signed heat
            ' flows into the zone and share the same interpolation formulas.
            Phi_C_max = -general.Phi_C
            H_tb = general.H_tb

            ReDim subtipiStrutture(ElnMax)
            ListaProbes = New List(Of Integer)
            Eln = 0
            For i = 1 To ElnMax
                ' Probe indices are kept 0-based; the same values key Sonde and drive the probe
                ' loop at the end of each step.
                If structures(i - 1).Sonda Then
                    ListaProbes.Add(i - 1)
                End If
                subtipiStrutture(i) = structures(i - 1).Subtype

                ' Area-weighted sums: hri is averaged over the total area after the loop, while
                ' hci stays a total because the air-node equation is written in watts.
                AreaTot += structures(i - 1).Aeli
                hri_medio += structures(i - 1).Aeli * structures(i - 1).hri_eli
                hci_tot += structures(i - 1).Aeli * structures(i - 1).hci_eli

                ' Node count per structure: opaque and adiabatic elements get one node per entry
                ' of their layer list, windows two and ground floors five. The assembly loop walks
                ' asol_pli_list_eli for every structure, so node offsets line up only if those
                ' lists hold that many entries.
                If subtipiStrutture(i) = E_SUBTYPE.OP Then
                    structures(i - 1).Pln = structures(i - 1).asol_pli_list_eli.Count
                End If
                If subtipiStrutture(i) = E_SUBTYPE.W Then
                    structures(i - 1).Pln = 2
                End If
                If subtipiStrutture(i) = E_SUBTYPE.GR Then
                    structures(i - 1).Pln = 5
                End If
                If subtipiStrutture(i) = E_SUBTYPE.AD Then
                    structures(i - 1).Pln = structures(i - 1).asol_pli_list_eli.Count
                End If
            Next i

            ' One probe collection per flagged structure, cleared first so results of a previous
            ' run are not mixed in.
            Sonde.Clear()
            For Each sonda As Integer In ListaProbes
                Sonde.Add(sonda, New clEN_ISO_DIS_52016_Probes())
            Next

            ' Needs a nonzero total area; the same AreaTot later divides the radiative gains and
            ' the mean radiant temperature.
            hri_medio = hri_medio / AreaTot
            Eln = ElnMax

            Dim aNR As Double
            Dim aNR1 As Double
            Dim aNR2 As Double
            Dim aNR3 As Double
            Dim BNR As Double
            Dim BNR1 As Double
            Dim BNR2 As Double

            ' rgNR is indexed by month 1 to 12 and holds the temperature applied on the ground
            ' side of the floor for that month.
            Dim rgNR(12) As Double
            Dim rgNR2 As Double
            Dim CprimoNR As Double
            Dim HprimaNR As Double
            Dim HsecondoNR As Double
            Dim CsecondoNR As Double
            Dim iNR As Double
            Dim HpiuepNR As Double
            Dim YpeNR As Double

            ' Characteristic floor dimension, area over half the perimeter; e.g. 100 m² with a 40
            ' m perimeter gives 5 m.
            rgNR2 = general.A_f_tot / (0.5 * general.P)
            CprimoNR = general.A_f_tot * general.f_f
            ' Equivalent thickness of the floor: wall thickness plus the floor and external
            ' surface resistances turned into a ground thickness through lambda_g.
            Hr = general.D_w_e + general.lambda_g * (0.0 + general.R_f + general.R_s_e)
            Hc = 2.0 * general.lambda_g / (Math.PI * rgNR2 + Hr) * Math.Log((Math.PI * rgNR2 / Hr + 1.0))
            Kr = general.lambda_g / (0.457 * rgNR2 + Hr)
            ' When the equivalent thickness is below the characteristic dimension the logarithmic
            ' coefficient Hc is used, otherwise Kr; e.g. rgNR2 = 5 and Hr = 0.5 take the Hc
            ' branch.
            If Hr < rgNR2 Then
                Htg = Hc
            Else
                Htg = Kr
            End If
            HrTemp = Hr 'Hr temporaneo
            HtgNR = Htg
            ' Steady-state coefficient of the whole floor, area term plus perimeter term psi_wf,
            ' scaled by f_f.
            HprimaNR = general.f_f * (general.A_f_tot * HtgNR + general.P * general.psi_wf)
            ' Periodic coefficients applied to the internal and the external annual temperature
            ' swings; both use delta together with the equivalent thickness.
            HsecondoNR = general.f_f * (general.A_f_tot * general.lambda_g / HrTemp * Math.Sqrt(2 / (Math.Pow((1 + general.delta / HrTemp), 2) + 1)))
            CsecondoNR = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log((general.delta / HrTemp + 1)))

            YpeNR = 0.5 * general.Rhoc
            iNR = general.lambda_g
            BNR = 0.5 / iNR
            BNR1 = general.R_f
            BNR2 = general.R_s_i
            ' aNR removes R_s_i, R_f and half of 1/lambda_g from 1/HtgNR; it becomes R_gr, the
            ' resistance that links the outermost floor node to the monthly boundary temperature
            ' in the ground-floor rows.
            aNR = 1 / HtgNR - BNR2 - BNR1 - BNR

            For month = 1 To 12
                id = month
                ' Annual cosines of internal and external temperature, shifted by tau months; at
                ' id = tau the cosine is 1, so with tau = 1 the internal curve is lowest in month
                ' 1.
                aNR1 = general.theta_int_an - general.theta_int_amp * Math.Cos((2.0 * Math.PI * (id - general.tau) / 12.0))
                aNR2 = general.theta_e_an - general.theta_e_amp * Math.Cos(2.0 * Math.PI * (id - general.tau) / 12.0)
                aNR3 = HprimaNR * (general.theta_int_an - general.theta_e_an)
                TempNodo = -HsecondoNR * general.theta_int_amp * Math.Cos((2 * Math.PI * (id - general.tau + general.alpha)) / 12)
                TempNodoE = CsecondoNR * general.theta_e_amp * Math.Cos((2 * Math.PI * (id - general.tau - general.beta)) / 12)
                HpiuepNR = aNR3 + TempNodo + TempNodoE
                ' Monthly boundary temperature: the internal monthly value minus the floor heat
                ' flow divided by f_f·A·HtgNR, later applied to the ground node through 1/R_gr.
                rgNR(month) = aNR1 - HpiuepNR / (general.f_f * general.A_f_tot * HtgNR)
                ' aNR does not depend on the month, so R_gr is simply taken once.
                If month = 6 Then
                    R_gr = aNR
                End If
            Next

            ReDim Pln(ElnMax)
            For i = 1 To ElnMax
                Pln(i) = structures.Item(i - 1).Pln
            Next


            ' At most three modes: column 1 free-floating, then maximum heating and/or maximum
            ' cooling; the count is set again at every hour.
            nrHCmodes = 3

            ' np picks the VecB column whose temperatures seed the next step; before the first
            ' step every column holds the 20 degree start value.
            np = 1

            If debugging Then
                For Cnt1 = 1 To UBound(MatA, 1)
                    For Cnt2 = 1 To UBound(MatA, 2)
                        MsgBox("MatA(" & Format(Cnt1, "0") & "," & Format(Cnt2, "0") & ")=" & MatA(Cnt1, Cnt2), MsgBoxStyle.Information, "Debug")
                    Next
                Next Cnt1
            End If
            ReDim PlnSum(ElnMax)

            ' PlnSum(i) is the offset such that layer k of structure i sits at node 1 + PlnSum(i)
            ' + k, node 1 being the air. Example with Pln = {3, 2}: PlnSum = {0, 3}, structure 1
            ' uses nodes 2 to 4, structure 2 nodes 5 and 6, and ElnSum ends at 6.
            ElnSum = 1
            For i = 1 To Eln

                PlnSum(i) = ElnSum - 1 ' un pannello zero quindi siamo traslati 
                ElnSum += Pln(i)
            Next
            nCalcNodes = ElnSum
            ' Arrays are dimensioned ElnSum so nodes 1 to ElnSum are addressable; every node in
            ' every column starts at 20 degrees, the initial condition of the first step.
            ReDim VecBedits(ElnSum)
            ReDim VecB(ElnSum, 3)
            ReDim MatA(ElnSum, ElnSum)
            For Row = 1 To ElnSum
                VecBedits(Row) = 20.0
                For azeroB = 1 To 3
                    VecB(Row, azeroB) = 20.0
                Next
            Next
            ' Both bounds zero mean the whole climate series, steps 1 to HoursCount().
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                myStart = 1
                myEnd = HoursCount()
            Else
                ' A sub-range starts periodoCalibrazione steps early as a warm-up, but not before
                ' the climate's first hour (a January start has no earlier hours).
                myStart = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
                ' ToTimeStep is 0-based, so one is added to make it an inclusive 1-based step.
                myEnd = general.ToTimeStep + 1
            End If

            ' Number of steps actually simulated, warm-up included.
            LunghezzaCalcolo = myEnd - myStart + 1

            ' The power and the three temperatures of every step in the range are zeroed before
            ' the run.
            For itime = myStart To myEnd
                output_t(itime - 1).FiHC_nd = 0
                output_t(itime - 1).tetaint_op = 0
                output_t(itime - 1).tetaint_a = 0
                output_t(itime - 1).tetaint_rm = 0
            Next itime

            ' Per-mode arrays indexed 1 to 3: resTeta holds the imposed heating or cooling power,
            ' the others the resulting mean radiant, air and operative temperatures.
            Dim resTeta(nrHCmodes) As Double
            Dim resTInt(nrHCmodes) As Double
            Dim resT_rm(nrHCmodes) As Double
            Dim resTInt_a(nrHCmodes) As Double

            ' Each distinct tilt|azimuth key, rounded to whole degrees, is collected once so
            ' irradiance is computed per orientation rather than per structure; windows flagged
            ' Schermata or Oscurata are listed for the hourly controls.
            Dim listaControlliSchermatura As New List(Of Integer)
            Dim listaControlliOscuramento As New List(Of Integer)
            Dim hashBetaGamma As New List(Of String)(Eln)
            For i = 0 To Eln - 1
                Dim hash As String = structures(i).Beta.ToString("N0")
                hash += "|"
                hash += structures(i).Gamma.ToString("N0")
                If Not hashBetaGamma.Contains(hash) Then
                    hashBetaGamma.Add(hash)
                End If

                If structures(i).Subtype = E_SUBTYPE.W Then
                    If structures(i).Schermata Then
                        listaControlliSchermatura.Add(i)
                    End If
                    If structures(i).Oscurata Then
                        listaControlliOscuramento.Add(i)
                    End If
                End If

                ' Unconditioned adjacent zones keep their own hourly temperature series, sized for
                ' the whole climate series.
                If structures(i).Subtype = E_SUBTYPE.ZTU Then
                    ReDim structures(i).ZTU.Theta_ZTU(HoursCount() - 1)
                End If

            Next
            ' Meta.Numerics objects are 0-based and sized ElnSum, one less than the 1-based MatA
            ' dimension; they are allocated once and refilled every step.
            Dim matDoubleRes As New SquareMatrix(MatA.GetLength(0) - 1)
            Dim resVettA As New ColumnVector(MatA.GetLength(0) - 1)
            Dim resVettB As New ColumnVector(MatA.GetLength(0) - 1)
            Dim resVettC As New ColumnVector(MatA.GetLength(0) - 1)

            Dim max1 As Integer = MatA.GetLength(0) - 2

            ' Irradiance per orientation key is computed for every step before the time loop, so
            ' the lookups inside the loop find every key a structure can produce; a missing key
            ' would make the Dictionary indexer throw.
            For itime = myStart To myEnd
                climate(itime - 1).I_sol_All = New Generic.Dictionary(Of String, Double)
                climate(itime - 1).I_sol_dif_All = New Generic.Dictionary(Of String, Double)
                climate(itime - 1).I_sol_dir_All = New Generic.Dictionary(Of String, Double)
                For kk = 0 To hashBetaGamma.Count - 1
                    CalcolaBetaGamma(itime - 1, hashBetaGamma(kk))
                Next
            Next

            ' Counts how many 100-step blocks have been timed, the divisor of the average below.
            numConteggiTempoDiCalcolo = 0
            For itime = myStart To myEnd
                ' With hourly sky computation on, the sky temperature drop follows air temperature
                ' and humidity: esz is derived from H with the constants shown, and the drop is
                ' the outdoor air temperature minus an expression that rises with esz, so more
                ' humid air gives a smaller drop.
                If ClGlobal.prog.delta_teta_sky_abiilitato Then
                    Dim esz = climate(itime - 1).H * 101325 / (621.945 + climate(itime - 1).H)
                    delta_theta_sk = climate(itime - 1).tetae_air - (18.0 - 51.6 * Math.Pow(Math.E, -esz / 1000))
                End If
                ' Stored per step because the probes read it back from output_t.
                output_t(itime - 1)._delta_teta_sky = delta_theta_sk

                ' A fresh stopwatch is started at the first step and after each closed timing
                ' block, so it spans 100 consecutive steps.
                If Not canUseDebug Then
                    aStopWatch = New System.Diagnostics.Stopwatch
                    aStopWatch.Start()
                End If
                tetasetp_H = input_t(itime - 1).tetasetp_H
                tetasetp_C = input_t(itime - 1).tetasetp_C
                month = input_t(itime - 1).month
                week = input_t(itime - 1).week
                Deltat = input_t(itime - 1).deltat
                ' VecBedits holds every node temperature at the end of the previous step, from the
                ' column that step adopted; it is filled before the serra label so a re-solve of
                ' the same hour starts from identical values.
                For i = 1 To ElnSum
                    VecBedits(i) = VecB(i, np)
                Next i
                ' Setpoints beyond ±995 are sentinels meaning heating or cooling is off, which
                ' removes that mode.
                If tetasetp_H < -995 Then 'praticamente l'opzione off 
                    Phi_H = 0
                Else
                    Phi_H = Phi_H_max
                End If
                If tetasetp_C > 995 Then 'praticamente l'opzione off 
                    Phi_C = 0
                Else
                    Phi_C = Phi_C_max
                End If
                resTeta(1) = 0

                ' Mode layout: with no system only the free-floating column remains; otherwise mm
                ' is the heating column and nf the cooling column. Heating only gives mm = 2,
                ' cooling only gives nf = 2, both give mm = 2 and nf = 3.
                If Phi_H = 0 And Phi_C = 0 Then
                    nrHCmodes = 1
                ElseIf Phi_C = 0 Then
                    mm = 2
                    nrHCmodes = 2
                    resTeta(2) = Phi_H
                ElseIf Phi_H = 0 Then
                    nf = 2
                    nrHCmodes = 2
                    resTeta(2) = Phi_C
                Else
                    'potenza estiva e invernale 
                    nrHCmodes = 3
                    mm = 2
                    nf = 3
                    resTeta(2) = Phi_H
                    resTeta(3) = Phi_C
                End If
' Re-entry point: after the first solve the needed power is placed in resTeta(1) with nrHCmodes =
' 1, and the whole hour is rebuilt and solved again from here.
serra:
                'Passo 1: AZZERAMENTO MATRICE A
                For i = 1 To ElnSum
                    For azeroB = 1 To 3
                        VecB(i, azeroB) = 0.0
                    Next azeroB
                    For j = 1 To nCalcNodes
                        MatA(i, j) = 0.0
                    Next j
                Next i

                'schermatura
                For kk = 0 To listaControlliSchermatura.Count - 1
                    jIndx = listaControlliSchermatura.Item(kk)
                    ' Start from the unshaded transmittance; a schedule below may replace it, and
                    ' automatic control sets it later from the shaded irradiance.
                    structures(jIndx).tsol_eli = structures(jIndx).tsol_eli_nonschermato

                    iIndx = structures.Item(jIndx).Id

                    For m = 0 To pDizTau.Count - 1
                        If pDizTau.Item(m).id = iIndx Then
                            ' Entries with automatic control copy their on and off transmittances
                            ' and irradiance thresholds and mark the window IAuto. Other entries
                            ' are schedules valid from step da to step a, whose hourly Tau is
                            ' picked by the climate hour, hour 1 reading index 0.
                            If pDizTau.Item(m).ControlloI Then
                                structures(jIndx).tsol_eli_schermato = pDizTau.Item(m).TauON
                                structures(jIndx).tsol_eli_nonschermato = pDizTau.Item(m).TauOFF

                                structures(jIndx).IThreshold_min = pDizTau.Item(m).IThreshold_min
                                structures(jIndx).IThreshold_max = pDizTau.Item(m).IThreshold_max
                                structures(jIndx).IThreshold_Timeshift = pDizTau.Item(m).IThreshold_TimeShift
                                structures(jIndx).IAuto = True
                            Else
                                structures(jIndx).IAuto = False
                                'applico l'intervallo da-a
                                If itime >= pDizTau.Item(m).da AndAlso itime <= pDizTau.Item(m).a Then
                                    structures(jIndx).tsol_eli = pDizTau.Item(m).Tau(climate(itime - 1).hour - 1)
                                    ' Only the first entry whose interval contains the step is
                                    ' applied.
                                    Exit For
                                End If
                            End If
                        End If
                    Next m

                Next kk

                'oscuramento
                For kk = 0 To listaControlliOscuramento.Count - 1
                    jIndx = listaControlliOscuramento.Item(kk)
                    ' Darkening changes only the first conductance of the window, between its
                    ' first and second node: reset to the open value, then switched to the
                    ' darkened value while the step lies in an entry's da to a interval.
                    structures(jIndx).hpli_list_eli(0) = structures(jIndx).hpli_1_eli_non_osc

                    iIndx = structures.Item(jIndx).Id

                    For m = 0 To pDizTau.Count - 1
                        If pDizTau.Item(m).id = iIndx Then
                            If itime >= pDizTau.Item(m).da AndAlso itime <= pDizTau.Item(m).a Then
                                structures(jIndx).hpli_list_eli(0) = structures(jIndx).hpli_1_eli_osc
                                Exit For
                            End If
                        End If
                    Next m

                Next kk

                ' Solar gain through windows is totalled first, because its convective and
                ' radiative shares enter both the air equation and every inner surface equation
                ' below.
                Phi_sol_zi_layer_tot = 0
                For kIndx = 1 To Eln
                    If structures(kIndx - 1).Subtype = E_SUBTYPE.W Then
                        ' Only windows with a positive asol_pli_5_eli value take part.
                        If structures(kIndx - 1).asol_pli_5_eli > 0 Then
                            Iradtot_locale = 0
                            Idirett_local = 0
                            ' The simplified path reads one of five fixed orientations and sets
                            ' theta_free_temp to the façade azimuth in radians (south 0, east π/2,
                            ' west -π/2, north π, horizontal 0); otherwise irradiance comes from
                            ' the per-orientation dictionaries and the azimuth is Gamma with its
                            ' sign reversed.
                            Select Case SoleSemplice
                                Case True
                                    'calcolo semplificato

                                    Select Case structures(kIndx - 1).V_main_orientation

                                        Case E_ORIENTATION.E
                                            Iradtot_locale = climate(itime - 1).I_sol_E
                                            Idirett_local = climate(itime - 1).I_sol_E_Dir
                                            theta_free_temp = Math.PI / 2
                                        Case E_ORIENTATION.N
                                            Iradtot_locale = climate(itime - 1).I_sol_N
                                            Idirett_local = climate(itime - 1).I_sol_N_Dir
                                            theta_free_temp = Math.PI
                                        Case E_ORIENTATION.W
                                            Iradtot_locale = climate(itime - 1).I_sol_W
                                            Idirett_local = climate(itime - 1).I_sol_W_Dir
                                            theta_free_temp = -Math.PI / 2
                                        Case E_ORIENTATION.S
                                            Iradtot_locale = climate(itime - 1).I_sol_S
                                            Idirett_local = climate(itime - 1).I_sol_S_Dir
                                            theta_free_temp = 0
                                        Case E_ORIENTATION.H
                                            Iradtot_locale = climate(itime - 1).I_sol_H
                                            Idirett_local = climate(itime - 1).I_sol_H_Dir
                                            theta_free_temp = 0
                                    End Select



                                Case False

                                    ' The key is built exactly as in the collecting loop so the
                                    ' dictionary lookup matches.
                                    Dim hash As String = structures(kIndx - 1).Beta.ToString("N0")
                                    hash += "|"
                                    hash += structures(kIndx - 1).Gamma.ToString("N0")
                                    theta_free_temp = -structures(kIndx - 1).Gamma / (180 / Math.PI)
                                    Iradtot_locale = climate(itime - 1).I_sol_All(hash)
                                    Idirett_local = climate(itime - 1).I_sol_dir_All(hash)

                            End Select
                            ' Shading acts on beam radiation only, so all geometry is skipped when
                            ' there is none.
                            If Idirett_local > 0 Then

                                overhang_o = 0
                                overhang_Eai = 0
                                lvetta_temp = 0

                                'aggetto
                                If structures(kIndx - 1).overHang IsNot Nothing Then

                                    overhang_Eai = structures(kIndx - 1).overHang.Hk ' Altezza della parte non ombreggiata

                                    ' Vertical shadow of the overhang: depth times tangent of
                                    ' solar altitude, divided by the cosine of the relative
                                    ' azimuth, less the gap Lk, clamped to 0..Hk. Example: Dk = 1,
                                    ' altitude 45°, sun straight in front, Lk = 0.2 and Hk = 1.5
                                    ' give a shaded height of 0.8.
                                    lvetta_temp = structures(kIndx - 1).overHang.Dk
                                    lvetta_temp = lvetta_temp * Math.Tan(climate(itime - 1).Alfa)

                                    lvetta_temp = lvetta_temp / Math.Cos(climate(itime - 1).Fi - theta_free_temp)
                                    lvetta_temp = lvetta_temp - structures(kIndx - 1).overHang.Lk

                                    If (lvetta_temp > 0) Then
                                        overhang_Eai = Math.Min(structures(kIndx - 1).overHang.Hk, lvetta_temp)
                                    Else
                                        overhang_Eai = 0
                                    End If

                                    ' overhang_o is the reference height against which the shaded
                                    ' heights are compared.
                                    overhang_o = structures(kIndx - 1).overHang.Hk

                                End If


                                'ostacolo
                                ctrlSkyHeight_tmp = 0
                                ' The obstruction is queried only when the structure tilt minus
                                ' the solar altitude in degrees lies within ±90.
                                If verificaOmbreggiamento OrElse structures(kIndx - 1).obstacle IsNot Nothing Then

                                    If (structures(kIndx - 1).Beta - climate(itime - 1).Alfa * (180 / Math.PI) <= 90 _
                                        AndAlso structures(kIndx - 1).Beta - climate(itime - 1).Alfa * (180 / Math.PI) >= -90) Then
                                        ClGlobal.Edificio.GetHLOstruzione(structures(kIndx - 1).xBari, structures(kIndx - 1).yBari, structures(kIndx - 1).zBari, structures(kIndx - 1).Vx, structures(kIndx - 1).Vy, climate(itime - 1).Alfa, climate(itime - 1).Fi, orientamentoEdificio, OaevaiJi, OaevaiYi)
                                        ' Height hidden by the obstruction, from the values
                                        ' GetHLOstruzione leaves in OaevaiJi and OaevaiYi, clamped
                                        ' between zero and the structure height Hk, which then
                                        ' becomes the reference height.
                                        ctrlSkyHeight_tmp = OaevaiJi - OaevaiYi * Math.Tan(climate(itime - 1).Alfa)

                                        ctrlSkyHeight_tmp = Math.Max(0, ctrlSkyHeight_tmp)
                                        ctrlSkyHeight_tmp = Math.Min(structures(kIndx - 1).Hk, ctrlSkyHeight_tmp)
                                        overhang_o = structures(kIndx - 1).Hk
                                    End If

                                End If
                                'aggetto totale
                                If overhang_o > 0 Then
                                    ' Overhang and obstruction shadows are added and the unshaded
                                    ' fraction taken; continuing the example, (1.5 - 0.8) / 1.5 ≈
                                    ' 0.47. With nothing to shade the factor stays 1.
                                    overhang_o_effettiva = Math.Max(0, overhang_o - (ctrlSkyHeight_tmp + overhang_Eai))
                                    fh_sched_horizya = overhang_o_effettiva / overhang_o
                                Else
                                    overhang_o_effettiva = 0
                                    fh_sched_horizya = 1
                                End If
                                'fine calcolo aggetti
                                'calcolo aggetti laterali con fins
                                fin_larghezzaTot_fins = 0
                                ' Side fins: the right fin counts when the relative azimuth Fi -
                                ' theta_free_temp is zero or negative, the left fin when it is
                                ' zero or positive; the shadow width is depth times the absolute
                                ' tangent of that angle less the gap Lk, clamped to 0..Wk.
                                fin_larghezza_ctrl = 0
                                If structures(kIndx - 1).RsideFin IsNot Nothing Then
                                    If (climate(itime - 1).Fi - theta_free_temp <= 0) Then
                                        fin_larghezza_ctrl = structures(kIndx - 1).RsideFin.Dk
                                        fin_larghezza_ctrl *= Math.Abs(Math.Tan(climate(itime - 1).Fi - theta_free_temp))
                                        fin_larghezza_ctrl -= structures(kIndx - 1).RsideFin.Lk
                                        If (fin_larghezza_ctrl > 0) Then
                                            fin_larghezza_ctrl = Math.Min(structures(kIndx - 1).RsideFin.Wk, fin_larghezza_ctrl)

                                        Else
                                            fin_larghezza_ctrl = 0
                                        End If
                                        ' The fin width becomes the reference; at a relative
                                        ' azimuth of exactly zero both fins are evaluated and the
                                        ' left fin's Wk is the one kept.
                                        fin_larghezzaTot_fins = structures(kIndx - 1).RsideFin.Wk


                                    End If
                                End If
                                fin_larghezza_Rctrl = 0
                                If structures(kIndx - 1).LsideFin IsNot Nothing Then
                                    If (climate(itime - 1).Fi - theta_free_temp >= 0) Then
                                        fin_larghezza_Rctrl = structures(kIndx - 1).LsideFin.Dk
                                        fin_larghezza_Rctrl *= Math.Abs(Math.Tan(climate(itime - 1).Fi - theta_free_temp))
                                        fin_larghezza_Rctrl -= structures(kIndx - 1).LsideFin.Lk
                                        If (fin_larghezza_Rctrl > 0) Then
                                            fin_larghezza_Rctrl = Math.Min(structures(kIndx - 1).LsideFin.Wk, fin_larghezza_Rctrl)

                                        Else
                                            fin_larghezza_Rctrl = 0
                                        End If
                                        fin_larghezzaTot_fins = structures(kIndx - 1).LsideFin.Wk

                                    End If
                                End If
                                'fine calcolo fins laterali limitanti 
                                If fin_larghezzaTot_fins > 0 Then
                                    ' Unshaded width fraction, 1 when no fin applies.
                                    fin_larghezza_effettiva = Math.Max(0, fin_larghezzaTot_fins - (fin_larghezza_ctrl + fin_larghezza_Rctrl))
                                    fh_fin = fin_larghezza_effettiva / fin_larghezzaTot_fins
                                Else
                                    fin_larghezza_effettiva = 0
                                    fh_fin = 1
                                End If

                                ' Calcolo Iradtot
                                Iradtot_locale -= Idirett_local
                                ' Only the beam part is scaled by both factors; diffuse stays
                                ' whole. E.g. total 400 with beam 300 and factors 0.47 and 1 give
                                ' 100 + 141 = 241.
                                Idirett_local *= fh_sched_horizya
                                Idirett_local *= fh_fin
                                Iradtot_locale += Idirett_local

                                ' Automatic shading picks the transmittance from the shaded
                                ' irradiance; the history push is skipped on the re-solve pass so
                                ' each hour is recorded once.
                                If structures(kIndx - 1).IAuto Then
                                    structures(kIndx - 1).tsol_eli = structures(kIndx - 1).GetTSol_Eli_Auto(Iradtot_locale)
                                    If Not esco_get_for Then structures(kIndx - 1).ISol_Eli_Storico_Push(Iradtot_locale)
                                End If
                            End If

                            ' Trace rows are written only for windows with azimuth zero and only
                            ' on the first pass of the hour: month, day, hour, overhang factor,
                            ' shaded beam, solar azimuth and altitude, tab-separated.
                            If secondoFileOrario Then
                                If theta_free_temp = 0 Then
                                    'azione ragionevole su solo sud
                                    If Not esco_get_for Then
                                        My.Computer.FileSystem.WriteAllText(FilePathFileOrario, climate(itime - 1).month.ToString & vbTab & climate(itime - 1).monthday.ToString & vbTab & climate(itime - 1).hour.ToString & vbTab & (fh_sched_horizya).ToString & vbTab & Idirett_local.ToString & vbTab & climate(itime - 1).Fi.ToString & vbTab & climate(itime - 1).Alfa.ToString & vbCrLf, True)
                                    End If
                                End If
                            End If

                            If Not Iradtot_locale = 0 Then
                                'fw orario
                                alfa_orig = Math.Abs((climate(itime - 1).Fi - theta_free_temp) / (Math.PI / 2))
                                ' Relative azimuth as a fraction of a right angle, capped at 1.
                                If alfa_orig > 1 Then
                                    alfa_orig = 1
                                End If
                                ' Angle factor of the glazing built from alfa_orig, q_vetro and
                                ' p_vetro; at alfa_orig = 0 every power term vanishes and the
                                ' factor is 1. q_vetro must be nonzero.
                                Fw_dyn_zi = 1 - 8 * Math.Pow(alfa_orig, 5.2 + 0.7 * structures(kIndx - 1).q_vetro) -
                                         0.25 / structures(kIndx - 1).q_vetro * Math.Pow(alfa_orig, 2) +
                                         (7 + 0.25 / structures(kIndx - 1).q_vetro) * Math.Pow(alfa_orig,
                                         5.26 + 0.06 * structures(kIndx - 1).p_vetro + (0.73 + 0.04 * structures(kIndx - 1).p_vetro) * structures(kIndx - 1).q_vetro)
                                ' Diffuse is weighted 0.8 and beam by the angle factor. Example:
                                ' diffuse 100 and beam 300 at alfa_orig 0 give (80 + 300) / 400 =
                                ' 0.95.
                                fw_orario_strutt = (0.8 * (Iradtot_locale - Idirett_local) + Fw_dyn_zi * Idirett_local) / Iradtot_locale
                            Else
                                ' Zero irradiance would divide by zero, so the factor is set to 1.
                                fw_orario_strutt = 1
                            End If
                            'fine fw orario
                            structures(kIndx - 1).fw_orario_strutt = fw_orario_strutt

                            ' Window gain: transmittance times area times irradiance, times the
                            ' hourly angle factor only when that option is on.
                            structures(kIndx - 1).Fi_sol_zi = structures(kIndx - 1).tsol_eli * structures(kIndx - 1).Aeli * Iradtot_locale * IIf(ClGlobal.prog.FW_orario_abilitato, fw_orario_strutt, 1)

                            Phi_sol_zi_layer_tot += structures(kIndx - 1).Fi_sol_zi
                        End If
                    End If
                Next kIndx

                ' uu is the matrix column; the zone air is node 1 and owns the equation in Row 1.
                uu = 1

                Row = 1

                ' Air-node right-hand side in watts: H_tb times outdoor air, Hve times tetasup,
                ' the convective shares f_int_c and f_sol_c of Fiint_zi and of the window solar
                ' total, and the stored heat Cm_int/Δt times the previous air temperature.
                XTemp = H_tb * climate(itime - 1).tetae_air + output_t(itime - 1).Hve * input_t(itime - 1).tetasup + f_int_c * output_t(itime - 1).Fiint_zi _
                        + f_sol_c * Phi_sol_zi_layer_tot _
                        + Cm_int / Deltat * VecBedits(Row)

                ' Each mode adds the convective share of its own power: positive power uses the
                ' heating fraction, zero or negative the cooling fraction.
                For azeroB = 1 To nrHCmodes
                    If resTeta(azeroB) > 0 Then
                        myCvCorr = f_H_c

                    Else
                        myCvCorr = f_C_c
                    End If
                    VecB(Row, azeroB) += XTemp + myCvCorr * resTeta(azeroB)
                Next

                ' Diagonal: capacity over time step plus total convective exchange, bridges and
                ' ventilation; each structure's inner surface node is then linked with -A·hci.
                MatA(Row, uu) += Cm_int / Deltat + hci_tot + H_tb + output_t(itime - 1).Hve
                For jIndx = 1 To Eln
                    kIndx = 1
                    ' 1 + PlnSum + 1 is the first node of structure jIndx, its inner surface.
                    uu = 1 + PlnSum(jIndx) + kIndx
                    MatA(Row, uu) += -structures(jIndx - 1).Aeli * structures(jIndx - 1).hci_eli
                Next jIndx

                For jIndx = 1 To Eln

                    ' One equation per node of the structure, in the order PlnSum numbers them, so
                    ' Row equals 1 + PlnSum(jIndx) + kIndx.
                    For kIndx = 1 To structures(jIndx - 1).asol_pli_list_eli.Count

                        Row += 1
                        Aeli = 0
                        Hpli = 0
                        Kpli = 0
                        ' Per node: solar absorption area, heat capacity and conductance to the
                        ' next node; the last node has no next node, so Hpli stays 0.
                        Aeli = structures(jIndx - 1).asol_pli_list_eli(kIndx - 1)
                        Kpli = structures(jIndx - 1).kpli_list_eli(kIndx - 1)
                        If kIndx - 1 < structures(jIndx - 1).asol_pli_list_eli.Count - 1 Then
                            Hpli = structures(jIndx - 1).hpli_list_eli(kIndx - 1)
                        End If

                        ' Irradiance and shading are recomputed for every structure and node,
                        ' opaque elements included, with the same geometry as the window loop; the
                        ' results are stored on the structure for the probes.
                        Iradtot_locale = 0
                        Idirett_local = 0
                        Select Case SoleSemplice

                            Case True

                                Select Case structures(jIndx - 1).V_main_orientation

                                    Case E_ORIENTATION.E
                                        Iradtot_locale = climate(itime - 1).I_sol_E
                                        Idirett_local = climate(itime - 1).I_sol_E_Dir
                                        theta_free_temp = Math.PI / 2

                                    Case E_ORIENTATION.N

                                        Iradtot_locale = climate(itime - 1).I_sol_N
                                        Idirett_local = climate(itime - 1).I_sol_N_Dir
                                        theta_free_temp = Math.PI

                                    Case E_ORIENTATION.W
                                        Iradtot_locale = climate(itime - 1).I_sol_W
                                        Idirett_local = climate(itime - 1).I_sol_W_Dir
                                        theta_free_temp = -Math.PI / 2

                                    Case E_ORIENTATION.S
                                        Iradtot_locale = climate(itime - 1).I_sol_S
                                        Idirett_local = climate(itime - 1).I_sol_S_Dir
                                        theta_free_temp = 0

                                    Case E_ORIENTATION.H
                                        Iradtot_locale = climate(itime - 1).I_sol_H
                                        Idirett_local = climate(itime - 1).I_sol_H_Dir
                                        theta_free_temp = 0

                                End Select


                            Case False


                                Dim hash As String = structures(jIndx - 1).Beta.ToString("N0")
                                hash += "|"
                                hash += structures(jIndx - 1).Gamma.ToString("N0")
                                theta_free_temp = -structures(jIndx - 1).Gamma / (180 / Math.PI)
                                Iradtot_locale = climate(itime - 1).I_sol_All(hash)
                                Idirett_local = climate(itime - 1).I_sol_dir_All(hash)

                        End Select

                        ' Defaults make a node without beam or without shading devices keep the
                        ' whole irradiance.
                        fh_sched_horizya = 1
                        fh_fin = 1
                        overhang_o_effettiva = 0
                        fin_larghezza_effettiva = 0
                        If Idirett_local > 0 Then
                            overhang_o = 0
                            overhang_Eai = 0
                            'aggetto
                            If structures(jIndx - 1).overHang IsNot Nothing Then
                                'altezza della parte non ombreggiata
                                overhang_Eai = structures(jIndx - 1).overHang.Hk

                                lvetta_temp = structures(jIndx - 1).overHang.Dk
                                lvetta_temp = lvetta_temp * Math.Tan(climate(itime - 1).Alfa)
                                lvetta_temp = lvetta_temp / Math.Cos(climate(itime - 1).Fi - theta_free_temp)
                                lvetta_temp = lvetta_temp - structures(jIndx - 1).overHang.Lk

                                If (lvetta_temp > 0) Then
                                    overhang_Eai = Math.Min(structures(jIndx - 1).overHang.Hk, lvetta_temp)
                                Else
                                    overhang_Eai = 0
                                End If


                                overhang_o = structures(jIndx - 1).overHang.Hk
                            End If

                            'ostacolo
                            ctrlSkyHeight_tmp = 0
                            If verificaOmbreggiamento OrElse structures(jIndx - 1).obstacle IsNot Nothing Then
                                ' Same ±90 degree window as in the window loop, compared in
                                ' radians.
                                If (structures(jIndx - 1).Beta * formulaAngleCardinalToMath - climate(itime - 1).Alfa) <= formulaAngleMathToCardinal _
                                        AndAlso (structures(jIndx - 1).Beta * formulaAngleCardinalToMath - climate(itime - 1).Alfa) >= -formulaAngleMathToCardinal Then
                                    ClGlobal.Edificio.GetHLOstruzione(structures(jIndx - 1).xBari, structures(jIndx - 1).yBari, structures(jIndx - 1).zBari, structures(jIndx - 1).Vx, structures(jIndx - 1).Vy, climate(itime - 1).Alfa, climate(itime - 1).Fi, orientamentoEdificio, OaevaiJi, OaevaiYi)
                                    ctrlSkyHeight_tmp = OaevaiJi - OaevaiYi * Math.Tan(climate(itime - 1).Alfa)

                                    ctrlSkyHeight_tmp = Math.Max(0, ctrlSkyHeight_tmp)
                                    ctrlSkyHeight_tmp = Math.Min(structures(jIndx - 1).Hk, ctrlSkyHeight_tmp)
                                    overhang_o = structures(jIndx - 1).Hk
                                End If
                            End If

                            'aggetto totale
                            If overhang_o > 0 Then
                                overhang_o_effettiva = Math.Max(0, overhang_o - (ctrlSkyHeight_tmp + overhang_Eai))
                                fh_sched_horizya = overhang_o_effettiva / overhang_o
                            End If
                            'fine calcolo aggetti
                            'calcolo aggetti laterali con fins
                            fin_larghezzaTot_fins = 0
                            fin_larghezza_ctrl = 0

                            If structures(jIndx - 1).RsideFin IsNot Nothing Then
                                If (climate(itime - 1).Fi - theta_free_temp <= 0) Then
                                    fin_larghezza_ctrl = structures(jIndx - 1).RsideFin.Dk
                                    fin_larghezza_ctrl *= Math.Abs(Math.Tan(climate(itime - 1).Fi - theta_free_temp))
                                    fin_larghezza_ctrl -= structures(jIndx - 1).RsideFin.Lk
                                    If (fin_larghezza_ctrl > 0) Then
                                        fin_larghezza_ctrl = Math.Min(structures(jIndx - 1).RsideFin.Wk, fin_larghezza_ctrl)

                                    Else
                                        fin_larghezza_ctrl = 0
                                    End If

                                    fin_larghezzaTot_fins = structures(jIndx - 1).RsideFin.Wk

                                End If
                            End If

                            fin_larghezza_Rctrl = 0
                            If structures(jIndx - 1).LsideFin IsNot Nothing Then
                                If (climate(itime - 1).Fi - theta_free_temp >= 0) Then
                                    fin_larghezza_Rctrl = structures(jIndx - 1).LsideFin.Dk
                                    fin_larghezza_Rctrl *= Math.Abs(Math.Tan(climate(itime - 1).Fi - theta_free_temp))
                                    fin_larghezza_Rctrl -= structures(jIndx - 1).LsideFin.Lk
                                    If (fin_larghezza_Rctrl > 0) Then
                                        fin_larghezza_Rctrl = Math.Min(structures(jIndx - 1).LsideFin.Wk, fin_larghezza_Rctrl)

                                    Else
                                        fin_larghezza_Rctrl = 0
                                    End If
                                    fin_larghezzaTot_fins = structures(jIndx - 1).LsideFin.Wk

                                End If
                            End If
                            'fine calcolo fins laterali limitanti 

                            If fin_larghezzaTot_fins > 0 Then
                                fin_larghezza_effettiva = Math.Max(0, fin_larghezzaTot_fins - (fin_larghezza_ctrl + fin_larghezza_Rctrl))
                                fh_fin = fin_larghezza_effettiva / fin_larghezzaTot_fins
                            End If
                            Iradtot_locale -= Idirett_local
                            Idirett_local *= fh_sched_horizya
                            Idirett_local *= fh_fin
                            Iradtot_locale += Idirett_local
                        End If
                        ' Shading factor, irradiances and sunlit height and width kept on the
                        ' structure; the probe records read them at the end of the step.
                        structures(jIndx - 1).Fsh = fh_sched_horizya * fh_fin
                        structures(jIndx - 1).Isoleli = Iradtot_locale
                        structures(jIndx - 1).Isoleli_dir = Idirett_local
                        structures(jIndx - 1).hksun = overhang_o_effettiva
                        structures(jIndx - 1).wksun = fin_larghezza_effettiva
                        ' Node right-hand side: absorbed solar on this node plus stored heat
                        ' Kpli/Δt times its previous temperature; nodes with no absorption area
                        ' get only the storage term.
                        XTemp = Aeli * Iradtot_locale + Kpli / Deltat * VecBedits(Row)
                        For azeroB = 1 To nrHCmodes
                            VecB(Row, azeroB) += XTemp
                        Next

                        ' Inner surface node. Its equation is per square metre, which is why the
                        ' radiative shares of internal gains, solar gains and system power are
                        ' divided by the total area.
                        If kIndx = 1 Then 'nodo interno
                            XTemp = (1 - f_int_c) * output_t(itime - 1).Fiint_zi + (1 - f_sol_c) * Phi_sol_zi_layer_tot

                            For azeroB = 1 To nrHCmodes
                                If resTeta(azeroB) > 0 Then
                                    myCvCorr = f_H_c

                                Else
                                    myCvCorr = f_C_c
                                End If

                                ' Radiative share of each mode's power: 1 minus the convective
                                ' fraction chosen as in the air equation.
                                VecB(Row, azeroB) += (XTemp + (1 - myCvCorr) * resTeta(azeroB)) / AreaTot
                            Next
                            structures(jIndx - 1).Fi_int_a = output_t(itime - 1).Fiint_zi

                        ElseIf kIndx = structures(jIndx - 1).asol_pli_list_eli.Count Then
                            ' Outer surface node, reached only when the structure has more than
                            ' one node; a single-node structure gets the inner-surface terms only.
                            Select Case subtipiStrutture(jIndx)
                                Case E_SUBTYPE.OP, E_SUBTYPE.W
                                    ' Outdoor air through combined convective and radiative
                                    ' coefficients, less the sky loss Fsk·hre·Δθsky for windows
                                    ' and for opaque elements whose outer node absorbs solar.
                                    XTemp = (structures(jIndx - 1).hce_eli + structures(jIndx - 1).hre_eli) * climate(itime - 1).tetae_air
                                    If Aeli > 0 OrElse subtipiStrutture(jIndx) = E_SUBTYPE.W Then

                                        structures(jIndx - 1).extraF = structures(jIndx - 1).Fsk_eli * structures(jIndx - 1).hre_eli * delta_theta_sk

                                        XTemp -= structures(jIndx - 1).extraF
                                    End If

                                    For azeroB = 1 To nrHCmodes
                                        VecB(Row, azeroB) += XTemp
                                    Next

                                ' Adiabatic elements get no outer boundary term.
                                Case E_SUBTYPE.AD

                                Case E_SUBTYPE.GR
                                    ' Ground floors see the monthly ground-side temperature
                                    ' through the conductance 1/R_gr.
                                    XTemp = (1.0 / R_gr) * rgNR(month)
                                    For azeroB = 1 To nrHCmodes
                                        VecB(Row, azeroB) += XTemp
                                    Next

                                Case E_SUBTYPE.ZTU

                                    ' The adjacent zone temperature is computed from the previous
                                    ' step's tetaint_op output (0 on the first climate step) and
                                    ' the outdoor air, then acts on the outer surface like outdoor
                                    ' air does.
                                    If itime >= 2 Then
                                        structures(jIndx - 1).ZTU.Calcola(itime - 1, output_t(itime - 2).tetaint_op, climate(itime - 1).tetae_air)
                                    Else
                                        structures(jIndx - 1).ZTU.Calcola(itime - 1, 0, climate(itime - 1).tetae_air)
                                    End If

                                    XTemp = (structures(jIndx - 1).hce_eli + structures(jIndx - 1).hre_eli) _
                                       * structures(jIndx - 1).ZTU.Theta_ZTU(itime - 1)

                                    For azeroB = 1 To nrHCmodes
                                        VecB(Row, azeroB) += XTemp
                                    Next
                            End Select
                        Else
                        End If

                        ' Column of this node; the capacity term sits on the diagonal of every
                        ' node.
                        uu = 1 + PlnSum(jIndx) + kIndx
                        MatA(Row, uu) += Kpli / Deltat
                        If kIndx = 1 Then
                            ' Inner surface: convective link to the air in column 1 and radiative
                            ' exchange with an area-weighted mean surface, so every inner surface
                            ' row gets -A_i/AreaTot·hri_i for each inner node, its own included.
                            ' E.g. surfaces of 30 and 10 m² with hri 5 put -3.75 and -1.25 in
                            ' every inner row, with hri_medio = 5 on the diagonal.
                            MatA(Row, uu) += structures(jIndx - 1).hci_eli + hri_medio
                            MatA(Row, 1) += -structures(jIndx - 1).hci_eli

                            For i = 1 To Eln
                                j = 1
                                kk = 1 + PlnSum(i) + j
                                MatA(Row, kk) += -(structures(i - 1).Aeli / AreaTot) * structures(i - 1).hri_eli

                            Next i


                        ElseIf kIndx = structures(jIndx - 1).asol_pli_list_eli.Count Then
                            Select Case subtipiStrutture(jIndx)
                                Case E_SUBTYPE.OP, E_SUBTYPE.W
                                    ' Outer surface exchanges with the boundary temperature set in
                                    ' the right-hand side above.
                                    MatA(Row, uu) += structures(jIndx - 1).hce_eli + structures(jIndx - 1).hre_eli

                                Case E_SUBTYPE.AD

                                Case E_SUBTYPE.GR
                                    MatA(Row, uu) += 1 / (R_gr)

                                Case E_SUBTYPE.ZTU
                                    MatA(Row, uu) += structures(jIndx - 1).hce_eli + structures(jIndx - 1).hre_eli
                            End Select

                        Else
                        End If
                        ' Conduction to neighbours makes each structure's block tridiagonal;
                        ' Hpli_m1 is the previous node's conductance, still valid here because it
                        ' is updated only after both links are written.
                        If (kIndx > 1) Then
                            MatA(Row, uu) += Hpli_m1
                            MatA(Row, uu - 1) += -Hpli_m1
                        End If
                        If (kIndx < structures(jIndx - 1).asol_pli_list_eli.Count) Then
                            MatA(Row, uu) += Hpli
                            MatA(Row, uu + 1) += -Hpli
                        End If

                        ' Carried to the next node; for a first node it is not read, so the value
                        ' left by the previous structure does not enter.
                        Hpli_m1 = Hpli


                    Next kIndx


                Next jIndx

                xtest = MatA(1, 1)
                ' MatA and VecB are 1-based while the Meta.Numerics objects are 0-based, hence the
                ' shift by one; all three columns are copied, and those beyond nrHCmodes are zero
                ' after the reset.
                For jIndx = 0 To max1
                    For kIndx = 0 To max1

                        matDoubleRes(jIndx, kIndx) = MatA(jIndx + 1, kIndx + 1)
                    Next kIndx

                    resVettA(jIndx) = VecB(jIndx + 1, 1)
                    resVettB(jIndx) = VecB(jIndx + 1, 2)
                    resVettC(jIndx) = VecB(jIndx + 1, 3)
                Next

                ' The matrix does not depend on the imposed power, only the right-hand sides do,
                ' so one LU factorization serves all three solves.
                myLUDec = matDoubleRes.LUDecomposition()

                ' risolvo in un versore solo il vettore noto della dispersione
                resVettD = myLUDec.Solve(resVettA)


                Dim bool1 = True
                Dim bool2 = True

                If bool1 Then
                    'risolvo il sistema per il versore noto del guadagno interno
                    resVettE = myLUDec.Solve(resVettB)
                End If

                If bool2 Then
                    'risolvo il sistema per il versore noto del guadagno solare
                    resVettF = myLUDec.Solve(resVettC)
                End If

                ' Solutions overwrite VecB: from here VecB holds node temperatures per mode, which
                ' the next step reads back as previous temperatures.
                For jIndx = 1 To MatA.GetLength(0) - 1
                    VecB(jIndx, 1) = resVettD(jIndx - 1)
                    If bool1 Then
                        VecB(jIndx, 2) = resVettE(jIndx - 1)
                    End If

                    If bool2 Then
                        VecB(jIndx, 3) = resVettF(jIndx - 1)
                    End If
                Next

                ' Per mode: air temperature from node 1, mean radiant temperature as the
                ' area-weighted average of the inner surface nodes, operative as the mean of the
                ' two; e.g. air 20 and mean radiant 18 give 19.
                For azeroB = 1 To nrHCmodes
                    resT_rm(azeroB) = VecB(1, azeroB)
                    resTInt(azeroB) = 0.0

                    For jIndx = 1 To Eln
                        kIndx = 1 + PlnSum(jIndx) + 1
                        resTInt(azeroB) += structures(jIndx - 1).Aeli *
                           VecB(kIndx, azeroB)
                        structures(jIndx - 1).T_int_r_mn = VecB(kIndx, azeroB)
                    Next jIndx

                    resTInt(azeroB) /= AreaTot
                    resTInt_a(azeroB) = 0.5 * (resT_rm(azeroB) + resTInt(azeroB))

                Next azeroB


                ' The control temperature is operative by default and air when usaTempAria is set;
                ' anyTetaint is the free-floating value, AvTetaint the one at full heating and
                ' FiHC_nd_raffr, despite its name, the one at full cooling.
                If Not usaTempAria Then
                    anyTetaint = resTInt_a(1)
                    AvTetaint = resTInt_a(mm)
                    FiHC_nd_raffr = resTInt_a(nf)
                Else
                    anyTetaint = resT_rm(1)
                    AvTetaint = resT_rm(mm)
                    FiHC_nd_raffr = resT_rm(nf)
                End If
                ' Cleared after every solve so the next hour's first pass pushes history and trace
                ' rows; set again only before a re-solve.
                esco_get_for = False
                ' Temperature varies linearly with power between the free-floating and full-power
                ' columns. Heating example: free 15, full power 10000 W gives 25, setpoint 20, so
                ' 10000 × 5 / 10 = 5000 W is needed.
                If nrHCmodes > 1 Then
                    If anyTetaint < tetasetp_H Then
                        tetaniz = tetasetp_H

                        FiHC_nd = Phi_H_max * (tetaniz - anyTetaint) / (AvTetaint - anyTetaint)
                        ' Beyond the limit the system saturates: the full-heating column is
                        ' adopted and the setpoint is missed.
                        If FiHC_nd > Phi_H_max Then
                            FiHC_nd = Phi_H_max
                            tetaint_rm = AvTetaint
                            np = mm
                        Else
                            ' Within the limit the hour is solved again with exactly that power as
                            ' the only mode; nrHCmodes is then 1, so the second pass ends in the
                            ' single-mode branch and cannot loop again.
                            resTeta(1) = FiHC_nd
                            tetaint_rm = tetaniz
                            np = 1
                            nrHCmodes = 1
                            esco_get_for = True
                            GoTo serra
                        End If


                    Else
                        ' Cooling mirrors heating with negative powers: a FiHC_nd below Phi_C_max
                        ' asks for more cooling than is available.
                        If anyTetaint > tetasetp_C Then
                            tetaniz = tetasetp_C
                            FiHC_nd = Phi_C_max * (tetaniz - anyTetaint) / (FiHC_nd_raffr - anyTetaint)


                            If FiHC_nd < Phi_C_max Then
                                FiHC_nd = Phi_C_max
                                tetaint_rm = FiHC_nd_raffr
                                np = nf
                            Else
                                resTeta(1) = FiHC_nd
                                tetaint_rm = tetaniz
                                np = 1
                                nrHCmodes = 1
                                esco_get_for = True
                                GoTo serra
                            End If
                        Else
                            ' Between the setpoints no power is needed and the free-floating
                            ' column is kept.
                            FiHC_nd = 0
                            tetaint_rm = anyTetaint
                            np = 1
                        End If
                    End If


                Else
                    ' Single-mode pass: either both systems are off and the power is 0, or this is
                    ' the re-solve, whose control temperature lands on the setpoint with the
                    ' interpolated power.
                    FiHC_nd = resTeta(1)
                    tetaint_rm = anyTetaint
                    np = 1
                End If

                output_t(itime - 1).FiHC_nd = FiHC_nd
                ' tetaint_rm holds the controlled temperature, so it fills the air or the
                ' operative output as selected and the other comes from the adopted column np;
                ' output tetaint_rm receives the mean radiant temperature.
                If usaTempAria Then
                    output_t(itime - 1).tetaint_op = resTInt_a(np)

                    output_t(itime - 1).tetaint_a = tetaint_rm
                Else
                    output_t(itime - 1).tetaint_op = tetaint_rm

                    output_t(itime - 1).tetaint_a = resT_rm(np)
                End If
                output_t(itime - 1).tetaint_rm = resTInt(np)

                ' A deviation is logged only when power is on and the control temperature misses
                ' the setpoint by more than 0.1, and not when the matching system is off through
                ' its ±999 sentinel.
                If Not FiHC_nd = 0 Then
                    If tetaint_rm - tetaniz > 0.1 AndAlso tetasetp_C <> 999 Then

                        output_t(itime - 1).OverHeating = tetaint_rm - tetaniz
                        output_t(itime - 1).UnderHeating = 0.0

                    ElseIf tetaniz - tetaint_rm > 0.1 AndAlso tetasetp_H <> -999 Then

                        output_t(itime - 1).OverHeating = 0.0
                        output_t(itime - 1).UnderHeating = tetaniz - tetaint_rm

                    End If
                End If

                ' Called once per step, after the step's power and temperatures are stored.
                Calcola_output(itime - 1)

                ' Event arguments are the 0-based step and the 0-based first step of the range.
                If CalcolaImpiantoOraPerOra Then
                    RaiseEvent CalcolaImpianto(Me, itime - 1, myStart - 1)
                End If

                ' Probe data: inner surface and outer node temperatures from the adopted column.
                ' The outer node of a structure is the one just before the next structure's first
                ' node, 1 + PlnSum(jIndx + 1), and for the last structure it is the top node; with
                ' PlnSum = {0, 3} structure 1 ends at node 4.
                If ListaProbes.Count > 0 Then
                    For jIndx = 1 To Eln
                        kIndx = 1 + PlnSum(jIndx) + 1
                        structures(jIndx - 1).T_int_r_mn = VecB(kIndx, np)
                        If jIndx <> Eln Then
                            kIndx = 1 + PlnSum(jIndx + 1) + 1 - 1
                        Else
                            kIndx = VecB.GetLength(0) - 1
                        End If

                        structures(jIndx - 1).T_nodo_est = VecB(kIndx, np)
                    Next jIndx

                    For i = 0 To ListaProbes.Count - 1
                        jIndx = ListaProbes(i)
                        pro = New clEN_ISO_DIS_52016_Probe
                        pro.Passo = itime - 1
                        pro.asoleli = structures(jIndx).asol_pli_list_eli(structures(jIndx).asol_pli_list_eli.Count - 1)
                        pro.extraF = structures(jIndx).extraF
                        pro.Fi_int_a = structures(jIndx).Fi_int_a
                        pro.Fi_sol_zi = structures(jIndx).Fi_sol_zi
                        pro.Fsh = structures(jIndx).Fsh
                        pro.Hksol = structures(jIndx).hksun
                        ' The diffuse and beam split is recorded only for opaque and window
                        ' elements; other subtypes record zero.
                        If structures(jIndx).Subtype = E_SUBTYPE.OP Or structures(jIndx).Subtype = E_SUBTYPE.W Then
                            pro.IsoleliDiff = structures(jIndx).Isoleli - structures(jIndx).Isoleli_dir
                            pro.IsoleliDir = structures(jIndx).Isoleli_dir
                        Else
                            pro.IsoleliDiff = 0
                            pro.IsoleliDir = 0
                        End If

                        pro.Teta_nodoEst = structures(jIndx).T_nodo_est
                        pro.T_int_r_mn = structures(jIndx).T_int_r_mn
                        pro.Wksol = structures(jIndx).wksun
                        pro.Fw_orario = structures(jIndx).fw_orario_strutt
                        pro.delta_teta_sky = output_t(itime - 1)._delta_teta_sky
                        Sonde(jIndx).Add(pro)
                    Next
                    pro = Nothing

                End If
                ' Every 100 steps the block's mean milliseconds per step join a running sum that
                ' is averaged over the blocks, multiplied by the steps still to go and turned into
                ' seconds, then StepCalcolo reports progress. E.g. 500 ms per block with 8000
                ' steps left estimates 40 s.
                contaPassi -= 1
                If contaPassi = 0 Then
                    aStopWatch.Stop()
                    contaPassi = LimiterTempoCalcolo

                    numConteggiTempoDiCalcolo += 1
                    TempoDiCalcoloLast += (aStopWatch.ElapsedMilliseconds / LimiterTempoCalcolo)
                    TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo

                    TempoDiCalcolo = TempoDiCalcolo * (myEnd - itime)
                    TempoDiCalcolo = TempoDiCalcolo / 1000

                    RaiseEvent StepCalcolo(myEnd, itime)
                    ' Clearing the flag makes the next step start a new stopwatch.
                    canUseDebug = False
                Else
                    canUseDebug = True
                End If
            Next
            ' References to the solver objects are dropped once the loop ends.
            matDoubleRes = Nothing
            resVettA = Nothing
            resVettB = Nothing
            resVettC = Nothing
            myLUDec = Nothing
            resVettD = Nothing

            resVettE = Nothing
            resVettF = Nothing

        End Sub


#End Region

    End Class
End Namespace
