' Runs the hour-by-hour thermal balance of one zone over a range of time steps, for one worker
' thread. The zone is a linear node network: an air node plus one chain of nodes per building
' element. For each hour the network is solved for up to three load cases at once: free-floating,
' full heating and full cooling. The heating or cooling power needed to reach the set point is
' then found by linear interpolation between those cases, and the network is solved again with
' that power when it is not capped. Per-thread state is reached through the numthread slot of
' listStructures, listOutput_t and listSonde, which are read and written in place; the hourly
' input comes from climate and input_t, indexed t - 1.
Imports System.Xml.Serialization
Imports System.Linq
Imports System.IO
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Librerie.Fisica
Imports Librerie_Utili
Imports TERMOLOG.Archivi.utility
Imports Meta.Numerics.Matrices


Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable
    Implements IXmlSerializable


#Region "PROC"

#Region "TimeStep"


    ''' <summary>
    ''' Computes steps timeStepInizio..timestepFine as 1-based hours, so hour t reads climate(t - 1)
    ''' and input_t(t - 1). Rn is the number of unknown nodes, which is also the upper bound of the
    ''' 1-based arrays. Cn is the column count cleared in each row on every pass. Type_eli is
    ''' indexed 1-based by element, while listStructures is indexed 0-based. The returned result
    ''' holds the same output and probe lists that this thread filled.
    ''' </summary>
    Private Function calcoloMatriceMT(numthread As Byte, timeStepInizio As Integer, timestepFine As Integer, Rn As Integer, Cn As Integer _
, listaFINSchermate As List(Of Integer), listaFINOscurate As List(Of Integer), Ah_ci As Double, A_eli_tot As Double, Type_eli() As E_SUBTYPE _
, R_gr_ve As Double, Theta_gr_ve() As Double, h_ri_eli_mn As Single,
listaSonde As List(Of Integer)) As RisultatoCalcoloParziale

        ' False means thread 0 must start a new stopwatch on the next hour; it turns True inside a
        ' 100-hour timing window and back to False when the window closes.
        Dim b As Boolean
        Dim sw As System.Diagnostics.Stopwatch
        Dim wid_Old As Integer
        ' Countdown of the hours left in the current 100-hour timing window on thread 0.
        Dim wid As Integer = 100
        Dim t0 As Integer = timeStepInizio
        Dim t1 As Integer = timestepFine
        Dim i, j, P As Integer
        Dim ic As Integer
        Dim h As Double
        Dim A_i As Double
        ' Node temperatures of the previous hour, 1-based. They feed the capacity terms C/Δt·θ on
        ' the right-hand side and survive the per-pass reset of Pbiq.
        Dim T_nodi_am(Rn) As Double
        Dim T_o_H As Double
        Dim T_o_C As Double
        Dim T_o As Double
        Dim Phi_m As Double
        ' Power for each load case: index 1 is free-floating, or the interpolated power on a
        ' re-solve pass; index 2 is heating, or cooling when only cooling is active; index 3 is
        ' cooling when both are active.
        Dim Phi_st(3) As Double
        ' Number of load-case columns given a right-hand side this pass: 1, 2 or 3.
        Dim nbe As Integer = 3
        Dim S_H As Single
        Dim S_C As Single
        Dim mese As Integer
        ' Column of Pbiq whose temperatures become the next hour's T_nodi_am. Starting at 1 makes
        ' the first hour copy the initial 20 values.
        Dim I_scelto As Integer = 1
        ' Columns holding the full-heating and full-cooling solutions; set by the load-case
        ' selection each hour.
        Dim I_H As Integer
        Dim I_C As Integer
        Dim Phi_H_t As Single
        Dim Phi_C_t As Single
        Dim sommatoriaInFinestre As Double
        Dim s_k_pm As Double

        ' Zone heat capacity, divided by the time-step length S_C wherever it enters the air-node
        ' equation.
        Dim C_m As Single = general.k_int * general.A_use
        Dim f_int As Single = general.f_int_c
        Dim f_sol As Single = general.f_sol_c
        Dim f_H As Single = general.f_H_c
        Dim f_C As Single = general.f_C_c
        Dim Phi_H_sp As Single = general.Phi_H
        ' Cooling power is stored negative, so its sign picks f_C in the convective split and
        ' makes the capping test "less than" for cooling.
        Dim Phi_C_sp As Single = -general.Phi_C

        Dim isSchermato As Boolean
        Dim delta_theta_sk As Single

        Dim beta_Fresnel As Double

        Dim dispersioneAltroEdificio As Boolean
        Dim aggettoOrizzontale As Boolean
        Dim scriviOrario As Boolean
        Dim fileOrario As String
        Dim orientamentoEdificio As Double

        Dim psis As Double
        Dim psis_true As Double
        Dim H_ost As Double
        Dim hb As Double

        Dim PW As String

        Dim Tao_a As Double
        Dim tetas_e As Double
        Dim tetas_nd As Double
        Dim Tao_a_int As Double

        ' Any obstacle-type structure on level 0 turns obstacle shading on for every window and
        ' element, not only for those that carry their own obstacle.
        For iStr = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
            If ClGlobal.edificio.Livelli(0).Strutture(iStr).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then dispersioneAltroEdificio = True
            If ClGlobal.edificio.Livelli(0).Strutture(iStr).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE Then aggettoOrizzontale = True
        Next

        ' Building orientation, shifted by 90 degrees and converted to radians, passed to the
        ' obstacle lookup.
        orientamentoEdificio = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180

        ' Without hourly sky data the sky-temperature difference comes from latitude bands: |lat|
        ' ≥ 66 gives 9, 15 < |lat| < 66 gives 11, and anything else gives 13.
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

        ' An hourly shading trace is written only when orario2.txt exists in the INI folder. The
        ' per-thread trace file is deleted first because later writes append.
        fileOrario = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orario2.txt")
        If File.Exists(fileOrario) Then scriviOrario = True

        fileOrario = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orarioMT" + numthread.ToString() + ".txt")
        If File.Exists(fileOrario) Then File.Delete(fileOrario)

        Dim H_tb As Double = general.H_tb
        Dim costanteR As Double = Math.PI / 180
        Dim piGrecoDiv2 As Double = Math.PI / 2

        ' Rbiq holds the coefficients and Pbiq the right-hand sides, one column per load case.
        ' Both are 1-based with row and column 0 unused. After each solve, Pbiq is overwritten
        ' with node temperatures.
        Dim Rbiq(Rn, Rn) As Double
        Dim Pbiq(Rn, 3) As Double


        ' Every node in every column starts at 20, so the first hour integrates from a uniform 20
        ' °C state.
        For i = 1 To Rn
            T_nodi_am(i) = 20
            For j = 1 To 3
                Pbiq(i, j) = 20
            Next
        Next


        ' The Meta.Numerics objects are 0-based and of size Rn; iDim is their last index, and the
        ' copy loop shifts indices by one.
        Dim solutore_H As SquareMatrix = New SquareMatrix(Rbiq.GetLength(0) - 1)
        Dim soluzioni As ColumnVector = New ColumnVector(Rbiq.GetLength(0) - 1)
        Dim soluzioni_H As ColumnVector = New ColumnVector(Rbiq.GetLength(0) - 1)
        Dim soluzioni_C As ColumnVector = New ColumnVector(Rbiq.GetLength(0) - 1)
        Dim iDim As Integer = Rbiq.GetLength(0) - 2

        Dim solutore As SquareLUDecomposition
        Dim SoluzioneTeta As ColumnVector
        Dim b1 As Boolean
        Dim b2 As Boolean
        Dim soluzioniTetaH As ColumnVector
        Dim soluzioniTetaC As ColumnVector

        Dim Ext_Surface_temperature(3) As Double
        Dim internal_surface_Temperature(3) As Double
        Dim mean_Surface_Temperature(3) As Double


        '
        'imposto cclo insterno per i passi di calcolo orari


        For t = t0 To t1

            If ClGlobal.prog.delta_teta_sky_abiilitato Then
                ' Partial vapour pressure from the humidity ratio at 101325 Pa, by the usual
                ' psychrometric relation for a ratio in g/kg. The sky difference is then the
                ' outdoor air temperature minus (18 - 51.6·e^(-pVap/1000)).
                Dim pVap As Double = climate(t - 1).H * 101325 / (621.945 + climate(t - 1).H)
                delta_theta_sk = climate(t - 1).tetae_air - (18 - 51.6 * Math.Pow(Math.E, -pVap / 1000))
            End If

            ' Stored every hour so that outputs and probes can report the sky difference actually
            ' used.
            listOutput_t(numthread)(t - 1)._delta_teta_sky = delta_theta_sk

            ' Only thread 0 measures speed and reports progress, so the estimate reflects one
            ' thread's pace.
            If numthread = 0 Then

                If Not b Then
                    sw = New System.Diagnostics.Stopwatch
                    sw.Start()
                End If


            End If

            ' Set points, the month (used to index the monthly ground temperature) and the step
            ' length S_C, which divides every capacity term.
            T_o_H = input_t(t - 1).tetasetp_H
            T_o_C = input_t(t - 1).tetasetp_C
            mese = input_t(t - 1).month
            S_C = input_t(t - 1).deltat

            ' The previous hour's state is taken from the column chosen last hour: free-floating,
            ' capped heating or capped cooling.
            For i = 1 To Rn
                T_nodi_am(i) = Pbiq(i, I_scelto)
            Next

            'calcolo delle potenze di riscaldamento/raffrescamento

            If T_o_H < -995.0 Then
                ' A heating set point below -995 switches heating off for this hour, and the
                ' matching test on cooling above 995 does the same for cooling.
                Phi_H_t = 0.0
            Else
                Phi_H_t = Phi_H_sp
            End If

            If T_o_C > 995.0 Then
                Phi_C_t = 0.0
            Else
                Phi_C_t = Phi_C_sp
            End If

            Phi_st(1) = 0.0

            ' Example: with both systems on, column 1 is free-floating, column 2 has full heating
            ' (I_H = 2) and column 3 has full cooling (I_C = 3). With only cooling, column 2
            ' carries the cooling power.
            If Phi_H_t = 0.0 And Phi_C_t = 0.0 Then
                nbe = 1
            ElseIf Phi_C_t = 0.0 Then
                I_H = 2 : nbe = 2 : Phi_st(2) = Phi_H_t
            ElseIf Phi_H_t = 0.0 Then
                I_C = 2 : nbe = 2 : Phi_st(2) = Phi_C_t
            Else
                nbe = 3 : I_H = 2 : I_C = 3 : Phi_st(2) = Phi_H_t : Phi_st(3) = Phi_C_t
            End If
            '
            'ciclo do convergenza temperatura interna zone
            '
            Do


                '
                ' REPEAT HEAT BALANCE IN FREE-FLOATING CONDITIONS
                '
                ' CALCULATION OF SOLAR GAINS ZI

                'reset waergemengenhalanec
                For i = 1 To Rn
                    ' The whole system is rebuilt on each pass because a re-solve pass uses a
                    ' different Phi_st and nbe; T_nodi_am is not touched, so the previous-hour
                    ' temperatures stay valid.
                    For j = 1 To 3
                        Pbiq(i, j) = 0.0
                    Next
                    For ic = 1 To Cn
                        Rbiq(i, ic) = 0.0
                    Next
                Next

                'verifica schermatura
                For Each el In listaFINSchermate
                    'verifica schermatura
                    'se superata, disposto ciclo for sulle radiazioni
                    listStructures(numthread)(el).tsol_eli = listStructures(numthread)(el).tsol_eli_nonschermato 'reset Tau
                    ' Transmittance is reset to the unshaded value, then each pDizTau entry with
                    ' this Id is checked. An entry with ControlloI switches the window to
                    ' automatic control with its thresholds; otherwise, inside the step range
                    ' da..a, the hourly tau for hour-1 is used and the search stops.
                    Dim id As Integer = listStructures(numthread)(el).Id

                    For P = 0 To pDizTau.Count - 1
                        If pDizTau(P).id = id Then
                            If pDizTau(P).ControlloI Then
                                'schermato
                                listStructures(numthread)(el).tsol_eli_schermato = pDizTau(P).TauON
                                listStructures(numthread)(el).tsol_eli_nonschermato = pDizTau(P).TauOFF
                                listStructures(numthread)(el).IThreshold_min = pDizTau(P).IThreshold_min
                                listStructures(numthread)(el).IThreshold_max = pDizTau(P).IThreshold_max
                                listStructures(numthread)(el).IThreshold_Timeshift = pDizTau(P).IThreshold_TimeShift
                                listStructures(numthread)(el).IAuto = True

                            Else
                                'non schermato
                                listStructures(numthread)(el).IAuto = False
                                If t >= pDizTau(P).da AndAlso t <= pDizTau(P).a Then
                                    listStructures(numthread)(el).tsol_eli = pDizTau(P).Tau(climate(t - 1).hour - 1)
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                Next

                'resetto mobile insulation
                For Each el In listaFINOscurate
                    'verifica mobile insulation
                    listStructures(numthread)(el).hpli_list_eli(0) = listStructures(numthread)(el).hpli_1_eli_non_osc
                    ' The first-layer conductance of a window with mobile insulation is reset to
                    ' the open value, then switched to the closed value if t falls in the range of
                    ' any matching entry.
                    Dim id As Integer = listStructures(numthread)(el).Id

                    For P = 0 To pDizTau.Count - 1
                        If pDizTau(P).id = id Then
                            If t >= pDizTau(P).da AndAlso t <= pDizTau(P).a Then
                                listStructures(numthread)(el).hpli_list_eli(0) = listStructures(numthread)(el).hpli_1_eli_osc
                                Exit For
                            End If
                        End If
                    Next

                Next


                Dim sb As New System.Text.StringBuilder
                sb.Clear()

                ' Solar gain through all windows for this pass. It is split between the air node
                ' (f_sol) and the internal surfaces (1 - f_sol).
                sommatoriaInFinestre = 0.0

                Dim esol As Double
                Dim esol_dir As Double

                For eli = 1 To Eln
                    ' Only windows with a positive asol_pli_5_eli contribute transmitted solar
                    ' gain.
                    If listStructures(numthread)(eli - 1).Subtype = E_SUBTYPE.W AndAlso listStructures(numthread)(eli - 1).asol_pli_5_eli > 0.0 Then
                        esol = 0.0
                        esol_dir = 0.0
                        ' In the simple mode, irradiance comes from the four cardinal series plus
                        ' the horizontal one, and beta_Fresnel is the surface azimuth in radians:
                        ' S = 0, E = π/2, W = -π/2, N = π, horizontal = 0.
                        If Me.SoleSemplice Then

                            Select Case listStructures(numthread)(eli - 1).V_main_orientation

                                Case E_ORIENTATION.E
                                    esol = climate(t - 1).I_sol_E
                                    esol_dir = climate(t - 1).I_sol_E_Dir
                                    beta_Fresnel = Math.PI / 2

                                Case E_ORIENTATION.N

                                    esol = climate(t - 1).I_sol_N
                                    esol_dir = climate(t - 1).I_sol_N_Dir
                                    beta_Fresnel = Math.PI

                                Case E_ORIENTATION.W

                                    esol = climate(t - 1).I_sol_W
                                    esol_dir = climate(t - 1).I_sol_W_Dir

                                    beta_Fresnel = -Math.PI / 2
                                Case E_ORIENTATION.S
                                    esol = climate(t - 1).I_sol_S
                                    esol_dir = climate(t - 1).I_sol_S_Dir
                                    beta_Fresnel = 0.0
                                Case E_ORIENTATION.H
                                    esol = climate(t - 1).I_sol_H
                                    esol_dir = climate(t - 1).I_sol_H_Dir
                                    beta_Fresnel = 0.0

                            End Select

                        Else

                            ' The key is tilt|azimuth, each rounded with N0; it must match the
                            ' keys of I_sol_All and I_sol_dir_All or the lookup fails.
                            PW = listStructures(numthread)(eli - 1).Beta.ToString("N0")
                            PW += "|"
                            PW += listStructures(numthread)(eli - 1).Gamma.ToString("N0")

                            beta_Fresnel = -listStructures(numthread)(eli - 1).Gamma / (180 / Math.PI)

                            esol = climate(t - 1).I_sol_All(PW)
                            esol_dir = climate(t - 1).I_sol_dir_All(PW)

                        End If
                        ' Shading devices reduce only the direct beam, so they are evaluated only
                        ' when there is direct irradiance.
                        If esol_dir > 0.0 Then


                            Dim Dk As Double = 0.0R
                            Dim Hk As Double = 0.0R
                            Dim PK As Double = 0.0R


                            If listStructures(numthread)(eli - 1).overHang IsNot Nothing Then
                                PK = listStructures(numthread)(eli - 1).overHang.Hk
                                Dk = listStructures(numthread)(eli - 1).overHang.Dk

                                ' Shadow length below the overhang: Dk·tan(altitude)/cos(solar
                                ' azimuth - surface azimuth) - Lk, clamped to [0, Hk]. Example: Dk
                                ' 1, altitude 45°, azimuth difference 0, Lk 0.2 gives 0.8 m of
                                ' shadow on a 1.5 m window.
                                Dk *= Math.Tan(climate(t - 1).Alfa)
                                Dk /= Math.Cos(climate(t - 1).Fi - beta_Fresnel)

                                Dk -= listStructures(numthread)(eli - 1).overHang.Lk

                                If Dk > 0 Then
                                    'ok

                                    PK = Math.Min(listStructures(numthread)(eli - 1).overHang.Hk, Dk)

                                Else
                                    PK = 0.0R

                                End If
                                Hk = listStructures(numthread)(eli - 1).overHang.Hk

                            End If


                            Dim pk2 As Double = 0.0R

                            If dispersioneAltroEdificio OrElse listStructures(numthread)(eli - 1).obstacle IsNot Nothing Then


                                ' The obstacle lookup runs only while tilt minus solar altitude,
                                ' in degrees, lies within ±90.
                                If listStructures(numthread)(eli - 1).Beta - climate(t - 1).Alfa * (180 / Math.PI) <= 90 AndAlso listStructures(numthread)(eli - 1).Beta - climate(t - 1).Alfa * (180 / Math.PI) >= -90 Then

                                    'orario/attivo
                                    Call ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(eli - 1).xBari, listStructures(numthread)(eli - 1).yBari, listStructures(numthread)(eli - 1).zBari, listStructures(numthread)(eli - 1).Vx, listStructures(numthread)(eli - 1).Vy, climate(t - 1).Alfa, climate(t - 1).Fi, orientamentoEdificio, H_ost, hb)

                                    ' Shadow height from the obstacle: H_ost minus
                                    ' hb·tan(altitude), using the values the call leaves in H_ost
                                    ' and hb, clamped to [0, Hk]. Example: H_ost 10, hb 5,
                                    ' altitude 45° gives 5, capped to a 1.5 m window height, so
                                    ' the window is fully shaded.
                                    pk2 = H_ost - hb * Math.Tan(climate(t - 1).Alfa)

                                    pk2 = Math.Max(0, pk2)
                                    pk2 = Math.Min(listStructures(numthread)(eli - 1).Hk, pk2)

                                    Hk = listStructures(numthread)(eli - 1).Hk

                                End If


                            End If


                            Dim sunlitV As Double = 0.0R

                            ' Sunlit height fraction. Example: Hk 1.5 with 0.8 m of overhang
                            ' shadow and no obstacle shadow gives 0.7/1.5 ≈ 0.47. With no vertical
                            ' device, Hk stays 0 and psis is 1.
                            If Hk > 0 Then
                                sunlitV = Math.Max(0, Hk - (pk2 + PK))
                                psis = (sunlitV / Hk)
                            Else
                                sunlitV = 0.0R
                                psis = 1.0R

                            End If


                            Dim sunlitSXn As Double = 0.0R
                            Dim sunlitSX As Double = 0.0R
                            Dim Wk As Double = 0.0R

                            ' The right fin shades only when the solar azimuth relative to the
                            ' surface is ≤ 0, and the left fin only when it is ≥ 0. Shadow width
                            ' is Dk·|tan(Δ)| - Lk, clamped to [0, Wk]. At Δ = 0 both fins are
                            ' checked and the left fin's Wk is the one kept.
                            If listStructures(numthread)(eli - 1).RsideFin IsNot Nothing AndAlso climate(t - 1).Fi - beta_Fresnel <= 0 Then
                                sunlitSX = listStructures(numthread)(eli - 1).RsideFin.Dk
                                sunlitSX *= Math.Abs(Math.Tan(climate(t - 1).Fi - beta_Fresnel))

                                sunlitSX -= listStructures(numthread)(eli - 1).RsideFin.Lk
                                If sunlitSX > 0 Then
                                    sunlitSX = Math.Min(listStructures(numthread)(eli - 1).RsideFin.Wk, sunlitSX)
                                Else
                                    sunlitSX = 0.0R
                                End If

                                Wk = listStructures(numthread)(eli - 1).RsideFin.Wk

                            End If


                            If listStructures(numthread)(eli - 1).LsideFin IsNot Nothing AndAlso climate(t - 1).Fi - beta_Fresnel >= 0 Then
                                sunlitSXn = listStructures(numthread)(eli - 1).LsideFin.Dk
                                sunlitSXn *= Math.Abs(Math.Tan(climate(t - 1).Fi - beta_Fresnel))
                                sunlitSXn -= listStructures(numthread)(eli - 1).LsideFin.Lk
                                If sunlitSXn > 0 Then
                                    sunlitSXn = Math.Min(listStructures(numthread)(eli - 1).LsideFin.Wk, sunlitSXn)
                                Else
                                    sunlitSXn = 0.0R
                                End If

                                Wk = listStructures(numthread)(eli - 1).LsideFin.Wk

                            End If

                            Dim sunLitSide As Double = 0.0R


                            ' Sunlit width fraction; 1 when no fin applies.
                            If Wk > 0 Then
                                sunLitSide = Math.Max(0, Wk - (sunlitSX + sunlitSXn))
                                psis_true = (sunLitSide / Wk)
                            Else
                                sunLitSide = 0.0R
                                psis_true = 1.0R

                            End If


                            ' Only the direct part is scaled. Example: esol 500, direct 300, psis
                            ' 0.5, psis_true 1 gives 200 + 150 = 350.
                            esol -= esol_dir
                            esol_dir *= psis
                            esol_dir *= psis_true
                            esol += esol_dir

                            ' Automatic shading picks its transmittance from the shaded irradiance
                            ' and pushes that irradiance into the element's history, on the first
                            ' pass only.
                            If listStructures(numthread)(eli - 1).IAuto Then


                                ' The new transmittance takes effect on the gain computed just
                                ' below in this same pass.
                                listStructures(numthread)(eli - 1).tsol_eli = listStructures(numthread)(eli - 1).GetTSol_Eli_Auto(esol)
                                If Not isSchermato Then listStructures(numthread)(eli - 1).ISol_Eli_Storico_Push(esol)

                            End If


                        End If

                        ' Trace lines are written only for surfaces with beta_Fresnel 0, and only
                        ' on the first pass of the hour.
                        If scriviOrario Then
                            If beta_Fresnel = 0.0 Then
                                If Not isSchermato Then
                                    My.Computer.FileSystem.WriteAllText(fileOrario, climate(t - 1).month.ToString + vbTab + climate(t - 1).monthday.ToString + vbTab + climate(t - 1).hour.ToString + vbTab + psis.ToString + vbTab + esol_dir.ToString + vbTab + climate(t - 1).Fi.ToString + vbTab + climate(t - 1).Alfa.ToString + vbCrLf, True)
                                End If
                            End If
                        End If
                        ' Factor for transmittance at oblique incidence; it stays 1 when there is
                        ' no irradiance.
                        Dim Fsh_ob As Double = 1.0R

                        If esol <> 0 Then
                            ' Incidence measured as |solar azimuth - surface azimuth| over π/2,
                            ' clamped to 1.
                            Dim Div_ob As Double = Math.Abs((climate(t - 1).Fi - beta_Fresnel) / (Math.PI / 2))
                            If Div_ob > 1 Then
                                Div_ob = 1.0R
                            End If
                            ' Polynomial in Div_ob whose shape depends on p_vetro and q_vetro, and
                            ' q_vetro must be non-zero. At Div_ob 0 it gives 1; at Div_ob 1 it
                            ' gives 1 - 8 + 7 = 0.
                            Dim A_ob As Double = 1 - 8 * Math.Pow(Div_ob, (5.2 + 0.7 * listStructures(numthread)(eli - 1).q_vetro)) - (0.25 / (listStructures(numthread)(eli - 1).q_vetro)) * Math.Pow(Div_ob, 2) + (7 + (0.25 / listStructures(numthread)(eli - 1).q_vetro)) * Math.Pow(Div_ob, (5.26 + 0.06 * listStructures(numthread)(eli - 1).p_vetro + (0.73 + 0.04 * listStructures(numthread)(eli - 1).p_vetro) * listStructures(numthread)(eli - 1).q_vetro))

                            ' Diffuse light is weighted by 0.8 and direct light by A_ob. Example:
                            ' esol 500, direct 300, A_ob 1 gives (0.8·200 + 300)/500 = 0.92.
                            Fsh_ob = (0.8 * (esol - esol_dir) + A_ob * esol_dir) / esol
                        End If


                        listStructures(numthread)(eli - 1).fw_orario_strutt = Fsh_ob

                        ' Transmitted solar gain = tau·area·irradiance, multiplied by the
                        ' incidence factor only when hourly FW is enabled.
                        listStructures(numthread)(eli - 1).Fi_sol_zi = (listStructures(numthread)(eli - 1).tsol_eli * listStructures(numthread)(eli - 1).Aeli * esol) * IIf(ClGlobal.prog.FW_orario_abilitato, Fsh_ob, 1)

                        sommatoriaInFinestre += listStructures(numthread)(eli - 1).Fi_sol_zi
                    End If
                Next


                ' Row 1 is the air-node equation.
                i = 1
                ' Air-node load: bridge and ventilation terms against outdoor and supply
                ' temperatures, the convective share of internal and window solar gains, and the
                ' capacity term using the previous air temperature.
                h = H_tb * climate(t - 1).tetae_air + listOutput_t(numthread)(t - 1).Hve * input_t(t - 1).tetasup + f_int * listOutput_t(numthread)(t - 1).Fiint_zi + f_sol * sommatoriaInFinestre + C_m / S_C * T_nodi_am(i)

                ' A positive power uses the heating convective fraction and a negative power the
                ' cooling one. Column 1 has zero power on the first pass, so the choice does not
                ' matter there.
                For j = 1 To nbe
                    If Phi_st(j) > 0.0 Then
                        S_H = f_H
                    Else
                        S_H = f_C
                    End If

                    Pbiq(i, j) += h + S_H * Phi_st(j)
                Next

                '
                'CALCOLO NODO INTERNO
                Rbiq(i, 1) += C_m / S_C + Ah_ci + H_tb + listOutput_t(numthread)(t - 1).Hve

                '
                'calcolo nodo ELI

                For ip = 1 To Eln
                    ' The air node couples to the first node of every element through -A·hci.
                    ' Column 1 + PlnSum(ip) + 1 is that first node, so PlnSum(ip) must equal the
                    ' node count of all earlier elements.
                    Rbiq(i, 1 + PlnSum(ip) + 1) += -listStructures(numthread)(ip - 1).Aeli * listStructures(numthread)(ip - 1).hci_eli
                Next
                '
                'Calcolo Elementi Interni
                '
                For eli = 1 To Eln
                    ' Each element contributes one row per node, numbered in the same order as its
                    ' columns 1 + PlnSum(eli) + p0; i must reach Rn at the end.
                    Dim npe As Integer = listStructures(numthread)(eli - 1).asol_pli_list_eli.Count
                    For p0 = 1 To npe

                        'calcolo del numero ip ciclo
                        i += 1
                        '
                        'calcolo coefficienti variby loop
                        '
                        'calcolo coeffeicebt tempertaure sol_air
                        Dim asol_pm As Double = 0.0R
                        Dim hp_i_m As Double = 0.0R
                        Dim k_pm As Double = 0.0R

                        asol_pm = listStructures(numthread)(eli - 1).asol_pli_list_eli(p0 - 1)
                        k_pm = listStructures(numthread)(eli - 1).kpli_list_eli(p0 - 1)

                        ' The conductance to the next node exists for every node except the last.
                        ' The last node keeps 0, which also clears s_k_pm before the next
                        ' element's first node.
                        If p0 - 1 < listStructures(numthread)(eli - 1).asol_pli_list_eli.Count - 1 Then
                            hp_i_m = listStructures(numthread)(eli - 1).hpli_list_eli(p0 - 1)
                        End If

                        ' Irradiance and shading are recomputed for every node of every element,
                        ' not only for windows, because the absorbed solar term asol·esol is added
                        ' at every node.
                        esol = 0.0R
                        esol_dir = 0.0R

                        If Me.SoleSemplice Then

                            Select Case listStructures(numthread)(eli - 1).V_main_orientation

                                Case E_ORIENTATION.E
                                    esol = climate(t - 1).I_sol_E
                                    esol_dir = climate(t - 1).I_sol_E_Dir
                                    beta_Fresnel = Math.PI / 2

                                Case E_ORIENTATION.N

                                    esol = climate(t - 1).I_sol_N
                                    esol_dir = climate(t - 1).I_sol_N_Dir
                                    beta_Fresnel = Math.PI

                                Case E_ORIENTATION.W

                                    esol = climate(t - 1).I_sol_W
                                    esol_dir = climate(t - 1).I_sol_W_Dir
                                    beta_Fresnel = -Math.PI / 2


                                Case E_ORIENTATION.S
                                    esol = climate(t - 1).I_sol_S
                                    esol_dir = climate(t - 1).I_sol_S_Dir
                                    beta_Fresnel = 0.0

                                Case E_ORIENTATION.H
                                    esol = climate(t - 1).I_sol_H
                                    esol_dir = climate(t - 1).I_sol_H_Dir
                                    beta_Fresnel = 0.0

                            End Select
                        Else

                            PW = listStructures(numthread)(eli - 1).Beta.ToString("N0")
                            PW += "|"
                            PW += listStructures(numthread)(eli - 1).Gamma.ToString("N0")

                            beta_Fresnel = -listStructures(numthread)(eli - 1).Gamma / (180 / Math.PI)

                            esol = climate(t - 1).I_sol_All(PW)
                            esol_dir = climate(t - 1).I_sol_dir_All(PW)

                        End If

                        ' Both fractions are reset per node, so a node with no direct beam or no
                        ' shading device gets Fsh = 1.
                        psis = 1.0R
                        psis_true = 1.0R
                        Dim sunlitV As Double = 0.0R
                        Dim Wks As Double = 0.0R

                        If esol_dir > 0.0R Then

                            'overhang
                            Dim Dk As Double = 0.0R
                            Dim Hk As Double = 0.0R
                            Dim PK As Double = 0.0R


                            If listStructures(numthread)(eli - 1).overHang IsNot Nothing Then
                                PK = listStructures(numthread)(eli - 1).overHang.Hk
                                Dk = listStructures(numthread)(eli - 1).overHang.Dk

                                Dk *= Math.Tan(climate(t - 1).Alfa)
                                Dk /= Math.Cos(climate(t - 1).Fi - beta_Fresnel)

                                Dk -= listStructures(numthread)(eli - 1).overHang.Lk

                                If Dk > 0 Then
                                    'ok

                                    PK = Math.Min(listStructures(numthread)(eli - 1).overHang.Hk, Dk)

                                Else
                                    PK = 0.0R

                                End If
                                Hk = listStructures(numthread)(eli - 1).overHang.Hk

                            End If



                            Dim pk2 As Double = 0.0R

                            If dispersioneAltroEdificio OrElse listStructures(numthread)(eli - 1).obstacle IsNot Nothing Then

                                If listStructures(numthread)(eli - 1).Beta * costanteR - climate(t - 1).Alfa <= piGrecoDiv2 AndAlso listStructures(numthread)(eli - 1).Beta * costanteR - climate(t - 1).Alfa >= -piGrecoDiv2 Then

                                    'orario/attivo
                                    Call ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(eli - 1).xBari, listStructures(numthread)(eli - 1).yBari, listStructures(numthread)(eli - 1).zBari, listStructures(numthread)(eli - 1).Vx, listStructures(numthread)(eli - 1).Vy, climate(t - 1).Alfa, climate(t - 1).Fi, orientamentoEdificio, H_ost, hb)

                                    pk2 = H_ost - hb * Math.Tan(climate(t - 1).Alfa)

                                    pk2 = Math.Max(0, pk2)
                                    pk2 = Math.Min(listStructures(numthread)(eli - 1).Hk, pk2)

                                    Hk = listStructures(numthread)(eli - 1).Hk

                                End If


                            End If


                            ' No vertical shading device leaves Hk at 0 and psis at 1.
                            If Hk > 0 Then
                                sunlitV = Math.Max(0, Hk - (pk2 + PK))
                                psis = (sunlitV / Hk)

                            End If


                            Dim sunlitSXn As Double = 0.0R
                            Dim sunlitSX As Double = 0.0R
                            Dim Wk As Double = 0.0R

                            If listStructures(numthread)(eli - 1).RsideFin IsNot Nothing AndAlso climate(t - 1).Fi - beta_Fresnel <= 0 Then
                                sunlitSX = listStructures(numthread)(eli - 1).RsideFin.Dk
                                sunlitSX *= Math.Abs(Math.Tan(climate(t - 1).Fi - beta_Fresnel))

                                sunlitSX -= listStructures(numthread)(eli - 1).RsideFin.Lk
                                If sunlitSX > 0 Then
                                    sunlitSX = Math.Min(listStructures(numthread)(eli - 1).RsideFin.Wk, sunlitSX)
                                Else
                                    sunlitSX = 0.0R
                                End If

                                Wk = listStructures(numthread)(eli - 1).RsideFin.Wk

                            End If


                            If listStructures(numthread)(eli - 1).LsideFin IsNot Nothing AndAlso climate(t - 1).Fi - beta_Fresnel >= 0 Then
                                sunlitSXn = listStructures(numthread)(eli - 1).LsideFin.Dk
                                sunlitSXn *= Math.Abs(Math.Tan(climate(t - 1).Fi - beta_Fresnel))
                                sunlitSXn -= listStructures(numthread)(eli - 1).LsideFin.Lk
                                If sunlitSXn > 0 Then
                                    sunlitSXn = Math.Min(listStructures(numthread)(eli - 1).LsideFin.Wk, sunlitSXn)
                                Else
                                    sunlitSXn = 0.0R
                                End If

                                Wk = listStructures(numthread)(eli - 1).LsideFin.Wk

                            End If

                            If Wk > 0 Then
                                Wks = Math.Max(0, Wk - (sunlitSX + sunlitSXn))
                                psis_true = (Wks / Wk)
                            End If


                            esol -= esol_dir
                            esol_dir *= psis
                            esol_dir *= psis_true
                            esol += esol_dir


                        End If

                        ' These per-element values are stored for the probes. All nodes of an
                        ' element see the same irradiance, so the last node's values are what
                        ' remain.
                        listStructures(numthread)(eli - 1).Fsh = psis * psis_true
                        listStructures(numthread)(eli - 1).Isoleli = esol
                        listStructures(numthread)(eli - 1).Isoleli_dir = esol_dir
                        listStructures(numthread)(eli - 1).hksun = sunlitV
                        listStructures(numthread)(eli - 1).wksun = Wks

                        'parte di tmn
                        'coo riscaldamento e raffrescamento

                        h = asol_pm * esol + k_pm / S_C * T_nodi_am(i)

                        ' Every node gets absorbed solar asol·esol plus its capacity term
                        ' k/Δt·θ_prev, the same in all load-case columns.
                        For j = 1 To nbe
                            Pbiq(i, j) += h
                        Next

                        If p0 = 1 Then
                            ' The first node of each element is its internal surface. It receives
                            ' the non-convective shares of internal gains, window solar and system
                            ' power, spread per unit area. Example: internal gains 1000 W, f_int
                            ' 0.4, A_eli_tot 300 m² gives 600/300 = 2 W/m².
                            h = (1.0F - f_int) * listOutput_t(numthread)(t - 1).Fiint_zi + (1.0F - f_sol) * sommatoriaInFinestre


                            For j = 1 To nbe
                                If Phi_st(j) > 0.0 Then
                                    S_H = f_H
                                Else
                                    S_H = f_C
                                End If
                                Pbiq(i, j) += (h + (1.0F - S_H) * Phi_st(j)) / A_eli_tot
                            Next

                            ' The internal gain seen by the element is kept for the probes.
                            listStructures(numthread)(eli - 1).Fi_int_a = listOutput_t(numthread)(t - 1).Fiint_zi

                        ElseIf p0 = listStructures(numthread)(eli - 1).asol_pli_list_eli.Count Then
                            'ultima linaea
                            '
                            'ipotesi (13) UNI10351 

                            Select Case Type_eli(eli)
                                Case E_SUBTYPE.OP, E_SUBTYPE.W

                                    ' External surface of opaque elements and windows: (hce +
                                    ' hre)·outdoor air temperature.
                                    h = (listStructures(numthread)(eli - 1).hce_eli + listStructures(numthread)(eli - 1).hre_eli) * climate(t - 1).tetae_air

                                    If asol_pm > 0.0 OrElse Type_eli(eli) = E_SUBTYPE.W Then
                                        ' Sky radiation loss Fsk·hre·Δθ_sky, applied to windows
                                        ' and to opaque elements that absorb solar; kept in extraF
                                        ' for the probes.
                                        listStructures(numthread)(eli - 1).extraF = listStructures(numthread)(eli - 1).Fsk_eli * listStructures(numthread)(eli - 1).hre_eli * delta_theta_sk
                                        h -= listStructures(numthread)(eli - 1).extraF
                                    End If


                                    For j = 1 To nbe
                                        Pbiq(i, j) += h
                                    Next


                                Case E_SUBTYPE.AD

                                    '

                                Case E_SUBTYPE.GR

                                    ' Ground elements exchange with the monthly ground temperature
                                    ' through 1/R_gr_ve.
                                    h = (1.0 / R_gr_ve) * Theta_gr_ve(mese)

                                    For j = 1 To nbe
                                        Pbiq(i, j) += h
                                    Next

                                Case E_SUBTYPE.ZTU

                                    ' The adjacent unconditioned zone is updated from the previous
                                    ' hour's operative temperature, or 0 in the first hour, then
                                    ' acts as the external temperature.
                                    If t >= 2 Then
                                        listStructures(numthread)(eli - 1).ZTU.Calcola(t - 1, listOutput_t(numthread)(t - 2).tetaint_op, climate(t - 1).tetae_air)
                                    Else
                                        listStructures(numthread)(eli - 1).ZTU.Calcola(t - 1, 0, climate(t - 1).tetae_air)
                                    End If
                                    h = (listStructures(numthread)(eli - 1).hce_eli + listStructures(numthread)(eli - 1).hre_eli) * listStructures(numthread)(eli - 1).ZTU.Theta_ZTU(t - 1)

                                    For j = 1 To nbe
                                        Pbiq(i, j) += h
                                    Next

                            End Select

                        Else
                        End If


                        ' Node heat capacity over the time step on the diagonal, matching the
                        ' capacity term on the right-hand side.
                        Rbiq(i, 1 + PlnSum(eli) + p0) += k_pm / S_C


                        If p0 = 1 Then

                            'primo
                            'den (14) UNI10351
                            'ok VERIFICATO
                            Rbiq(i, 1 + PlnSum(eli) + p0) += (listStructures(numthread)(eli - 1).hci_eli + h_ri_eli_mn)
                            '
                            Rbiq(i, 1) += -listStructures(numthread)(eli - 1).hci_eli
                            '
                            For el = 1 To Eln
                                ' Radiant exchange between internal surfaces uses an area-weighted
                                ' mean. The diagonal gets hci + h_ri_eli_mn, and each element's
                                ' first node gets -(A_el/A_eli_tot)·hri_el, including this element
                                ' itself. The air node enters through -hci.
                                Dim index As Integer = 1 + PlnSum(el) + 1
                                Rbiq(i, index) += (-listStructures(numthread)(el - 1).Aeli / A_eli_tot) * listStructures(numthread)(el - 1).hri_eli
                            Next
                            '
                        ElseIf p0 = listStructures(numthread)(eli - 1).asol_pli_list_eli.Count Then

                            Select Case Type_eli(eli)
                                Case E_SUBTYPE.OP, E_SUBTYPE.W
                                    ' External-boundary conductance on the last node's diagonal,
                                    ' matching the boundary term on the right-hand side.
                                    Rbiq(i, 1 + PlnSum(eli) + p0) += listStructures(numthread)(eli - 1).hce_eli + listStructures(numthread)(eli - 1).hre_eli
                                Case E_SUBTYPE.AD
                                    '

                                Case E_SUBTYPE.GR
                                    Rbiq(i, 1 + PlnSum(eli) + p0) += 1.0 / R_gr_ve

                                Case E_SUBTYPE.ZTU
                                    Rbiq(i, 1 + PlnSum(eli) + p0) += listStructures(numthread)(eli - 1).hce_eli + listStructures(numthread)(eli - 1).hre_eli
                            End Select


                        Else

                        End If

                        If p0 > 1 Then

                            ' s_k_pm is the conductance from the previous node of the same
                            ' element: +s on the diagonal and -s towards the previous node.
                            Rbiq(i, 1 + PlnSum(eli) + p0) += s_k_pm
                            Rbiq(i, 1 + PlnSum(eli) + p0 - 1) += -s_k_pm

                        End If

                        If p0 < listStructures(numthread)(eli - 1).asol_pli_list_eli.Count Then

                            ' Conductance to the next node: +h on the diagonal and -h towards the
                            ' next node, giving a tridiagonal chain inside each element.
                            Rbiq(i, 1 + PlnSum(eli) + p0) += hp_i_m
                            Rbiq(i, 1 + PlnSum(eli) + p0 + 1) += -hp_i_m
                        End If

                        ' Carried to the next node, which uses it as its link back.
                        s_k_pm = hp_i_m
                        '
                    Next
                Next
                ' MODIFY EQUATION AT NODE i

                A_i = Rbiq(1, 1)

                ' The network is copied into the 0-based solver objects, shifting each index by
                ' one.
                For riga = 0 To iDim
                    For colonna = 0 To iDim
                        solutore_H(riga, colonna) = Rbiq(riga + 1, colonna + 1)
                    Next

                    soluzioni(riga) = Pbiq(riga + 1, 1)
                    soluzioni_H(riga) = Pbiq(riga + 1, 2)
                    soluzioni_C(riga) = Pbiq(riga + 1, 3)

                Next

                ' One LU factorisation serves all three right-hand sides, because the load cases
                ' differ only in their loads.
                solutore = solutore_H.LUDecomposition()

                SoluzioneTeta = solutore.Solve(soluzioni)


                ' All three columns are solved whatever nbe is; columns with no load keep the
                ' all-zero right-hand side from the reset.
                b1 = True
                b2 = True

                If b1 Then

                    soluzioniTetaH = solutore.Solve(soluzioni_H)

                End If

                If b2 Then

                    soluzioniTetaC = solutore.Solve(soluzioni_C)

                End If

                ' The solutions overwrite Pbiq, so from here on Pbiq holds temperatures per
                ' column, and the next hour reads column I_scelto.
                For z = 1 To Rbiq.GetLength(0) - 1
                    Pbiq(z, 1) = SoluzioneTeta(z - 1)
                    If b1 Then
                        Pbiq(z, 2) = soluzioniTetaH(z - 1)
                    End If
                    If b2 Then
                        Pbiq(z, 3) = soluzioniTetaC(z - 1)
                    End If
                Next


                For ip = 1 To nbe
                    ' Node 1 (the air node) per column, the area-weighted mean of the internal
                    ' surfaces, and their average. Example: air 21, surfaces 19 gives a mean of
                    ' 20.
                    Ext_Surface_temperature(ip) = Pbiq(1, ip)
                    internal_surface_Temperature(ip) = 0.0

                    For eli = 1 To Eln
                        P = 1 + PlnSum(eli) + 1
                        internal_surface_Temperature(ip) += listStructures(numthread)(eli - 1).Aeli * Pbiq(P, ip)
                        listStructures(numthread)(eli - 1).T_int_r_mn = Pbiq(P, ip)

                    Next

                    internal_surface_Temperature(ip) /= A_eli_tot
                    mean_Surface_Temperature(ip) = 0.5 * (Ext_Surface_temperature(ip) + internal_surface_Temperature(ip))

                Next


                ' usaTempAria makes the control act on the air node; otherwise it acts on the
                ' air/surface mean.
                If usaTempAria Then
                    Tao_a = Ext_Surface_temperature(1)
                    tetas_e = Ext_Surface_temperature(I_H)
                    tetas_nd = Ext_Surface_temperature(I_C)
                Else

                    Tao_a = mean_Surface_Temperature(1)
                    tetas_e = mean_Surface_Temperature(I_H)
                    tetas_nd = mean_Surface_Temperature(I_C)
                End If

                ' True marks the pass that follows an interpolation, so the shading history and
                ' the trace are not repeated for the same hour.
                isSchermato = False

                ' A pass with a single load case is a re-solve, or an hour with no system; its
                ' column 1 is taken as the result.
                If nbe <= 1 Then
                    GoTo centrale
                End If

                If Tao_a < T_o_H Then

                    T_o = T_o_H
                    ' The network is linear in power, so the needed power scales with the
                    ' temperature gap. Example: free 16, set point 20, full-heating 24, power 1000
                    ' gives 1000·4/8 = 500, below capacity, so the network is re-solved with 500.
                    Phi_m = Phi_H_sp * (T_o - Tao_a) / (tetas_e - Tao_a)

                    ' Capacity is too small. Example: full-heating temperature 18 gives 2000 >
                    ' 1000, so power is capped and the result is the full-heating column.
                    If Phi_m > Phi_H_sp Then
                        Phi_m = Phi_H_sp

                        Tao_a_int = tetas_e

                        I_scelto = I_H

                    Else
                        Phi_st(1) = Phi_m

                        Tao_a_int = T_o

                        I_scelto = 1

                        nbe = 1

                        isSchermato = True

                        ' Loops back to rebuild and solve column 1 with the interpolated power.
                        Continue Do
                    End If

                    GoTo centrale1B

                ElseIf Tao_a > T_o_C Then

                    T_o = T_o_C

                    ' Example: power -2000, free 28, set point 26, full-cooling 24 gives
                    ' -2000·(-2)/(-4) = -1000, within capacity. With full-cooling 27 it gives
                    ' -4000 and is capped.
                    Phi_m = Phi_C_sp * (T_o - Tao_a) / (tetas_nd - Tao_a)

                    If Phi_m < Phi_C_sp Then

                        Phi_m = Phi_C_sp

                        Tao_a_int = tetas_nd

                        I_scelto = I_C
                        ' Leaves the loop, and the jump right after it records the capped cooling
                        ' result.
                        Exit Do

                    Else

                        ' No Continue Do here; the bare Loop below starts the re-solve pass just
                        ' the same.
                        Phi_st(1) = Phi_m

                        Tao_a_int = T_o

                        I_scelto = 1

                        nbe = 1

                        isSchermato = True

                    End If

                Else

                    ' Between the two set points no power is needed and the free-floating result
                    ' stands.
                    GoTo centrale2

                End If

            Loop
            ' Reached only through Exit Do, after capped cooling.
            GoTo centrale1B

centrale2:

            ' Free-floating result inside the set-point band.
            Phi_m = 0.0
            Tao_a_int = Tao_a
            I_scelto = 1
            GoTo centrale1B

centrale:

            ' Result of a single-column pass: the interpolated power, or zero when no system was
            ' active.
            Phi_m = Phi_st(1)
            Tao_a_int = Tao_a
            I_scelto = 1

centrale1B:

            ' Power delivered this hour: positive for heating, negative for cooling.
            listOutput_t(numthread)(t - 1).FiHC_nd = Phi_m

            If usaTempAria Then
                ' With air control, the operative value is the mean temperature and the air value
                ' is the controlled one; otherwise the two roles swap.
                listOutput_t(numthread)(t - 1).tetaint_op = mean_Surface_Temperature(I_scelto)
                listOutput_t(numthread)(t - 1).tetaint_a = Tao_a_int
            Else
                listOutput_t(numthread)(t - 1).tetaint_op = Tao_a_int
                listOutput_t(numthread)(t - 1).tetaint_a = Ext_Surface_temperature(I_scelto)

            End If

            listOutput_t(numthread)(t - 1).tetaint_rm = internal_surface_Temperature(I_scelto)

            '
            ' Calculation of auxiliary variables
            '
            If Phi_m <> 0.0 Then
                ' Deviations from the set point over 0.1 are recorded only when power was
                ' delivered and the matching system is not at its ±999 set point. Example: capped
                ' heating at 18 with set point 20 gives UnderHeating 2.
                If Tao_a_int - T_o > 0.1 AndAlso T_o_C <> 999.0 Then
                    listOutput_t(numthread)(t - 1).OverHeating = Tao_a_int - T_o
                    listOutput_t(numthread)(t - 1).UnderHeating = 0.0
                ElseIf T_o - Tao_a_int > 0.1 AndAlso T_o_H <> -999.0 Then
                    listOutput_t(numthread)(t - 1).OverHeating = 0.0
                    listOutput_t(numthread)(t - 1).UnderHeating = T_o - Tao_a_int
                End If
            End If
            '
            Call Calcola_outputParziale(t - 1, listOutput_t(numthread))

            ' Lets the plant model run for this hour right after the zone result is written.
            If Me.CalcolaImpiantoOraPerOra Then
                RaiseEvent CalcolaImpianto(Me, t - 1, t0 - 1)
            End If


            ' Probe values are taken from the chosen column, not from whichever column was
            ' processed last.
            If listaSonde.Count > 0 Then
                For eli = 1 To Eln
                    P = 1 + PlnSum(eli) + 1

                    listStructures(numthread)(eli - 1).T_int_r_mn = Pbiq(P, I_scelto)

                    ' An element's external node is the row just before the next element's first
                    ' node; for the last element it is the last row.
                    If eli = Eln Then
                        P = Pbiq.GetLength(0) - 1
                    Else
                        P = 1 + PlnSum(eli + 1) + 1 - 1
                    End If

                    listStructures(numthread)(eli - 1).T_nodo_est = Pbiq(P, I_scelto)

                Next


                Dim Probe As clEN_ISO_DIS_52016_Probe

                ' listaSonde holds 0-based element indices; each probe gets one record per hour.
                For i = 0 To listaSonde.Count - 1
                    Dim eli As Integer = listaSonde(i)

                    Probe = New clEN_ISO_DIS_52016_Probe

                    Probe.Passo = t - 1

                    ' The absorptance reported is the one of the element's last node.
                    Probe.asoleli = listStructures(numthread)(eli).asol_pli_list_eli(listStructures(numthread)(eli).asol_pli_list_eli.Count - 1)

                    Probe.extraF = listStructures(numthread)(eli).extraF
                    Probe.Fi_int_a = listStructures(numthread)(eli).Fi_int_a
                    Probe.Fi_sol_zi = listStructures(numthread)(eli).Fi_sol_zi


                    Probe.Fsh = listStructures(numthread)(eli).Fsh
                    Probe.Hksol = listStructures(numthread)(eli).hksun
                    ' Irradiance is reported only for opaque elements and windows; other types
                    ' report 0.
                    If listStructures(numthread)(eli).Subtype = E_SUBTYPE.OP Or listStructures(numthread)(eli).Subtype = E_SUBTYPE.W Then
                        Probe.IsoleliDiff = listStructures(numthread)(eli).Isoleli - listStructures(numthread)(eli).Isoleli_dir
                        Probe.IsoleliDir = listStructures(numthread)(eli).Isoleli_dir
                    Else
                        Probe.IsoleliDiff = 0.0
                        Probe.IsoleliDir = 0.0
                    End If


                    Probe.Teta_nodoEst = listStructures(numthread)(eli).T_nodo_est
                    Probe.T_int_r_mn = listStructures(numthread)(eli).T_int_r_mn
                    Probe.Wksol = listStructures(numthread)(eli).wksun
                    Probe.Fw_orario = listStructures(numthread)(eli).fw_orario_strutt

                    Probe.delta_teta_sky = listOutput_t(numthread)(t - 1)._delta_teta_sky
                    listSonde(numthread)(eli).Add(Probe)
                Next

                Probe = Nothing

            End If

            '
            If numthread = 0 Then

                wid -= 1

                ' Every 100 hours thread 0 stops the watch and adds the window's milliseconds per
                ' hour to a running mean. Example: 5000 ms gives 50 ms/h, and with 3000 hours left
                ' the estimate is 150 s.
                If wid = 0 Then
                    sw.Stop()

                    wid = 100

                    numConteggiTempoDiCalcolo += 1
                    TempoDiCalcoloLast += sw.ElapsedMilliseconds / 100

                    TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo

                    TempoDiCalcolo *= (t1 - t)
                    TempoDiCalcolo /= 1000


                    RaiseEvent StepCalcolo(t1, t)


                    ' Reset so the next hour starts a new timing window.
                    b = False
                Else
                    b = True

                End If

            End If

        Next


        'cicli

        solutore_H = Nothing

        soluzioni = Nothing
        soluzioni_H = Nothing
        soluzioni_C = Nothing
        solutore = Nothing
        SoluzioneTeta = Nothing
        soluzioniTetaH = Nothing
        soluzioniTetaC = Nothing

        ' The result carries the step range and references this thread's own output and probe
        ' lists.
        Dim ris As New RisultatoCalcoloParziale
        ris.inizio = timeStepInizio
        ris.fine = timestepFine
        ris.output = listOutput_t(numthread)

        ris.probes = listSonde(numthread)

        Return ris

    End Function


#End Region


#End Region



End Class
End Namespace
