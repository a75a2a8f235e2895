' Runs one thread's share of the hourly zone heat-balance simulation over a range of timesteps.
' For each timestep it builds a linear system with one air node and a chain of nodes for each
' building element, then solves it by LU decomposition for up to three right-hand sides: no plant
' power, maximum heating and maximum cooling. From those solutions it interpolates or caps the
' plant power needed to meet the setpoints. The thread works on its own slice of listStructures,
' listOutput_t and listSonde, selected by numthread, and reads the shared climate, input_t and
' pDizTau data. Node temperatures adopted at one timestep become the previous state of the next,
' so timesteps must run in order. Optionally each hour is handed to a plant calculation, and the
' thread blocks until that result can be reloaded.
#Region "Imports"

Imports System.Data.SqlServerCe
Imports System.IO
Imports EN_ISO_52010
Imports EN_ISO_52018
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti
Imports Meta.Numerics.Matrices
Imports Meta.Numerics
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices.WindowsRuntime

#End Region

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016

#Region "Region Functions MT"

        ''' <summary>
        ''' Simulates timesteps timeStepInizio to timestepFine inclusive, with climate and input_t
        ''' read at i - 1, and returns that range with this thread's output and probe lists. Rn
        ''' sizes the system: node 1 is the zone air and nodes 2 to Rn are element nodes. Each pass
        ''' clears columns 1 to Cn of every row. listaFINSchermate, listaFINOscurate and listaSonde
        ''' hold 0-based indexes into listStructures. Type_eli is read by 1-based element number,
        ''' and Theta_gr_ve by month.
        ''' </summary>
        Private Function calcoloMatriceMT(
                                 ByVal numthread As Byte,
                                 ByVal timeStepInizio As Integer,
                                 ByVal timestepFine As Integer,
                                 ByVal Rn As Integer,
                                 ByVal Cn As Integer,
                                 ByVal listaFINSchermate As List(Of Integer),
                                 ByVal listaFINOscurate As List(Of Integer),
                                 ByVal Ah_ci As Double,
                                 ByVal A_eli_tot As Double,
                                 ByVal Type_eli() As E_SUBTYPE,
                                 ByVal R_gr_ve As Double,
                                 ByVal Theta_gr_ve() As Double,
                                 ByVal h_ri_eli_mn As Single,
                                 ByVal listaSonde As List(Of Integer)) As RisultatoCalcoloParziale

            Dim timer As System.Diagnostics.Stopwatch = Nothing
            Dim timerAttivo As Boolean
            ' Counts down the timesteps left in thread 0's current timing block. At zero the
            ' elapsed time is turned into a remaining-time estimate and the count restarts at 100.
            Dim counterCalcoli As Integer = 100
            Dim timestep As Integer

            ' timestep is never changed afterwards, so the snapshot and plant calls below always
            ' receive timeStepInizio - 1.
            timestep = timeStepInizio

            Dim passo As Integer

            Dim RnMT As Integer = Rn

            ' Previous-timestep temperature of each node, 1-based. Index 0 is unused, as in theta
            ' and phi_n.
            Dim Ti_r() As Double = New Double(RnMT) {}
            Dim Tb_mn As Double
            Dim Tetas_r As Double
            Dim Tetas_a As Double
            Dim Tetasetp_rif As Double
            Dim Phis() As Double = New Double(3) {}
            Dim Phi_r As Single
            Dim Phi_a As Single
            Dim Phi_o As Double
            ' Number of right-hand-side columns in use this pass, 1 to 3. num_eq_p holds the
            ' column of the maximum-heating solution and k_eq_p the column of the maximum-cooling
            ' solution.
            Dim num_eq As Integer = 3
            Dim num_eq_p As Integer
            Dim k_eq_p As Integer
            ' False on the first pass of a timestep and True on the re-solve pass with an
            ' interpolated power. This keeps the irradiance history push and the hourly log to the
            ' first pass only.
            Dim flagno As Boolean
            Dim tetaimp As Double
            ' Column of phi_n whose solution was adopted. It selects the outputs of this timestep
            ' and the previous-state temperatures of the next one. It starts at 1, the no-power
            ' column.
            Dim indk_eq As Integer = 1
            Dim month As Integer
            Dim Dt_nodi As Single
            Dim termineNoto As Double
            Dim sum_ror As Double
            Dim Cape As Double

            Dim f_H_c_abil As Single
            ' Heat capacity of the air node. Divided by Dt_nodi, it serves both as the diagonal
            ' storage term of row 1 and as the weight of the previous air temperature on its
            ' right-hand side.
            Dim k_int_A_use As Single = CSng(general.k_int * general.A_use)
            Dim f_int_c As Single = CSng(general.f_int_c)
            Dim f_sol_c As Single = CSng(general.f_sol_c)
            Dim f_H_c As Single = CSng(general.f_H_c)
            Dim f_C_c As Single = CSng(general.f_C_c)
            Dim Phi_int_H_max As Single = general.Phi_H
            ' Cooling capacity is held negative, so every cooling power in Phis and Phi_o carries
            ' a minus sign while heating stays positive.
            Dim Phi_int_C_max As Single = -general.Phi_C

            Dim hasObstacle As Boolean
            Dim isInsideSolarShading As Boolean
            Dim BussAzimuth As Double
            Dim scriviOrario As Boolean
            Dim percorso As String

            Dim azimuth As Double
            Dim F_frame As Double
            Dim deltah As Double
            Dim deltax As Double

            Dim delta_theta_sk As Single

            Dim l, j, k, m, n, s, j_int, k_int As Integer

            ' Only structures of the first level are scanned. A single obstacle anywhere sends
            ' every element through the obstruction test below, not only elements that carry their
            ' own obstacle.
            For indiceStruttura As Integer = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
                If ClGlobal.edificio.Livelli(0).Strutture(indiceStruttura).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then hasObstacle = True
                If ClGlobal.edificio.Livelli(0).Strutture(indiceStruttura).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE Then isInsideSolarShading = True
            Next

            ' Building orientation turned by -90 degrees and converted to radians. It is passed
            ' unchanged to every obstruction query.
            BussAzimuth = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180

            ' With the per-hour sky model off, the sky temperature difference is fixed once from
            ' the absolute latitude: 9 at 66 degrees or more, 11 strictly between 15 and 66, and
            ' 13 at 15 or less. For example, latitude -45 falls in the middle band and gives 11.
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

            ' The hourly shading log is written only if orario2.txt exists in the INI folder. The
            ' lines then go to a per-thread file, orarioMT followed by the thread number, which is
            ' deleted first so each run starts it empty.
            percorso = Path.Combine(Programma.Folder_INI(), "orario2.txt")
            If File.Exists(percorso) Then scriviOrario = True

            percorso = Path.Combine(Programma.Folder_INI(), "orarioMT" & numthread.ToString() & ".txt")
            If File.Exists(percorso) Then File.Delete(percorso)

            Dim pi_su_180 As Double = Math.PI / 180
            Dim pi_su_2 As Double = Math.PI / 2

            ' theta is the coefficient matrix. phi_n holds up to three right-hand sides and, after
            ' solving, their solutions. Both are 1-based, with row and column 0 left unused.
            Dim theta(Rn, Rn) As Double
            Dim phi_n(Rn, 3) As Double

            ' Every node starts at 20 degrees in all three columns, and this is the previous state
            ' that the first timestep reads.
            For i = 1 To RnMT
                Ti_r(i) = 20
                For j = 1 To 3
                    phi_n(i, j) = 20
                Next
            Next

            ' The Meta.Numerics matrix and vectors are 0-based and sized Rn, one less than theta's
            ' dimension. The copy below shifts every index down by one.
            Dim matriceM As New SquareMatrix(theta.GetLength(0) - 1)
            Dim vettoreN As New ColumnVector(theta.GetLength(0) - 1)
            Dim vettoreN_h As New ColumnVector(theta.GetLength(0) - 1)
            Dim vettoreN_c As New ColumnVector(theta.GetLength(0) - 1)
            Dim x As ColumnVector = Nothing
            Dim x_h As ColumnVector = Nothing
            Dim x_c As ColumnVector = Nothing
            Dim mLU As SquareLUDecomposition = Nothing
            Dim had_h As Boolean
            Dim had_c As Boolean

            Dim system_size As Integer = theta.GetLength(0) - 2
            Dim Fi_a_op_tot_2(3) As Double
            Dim Fi_a_op_tot_3(3) As Double
            Dim tetaint(3) As Double

            ' Timesteps must run in ascending order because each one reads the node temperatures
            ' that the previous one left in phi_n.
            For i = timeStepInizio To timestepFine

                ' Cancellation is checked once per timestep. Leaving early still builds and
                ' returns the result object, with the unprocessed timesteps of the output list
                ' untouched.
                If calcoloAnnullato Then Exit For

                If ClGlobal.prog.delta_teta_sky_abiilitato Then

                    ' Vapour pressure is derived from H at the standard pressure of 101325. The
                    ' sky difference is then the outdoor air temperature minus (18 -
                    ' 51.6·e^(-ewv/1000)). For example, ewv = 1000 gives 18 - 51.6 × 0.368 ≈
                    ' -0.98, so at 10 degrees outside the difference is about 10.98.
                    Dim ewv As Double = climate(i - 1).H * 101325 / (621.945 + climate(i - 1).H)

                    delta_theta_sk = climate(i - 1).tetae_air - (18 - 51.6 * Math.E ^ (-ewv / 1000))
                    ' questo dato dovrebbe essere scritto negli output per impianto

                End If

                ' Stored for every timestep, whichever way it was obtained, so that the probes can
                ' report it later.
                listOutput_t(numthread)(i - 1)._delta_teta_sky = delta_theta_sk

                If numthread = 0 Then
                    ' Thread 0 creates a new stopwatch only at the start of a timing block.
                    ' timerAttivo stays True until the block's report has been made.
                    If Not timerAttivo Then
                        timer = New System.Diagnostics.Stopwatch()
                        timer.Start()
                    End If
                End If

                Tetas_r = input_t(i - 1).tetasetp_H
                Tetas_a = input_t(i - 1).tetasetp_C

                month = input_t(i - 1).month

                Dt_nodi = input_t(i - 1).deltat

                ' The previous state is copied from the column adopted last timestep, before the
                ' Do loop clears phi_n. Any re-solve within this timestep reuses the same Ti_r.
                For we = 1 To RnMT
                    Ti_r(we) = phi_n(we, indk_eq)
                Next

                ' A heating setpoint below -995 or a cooling setpoint above 995 marks that service
                ' as off, and its maximum power becomes 0. The discomfort checks below test for
                ' the matching -999 and 999.
                If Tetas_r < -995 Then
                    Phi_r = 0
                Else
                    Phi_r = Phi_int_H_max
                End If
                If Tetas_a > 995 Then
                    Phi_a = 0
                Else
                    Phi_a = Phi_int_C_max
                End If

                ' Column 1 starts every timestep as the free-running case with no plant power.
                Phis(1) = 0

                ' Columns are packed according to which services are on. Heating only uses column
                ' 2 for maximum heating; cooling only uses column 2 for maximum cooling; both use
                ' 2 for heating and 3 for cooling. With neither on, only column 1 is used.
                ' num_eq_p and k_eq_p are set only in the branches that need them and otherwise
                ' keep earlier values.
                If Phi_r = 0 And Phi_a = 0 Then
                    num_eq = 1
                ElseIf Phi_a = 0 Then
                    num_eq_p = 2
                    num_eq = 2
                    Phis(2) = Phi_r
                ElseIf Phi_r = 0 Then
                    k_eq_p = 2
                    num_eq = 2
                    Phis(2) = Phi_a
                Else
                    num_eq = 3
                    num_eq_p = 2
                    k_eq_p = 3
                    Phis(2) = Phi_r
                    Phis(3) = Phi_a
                End If

                Dim pcont As Integer
                Dim Id_eli As Integer
                Dim sonda As clEN_ISO_DIS_52016_Probe

                ' Each pass rebuilds and solves the whole system. A pass ends either with Exit Do,
                ' or with Continue Do after column 1 has been loaded with an interpolated power,
                ' which gives exactly one more pass.
                Do

                    ' Right-hand sides and coefficients are cleared first on every pass, because
                    ' every term below is added with +=.
                    For k = 1 To RnMT
                        For j = 1 To 3
                            phi_n(k, j) = 0
                        Next
                        For l = 1 To Cn
                            theta(k, l) = 0
                        Next
                    Next

                    ' For each screened element the transmittance is reset to its unscreened
                    ' value, then matching pDizTau entries decide. An irradiance-controlled entry
                    ' loads the on/off transmittances and thresholds and sets IAuto, so the value
                    ' is chosen later from the shaded irradiance. A scheduled entry applies its
                    ' hourly Tau only when i lies between da and a, and the first such entry ends
                    ' the search.
                    For j = 0 To listaFINSchermate.Count - 1
                        pcont = listaFINSchermate(j)

                        listStructures(numthread)(pcont).tsol_eli = listStructures(numthread)(pcont).tsol_eli_nonschermato

                        Id_eli = listStructures(numthread)(pcont).Id

                        For k = 0 To pDizTau.Count - 1

                            If pDizTau(k).id = Id_eli Then
                                If pDizTau(k).ControlloI Then
                                    listStructures(numthread)(pcont).tsol_eli_schermato = pDizTau(k).TauON
                                    ' This replaces the unscreened value with TauOFF, so the reset
                                    ' at the top of later passes and timesteps starts from TauOFF.
                                    listStructures(numthread)(pcont).tsol_eli_nonschermato = pDizTau(k).TauOFF
                                    listStructures(numthread)(pcont).IThreshold_min = pDizTau(k).IThreshold_min
                                    listStructures(numthread)(pcont).IThreshold_max = pDizTau(k).IThreshold_max
                                    listStructures(numthread)(pcont).IThreshold_Timeshift = pDizTau(k).IThreshold_TimeShift
                                    listStructures(numthread)(pcont).IAuto = True

                                Else
                                    listStructures(numthread)(pcont).IAuto = False
                                    If i < pDizTau(k).da Then Continue For
                                    If i > pDizTau(k).a Then Continue For

                                    ' Tau is indexed by the climate hour minus one, so hours 1 to
                                    ' 24 read entries 0 to 23.
                                    listStructures(numthread)(pcont).tsol_eli = pDizTau(k).Tau(climate(i - 1).hour - 1)
                                    Exit For
                                End If

                            End If

                        Next

                    Next

                    ' For shuttered elements, the conductance between the element's first and
                    ' second node is reset to its open value. It is switched to the closed value
                    ' when a matching entry covers timestep i, and it reaches the matrix as rli_dx
                    ' of the element's first node.
                    For j = 0 To listaFINOscurate.Count - 1
                        pcont = listaFINOscurate(j)

                        listStructures(numthread)(pcont).hpli_list_eli(0) = listStructures(numthread)(pcont).hpli_1_eli_non_osc

                        Id_eli = listStructures(numthread)(pcont).Id

                        For k = 0 To pDizTau.Count - 1

                            If pDizTau(k).id = Id_eli Then

                                If i < pDizTau(k).da Then Continue For
                                If i > pDizTau(k).a Then Continue For

                                listStructures(numthread)(pcont).hpli_list_eli(0) = listStructures(numthread)(pcont).hpli_1_eli_osc
                                Exit For
                            End If

                        Next

                    Next

                    Dim li_printtheta As New Text.StringBuilder
                    li_printtheta.Clear()

                    'calcolo degl'irraggiamenti solari elementi trasparenti
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    sum_ror = 0

                    ' Transmitted solar gains through windows: only W elements with asol_pli_5_eli
                    ' above zero contribute. The total in sum_ror is split later, with share
                    ' f_sol_c going to the air node and the rest spread over interior surfaces.
                    For j = 1 To Eln
                        If listStructures(numthread)(j - 1).Subtype = E_SUBTYPE.W AndAlso listStructures(numthread)(j - 1).asol_pli_5_eli > 0 Then

                            Dim i_sol_for_f As Double
                            Dim i_sol_for_f_dir As Double

                            i_sol_for_f = 0
                            i_sol_for_f_dir = 0

                            ' With SoleSemplice, irradiance comes from five fixed orientations
                            ' with surface azimuths S 0, E π/2, W -π/2, N π and horizontal 0.
                            ' Otherwise it is looked up by tilt and azimuth rounded to whole
                            ' numbers, such as "90|-45", with surface azimuth -Gamma in radians
                            ' (here +π/4).
                            If SoleSemplice Then
                                Select Case listStructures(numthread)(j - 1).V_main_orientation
                                    Case E_ORIENTATION.E
                                        i_sol_for_f = climate(i - 1).I_sol_E
                                        i_sol_for_f_dir = climate(i - 1).I_sol_E_Dir
                                        azimuth = Math.PI / 2
                                    Case E_ORIENTATION.N
                                        i_sol_for_f = climate(i - 1).I_sol_N
                                        i_sol_for_f_dir = climate(i - 1).I_sol_N_Dir
                                        azimuth = Math.PI
                                    Case E_ORIENTATION.W
                                        i_sol_for_f = climate(i - 1).I_sol_W
                                        i_sol_for_f_dir = climate(i - 1).I_sol_W_Dir
                                        azimuth = -Math.PI / 2
                                    Case E_ORIENTATION.S
                                        i_sol_for_f = climate(i - 1).I_sol_S
                                        i_sol_for_f_dir = climate(i - 1).I_sol_S_Dir
                                        azimuth = 0
                                    Case E_ORIENTATION.H
                                        i_sol_for_f = climate(i - 1).I_sol_H
                                        i_sol_for_f_dir = climate(i - 1).I_sol_H_Dir
                                        azimuth = 0
                                End Select
                            Else

                                Dim key1 As String = listStructures(numthread)(j - 1).Beta.ToString("N0")
                                key1 &= "|"
                                key1 &= listStructures(numthread)(j - 1).Gamma.ToString("N0")
                                azimuth = -listStructures(numthread)(j - 1).Gamma / (180 / Math.PI)

                                i_sol_for_f = climate(i - 1).I_sol_All(key1)
                                i_sol_for_f_dir = climate(i - 1).I_sol_dir_All(key1)

                            End If

                            ' Shading scales only the direct beam, so the whole shading step is
                            ' skipped for an hour without one.
                            If i_sol_for_f_dir > 0 Then

                                Dim hk_sol As Double = 0
                                Dim hk_sol_overhang As Double
                                Dim hk_sol_ob As Double
                                Dim hk_sol_vert As Double
                                Dim hk_sol_allubile As Double

                                hk_sol_overhang = 0
                                hk_sol_vert = 0

                                Dim wk_sol_lateral As Double
                                Dim wk_sol_sides As Double
                                Dim wk_sol_useful As Double
                                Dim wk_sol_allubile As Double
                                Dim F_sh_gl_eli As Double

                                ' Overhang shadow height: depth Dk times the tangent of the solar
                                ' altitude, divided by the cosine of the sun-to-surface azimuth
                                ' difference, minus the gap Lk, then clamped to 0..Hk. For
                                ' example, Dk 0.5, Lk 0.2, altitude 45 degrees and the sun facing
                                ' the window give 0.5 - 0.2 = 0.3 m shaded.
                                If listStructures(numthread)(j - 1).overHang IsNot Nothing Then

                                    hk_sol = listStructures(numthread)(j - 1).overHang.Hk
                                    hk_sol_vert = listStructures(numthread)(j - 1).overHang.Dk

                                    hk_sol_vert *= Math.Tan(climate(i - 1).Alfa)

                                    hk_sol_vert /= Math.Cos(climate(i - 1).Fi - azimuth)

                                    hk_sol_vert = hk_sol_vert - listStructures(numthread)(j - 1).overHang.Lk

                                    If hk_sol_vert > 0 Then
                                        hk_sol = Math.Min(listStructures(numthread)(j - 1).overHang.Hk, hk_sol_vert)
                                    Else
                                        hk_sol = 0
                                    End If

                                    hk_sol_overhang = listStructures(numthread)(j - 1).overHang.Hk

                                End If

                                hk_sol_ob = 0

                                ' Obstructions are queried only while tilt minus solar altitude
                                ' stays within ±90 degrees. The shaded height is deltah minus
                                ' deltax times the tangent of the altitude, using the values left
                                ' in those variables by the call, clamped to 0..the element's Hk.
                                If hasObstacle OrElse listStructures(numthread)(j - 1).obstacle IsNot Nothing Then

                                    If listStructures(numthread)(j - 1).Beta - climate(i - 1).Alfa * (180 / Math.PI) > 90 OrElse
                                    listStructures(numthread)(j - 1).Beta - climate(i - 1).Alfa * (180 / Math.PI) < -90 Then
                                    Else

                                        ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(j - 1).xBari,
                                                                               listStructures(numthread)(j - 1).yBari,
                                                                               listStructures(numthread)(j - 1).zBari,
                                                                               listStructures(numthread)(j - 1).Vx,
                                                                               listStructures(numthread)(j - 1).Vy,
                                                                               climate(i - 1).Alfa,
                                                                               climate(i - 1).Fi,
                                                                               BussAzimuth,
                                                                               deltah,
                                                                               deltax)
                                        hk_sol_ob = deltah - deltax * Math.Tan(climate(i - 1).Alfa)
                                        hk_sol_ob = Math.Max(0, hk_sol_ob)

                                        hk_sol_ob = Math.Min(listStructures(numthread)(j - 1).Hk, hk_sol_ob)

                                        hk_sol_overhang = listStructures(numthread)(j - 1).Hk

                                    End If

                                End If

                                ' Fraction of the height still sunlit once the overhang and
                                ' obstruction shadows are added together. With neither present it
                                ' is 1. In the overhang example, (1.5 - 0.3) / 1.5 = 0.8.
                                If hk_sol_overhang > 0 Then

                                    hk_sol_allubile = Math.Max(0, hk_sol_overhang - (hk_sol_ob + hk_sol))
                                    F_frame = hk_sol_allubile / hk_sol_overhang

                                Else
                                    hk_sol_allubile = 0
                                    F_frame = 1

                                End If

                                ' Side fins work the same way across the width: depth times |tan|
                                ' of the azimuth difference minus Lk, clamped to 0..Wk. The right
                                ' fin counts only when Fi - azimuth is at most 0 and the left one
                                ' only when it is at least 0. At exactly 0 both count, and the
                                ' left fin's Wk sets the reference width.
                                wk_sol_lateral = 0
                                wk_sol_sides = 0
                                If listStructures(numthread)(j - 1).RsideFin IsNot Nothing Then

                                    If climate(i - 1).Fi - azimuth <= 0 Then

                                        wk_sol_sides = listStructures(numthread)(j - 1).RsideFin.Dk

                                        wk_sol_sides *= Math.Abs(Math.Tan(climate(i - 1).Fi - azimuth))
                                        wk_sol_sides = wk_sol_sides - listStructures(numthread)(j - 1).RsideFin.Lk

                                        If wk_sol_sides > 0 Then
                                            wk_sol_sides = Math.Min(listStructures(numthread)(j - 1).RsideFin.Wk, wk_sol_sides)
                                        Else
                                            wk_sol_sides = 0
                                        End If

                                        wk_sol_lateral = listStructures(numthread)(j - 1).RsideFin.Wk

                                    End If

                                End If

                                wk_sol_useful = 0
                                If listStructures(numthread)(j - 1).LsideFin IsNot Nothing Then

                                    If climate(i - 1).Fi - azimuth >= 0 Then
                                        wk_sol_useful = listStructures(numthread)(j - 1).LsideFin.Dk
                                        wk_sol_useful *= Math.Abs(Math.Tan(climate(i - 1).Fi - azimuth))

                                        wk_sol_useful = wk_sol_useful - listStructures(numthread)(j - 1).LsideFin.Lk
                                        If wk_sol_useful > 0 Then
                                            wk_sol_useful = Math.Min(listStructures(numthread)(j - 1).LsideFin.Wk, wk_sol_useful)
                                        Else
                                            wk_sol_useful = 0
                                        End If
                                        wk_sol_lateral = listStructures(numthread)(j - 1).LsideFin.Wk
                                    End If
                                End If

                                ' Fraction of the width still sunlit after both fin shadows; 1
                                ' when no fin applies this hour.
                                If wk_sol_lateral > 0 Then
                                    wk_sol_allubile = Math.Max(0, wk_sol_lateral - (wk_sol_sides + wk_sol_useful))
                                    F_sh_gl_eli = wk_sol_allubile / wk_sol_lateral
                                Else
                                    wk_sol_allubile = 0
                                    F_sh_gl_eli = 1
                                End If

                                ' The diffuse part is kept whole and only the direct part is
                                ' scaled by both factors. With 500 total, 300 direct and factors
                                ' 0.8 and 1, the result is 200 + 240 = 440.
                                i_sol_for_f -= i_sol_for_f_dir

                                i_sol_for_f_dir *= F_frame
                                i_sol_for_f_dir *= F_sh_gl_eli

                                i_sol_for_f += i_sol_for_f_dir

                                ' Irradiance-controlled screens take their transmittance from the
                                ' shaded irradiance, so this must follow the shading step; the
                                ' same value is pushed into the element's history, on the first
                                ' pass only.
                                If listStructures(numthread)(j - 1).IAuto Then
                                    listStructures(numthread)(j - 1).tsol_eli = listStructures(numthread)(j - 1).GetTSol_Eli_Auto(i_sol_for_f)
                                    If Not flagno Then listStructures(numthread)(j - 1).ISol_Eli_Storico_Push(i_sol_for_f)
                                End If

                            End If

                            ' The log records only windows whose surface azimuth is exactly 0, and
                            ' only on the first pass of the timestep.
                            If scriviOrario AndAlso azimuth = 0 AndAlso Not flagno Then
                                File.AppendAllText(percorso, climate(i - 1).month.ToString() & vbTab & climate(i - 1).monthday.ToString() & vbTab & climate(i - 1).hour.ToString() & vbTab &
                                                   F_frame.ToString() & vbTab & i_sol_for_f_dir.ToString() & vbTab & climate(i - 1).Fi.ToString() & vbTab &
                                                   climate(i - 1).Alfa.ToString() & vbCrLf)
                            End If

                            Dim cos_dfi As Double
                            Dim Fi_sol_n_d As Double
                            Dim Fi_sol_d As Double

                            ' The sun-to-surface azimuth difference is wrapped to -π..π, taken in
                            ' degrees over 90 and capped at 1. It then feeds a polynomial in
                            ' q_vetro and p_vetro that gives 1 at a ratio of 0 and 0 at a ratio of
                            ' 1. Zero irradiance skips this and uses 1, which also avoids dividing
                            ' by zero.
                            If i_sol_for_f <> 0 Then

                                cos_dfi = Math.Abs(Math.IEEERemainder(climate(i - 1).Fi - azimuth, 2 * Math.PI)) * (180 / Math.PI) / 90

                                If cos_dfi > 1 Then cos_dfi = 1

                                Fi_sol_n_d = 1 - 8 * (cos_dfi) ^ (5.2 + 0.7 * listStructures(numthread)(j - 1).q_vetro) - 0.25 / listStructures(numthread)(j - 1).q_vetro * (cos_dfi) ^ 2 +
                                             (7 + 0.25 / listStructures(numthread)(j - 1).q_vetro) * (cos_dfi) ^ (5.26 + 0.06 * listStructures(numthread)(j - 1).p_vetro + (0.73 + 0.04 * listStructures(numthread)(j - 1).p_vetro) * listStructures(numthread)(j - 1).q_vetro)

                                ' Diffuse light is weighted 0.8 and direct light by the angle
                                ' factor. For example, 440 total with 240 direct at ratio 0 gives
                                ' (0.8 × 200 + 240) / 440 ≈ 0.91.
                                Fi_sol_d = (0.8 * (i_sol_for_f - i_sol_for_f_dir) + Fi_sol_n_d * i_sol_for_f_dir) / i_sol_for_f
                            Else
                                Fi_sol_d = 1
                            End If

                            listStructures(numthread)(j - 1).fw_orario_strutt = Fi_sol_d

                            ' Gain equals transmittance times area times irradiance. The angle
                            ' factor is applied only when FW_orario_abilitato is set, but it is
                            ' stored on the element either way.
                            listStructures(numthread)(j - 1).Fi_sol_zi = listStructures(numthread)(j - 1).tsol_eli * listStructures(numthread)(j - 1).Aeli * i_sol_for_f *
                                IIf(ClGlobal.prog.FW_orario_abilitato, Fi_sol_d, 1)

                            sum_ror = sum_ror + listStructures(numthread)(j - 1).Fi_sol_zi
                        End If

                    Next

                    l = 1

                    ' Row 1 is the air node. Its right-hand side gathers thermal-bridge heat from
                    ' outdoor air, ventilation heat from supply air, the convective shares of
                    ' internal and solar gains, and the heat stored at the previous air
                    ' temperature.
                    termineNoto = general.H_tb * climate(i - 1).tetae_air + listOutput_t(numthread)(i - 1).Hve * input_t(i - 1).tetasup +
                                 f_int_c * listOutput_t(numthread)(i - 1).Fiint_zi +
                                 f_sol_c * sum_ror +
                                 k_int_A_use / Dt_nodi * Ti_r(l)

                    ' Plant power reaches the air node only by its convective share, chosen by
                    ' sign: f_H_c for a positive (heating) power and f_C_c otherwise, including
                    ' the zero of column 1.
                    For s = 1 To num_eq
                        If Phis(s) > 0 Then
                            f_H_c_abil = f_H_c
                        Else
                            f_H_c_abil = f_C_c
                        End If
                        phi_n(l, s) += termineNoto + f_H_c_abil * Phis(s)
                    Next

                    j = 1

                    ' Diagonal of the air row: storage plus Ah_ci, H_tb and Hve. The loop below
                    ' puts -Aeli·hci in the column of every element's inner surface node, so air
                    ' couples to each inner surface.
                    theta(l, j) += k_int_A_use / Dt_nodi + Ah_ci + general.H_tb + listOutput_t(numthread)(i - 1).Hve

                    For n = 1 To Eln
                        k = 1
                        j = 1 + PlnSum(n) + k
                        theta(l, j) += -listStructures(numthread)(n - 1).Aeli * listStructures(numthread)(n - 1).hci_eli
                    Next

                    ' One row per element node, in element order and, within an element, from the
                    ' inner surface (k = 1) to the last node. The row counter l and the column 1 +
                    ' PlnSum(n) + k must name the same node, so PlnSum(n) has to equal the node
                    ' count of the earlier elements for the terms added at (l, j) to land on the
                    ' diagonal.
                    For n = 1 To Eln
                        For k = 1 To listStructures(numthread)(n - 1).asol_pli_list_eli.Count

                            l += 1

                            Dim rli_sx As Double = 0
                            Dim rli_dx As Double = 0
                            Dim keli As Double = 0

                            ' rli_sx multiplies the incident irradiance at this node and keli is
                            ' its storage coefficient. rli_dx is the conductance to the next node,
                            ' left at 0 on the element's last node.
                            rli_sx = listStructures(numthread)(n - 1).asol_pli_list_eli(k - 1)

                            keli = listStructures(numthread)(n - 1).kpli_list_eli(k - 1)
                            If k - 1 < listStructures(numthread)(n - 1).asol_pli_list_eli.Count - 1 Then
                                rli_dx = listStructures(numthread)(n - 1).hpli_list_eli(k - 1)
                            End If

                            Dim solrincdirect As Double = 0
                            Dim Solrinc As Double = 0

                            ' Irradiance and shading are recomputed for every node of the element
                            ' with the same rules as for windows. Without overhang or fins,
                            ' though, the factors stay at 1. Each node writes the same values into
                            ' the element fields.
                            If SoleSemplice Then

                                Solrinc = 0
                                solrincdirect = 0

                                Select Case listStructures(numthread)(n - 1).V_main_orientation
                                    Case E_ORIENTATION.E
                                        Solrinc = climate(i - 1).I_sol_E
                                        solrincdirect = climate(i - 1).I_sol_E_Dir
                                        azimuth = Math.PI / 2

                                    Case E_ORIENTATION.N
                                        Solrinc = climate(i - 1).I_sol_N
                                        solrincdirect = climate(i - 1).I_sol_N_Dir
                                        azimuth = Math.PI

                                    Case E_ORIENTATION.W
                                        Solrinc = climate(i - 1).I_sol_W
                                        solrincdirect = climate(i - 1).I_sol_W_Dir
                                        azimuth = -Math.PI / 2

                                    Case E_ORIENTATION.S
                                        Solrinc = climate(i - 1).I_sol_S
                                        solrincdirect = climate(i - 1).I_sol_S_Dir
                                        azimuth = 0

                                    Case E_ORIENTATION.H
                                        Solrinc = climate(i - 1).I_sol_H
                                        solrincdirect = climate(i - 1).I_sol_H_Dir
                                        azimuth = 0
                                End Select
                            Else

                                Dim key1 As String = listStructures(numthread)(n - 1).Beta.ToString("N0")
                                key1 &= "|"
                                key1 &= listStructures(numthread)(n - 1).Gamma.ToString("N0")

                                azimuth = -listStructures(numthread)(n - 1).Gamma / (180 / Math.PI)

                                Solrinc = climate(i - 1).I_sol_All(key1)
                                solrincdirect = climate(i - 1).I_sol_dir_All(key1)

                            End If

                            Dim hk_sol_allubile As Double
                            Dim wk_sol_allubile As Double
                            Dim F_sh_gl_eli As Double
                            ' The factors start at 1, so an hour without direct beam leaves the
                            ' element unshaded.
                            F_frame = 1
                            F_sh_gl_eli = 1
                            hk_sol_allubile = 0
                            wk_sol_allubile = 0

                            If solrincdirect > 0 Then

                                Dim hk_sol As Double = 0
                                Dim hk_sol_overhang As Double
                                Dim hk_sol_ob As Double = 0
                                Dim hk_sol_vert As Double

                                hk_sol_overhang = 0
                                If listStructures(numthread)(n - 1).overHang IsNot Nothing Then

                                    hk_sol = listStructures(numthread)(n - 1).overHang.Hk

                                    hk_sol_vert = listStructures(numthread)(n - 1).overHang.Dk

                                    hk_sol_vert *= Math.Tan(climate(i - 1).Alfa)

                                    hk_sol_vert /= Math.Cos(climate(i - 1).Fi - azimuth)

                                    hk_sol_vert = hk_sol_vert - listStructures(numthread)(n - 1).overHang.Lk

                                    If hk_sol_vert > 0 Then
                                        hk_sol = Math.Min(listStructures(numthread)(n - 1).overHang.Hk, hk_sol_vert)
                                    Else
                                        hk_sol = 0
                                    End If

                                    hk_sol_overhang = listStructures(numthread)(n - 1).overHang.Hk

                                End If

                                If hasObstacle OrElse listStructures(numthread)(n - 1).obstacle IsNot Nothing Then

                                    If listStructures(numthread)(n - 1).Beta * pi_su_180 - climate(i - 1).Alfa > pi_su_2 OrElse
                                        listStructures(numthread)(n - 1).Beta * pi_su_180 - climate(i - 1).Alfa < -pi_su_2 Then
                                    Else

                                        ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(n - 1).xBari,
                                                                               listStructures(numthread)(n - 1).yBari,
                                                                               listStructures(numthread)(n - 1).zBari,
                                                                               listStructures(numthread)(n - 1).Vx,
                                                                               listStructures(numthread)(n - 1).Vy,
                                                                               climate(i - 1).Alfa,
                                                                               climate(i - 1).Fi,
                                                                               BussAzimuth,
                                                                               deltah,
                                                                               deltax)
                                        hk_sol_ob = deltah - deltax * Math.Tan(climate(i - 1).Alfa)
                                        hk_sol_ob = Math.Max(0, hk_sol_ob)

                                        hk_sol_ob = Math.Min(listStructures(numthread)(n - 1).Hk, hk_sol_ob)

                                        hk_sol_overhang = listStructures(numthread)(n - 1).Hk

                                    End If

                                End If

                                If hk_sol_overhang > 0 Then

                                    hk_sol_allubile = Math.Max(0, hk_sol_overhang - (hk_sol_ob + hk_sol))
                                    F_frame = hk_sol_allubile / hk_sol_overhang
                                End If

                                Dim wk_sol_sides As Double
                                Dim wk_sol_lateral As Double
                                Dim wk_sol_useful As Double

                                wk_sol_lateral = 0
                                wk_sol_sides = 0

                                If listStructures(numthread)(n - 1).RsideFin IsNot Nothing Then

                                    If climate(i - 1).Fi - azimuth <= 0 Then

                                        wk_sol_sides = listStructures(numthread)(n - 1).RsideFin.Dk

                                        wk_sol_sides *= Math.Abs(Math.Tan(climate(i - 1).Fi - azimuth))
                                        wk_sol_sides = wk_sol_sides - listStructures(numthread)(n - 1).RsideFin.Lk

                                        If wk_sol_sides > 0 Then
                                            wk_sol_sides = Math.Min(listStructures(numthread)(n - 1).RsideFin.Wk, wk_sol_sides)
                                        Else
                                            wk_sol_sides = 0
                                        End If

                                        wk_sol_lateral = listStructures(numthread)(n - 1).RsideFin.Wk
                                    End If
                                End If

                                wk_sol_useful = 0
                                If listStructures(numthread)(n - 1).LsideFin IsNot Nothing Then
                                    If climate(i - 1).Fi - azimuth >= 0 Then
                                        wk_sol_useful = listStructures(numthread)(n - 1).LsideFin.Dk
                                        wk_sol_useful *= Math.Abs(Math.Tan(climate(i - 1).Fi - azimuth))

                                        wk_sol_useful = wk_sol_useful - listStructures(numthread)(n - 1).LsideFin.Lk
                                        If wk_sol_useful > 0 Then
                                            wk_sol_useful = Math.Min(listStructures(numthread)(n - 1).LsideFin.Wk, wk_sol_useful)
                                        Else
                                            wk_sol_useful = 0
                                        End If
                                        wk_sol_lateral = listStructures(numthread)(n - 1).LsideFin.Wk
                                    End If
                                End If

                                If wk_sol_lateral > 0 Then
                                    wk_sol_allubile = Math.Max(0, wk_sol_lateral - (wk_sol_sides + wk_sol_useful))
                                    F_sh_gl_eli = wk_sol_allubile / wk_sol_lateral
                                End If

                                Solrinc -= solrincdirect

                                solrincdirect *= F_frame

                                solrincdirect *= F_sh_gl_eli

                                Solrinc += solrincdirect

                            End If

                            listStructures(numthread)(n - 1).Fsh = F_frame * F_sh_gl_eli
                            listStructures(numthread)(n - 1).Isoleli = Solrinc
                            listStructures(numthread)(n - 1).Isoleli_dir = solrincdirect

                            listStructures(numthread)(n - 1).hksun = hk_sol_allubile
                            listStructures(numthread)(n - 1).wksun = wk_sol_allubile

                            ' Every node gets its absorbed solar term and its stored heat,
                            ' identical in all columns.
                            termineNoto = rli_sx * Solrinc + keli / Dt_nodi * Ti_r(l)

                            For s = 1 To num_eq
                                phi_n(l, s) += termineNoto
                            Next

                            ' The inner surface node also receives the radiative shares of
                            ' internal gains, solar gains and plant power, spread per square metre
                            ' of total element area. For example, 600 W of internal gains with
                            ' f_int_c 0.4 and A_eli_tot 300 adds 360 / 300 = 1.2.
                            If k = 1 Then

                                termineNoto = (1 - f_int_c) * listOutput_t(numthread)(i - 1).Fiint_zi +
                                    (1 - f_sol_c) * sum_ror
                                For s = 1 To num_eq
                                    If Phis(s) > 0 Then
                                        f_H_c_abil = f_H_c
                                    Else
                                        f_H_c_abil = f_C_c
                                    End If

                                    phi_n(l, s) += (termineNoto + (1 - f_H_c_abil) * Phis(s)) / A_eli_tot
                                Next

                                listStructures(numthread)(n - 1).Fi_int_a = listOutput_t(numthread)(i - 1).Fiint_zi

                            ElseIf k = listStructures(numthread)(n - 1).asol_pli_list_eli.Count Then 'ultimo valore dei liv solari

                                ' The last node's boundary depends on the type. OP and W exchange
                                ' with outdoor air through hce + hre, less the sky term
                                ' Fsk·hre·delta_theta_sk when the node absorbs sun or the element
                                ' is a window. AD adds nothing, so that face is adiabatic. GR
                                ' couples through R_gr_ve to the month's ground temperature. ZTU
                                ' couples to the adjacent space temperature.
                                Select Case Type_eli(n)
                                    Case E_SUBTYPE.OP, E_SUBTYPE.W
                                        termineNoto = (listStructures(numthread)(n - 1).hce_eli + listStructures(numthread)(n - 1).hre_eli) * climate(i - 1).tetae_air

                                        If rli_sx > 0 OrElse Type_eli(n) = E_SUBTYPE.W Then
                                            listStructures(numthread)(n - 1).extraF = listStructures(numthread)(n - 1).Fsk_eli * listStructures(numthread)(n - 1).hre_eli * delta_theta_sk
                                            termineNoto = termineNoto - listStructures(numthread)(n - 1).extraF
                                        End If

                                        For s = 1 To num_eq
                                            phi_n(l, s) += termineNoto
                                        Next

                                    Case E_SUBTYPE.AD

                                    Case E_SUBTYPE.GR

                                        termineNoto = 1.0 / R_gr_ve * Theta_gr_ve(month)

                                        For s = 1 To num_eq
                                            phi_n(l, s) += termineNoto
                                        Next

                                    Case E_SUBTYPE.ZTU

                                        ' The adjacent space is updated from this zone's previous
                                        ' operative temperature; 0 is passed at timestep 1.
                                        If i >= 2 Then
                                            listStructures(numthread)(n - 1).ZTU.Calcola(i - 1, listOutput_t(numthread)(i - 2).tetaint_op, climate(i - 1).tetae_air)
                                        Else
                                            listStructures(numthread)(n - 1).ZTU.Calcola(i - 1, 0, climate(i - 1).tetae_air)
                                        End If

                                        termineNoto = (listStructures(numthread)(n - 1).hce_eli + listStructures(numthread)(n - 1).hre_eli) * listStructures(numthread)(n - 1).ZTU.Theta_ZTU(i - 1)

                                        For s = 1 To num_eq
                                            phi_n(l, s) += termineNoto
                                        Next

                                End Select
                            End If

                            j = 1 + PlnSum(n) + k
                            theta(l, j) += keli / Dt_nodi

                            ' Inner surface terms: convection to the air (hci on the diagonal,
                            ' -hci in column 1) and radiation to the area-weighted mean of all
                            ' inner surfaces. The latter puts h_ri_eli_mn on the diagonal and
                            ' -(Aeli/A_eli_tot)·hri in every inner surface column, this node's own
                            ' included.
                            If k = 1 Then
                                theta(l, j) += listStructures(numthread)(n - 1).hci_eli + h_ri_eli_mn
                                theta(l, 1) += -listStructures(numthread)(n - 1).hci_eli

                                For m = 1 To Eln
                                    k_int = 1
                                    j_int = 1 + PlnSum(m) + k_int
                                    theta(l, j_int) += -(listStructures(numthread)(m - 1).Aeli / A_eli_tot) * listStructures(numthread)(m - 1).hri_eli
                                Next

                            ElseIf k = listStructures(numthread)(n - 1).asol_pli_list_eli.Count Then
                                ' Because this is an ElseIf, an element with a single node gets
                                ' only the inner-surface terms and no outer boundary.
                                Select Case Type_eli(n)
                                    Case E_SUBTYPE.OP, E_SUBTYPE.W
                                        theta(l, j) += listStructures(numthread)(n - 1).hce_eli + listStructures(numthread)(n - 1).hre_eli

                                    Case E_SUBTYPE.AD

                                    Case E_SUBTYPE.GR
                                        theta(l, j) += 1.0 / R_gr_ve
                                    Case E_SUBTYPE.ZTU
                                        theta(l, j) += listStructures(numthread)(n - 1).hce_eli + listStructures(numthread)(n - 1).hre_eli

                                End Select
                            End If

                            ' Conduction stays symmetric: Cape carries the previous node's rli_dx,
                            ' so node k links back to k-1 with the same conductance k-1 used
                            ' forward. Cape ends each element at 0, and node 1 never reads it, so
                            ' nothing carries over between elements.
                            If k > 1 Then
                                theta(l, j) += Cape
                                theta(l, j - 1) += -Cape
                            End If

                            If k < listStructures(numthread)(n - 1).asol_pli_list_eli.Count Then
                                theta(l, j) += rli_dx
                                theta(l, j + 1) += -rli_dx
                            End If

                            Cape = rli_dx
                        Next

                    Next

                    Tb_mn = theta(1, 1)

                    ' Copies the 1-based arrays into the 0-based matrix and the three
                    ' right-hand-side vectors.
                    For j = 0 To system_size
                        For k = 0 To system_size
                            matriceM(j, k) = theta(j + 1, k + 1)
                        Next

                        vettoreN(j) = phi_n(j + 1, 1)
                        vettoreN_h(j) = phi_n(j + 1, 2)
                        vettoreN_c(j) = phi_n(j + 1, 3)

                    Next

                    ' Plant power appears only in the right-hand sides, so one LU factorization
                    ' serves all three columns. Unused columns are all zero and solve to zero.
                    mLU = matriceM.LUDecomposition()

                    x = mLU.Solve(vettoreN)
                    had_h = True
                    had_c = True

                    If had_h Then
                        x_h = mLU.Solve(vettoreN_h)
                    End If

                    If had_c Then
                        x_c = mLU.Solve(vettoreN_c)
                    End If

                    ' The solutions overwrite phi_n, which from here on holds this timestep's node
                    ' temperatures in each column.
                    For j = 1 To theta.GetLength(0) - 1
                        phi_n(j, 1) = x(j - 1)
                        If had_h Then
                            phi_n(j, 2) = x_h(j - 1)
                        End If
                        If had_c Then
                            phi_n(j, 3) = x_c(j - 1)
                        End If
                    Next

                    ' For each column: air temperature (node 1), area-weighted mean inner surface
                    ' temperature, and their average as operative temperature. For example, air at
                    ' 21 and surfaces at 19 give 20.
                    For s = 1 To num_eq
                        Fi_a_op_tot_2(s) = phi_n(1, s)
                        Fi_a_op_tot_3(s) = 0

                        For n = 1 To Eln

                            j = 1 + PlnSum(n) + 1 '1 sta per array
                            Fi_a_op_tot_3(s) += listStructures(numthread)(n - 1).Aeli * phi_n(j, s)
                            listStructures(numthread)(n - 1).T_int_r_mn = phi_n(j, s)
                        Next
                        Fi_a_op_tot_3(s) /= A_eli_tot

                        tetaint(s) = 0.5 * (Fi_a_op_tot_2(s) + Fi_a_op_tot_3(s))

                    Next

                    Dim temparia As Double
                    Dim tempop As Double
                    Dim tempradiante As Double

                    ' usaTempAria selects the controlled temperature: air temperatures when set,
                    ' operative temperatures otherwise. temparia comes from column 1, tempop from
                    ' the heating column and tempradiante from the cooling column.
                    If usaTempAria Then
                        temparia = Fi_a_op_tot_2(1)
                        tempop = Fi_a_op_tot_2(num_eq_p)
                        tempradiante = Fi_a_op_tot_2(k_eq_p)
                    Else
                        temparia = tetaint(1)
                        tempop = tetaint(num_eq_p)
                        tempradiante = tetaint(k_eq_p)
                    End If

                    flagno = False

                    ' Below the heating setpoint, the power is interpolated linearly between the
                    ' free and the full-heating solutions, since the system is linear in power.
                    ' For example, free 16, full 24, setpoint 20 and maximum 1000 give 500. Above
                    ' the maximum, the full-power column is adopted; otherwise column 1 gets that
                    ' power and is solved once more.
                    If num_eq > 1 Then
                        If temparia < Tetas_r Then
                            Tetasetp_rif = Tetas_r

                            Phi_o = Phi_int_H_max * (Tetasetp_rif - temparia) / (tempop - temparia)

                            If Phi_o > Phi_int_H_max Then
                                Phi_o = Phi_int_H_max
                                tetaimp = tempop
                                indk_eq = num_eq_p
                            Else
                                Phis(1) = Phi_o
                                tetaimp = Tetasetp_rif
                                indk_eq = 1
                                num_eq = 1
                                flagno = True
                                Continue Do
                            End If
                        ElseIf temparia > Tetas_a Then
                            Tetasetp_rif = Tetas_a

                            Phi_o = Phi_int_C_max * (Tetasetp_rif - temparia) / (tempradiante - temparia)

                            If Phi_o < Phi_int_C_max Then
                                Phi_o = Phi_int_C_max
                                tetaimp = tempradiante
                                indk_eq = k_eq_p
                            Else
                                Phis(1) = Phi_o
                                tetaimp = Tetasetp_rif
                                indk_eq = 1
                                num_eq = 1
                                flagno = True
                                Continue Do
                            End If
                        Else
                            'se all'inizio ho tetari<tetar e tetari>tetar (ved. Pic_de_out) siamo in questo impianto e non sono impostate tetas
                            Phi_o = 0
                            ' Between the setpoints no power is needed and the free-running column
                            ' is kept.
                            tetaimp = temparia
                            indk_eq = 1
                        End If
                    Else
                        ' With one column (no service on, or the re-solve pass), the power is
                        ' whatever column 1 carried, and its temperature is taken as achieved.
                        Phi_o = Phis(1)
                        tetaimp = temparia
                        indk_eq = 1
                    End If

                    Exit Do
                Loop

                ' The controlled temperature tetaimp is stored as air or operative temperature
                ' according to usaTempAria. The other temperature is read from the adopted column.
                listOutput_t(numthread)(i - 1).FiHC_nd = Phi_o
                If usaTempAria Then
                    listOutput_t(numthread)(i - 1).tetaint_op = tetaint(indk_eq)
                    listOutput_t(numthread)(i - 1).tetaint_a = tetaimp
                Else
                    listOutput_t(numthread)(i - 1).tetaint_op = tetaimp
                    listOutput_t(numthread)(i - 1).tetaint_a = Fi_a_op_tot_2(indk_eq)
                End If

                listOutput_t(numthread)(i - 1).tetaint_rm = Fi_a_op_tot_3(indk_eq) 'popolamento tetari impianto

                ' overheating / Underheating
                If Not Phi_o = 0 Then
                    ' Discomfort is recorded only when power was delivered and the adopted
                    ' temperature still misses the setpoint by more than general.Discomfort, as
                    ' after a capped column. The 999 and -999 tests exclude a service that is off.
                    If tetaimp - Tetasetp_rif > general.Discomfort AndAlso Tetas_a <> 999 Then

                        listOutput_t(numthread)(i - 1).OverHeating = tetaimp - Tetasetp_rif
                        listOutput_t(numthread)(i - 1).UnderHeating = 0

                    ElseIf Tetasetp_rif - tetaimp > general.Discomfort AndAlso Tetas_r <> -999 Then

                        listOutput_t(numthread)(i - 1).OverHeating = 0
                        listOutput_t(numthread)(i - 1).UnderHeating = Tetasetp_rif - tetaimp

                    End If
                End If

                Calcola_outputParziale(i - 1, listOutput_t(numthread))

                ' Hour-by-hour plant calculation: the hour's output is published to the shared
                ' output_t, the instance is snapshotted and a plant calculation is requested. The
                ' thread then waits on its own semaphore. Once released, it reloads the snapshot
                ' into a temporary instance and takes that instance's output for this hour in
                ' place of its own.
                If general.CalcolaImpiantoOraPerOra Then
                    output_t(i - 1) = CType(listOutput_t(numthread)(i - 1).Clone, clEN_ISO_DIS_52016_Output_t)

                    snapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, i - 1, timestep - 1)
                    If Not calcoloAnnullato Then
                        richiediCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, i - 1, timestep - 1)
                    End If

                    ' WaitOne without a timeout, so the thread stays here until its semaphore is
                    ' signalled.
                    lstSemaforoCalcImp(numthread).WaitOne()

                    Dim clval_temp As New clEN_ISO_DIS_52016(True, -1, -1)
                    caricaSnapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, i - 1, timestep - 1, True, clval_temp)

                    listOutput_t(numthread)(i - 1) = CType(clval_temp.output_t(i - 1).Clone, clEN_ISO_DIS_52016_Output_t)

                    clval_temp = Nothing

                    ' Forces the timing block to close at this timestep, so with plant calculation
                    ' the remaining-time estimate is refreshed every step.
                    counterCalcoli = 1

                End If

                ' Each element's inner surface temperature and last-node temperature are taken
                ' from the adopted column. The last node is the one just before the next element's
                ' first node, or the final row for the last element.
                If listaSonde.Count > 0 Then

                    For m = 1 To Eln
                        j = 1 + PlnSum(m) + 1
                        listStructures(numthread)(m - 1).T_int_r_mn = phi_n(j, indk_eq)
                        If m = Eln Then
                            j = phi_n.GetLength(0) - 1
                        Else
                            j = 1 + PlnSum(m + 1) + 1 - 1
                        End If
                        listStructures(numthread)(m - 1).T_nodo_est = phi_n(j, indk_eq)

                    Next

                    '++Distribuisco output nella lista sonde
                    For indiceSonda As Integer = 0 To listaSonde.Count - 1

                        ' Probe indexes are 0-based positions in listStructures, unlike the
                        ' 1-based element numbers m above.
                        Dim cont_eli As Integer = listaSonde(indiceSonda)
                        sonda = New clEN_ISO_DIS_52016_Probe

                        sonda.Passo = i - 1
                        sonda.asoleli = listStructures(numthread)(cont_eli).asol_pli_list_eli(listStructures(numthread)(cont_eli).asol_pli_list_eli.Count - 1) ' Valore salva sul centroide dell'elemento (ultimo livello solare)
                        sonda.extraF = listStructures(numthread)(cont_eli).extraF
                        sonda.Fi_int_a = listStructures(numthread)(cont_eli).Fi_int_a
                        sonda.Fi_sol_zi = listStructures(numthread)(cont_eli).Fi_sol_zi
                        sonda.Fsh = listStructures(numthread)(cont_eli).Fsh
                        sonda.Hksol = listStructures(numthread)(cont_eli).hksun
                        ' Diffuse and direct irradiance are recorded only for OP and W elements;
                        ' all other types get zeros.
                        If listStructures(numthread)(cont_eli).Subtype = E_SUBTYPE.OP Or listStructures(numthread)(cont_eli).Subtype = E_SUBTYPE.W Then

                            sonda.IsoleliDiff = listStructures(numthread)(cont_eli).Isoleli - listStructures(numthread)(cont_eli).Isoleli_dir
                            sonda.IsoleliDir = listStructures(numthread)(cont_eli).Isoleli_dir
                        Else

                            sonda.IsoleliDiff = 0
                            sonda.IsoleliDir = 0

                        End If

                        sonda.Teta_nodoEst = listStructures(numthread)(cont_eli).T_nodo_est
                        sonda.T_int_r_mn = listStructures(numthread)(cont_eli).T_int_r_mn

                        sonda.Wksol = listStructures(numthread)(cont_eli).wksun
                        sonda.Fw_orario = listStructures(numthread)(cont_eli).fw_orario_strutt

                        sonda.delta_teta_sky = listOutput_t(numthread)(i - 1)._delta_teta_sky

                        listSonde(numthread)(cont_eli).Add(sonda)

                    Next

                    sonda = Nothing

                End If

                ' Every 100 timesteps, thread 0 multiplies the average time per timestep so far by
                ' the timesteps still left and converts the result to seconds. For example, a 500
                ' ms block adds 5 ms, and at i = 100 of 8760 this gives 5 × 8660 / 1000 ≈ 43 s.
                If numthread = 0 Then
                    counterCalcoli -= 1
                    If counterCalcoli = 0 AndAlso timer IsNot Nothing Then

                        timer.Stop()

                        counterCalcoli = 100

                        numConteggiTempoDiCalcolo += 1

                        If general.CalcolaImpiantoOraPerOra Then
                            TempoDiCalcoloLast += timer.ElapsedMilliseconds
                        Else
                            TempoDiCalcoloLast += timer.ElapsedMilliseconds / 100
                        End If

                        TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
                        TempoDiCalcolo = TempoDiCalcolo * (timestepFine - i)
                        TempoDiCalcolo = TempoDiCalcolo / 1000

                        notificaProgress(GUIDZona & "_" & LastGUIDLocale, numthread, TempoDiCalcolo, LunghezzaCalcolo, timestepFine, passo)

                        timerAttivo = False
                    Else
                        timerAttivo = True
                    End If

                End If
            Next

            matriceM = Nothing
            vettoreN = Nothing
            vettoreN_h = Nothing
            vettoreN_c = Nothing

            mLU = Nothing
            x = Nothing
            x_h = Nothing
            x_c = Nothing

            ' Returns the processed range together with this thread's own output and probe
            ' collections.
            Dim retVal As New RisultatoCalcoloParziale()
            retVal.inizio = timeStepInizio
            retVal.fine = timestepFine
            retVal.output = listOutput_t(numthread)
            retVal.probes = listSonde(numthread)

            Return retVal

        End Function

#End Region

    End Class

End Namespace
