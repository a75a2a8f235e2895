' Runs one thread's share of an hourly zone simulation: for each step from timeStepInizio to
' timestepFine it builds a linear system whose first unknown is the zone air node and whose other
' unknowns are the nodes of each building element, with the previous step's solution as thermal
' history. The right-hand side has up to three columns: one with no plant power and one for each
' available power limit. All columns share one LU decomposition, and comparing the resulting air
' or operative temperature with the setpoints gives the plant power, which is solved once more
' when it lies within its limit. Solar gains are reduced by overhangs, side fins and obstacles,
' and pDizTau schedules switch window transmittances and node conductances before each solve.
' Per-thread state lives in listStructures, listOutput_t and listSonde at index numthread, while
' climate, input_t and pDizTau are read per step, and the filled output and probe lists are
' returned in a RisultatoCalcoloParziale.
Option Strict Off
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG
Imports Meta.Numerics.Matrices
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016

Partial Public Class clEN_ISO_DIS_52016

#Region " parametri per thread "
    ''' <summary>
    ''' Rn must equal 1 plus the node count of all elements, since it sizes every work array and the
    ''' solver. listaFINSchermate, listaFINOscurate and listaSonde hold 0-based indexes into
    ''' listStructures(numthread), while Type_eli, Pln and PlnSum are indexed 1-based by element.
    ''' Steps are 1-based, so step JAir reads and writes entry JAir - 1 of input_t, climate and the
    ''' output list.
    ''' </summary>
    Private Function calcoloMatriceMT_Europeo( _
                            ByVal numthread As Byte, ByVal timeStepInizio As Integer, _
                            ByVal timestepFine As Integer, _
                            ByVal Rn As Integer, ByVal Cn As Integer, _
                            ByVal listaFINSchermate As List(Of Integer), ByVal listaFINOscurate As List(Of Integer), _
                            ByVal Ah_ci As Double, ByVal A_eli_tot As Double, ByVal Type_eli() As E_SUBTYPE, ByVal R_gr_ve As Double, ByVal Theta_gr_ve() As Double, ByVal h_ri_eli_mn As Single, ByVal listaSonde As List(Of Integer)) As RisultatoCalcoloParziale

        ' False means thread 0 starts a new stopwatch at the next step; it stays True while a
        ' timing window is running.
        Dim boolCalcolaTempoDiCalcolo As Boolean
        Dim lastPercElaborata As Integer
        Dim tetaU_a As Double
        ' Columns that hold the full-heating (whoIsOpLimit) and full-cooling (whoIsOpLimitJ)
        ' solutions; they keep their values from one step to the next.
        Dim whoIsOpLimit, whoIsOpLimitJ As Integer
        Dim angoloSole, AlfaIntermedia, indice_min As Double
        ' True only on the re-solve pass of a step, which keeps the irradiance history push and
        ' the trace write to the first pass.
        Dim criticaloutRiocccci, potenzaImpiantoF, bSalvaOrario As Boolean
        Dim fob, Hk_ombra, sommatorioneZmicron, coeffScambio As Double

        Dim StopWatch_tdc As Stopwatch = Nothing
        ' Steps left in the current timing window on thread 0; hourly plant mode forces it to 1 so
        ' a report follows every step.
        Dim numCicliPulizia As Integer = 100

        Dim k As Integer = timeStepInizio
        Dim q As Integer = timestepFine

        Dim s As Integer
        Dim t, u As Double
        Dim x As Integer
        ' Previous step's node temperatures, 1-based. They are copied out of MatriceTeta before it
        ' is cleared, because every pass of a step, the re-solve included, needs the same history.
        Dim tetaInt(Rn) As Double
        Dim tetasetp_H_corrected, tetasetp_C_corrected, tetaU_rm As Double
        Dim Flim_heat, Flim_cool As Single
        ' Plant power per right-hand-side column. Column 1 is zero on the first pass and holds the
        ' computed power on the re-solve, while columns 2 and 3 carry the heating or cooling
        ' limit. x is how many columns are in use.
        Dim tetaS(3) As Double
        x = 3
        Dim impReqCooling, sommaPHIiniz As Double
        ' Column whose solution becomes the step's result; the next step takes its history from
        ' that column, so it starts at 1.
        Dim whoIsAirLimitJ As Integer = 1
        Dim deltat As Single
        Dim month_JAir As Integer
        Dim f_Fiintb As Single

        ' Heat capacity of the air node; divided by deltat it becomes the storage term on both the
        ' air node's diagonal and its right-hand side.
        Dim phi_HeatMat As Single = general.k_int * general.A_use
        Dim f_Fiint As Single = general.f_int_c
        Dim f_Fisol As Single = general.f_sol_c
        Dim f_heat As Single = general.f_H_c
        Dim f_cool As Single = general.f_C_c
        Dim Phi_H As Single = general.Phi_H
        ' The cooling limit is kept negative, so negative tetaS means heat removed and the cooling
        ' cap test compares with <.
        Dim Phi_C As Single = -general.Phi_C
        Dim delta_theta_sk As Single

        Dim criticalwall As Boolean
        Dim angoloOrientamento As Double
        Dim nomeFileOrario2, nomeFileOrario As String
        Dim row, JI, JI2, JEln, numFinestra, numFinestraJ As Integer
        Dim Ce_H_TB, delta_rad, mezzoPi As Double

        Dim m As SquareMatrix
        Dim b, b_est, b_rm As ColumnVector
        Dim x_rm_known, x_est_known As Boolean
        Dim lum As SquareLUDecomposition
        Dim x_est, x_rm, x_op As ColumnVector
        Dim indA As Integer
        Dim tetaO(), t_rm_mn(), T_op_mn() As Double

        Dim ris As RisultatoCalcoloParziale

        Dim iStr, R, c, iEli, startEin, Ft, Fic, JZ As Integer
        Dim Id, ID_eli As Integer
        Dim i_sol_sub, i_sol_Dir_sub As Double
        Dim oh, Dk_SettoreOmbra, dsRsideFin, dsLsideFin, ksbside, hksub, bsubside, fsubr As Double
        Dim area_eli_ext, k_pli_i_eli, hri_eli As Double
        Dim tetaO_op, tetaO_a, tetaO_rm As Double
        Dim key As String

        ' Any obstacle structure on level 0 sends every element through the obstacle shading test
        ' below, not only elements that have their own obstacle.
        For iStr = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
            If ClGlobal.edificio.Livelli(0).Strutture(iStr).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then criticaloutRiocccci = True
            If ClGlobal.edificio.Livelli(0).Strutture(iStr).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE Then criticalwall = True
        Next

        ' Building orientation in radians, offset by 90 degrees, passed to GetHLOstruzione.
        angoloOrientamento = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180

        delta_theta_sk = general.delta_theta_sk
        ' The sky temperature difference follows only the latitude band and always replaces the
        ' general value: an absolute latitude of 66 or more gives 9, above 15 and below 66 gives
        ' 11, and 15 or less gives 13.
        If (Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66) Then
            delta_theta_sk = 9
        Else
            If (Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15) Then
                delta_theta_sk = 11
            Else
                delta_theta_sk = 13
            End If
        End If

        ' The hourly shading trace is written only when orario2.txt exists in the INI folder.
        nomeFileOrario2 = IO.Path.Combine(Programma.Folder_INI, "orario2.txt")
        If IO.File.Exists(nomeFileOrario2) Then
            bSalvaOrario = True
        End If

        ' Each thread has its own trace file, deleted first so that every run appends to an empty
        ' one.
        nomeFileOrario = IO.Path.Combine(Programma.Folder_INI, "orarioMT" & numthread.ToString & ".txt")
        If IO.File.Exists(nomeFileOrario) Then
            IO.File.Delete(nomeFileOrario)
        End If

        Ce_H_TB = general.H_tb

        delta_rad = Math.PI / 180
        mezzoPi = Math.PI / 2

        ' 1-based arrays with index 0 unused, so GetLength(0) - 1 equals Rn and is the size of the
        ' solver matrix and vectors.
        Dim matriceRn_Rn(Rn, Rn) As Double
        Dim MatriceTeta(Rn, 3) As Double

        Dim n As Integer = Rn
        ' All nodes start at 20 in every column, so the first step's history is a uniform 20.
        For row = 1 To n
            tetaInt(row) = 20
            For s = 1 To 3
                MatriceTeta(row, s) = 20
            Next
        Next

        m = New SquareMatrix(matriceRn_Rn.GetLength(0) - 1)
        b = New ColumnVector(matriceRn_Rn.GetLength(0) - 1)
        b_est = New ColumnVector(matriceRn_Rn.GetLength(0) - 1)
        b_rm = New ColumnVector(matriceRn_Rn.GetLength(0) - 1)

        x_est = Nothing
        x_rm = Nothing
        x_op = Nothing

        ' Last 0-based index of the solver objects, used to copy rows and columns 1..Rn into
        ' 0..Rn-1.
        indA = matriceRn_Rn.GetLength(0) - 2
        ' Per-column results: the air node temperature, the area-weighted mean internal surface
        ' temperature and their average.
        ReDim tetaO(3)
        ReDim t_rm_mn(3)
        ReDim T_op_mn(3)

        For JAir = k To q
            ' Cancellation is checked only at the start of a step, so a step in progress finishes
            ' and the steps done so far are still returned.
            If calcoloAnnullato Then
                Exit For

            End If

            ' Stores the latitude-based sky difference on every step's output.
            listOutput_t(numthread)(JAir - 1)._delta_teta_sky = delta_theta_sk

            ' Only thread 0 times its work for the progress estimate.
            If numthread = 0 Then
                If boolCalcolaTempoDiCalcolo = False Then
                    StopWatch_tdc = New Stopwatch
                    StopWatch_tdc.Start()
                End If

            End If

            ' A heating setpoint below -995 or a cooling setpoint above 995 sets that plant limit
            ' to 0, so no column is made for it.
            tetasetp_H_corrected = input_t(JAir - 1).tetasetp_H
            tetasetp_C_corrected = input_t(JAir - 1).tetasetp_C

            month_JAir = input_t(JAir - 1).month

            deltat = input_t(JAir - 1).deltat

            ' History comes from the column chosen at the previous step, so a capped step
            ' continues from its capped solution.
            For row = 1 To Rn
                tetaInt(row) = MatriceTeta(row, whoIsAirLimitJ)
            Next

            If tetasetp_H_corrected < -995 Then
                Flim_heat = 0
            Else
                Flim_heat = Phi_H
            End If

            If tetasetp_C_corrected > 995 Then
                Flim_cool = 0
            Else
                Flim_cool = Phi_C
            End If

            ' Column 1 is always the free-floating case on the first pass.
            tetaS(1) = 0

            ' The columns follow which plant sides exist. None gives x = 1. One side puts its
            ' limit in column 2 with x = 2 and points whoIsOpLimit or whoIsOpLimitJ there. Both
            ' put heating in column 2 and cooling in column 3.
            If Flim_heat = 0 And Flim_cool = 0 Then
                x = 1
            ElseIf Flim_cool = 0 Then
                whoIsOpLimit = 2
                x = 2
                tetaS(2) = Flim_heat
            ElseIf Flim_heat = 0 Then
                whoIsOpLimitJ = 2
                x = 2
                tetaS(2) = Flim_cool
            Else
                x = 3
                whoIsOpLimit = 2
                whoIsOpLimitJ = 3
                tetaS(2) = Flim_heat
                tetaS(3) = Flim_cool
            End If


            ' At most two passes. The first solves all x columns and either settles the step or
            ' stores an unconstrained plant power in tetaS(1) with x = 1. The second solve then
            ' leaves through the x <= 1 test.
            Do While True

                ' The matrix and right-hand sides are rebuilt from zero on each pass, because
                ' every term below is added with += or subtraction.
                For row = 1 To Rn

                    For s = 1 To 3
                        MatriceTeta(row, s) = 0
                    Next

                    For JI = 1 To Cn
                        matriceRn_Rn(row, JI) = 0
                    Next
                Next

                ' Transmittance schedules: each pass first restores the unshaded value, then scans
                ' pDizTau for entries with the element's Id. An entry with ControlloI copies the
                ' on/off transmittances and irradiance thresholds into the element and marks it
                ' automatic, without ending the scan. Otherwise the element is marked manual and,
                ' when JAir lies in the inclusive range da..a, takes the hourly value and the scan
                ' stops.
                For R = 0 To listaFINSchermate.Count - 1
                    ID_eli = listaFINSchermate.Item(R)

                    listStructures(numthread)(ID_eli).tsol_eli = listStructures(numthread)(ID_eli).tsol_eli_nonschermato

                    Id = listStructures(numthread)(ID_eli).Id
                    For c = 0 To pDizTau.Count - 1

                        If pDizTau.Item(c).id = Id Then
                            If pDizTau.Item(c).ControlloI = True Then
                                listStructures(numthread)(ID_eli).tsol_eli_schermato = pDizTau.Item(c).TauON
                                listStructures(numthread)(ID_eli).tsol_eli_nonschermato = pDizTau.Item(c).TauOFF
                                listStructures(numthread)(ID_eli).IThreshold_min = pDizTau.Item(c).IThreshold_min
                                listStructures(numthread)(ID_eli).IThreshold_max = pDizTau.Item(c).IThreshold_max
                                listStructures(numthread)(ID_eli).IThreshold_Timeshift = pDizTau.Item(c).IThreshold_TimeShift
                                listStructures(numthread)(ID_eli).IAuto = True
                            Else
                                listStructures(numthread)(ID_eli).IAuto = False
                                If JAir >= pDizTau.Item(c).da Then
                                    If Not JAir > pDizTau.Item(c).a Then
                                        ' Climate hours are 1-based, so hour 1 reads Tau(0).
                                        listStructures(numthread)(ID_eli).tsol_eli = pDizTau.Item(c).Tau(climate(JAir - 1).hour - 1)
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next c
                Next

                'For per il calcolo della variazione di hpli_1-eli
                For R = 0 To listaFINOscurate.Count - 1
                    ' Same pattern for the node-1 conductance: restore the non-obscured value,
                    ' then switch to the obscured one when an entry with this Id covers JAir. This
                    ' must run before the node loop, which reads hpli_1_eli as the conductance
                    ' leaving an element's first node.
                    ID_eli = listaFINOscurate.Item(R)

                    listStructures(numthread)(ID_eli).hpli_1_eli = listStructures(numthread)(ID_eli).hpli_1_eli_non_osc

                    Id = listStructures(numthread)(ID_eli).Id

                    For c = 0 To pDizTau.Count - 1

                        If pDizTau.Item(c).id = Id Then
                            If JAir >= pDizTau.Item(c).da Then
                                If Not JAir > pDizTau.Item(c).a Then
                                    listStructures(numthread)(ID_eli).hpli_1_eli = listStructures(numthread)(ID_eli).hpli_1_eli_osc
                                    Exit For
                                End If
                            End If
                        End If

                    Next c
                Next

                ' Total solar gain through windows for this pass. It must be complete before the
                ' air row and the internal-surface rows are filled, since both take a share of it.
                sommaPHIiniz = 0

                For iEli = 1 To Eln

                    With listStructures(numthread)(iEli - 1)

                        ' Only window elements with a positive asol_pli_5_eli contribute
                        ' transmitted solar gain here.
                        If .Subtype = E_SUBTYPE.W Then

                            If .asol_pli_5_eli > 0 Then

                                i_sol_sub = 0
                                i_sol_Dir_sub = 0

                                ' With SoleSemplice, the irradiance comes from one of five fixed
                                ' facades with azimuth south 0, east π/2, west -π/2, north π and
                                ' horizontal 0. Otherwise the key "Beta|Gamma", both formatted
                                ' with N0, looks up the irradiance, and the azimuth is -Gamma in
                                ' radians.
                                If SoleSemplice Then

                                    Select Case .V_main_orientation

                                        Case E_ORIENTATION.E
                                            i_sol_sub = climate(JAir - 1).I_sol_E
                                            i_sol_Dir_sub = climate(JAir - 1).I_sol_E_Dir
                                            angoloSole = Math.PI / 2
                                        Case E_ORIENTATION.N
                                            i_sol_sub = climate(JAir - 1).I_sol_N
                                            i_sol_Dir_sub = climate(JAir - 1).I_sol_N_Dir
                                            angoloSole = Math.PI
                                        Case E_ORIENTATION.W
                                            i_sol_sub = climate(JAir - 1).I_sol_W
                                            i_sol_Dir_sub = climate(JAir - 1).I_sol_W_Dir
                                            angoloSole = -Math.PI / 2
                                        Case E_ORIENTATION.S
                                            i_sol_sub = climate(JAir - 1).I_sol_S
                                            i_sol_Dir_sub = climate(JAir - 1).I_sol_S_Dir
                                            angoloSole = 0
                                        Case E_ORIENTATION.H
                                            i_sol_sub = climate(JAir - 1).I_sol_H
                                            i_sol_Dir_sub = climate(JAir - 1).I_sol_H_Dir
                                            angoloSole = 0

                                    End Select

                                Else
                                    key = .Beta.ToString("N0")
                                    key = key & "|"
                                    key = key & .Gamma.ToString("N0")
                                    angoloSole = -.Gamma / 180 * Math.PI
                                    i_sol_sub = climate(JAir - 1).I_sol_All(key)
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_dir_All(key)
                                End If

                                ' Shading acts only on the direct part, so it is skipped when
                                ' there is no direct irradiance.
                                If i_sol_Dir_sub > 0 Then

                                    oh = 0
                                    Dk_SettoreOmbra = 0
                                    Hk_ombra = 0

                                    ' Overhang shadow height: Dk times tan(solar altitude),
                                    ' divided by cos of the solar azimuth relative to the facade,
                                    ' minus Lk, then kept between 0 and the overhang's Hk.
                                    ' Example: Dk = 1, altitude 45°, azimuth difference 0, Lk =
                                    ' 0.2 and Hk = 1.5 give a shadow of 0.8.
                                    If .overHang IsNot Nothing Then

                                        Hk_ombra = .overHang.Hk
                                        Dk_SettoreOmbra = .overHang.Dk
                                        Dk_SettoreOmbra = Dk_SettoreOmbra * Math.Tan(climate(JAir - 1).Alfa)
                                        Dk_SettoreOmbra = Dk_SettoreOmbra / Math.Cos(climate(JAir - 1).Fi - angoloSole)
                                        Dk_SettoreOmbra = Dk_SettoreOmbra - .overHang.Lk
                                        If Dk_SettoreOmbra > 0 Then
                                            Hk_ombra = Math.Min(.overHang.Hk, Dk_SettoreOmbra)
                                        Else
                                            Hk_ombra = 0
                                        End If
                                        oh = .overHang.Hk
                                    End If

                                    sommatorioneZmicron = 0

                                    ' Obstacles are tested only while Beta minus the solar
                                    ' altitude, in degrees, lies within ±90. The height
                                    ' AlfaIntermedia - indice_min·tan(altitude), read after
                                    ' GetHLOstruzione, is clamped to 0..Hk of the element. The
                                    ' element's Hk then replaces the overhang's as the reference
                                    ' height.
                                    If criticaloutRiocccci OrElse .obstacle IsNot Nothing Then
                                        If (.Beta - climate(JAir - 1).Alfa * 180 / Math.PI) <= 90 AndAlso (.Beta - climate(JAir - 1).Alfa * 180 / Math.PI) >= -90 Then

                                            ClGlobal.edificio.GetHLOstruzione(.xBari, .yBari, .zBari, .Vx, .Vy, climate(JAir - 1).Alfa, climate(JAir - 1).Fi, angoloOrientamento, AlfaIntermedia, indice_min)

                                            sommatorioneZmicron = (AlfaIntermedia - indice_min * Math.Tan(climate(JAir - 1).Alfa))
                                            sommatorioneZmicron = Math.Max(0, sommatorioneZmicron)
                                            sommatorioneZmicron = Math.Min(.Hk, sommatorioneZmicron)

                                            oh = .Hk

                                        End If

                                    End If

                                    ' fob is the unshaded share of the reference height: with oh =
                                    ' 1.5 and shadows totalling 0.8, fob = 0.7 / 1.5 ≈ 0.47. With
                                    ' neither overhang nor obstacle test, oh stays 0 and fob is 1.
                                    If oh > 0 Then

                                        hksub = Math.Max(0.0R, oh - (sommatorioneZmicron + Hk_ombra))
                                        fob = hksub / oh

                                    Else

                                        hksub = 0
                                        fob = 1

                                    End If

                                    ksbside = 0
                                    dsRsideFin = 0

                                    ' Side fins: the right fin counts only when Fi - angoloSole <=
                                    ' 0 and the left only when it is >= 0. Each shadow width is
                                    ' Dk·|tan(difference)| minus Lk, clamped to 0..Wk, and ksbside
                                    ' takes the Wk of the last fin that counted.
                                    If .RsideFin IsNot Nothing Then

                                        If (climate(JAir - 1).Fi - angoloSole <= 0) Then
                                            dsRsideFin = .RsideFin.Dk

                                            dsRsideFin = dsRsideFin * Math.Abs(Math.Tan(climate(JAir - 1).Fi - angoloSole))

                                            dsRsideFin = dsRsideFin - .RsideFin.Lk
                                            If dsRsideFin > 0 Then
                                                dsRsideFin = Math.Min(.RsideFin.Wk, dsRsideFin)
                                            Else
                                                dsRsideFin = 0
                                            End If
                                            ksbside = .RsideFin.Wk
                                        End If
                                    End If

                                    dsLsideFin = 0

                                    If .LsideFin IsNot Nothing Then

                                        If ((climate(JAir - 1).Fi - angoloSole >= 0)) Then
                                            dsLsideFin = .LsideFin.Dk
                                            dsLsideFin = dsLsideFin * Math.Abs(Math.Tan(climate(JAir - 1).Fi - angoloSole))

                                            dsLsideFin = dsLsideFin - .LsideFin.Lk
                                            If dsLsideFin > 0 Then
                                                dsLsideFin = Math.Min(.LsideFin.Wk, dsLsideFin)
                                            Else
                                                dsLsideFin = 0
                                            End If
                                            ksbside = .LsideFin.Wk
                                        End If
                                    End If

                                    ' fsubr is the unshaded share of the fin width; with no
                                    ' counted fin it stays 1.
                                    If ksbside > 0 Then  'CHECK condizionato quando E' PRESENTE ALMENO UN FIN.

                                        bsubside = Math.Max(0.0, ksbside - (dsRsideFin + dsLsideFin))

                                        fsubr = bsubside / ksbside

                                    Else
                                        bsubside = 0
                                        fsubr = 1

                                    End If

                                    ' Only the direct component is reduced: 500 total, 300 direct,
                                    ' fob = 0.5 and fsubr = 1 give 200 diffuse + 150 direct = 350.
                                    i_sol_sub = i_sol_sub - i_sol_Dir_sub
                                    i_sol_Dir_sub = i_sol_Dir_sub * fob
                                    i_sol_Dir_sub = i_sol_Dir_sub * fsubr
                                    i_sol_sub = i_sol_sub + i_sol_Dir_sub

                                    ' With automatic control, the transmittance follows this
                                    ' step's shaded irradiance, which is then added to the
                                    ' element's history once per step, on the first pass.
                                    If .IAuto Then
                                        .tsol_eli = .GetTSol_Eli_Auto(i_sol_sub) 'cosi legge i cambiamenti orari
                                        If Not potenzaImpiantoF Then .ISol_Eli_Storico_Push(i_sol_sub)
                                    End If
                                End If

                                ' Trace line for facades with azimuth 0, first pass only: month,
                                ' day, hour, fob, shaded direct irradiance, solar azimuth and
                                ' altitude.
                                If bSalvaOrario AndAlso angoloSole = 0 AndAlso Not potenzaImpiantoF Then
                                    IO.File.AppendAllText(nomeFileOrario, climate(JAir - 1).month.ToString & vbTab & climate(JAir - 1).monthday.ToString & vbTab & climate(JAir - 1).hour.ToString & vbTab & fob.ToString & vbTab & i_sol_Dir_sub.ToString & vbTab & climate(JAir - 1).Fi.ToString & vbTab & climate(JAir - 1).Alfa.ToString & vbCrLf)
                                End If

                                ' Window solar gain is transmittance times area times shaded
                                ' irradiance.
                                .Fi_sol_zi = .tsol_eli * .Aeli * i_sol_sub

                                sommaPHIiniz = sommaPHIiniz + .Fi_sol_zi

                            End If

                        End If

                    End With

                Next


                ' Row 1 is the air node. Its right-hand side holds H_tb times outdoor air
                ' temperature, Hve times supply temperature, the f_int and f_sol shares of
                ' internal and window solar gains, and the previous step's stored heat. Each
                ' column then adds its plant power times f_heat for positive power, or f_cool
                ' otherwise.
                row = 1
                t = Ce_H_TB * climate(JAir - 1).tetae_air + listOutput_t(numthread)(JAir - 1).Hve * input_t(JAir - 1).tetasup + f_Fiint * listOutput_t(numthread)(JAir - 1).Fiint_zi + f_Fisol * sommaPHIiniz + phi_HeatMat / deltat * tetaInt(row)

                For s = 1 To x
                    If tetaS(s) > 0 Then
                        f_Fiintb = f_heat
                    Else
                        f_Fiintb = f_cool
                    End If
                    MatriceTeta(row, s) += t + f_Fiintb * tetaS(s)
                Next

                JI = 1
                ' Air-node diagonal: storage term, Ah_ci, H_tb and Hve. The loop below couples the
                ' air node to node 1 of each element with -Aeli·hci_eli at column 1 + PlnSum(iEli)
                ' + 1.
                matriceRn_Rn(row, JI) += phi_HeatMat / deltat + Ah_ci + Ce_H_TB + listOutput_t(numthread)(JAir - 1).Hve

                For iEli = 1 To Eln
                    numFinestra = 1
                    JI = 1 + PlnSum(iEli) + numFinestra
                    matriceRn_Rn(row, JI) = matriceRn_Rn(row, JI) - listStructures(numthread)(iEli - 1).Aeli * listStructures(numthread)(iEli - 1).hci_eli

                Next

                ' Element rows: row advances by one per node, so it matches column 1 +
                ' PlnSum(iEli) + numFinestra only if PlnSum(iEli) is the node count of the
                ' elements before iEli.
                For iEli = 1 To Eln

                    startEin = Pln(iEli)

                    For numFinestra = 1 To startEin

                        row += 1

                        area_eli_ext = 0
                        hri_eli = 0
                        k_pli_i_eli = 0

                        ' Per-node solar absorbing area, heat capacity and conductance to the next
                        ' node. Node 5 sets no onward conductance, so hri_eli stays 0 there, and
                        ' node numbers above 5 get all three as 0.
                        Select Case numFinestra
                            Case 1
                                area_eli_ext = listStructures(numthread)(iEli - 1).asol_pli_1_eli
                                k_pli_i_eli = listStructures(numthread)(iEli - 1).kpli_1_eli
                                hri_eli = listStructures(numthread)(iEli - 1).hpli_1_eli
                            Case 2
                                area_eli_ext = listStructures(numthread)(iEli - 1).asol_pli_2_eli
                                k_pli_i_eli = listStructures(numthread)(iEli - 1).kpli_2_eli
                                hri_eli = listStructures(numthread)(iEli - 1).hpli_2_eli
                            Case 3
                                area_eli_ext = listStructures(numthread)(iEli - 1).asol_pli_3_eli
                                k_pli_i_eli = listStructures(numthread)(iEli - 1).kpli_3_eli
                                hri_eli = listStructures(numthread)(iEli - 1).hpli_3_eli
                            Case 4
                                area_eli_ext = listStructures(numthread)(iEli - 1).asol_pli_4_eli
                                k_pli_i_eli = listStructures(numthread)(iEli - 1).kpli_4_eli
                                hri_eli = listStructures(numthread)(iEli - 1).hpli_4_eli
                            Case 5
                                area_eli_ext = listStructures(numthread)(iEli - 1).asol_pli_5_eli
                                k_pli_i_eli = listStructures(numthread)(iEli - 1).kpli_5_eli

                        End Select


                        ' The irradiance and shading below depend only on the element, not on
                        ' numFinestra, so every node of an element repeats the same result; only
                        ' its area share differs.
                        i_sol_sub = 0
                        i_sol_Dir_sub = 0

                        ' Same irradiance lookup as in the window loop.
                        If SoleSemplice Then

                            Select Case listStructures(numthread)(iEli - 1).V_main_orientation

                                Case E_ORIENTATION.E
                                    i_sol_sub = climate(JAir - 1).I_sol_E
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_E_Dir
                                    angoloSole = Math.PI / 2

                                Case E_ORIENTATION.N
                                    i_sol_sub = climate(JAir - 1).I_sol_N
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_N_Dir
                                    angoloSole = Math.PI

                                Case E_ORIENTATION.W
                                    i_sol_sub = climate(JAir - 1).I_sol_W
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_W_Dir
                                    angoloSole = -Math.PI / 2

                                Case E_ORIENTATION.S
                                    i_sol_sub = climate(JAir - 1).I_sol_S
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_S_Dir
                                    angoloSole = 0

                                Case E_ORIENTATION.H
                                    i_sol_sub = climate(JAir - 1).I_sol_H
                                    i_sol_Dir_sub = climate(JAir - 1).I_sol_H_Dir
                                    angoloSole = 0

                            End Select

                        Else
                            key = listStructures(numthread)(iEli - 1).Beta.ToString("N0")
                            key = key & "|"
                            key = key & listStructures(numthread)(iEli - 1).Gamma.ToString("N0")
                            angoloSole = -listStructures(numthread)(iEli - 1).Gamma / 180 * Math.PI
                            i_sol_sub = climate(JAir - 1).I_sol_All(key)
                            i_sol_Dir_sub = climate(JAir - 1).I_sol_dir_All(key)
                        End If


                        ' Unshaded defaults, reset on every node so that a node without direct
                        ' irradiance keeps the full value. The overhang, obstacle and fin geometry
                        ' that follows matches the window loop.
                        fob = 1
                        fsubr = 1
                        hksub = 0
                        bsubside = 0

                        If i_sol_Dir_sub > 0 Then

                            oh = 0
                            Hk_ombra = 0
                            If listStructures(numthread)(iEli - 1).overHang IsNot Nothing Then

                                Hk_ombra = listStructures(numthread)(iEli - 1).overHang.Hk
                                Dk_SettoreOmbra = listStructures(numthread)(iEli - 1).overHang.Dk

                                Dk_SettoreOmbra = Dk_SettoreOmbra * Math.Tan(climate(JAir - 1).Alfa)

                                Dk_SettoreOmbra = Dk_SettoreOmbra / Math.Cos(climate(JAir - 1).Fi - angoloSole)

                                Dk_SettoreOmbra = Dk_SettoreOmbra - listStructures(numthread)(iEli - 1).overHang.Lk

                                If Dk_SettoreOmbra > 0 Then
                                    Hk_ombra = Math.Min(listStructures(numthread)(iEli - 1).overHang.Hk, Dk_SettoreOmbra)
                                Else
                                    Hk_ombra = 0
                                End If
                                oh = listStructures(numthread)(iEli - 1).overHang.Hk
                            End If

                            sommatorioneZmicron = 0

                            If criticaloutRiocccci OrElse listStructures(numthread)(iEli - 1).obstacle IsNot Nothing Then
                                ' Same altitude window as in the window loop, expressed here in
                                ' radians.
                                If (listStructures(numthread)(iEli - 1).Beta * delta_rad - climate(JAir - 1).Alfa) <= mezzoPi AndAlso (listStructures(numthread)(iEli - 1).Beta * delta_rad - climate(JAir - 1).Alfa) >= -mezzoPi Then

                                    ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(iEli - 1).xBari, listStructures(numthread)(iEli - 1).yBari, listStructures(numthread)(iEli - 1).zBari, listStructures(numthread)(iEli - 1).Vx, listStructures(numthread)(iEli - 1).Vy, climate(JAir - 1).Alfa, climate(JAir - 1).Fi, angoloOrientamento, AlfaIntermedia, indice_min)

                                    sommatorioneZmicron = (AlfaIntermedia - indice_min * Math.Tan(climate(JAir - 1).Alfa))
                                    sommatorioneZmicron = Math.Max(0.0, sommatorioneZmicron)
                                    sommatorioneZmicron = Math.Min(listStructures(numthread)(iEli - 1).Hk, sommatorioneZmicron)

                                    oh = listStructures(numthread)(iEli - 1).Hk
                                End If

                            End If

                            If oh > 0 Then

                                hksub = Math.Max(0.0R, oh - (sommatorioneZmicron + Hk_ombra))

                                fob = hksub / oh

                            End If

                            ksbside = 0
                            dsRsideFin = 0

                            If listStructures(numthread)(iEli - 1).RsideFin IsNot Nothing Then
                                If (climate(JAir - 1).Fi - angoloSole <= 0) Then
                                    dsRsideFin = listStructures(numthread)(iEli - 1).RsideFin.Dk

                                    dsRsideFin = dsRsideFin * Math.Abs(Math.Tan(climate(JAir - 1).Fi - angoloSole))

                                    dsRsideFin = dsRsideFin - listStructures(numthread)(iEli - 1).RsideFin.Lk
                                    If dsRsideFin > 0 Then
                                        dsRsideFin = Math.Min(listStructures(numthread)(iEli - 1).RsideFin.Wk, dsRsideFin)
                                    Else
                                        dsRsideFin = 0
                                    End If
                                    ksbside = listStructures(numthread)(iEli - 1).RsideFin.Wk
                                End If
                            End If

                            dsLsideFin = 0

                            If listStructures(numthread)(iEli - 1).LsideFin IsNot Nothing Then
                                If climate(JAir - 1).Fi - angoloSole >= 0 Then

                                    dsLsideFin = listStructures(numthread)(iEli - 1).LsideFin.Dk
                                    dsLsideFin = dsLsideFin * Math.Abs(Math.Tan(climate(JAir - 1).Fi - angoloSole))

                                    dsLsideFin = dsLsideFin - listStructures(numthread)(iEli - 1).LsideFin.Lk
                                    If dsLsideFin > 0 Then
                                        dsLsideFin = Math.Min(listStructures(numthread)(iEli - 1).LsideFin.Wk, dsLsideFin)
                                    Else
                                        dsLsideFin = 0
                                    End If
                                    ksbside = listStructures(numthread)(iEli - 1).LsideFin.Wk
                                End If
                            End If

                            If ksbside > 0 Then  'CHECK condizionato quando E' PRESENTE ALMENO UN FIN.

                                bsubside = Math.Max(0.0, ksbside - (dsRsideFin + dsLsideFin))

                                fsubr = bsubside / ksbside

                            End If

                            i_sol_sub = i_sol_sub - i_sol_Dir_sub
                            i_sol_Dir_sub = i_sol_Dir_sub * fob
                            i_sol_Dir_sub = i_sol_Dir_sub * fsubr
                            i_sol_sub = i_sol_sub + i_sol_Dir_sub

                        End If

                        ' Shading results are kept on the element for the probes; each node
                        ' overwrites them with the same values.
                        listStructures(numthread)(iEli - 1).Fsh = fob * fsubr
                        listStructures(numthread)(iEli - 1).Isoleli = i_sol_sub
                        listStructures(numthread)(iEli - 1).Isoleli_dir = i_sol_Dir_sub
                        listStructures(numthread)(iEli - 1).hksun = hksub
                        listStructures(numthread)(iEli - 1).wksun = bsubside

                        ' Every node gets its absorbed solar gain and its previous-step stored
                        ' heat, the same in all columns.
                        t = area_eli_ext * i_sol_sub + k_pli_i_eli / deltat * tetaInt(row)
                        For s = 1 To x
                            MatriceTeta(row, s) += t
                        Next

                        ' Node 1 is the internal surface. The remaining shares of internal gains,
                        ' window solar gain and plant power are spread per unit of A_eli_tot.
                        ' Because of ElseIf, an element with a single node gets only these terms
                        ' and no external boundary.
                        If numFinestra = 1 Then

                            t = (1 - f_Fiint) * listOutput_t(numthread)(JAir - 1).Fiint_zi + (1 - f_Fisol) * sommaPHIiniz

                            For s = 1 To x

                                If tetaS(s) > 0 Then
                                    f_Fiintb = f_heat
                                Else
                                    f_Fiintb = f_cool
                                End If

                                MatriceTeta(row, s) += (t + (1 - f_Fiintb) * tetaS(s)) / A_eli_tot
                            Next s

                            listStructures(numthread)(iEli - 1).Fi_int_a = listOutput_t(numthread)(JAir - 1).Fiint_zi

                        ElseIf numFinestra = Pln(iEli) Then

                            ' The last node carries a boundary that depends on element type:
                            ' outdoor air through hce_eli + hre_eli, nothing for AD, 1/R_gr_ve at
                            ' the month's Theta_gr_ve for GR, or the ZTU temperature.
                            Select Case Type_eli(iEli)

                                Case E_SUBTYPE.OP, E_SUBTYPE.W

                                    t = (listStructures(numthread)(iEli - 1).hce_eli + listStructures(numthread)(iEli - 1).hre_eli) * climate(JAir - 1).tetae_air

                                    ' The sky loss Fsk_eli·hre_eli·delta_theta_sk is subtracted
                                    ' for windows and for opaque elements that have solar area on
                                    ' this node.
                                    If area_eli_ext > 0 OrElse Type_eli(iEli) = E_SUBTYPE.W Then  'coefficente di scambio con l'esterno n-esimo C_eli_est

                                        listStructures(numthread)(iEli - 1).extraF = listStructures(numthread)(iEli - 1).Fsk_eli * listStructures(numthread)(iEli - 1).hre_eli * delta_theta_sk

                                        t = t - listStructures(numthread)(iEli - 1).extraF

                                    End If

                                    For s = 1 To x
                                        MatriceTeta(row, s) += t

                                    Next

                                Case E_SUBTYPE.AD


                                Case E_SUBTYPE.GR

                                    ' month_JAir indexes Theta_gr_ve directly.
                                    t = (1 / R_gr_ve * Theta_gr_ve(month_JAir))

                                    For s = 1 To x
                                        MatriceTeta(row, s) += t

                                    Next

                                Case E_SUBTYPE.ZTU

                                    ' ZTU.Calcola gets the previous step's operative temperature
                                    ' (0 on step 1) and the outdoor air temperature.
                                    ' Theta_ZTU(JAir - 1) is read after the call.
                                    If JAir >= 2 Then

                                        listStructures(numthread)(iEli - 1).ZTU.Calcola(JAir - 1, listOutput_t(numthread)(JAir - 2).tetaint_op, climate(JAir - 1).tetae_air)

                                    Else

                                        listStructures(numthread)(iEli - 1).ZTU.Calcola(JAir - 1, 0, climate(JAir - 1).tetae_air)

                                    End If

                                    t = (listStructures(numthread)(iEli - 1).hce_eli + listStructures(numthread)(iEli - 1).hre_eli) * listStructures(numthread)(iEli - 1).ZTU.Theta_ZTU(JAir - 1)

                                    For s = 1 To x

                                        MatriceTeta(row, s) += t 'Fi_comp

                                    Next

                            End Select

                        End If

                        ' Diagonal storage term for this node.
                        JI = 1 + PlnSum(iEli) + numFinestra
                        matriceRn_Rn(row, JI) = matriceRn_Rn(row, JI) + k_pli_i_eli / deltat

                        If numFinestra = 1 Then

                            ' Internal surface: convection to the air node and radiant exchange
                            ' with node 1 of every element, itself included. Each exchange is
                            ' weighted by Aeli/A_eli_tot times that element's hri_eli.
                            matriceRn_Rn(row, JI) += listStructures(numthread)(iEli - 1).hci_eli + h_ri_eli_mn

                            matriceRn_Rn(row, 1) = matriceRn_Rn(row, 1) - listStructures(numthread)(iEli - 1).hci_eli

                            For JEln = 1 To Eln

                                numFinestraJ = 1
                                JI2 = 1 + PlnSum(JEln) + numFinestraJ

                                matriceRn_Rn(row, JI2) = matriceRn_Rn(row, JI2) - (listStructures(numthread)(JEln - 1).Aeli / A_eli_tot) * listStructures(numthread)(JEln - 1).hri_eli

                            Next

                        ElseIf numFinestra = Pln(iEli) Then

                            ' The external-node diagonal matches the boundary chosen for the
                            ' right-hand side above.
                            Select Case Type_eli(iEli)

                                Case E_SUBTYPE.OP, E_SUBTYPE.W
                                    matriceRn_Rn(row, JI) = matriceRn_Rn(row, JI) + listStructures(numthread)(iEli - 1).hce_eli + listStructures(numthread)(iEli - 1).hre_eli
                                Case E_SUBTYPE.AD

                                Case E_SUBTYPE.GR
                                    matriceRn_Rn(row, JI) = matriceRn_Rn(row, JI) + 1 / R_gr_ve

                                Case E_SUBTYPE.ZTU
                                    matriceRn_Rn(row, JI) = matriceRn_Rn(row, JI) + listStructures(numthread)(iEli - 1).hce_eli + listStructures(numthread)(iEli - 1).hre_eli

                            End Select
                        End If
                        ' Conduction between neighbouring nodes: coeffScambio holds the previous
                        ' node's hri_eli, so each pair appears symmetrically in both rows. It is
                        ' never read at node 1, so its value carried over from the previous
                        ' element has no effect.
                        If numFinestra > 1 Then

                            matriceRn_Rn(row, JI) += coeffScambio
                            matriceRn_Rn(row, JI - 1) += -coeffScambio

                        End If
                        If numFinestra < Pln(iEli) Then

                            matriceRn_Rn(row, JI) += hri_eli
                            matriceRn_Rn(row, JI + 1) += -hri_eli

                        End If

                        coeffScambio = hri_eli

                    Next numFinestra

                Next iEli

                u = matriceRn_Rn(1, 1)

                ' Copies the 1-based arrays into the 0-based solver objects, one right-hand side
                ' per column.
                For Ft = 0 To indA
                    For Fic = 0 To indA
                        m(Ft, Fic) = matriceRn_Rn(Ft + 1, Fic + 1)
                    Next
                    b(Ft) = MatriceTeta(Ft + 1, 1)
                    b_est(Ft) = MatriceTeta(Ft + 1, 2)
                    b_rm(Ft) = MatriceTeta(Ft + 1, 3)
                Next

                ' One LU decomposition serves all three right-hand sides. The two flags are set
                ' just before use, so all three solves run even when x < 3, and unused columns
                ' solve a zero right-hand side.
                lum = m.LUDecomposition

                x_est = lum.Solve(b)
                x_est_known = True
                x_rm_known = True

                If x_est_known = True Then x_rm = lum.Solve(b_est)
                If x_rm_known = True Then x_op = lum.Solve(b_rm)

                ' Solutions go back into MatriceTeta by column: x_est into 1, x_rm into 2, x_op
                ' into 3.
                For row = 1 To matriceRn_Rn.GetLength(0) - 1
                    MatriceTeta(row, 1) = x_est(row - 1)

                    If x_est_known Then MatriceTeta(row, 2) = x_rm(row - 1)
                    If x_rm_known Then MatriceTeta(row, 3) = x_op(row - 1)
                Next

                ' For each column, tetaO is the air node, t_rm_mn is the Aeli-weighted mean of
                ' each element's node 1 over A_eli_tot, and T_op_mn is their average; air 22 with
                ' a surface mean of 18 gives 20. T_int_r_mn ends with the last column's value.
                For s = 1 To x
                    tetaO(s) = MatriceTeta(1, s)

                    t_rm_mn(s) = 0
                    For iEli = 1 To Eln
                        row = 1 + PlnSum(iEli) + 1
                        t_rm_mn(s) = t_rm_mn(s) + listStructures(numthread)(iEli - 1).Aeli * MatriceTeta(row, s)

                        listStructures(numthread)(iEli - 1).T_int_r_mn = MatriceTeta(row, s)
                    Next

                    t_rm_mn(s) = t_rm_mn(s) / A_eli_tot

                    T_op_mn(s) = 0.5 * (tetaO(s) + t_rm_mn(s))

                Next

                ' usaTempAria decides whether control compares the air or the operative
                ' temperature with the setpoints.
                If usaTempAria = True Then

                    tetaO_op = tetaO(1)
                    tetaO_a = tetaO(whoIsOpLimit)
                    tetaO_rm = tetaO(whoIsOpLimitJ)
                Else
                    tetaO_op = T_op_mn(1)
                    tetaO_a = T_op_mn(whoIsOpLimit)
                    tetaO_rm = T_op_mn(whoIsOpLimitJ)

                End If

                potenzaImpiantoF = False
                ' With no plant, or on the second pass, column 1 stands and its power is tetaS(1).
                If x <= 1 Then

                    impReqCooling = tetaS(1)
                    tetaU_rm = tetaO_op
                    whoIsAirLimitJ = 1
                    Exit Do

                End If

                ' Heating need comes from linear interpolation between the free-floating and
                ' full-power solutions. Phi_H = 1000, free 18, setpoint 20 and full-power 22 give
                ' 500, which is stored for the re-solve. A full-power result of 19 gives 2000,
                ' capped at 1000 with the full-power column as the result.
                If tetaO_op < tetasetp_H_corrected Then

                    tetaU_a = tetasetp_H_corrected
                    impReqCooling = Phi_H * (tetaU_a - tetaO_op) / (tetaO_a - tetaO_op)

                    If impReqCooling > Phi_H Then

                        impReqCooling = Phi_H
                        tetaU_rm = tetaO_a
                        whoIsAirLimitJ = whoIsOpLimit

                        Exit Do
                    Else
                        tetaS(1) = impReqCooling

                        tetaU_rm = tetaU_a
                        whoIsAirLimitJ = 1

                        x = 1
                        potenzaImpiantoF = True

                    End If
                ElseIf tetaO_op > tetasetp_C_corrected Then
                    ' Cooling mirrors heating with negative powers. Phi_C = -1000, free 28,
                    ' setpoint 26 and full-power 24 give -1000·(-2)/(-4) = -500, which is within
                    ' the limit and is re-solved. Values below -1000 are capped.
                    tetaU_a = tetasetp_C_corrected
                    impReqCooling = Phi_C * (tetaU_a - tetaO_op) / (tetaO_rm - tetaO_op)

                    If impReqCooling < Phi_C Then
                        impReqCooling = Phi_C
                        tetaU_rm = tetaO_rm
                        whoIsAirLimitJ = whoIsOpLimitJ

                        Exit Do
                    Else
                        tetaS(1) = impReqCooling

                        tetaU_rm = tetaU_a

                        whoIsAirLimitJ = 1
                        x = 1
                        potenzaImpiantoF = True
                    End If

                Else
                    ' Inside the band between the setpoints no plant power is needed and the
                    ' free-floating column stands.
                    impReqCooling = 0
                    tetaU_rm = tetaO_op
                    whoIsAirLimitJ = 1

                    Exit Do
                End If
            Loop

            ' Positive for heating, negative for cooling.
            listOutput_t(numthread)(JAir - 1).FiHC_nd = impReqCooling

            ' tetaU_rm is the controlled temperature. With air control it is the air temperature
            ' and the operative temperature comes from the chosen column; otherwise the roles
            ' swap.
            If usaTempAria Then

                listOutput_t(numthread)(JAir - 1).tetaint_op = T_op_mn(whoIsAirLimitJ)
                listOutput_t(numthread)(JAir - 1).tetaint_a = tetaU_rm

            Else
                listOutput_t(numthread)(JAir - 1).tetaint_op = tetaU_rm
                listOutput_t(numthread)(JAir - 1).tetaint_a = tetaO(whoIsAirLimitJ)

            End If

            listOutput_t(numthread)(JAir - 1).tetaint_rm = t_rm_mn(whoIsAirLimitJ)


            ' Discomfort is the gap between the target setpoint and the reached temperature while
            ' plant power is on. It is recorded only above general.Discomfort and when that plant
            ' side is not marked 999 or -999; capped heating reaching 19 against 20 gives
            ' UnderHeating 1 when Discomfort is below 1. If neither test holds, the fields are
            ' left untouched.
            If impReqCooling <> 0 Then

                If tetaU_rm - tetaU_a > general.Discomfort AndAlso tetasetp_C_corrected <> 999 Then ' la refrigerazione altrimenti sarebbe MC
                    listOutput_t(numthread)(JAir - 1).OverHeating = tetaU_rm - tetaU_a
                    listOutput_t(numthread)(JAir - 1).UnderHeating = 0

                ElseIf tetaU_a - tetaU_rm > general.Discomfort AndAlso tetasetp_H_corrected <> -999 Then 'il riscaldamento altrimenti sarebbe MC
                    listOutput_t(numthread)(JAir - 1).OverHeating = 0
                    listOutput_t(numthread)(JAir - 1).UnderHeating = tetaU_a - tetaU_rm

                End If

            End If

            Calcola_outputParziale(JAir - 1, listOutput_t(numthread))

            ' Hourly plant mode publishes the step's output, saves a snapshot and requests the
            ' plant calculation unless cancelled. The thread then blocks on its semaphore, loads
            ' the plant's result into a fresh instance, and replaces this thread's output for the
            ' step with it.
            If general.CalcolaImpiantoOraPerOra Then

                output_t(JAir - 1) = listOutput_t(numthread)(JAir - 1).Clone()
                snapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, JAir - 1, timeStepInizio - 1)
                If Not calcoloAnnullato Then
                    richiediCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, JAir - 1, timeStepInizio - 1)
                End If

                lstSemaforoCalcImp(numthread).WaitOne()

                Dim risultatocaricaSnapshotObj As New clEN_ISO_DIS_52016(True, -1, -1)
                caricaSnapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, numthread, JAir - 1, timeStepInizio - 1, True, risultatocaricaSnapshotObj)

                listOutput_t(numthread)(JAir - 1) = risultatocaricaSnapshotObj.output_t(JAir - 1).Clone()
                risultatocaricaSnapshotObj = Nothing

                ' Makes thread 0 report its timing after every step in this mode.
                numCicliPulizia = 1

            End If

            ' Probe values come from the chosen column. T_int_r_mn is taken from node 1, and
            ' T_nodo_est from the element's last node: row Rn for the last element, otherwise the
            ' row just before the next element's node 1.
            If listaSonde.Count > 0 Then
                For iEli = 1 To Eln

                    row = 1 + PlnSum(iEli) + 1

                    listStructures(numthread)(iEli - 1).T_int_r_mn = MatriceTeta(row, whoIsAirLimitJ)
                    If iEli = Eln Then

                        row = MatriceTeta.GetLength(0) - 1
                    Else
                        row = 1 + PlnSum(iEli + 1) + 1 - 1
                    End If

                    listStructures(numthread)(iEli - 1).T_nodo_est = MatriceTeta(row, whoIsAirLimitJ)
                Next

                For JZ = 0 To listaSonde.Count - 1
                    ID_eli = listaSonde.Item(JZ)

                    ' One probe record per step and element; for types other than OP and W, the
                    ' irradiance fields get Nothing, the default value of their type.
                    Dim probe As New clEN_ISO_DIS_52016_Probe

                    probe.Passo = JAir - 1
                    probe.asoleli = listStructures(numthread)(ID_eli).asol_pli_5_eli
                    probe.extraF = (listStructures(numthread)(ID_eli).extraF)
                    probe.Fi_int_a = listStructures(numthread)(ID_eli).Fi_int_a
                    probe.Fi_sol_zi = listStructures(numthread)(ID_eli).Fi_sol_zi
                    probe.Fsh = listStructures(numthread)(ID_eli).Fsh
                    probe.Hksol = listStructures(numthread)(ID_eli).hksun
                    If listStructures(numthread)(ID_eli).Subtype = E_SUBTYPE.OP Or listStructures(numthread)(ID_eli).Subtype = E_SUBTYPE.W Then
                        probe.IsoleliDiff = listStructures(numthread)(ID_eli).Isoleli - listStructures(numthread)(ID_eli).Isoleli_dir
                        probe.IsoleliDir = listStructures(numthread)(ID_eli).Isoleli_dir
                    Else
                        probe.IsoleliDiff = Nothing
                        probe.IsoleliDir = Nothing
                    End If
                    probe.Teta_nodoEst = listStructures(numthread)(ID_eli).T_nodo_est
                    probe.T_int_r_mn = listStructures(numthread)(ID_eli).T_int_r_mn
                    probe.Wksol = listStructures(numthread)(ID_eli).wksun

                    ' Records are appended to the list held at the element's index, so each
                    ' element builds its own per-step series.
                    listSonde(numthread)(ID_eli).Add(probe)

                Next
            End If


            ' Thread 0 counts down its window. At 0 the elapsed time becomes milliseconds per step
            ' (divided by 100, or taken whole when the window is one step), is averaged over all
            ' windows, multiplied by the steps left and converted to seconds. For example, 500 ms
            ' over 100 steps with 3000 steps left gives 15 s.
            If numthread = 0 Then

                numCicliPulizia -= 1

                If numCicliPulizia = 0 AndAlso StopWatch_tdc IsNot Nothing Then

                    StopWatch_tdc.Stop()
                    numCicliPulizia = 100

                    numConteggiTempoDiCalcolo += 1

                    If Not general.CalcolaImpiantoOraPerOra Then

                        TempoDiCalcoloLast += StopWatch_tdc.ElapsedMilliseconds / 100
                    Else
                        TempoDiCalcoloLast += StopWatch_tdc.ElapsedMilliseconds
                    End If

                    TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
                    TempoDiCalcolo = TempoDiCalcolo * (q - JAir)
                    TempoDiCalcolo = TempoDiCalcolo / 1000
                    notificaProgress(GUIDZona & "_" & LastGUIDLocale, numthread, TempoDiCalcolo, LunghezzaCalcolo, q, lastPercElaborata)
                    ' Clearing the flag makes the next step start a new stopwatch; while it is
                    ' True, the running one keeps timing.
                    boolCalcolaTempoDiCalcolo = False
                Else
                    boolCalcolaTempoDiCalcolo = True

                End If

            End If
        Next

        ' Solver objects are dropped before the result is built.
        m = Nothing
        b = Nothing
        b_est = Nothing
        b_rm = Nothing
        lum = Nothing
        x_est = Nothing
        x_rm = Nothing
        x_op = Nothing


        ' The result reports the requested range even when cancellation ended the loop early.
        ris = New RisultatoCalcoloParziale
        ris.inizio = timeStepInizio
        ris.fine = timestepFine
        ris.output = listOutput_t(numthread)
        ris.probes = listSonde(numthread)

        Return ris
    End Function


#End Region

End Class
End Namespace
