' Simulates a thermal zone hour by hour as a network of nodes: one air node plus a chain of nodes
' through each structure. Each hour the code rebuilds the linear system MatA·x = VecB and solves
' it by LU decomposition. Setup before the loop derives node counts, area totals, ground coupling
' terms and per-orientation irradiance. Each hour then applies shading schedules, sums window
' solar gains, assembles the matrix and solves up to three right-hand sides: no power, heating
' power and cooling power. Heating or cooling need comes from linear interpolation between those
' solutions, and a reachable setpoint triggers one re-solve with that exact power. VecB carries
' node temperatures into the next hour, and results go to output_t, the probes and the raised
' events.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.ElementiGrafici
Imports Meta.Numerics.Matrices

Namespace EN_ISO_DIS_52016


Partial Public Class clEN_ISO_DIS_52016


    'Funzione che genera la matrice A con i relativi valori Si potrebbe fare più efficiente in termini di velocità di esecuzione.
    Public Sub FillMatrix()
        Dim sr As Stopwatch
        Dim cronometroAttivo As Boolean
        Dim ex_first_step As Boolean
        Dim OstaclesWithObstructionIndexes As Boolean
        Dim orario As Boolean
        Dim controlloOstacoliOverhang As Boolean
        Dim tot_H_LO As Double
        Dim obstruction_Hk As Double
        Dim rigaDebug As Integer
        Dim colonnaDebug As Integer
        Dim theta_e_amp_1 As Double
        Dim mmtu As Integer
        Dim nftu As Integer
        Dim tetaset As Double
        Dim rp As Boolean
        Dim lPhi As Double
        Dim fshl As Double
        Dim Hkov As Double
        Dim Hk_obst As Double
        Dim asol_pli_generico_eli As Double ' hpli del nodo precedente
        Dim _path As String

        ' The mere presence of orario2.txt in the INI folder switches on the hourly text log
        ' written further down.
        _path = Path.Combine(Programma.Folder_INI(), "orario2.txt")
        If File.Exists(_path) Then
            orario = True
        End If

        ' _path is left pointing at orario.txt, and every later log line is appended to it, so the
        ' previous run's file is removed first.
        _path = Path.Combine(Programma.Folder_INI(), "orario.txt")
        If File.Exists(_path) Then
            File.Delete(_path)
        End If

        'Fattore per ottenere angoli in radianti
        Dim FiRadianti As Double = Math.PI / 180
        Dim FiRadiantiMezzi As Double = Math.PI / 2
        Dim lRot As Double
        Dim str As Integer

        'Conteggi per display avanzamento e tempi di calcolo
        Dim cnt1 As Integer

        ' Only the first level's drawn objects are scanned. One obstacle anywhere makes every
        ' window and node run the obstruction ray test, not just those with their own obstacle
        ' reference.
        For str = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
            If ClGlobal.edificio.Livelli(0).Strutture(str).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then
                OstaclesWithObstructionIndexes = True
            End If
            If ClGlobal.edificio.Livelli(0).Strutture(str).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE Then
                controlloOstacoliOverhang = True
            End If
        Next

        ' Building orientation shifted by 90 degrees and turned into radians. It is passed
        ' unchanged to GetHLOstruzione for every obstruction query.
        lRot = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180

        'Variabili usate per display avanzamento
        cnt1 = 100
        ex_first_step = False

        ' ElnMax is the structure count. Elements are addressed 1..ElnMax in the local arrays and
        ' as structures(Elmnt - 1) in the list.
        ElnMax = structures.Count
        PlnMax = 5

        Dim Elmnt As Integer 'Indice elemento corrente
        Dim sngPhi_int_c As Single
        Dim sngPhi_sol_c As Single
        Dim sngf_H_c As Single
        Dim sngf_C_c As Single
        Dim sngPhi_H As Single
        Dim sngPhi_C As Single
        Dim sngA_Tra As Single
        Dim sng_H_tr As Double
        Dim sngPhs_A As Single

        Dim DeltaTheta_sk As Single

        Dim At_OPWE As Double 'Area totale
        Dim At_PAGR As Single
        Dim A_hci_Tot As Double

        Dim Value1 As Double
        Dim Value2 As Double
        Dim Value3 As Double

        Dim i As Integer
        Dim j As Integer

        Dim firsttimestep As Integer
        Dim EndStep As Integer
        Dim step1 As Integer

        Dim pc As Double
        Dim tetaop As Double

        Dim n As Integer
        Dim o As Integer
        Dim nr As Integer
        Dim Cr As Integer
        Dim d As Integer
        Dim Plmr As Integer
        Dim np As Integer

        '-----------------------------------------
        ' Calcola il numero di unita' di calcolo
        '-----------------------------------------

        DeltaTheta_sk = general.delta_theta_sk

        ' general.delta_theta_sk is overridden by latitude band on the absolute latitude. At or
        ' above 66 it becomes 9, strictly between 15 and 66 it becomes 11, otherwise 13. For
        ' example, latitude 45 gives 11.
        If Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66 Then
            DeltaTheta_sk = 9
        ElseIf Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15 Then
            DeltaTheta_sk = 11
        Else
            DeltaTheta_sk = 13
        End If

        ' sngA_Tra is only ever used divided by the time step, as the storage term of the air node
        ' (row 1 of MatA and VecB).
        sngA_Tra = general.k_int * general.A_use
        sngPhi_int_c = general.f_int_c
        sngPhi_sol_c = general.f_sol_c
        sngf_H_c = general.f_H_c
        sngf_C_c = general.f_C_c
        sngPhi_H = general.Phi_H
        ' Cooling power is kept negative, so later interpolation and capping compare against a
        ' negative limit.
        sngPhi_C = -general.Phi_C
        sng_H_tr = general.H_tb

        Dim TipoElemento(ElnMax) As E_SUBTYPE
        Dim NomeElemento(ElnMax) As String
        Dim TIP_U(ElnMax) As E_CLASS
        Dim ElencoSonde As New List(Of Integer)

        Eln = 0
        ' Collects probe indices, per-element subtype and class, and three area totals used by the
        ' air and inner-surface equations: total area, area-weighted hri and area-weighted hci.
        For Elmnt = 1 To ElnMax
            If structures(Elmnt - 1).Sonda = True Then
                ElencoSonde.Add(Elmnt - 1)
            End If
            TipoElemento(Elmnt) = structures(Elmnt - 1).Subtype
            If TipoElemento(Elmnt) = E_SUBTYPE.OP Then NomeElemento(Elmnt) = "EXT"
            If TipoElemento(Elmnt) = E_SUBTYPE.W Then NomeElemento(Elmnt) = "EXT"
            If TipoElemento(Elmnt) = E_SUBTYPE.GR Then NomeElemento(Elmnt) = "GR"
            If TipoElemento(Elmnt) = E_SUBTYPE.NA Then NomeElemento(Elmnt) = "NA"

            TIP_U(Elmnt) = structures(Elmnt - 1).Class
            ' Ground elements whose class is not F, V1 or V2 are forced to class F.
            If TipoElemento(Elmnt) = E_SUBTYPE.GR Then
                If TIP_U(Elmnt) <> E_CLASS.F And TIP_U(Elmnt) <> E_CLASS.V1 And TIP_U(Elmnt) <> E_CLASS.V2 Then
                    TIP_U(Elmnt) = E_CLASS.F
                End If
            End If

            At_OPWE += structures(Elmnt - 1).Aeli
            At_PAGR += structures(Elmnt - 1).Aeli * structures(Elmnt - 1).hri_eli
            A_hci_Tot += structures(Elmnt - 1).Aeli * structures(Elmnt - 1).hci_eli

            'Numero di nodi per tipo di elemento
            If TipoElemento(Elmnt) = E_SUBTYPE.OP Then structures(Elmnt - 1).Pln = 5
            ' Windows get 2 nodes; opaque, ground and AD elements get 5. Any other subtype keeps
            ' the Pln already stored on the structure.
            If TipoElemento(Elmnt) = E_SUBTYPE.W Then structures(Elmnt - 1).Pln = 2
            If TipoElemento(Elmnt) = E_SUBTYPE.GR Then structures(Elmnt - 1).Pln = 5
            If TipoElemento(Elmnt) = E_SUBTYPE.AD Then structures(Elmnt - 1).Pln = 5
        Next

        'SONDE
        Sonde.Clear()
        ' One probe container per flagged structure, keyed by its 0-based index in structures;
        ' each hour later appends one snapshot to it.
        For Each sonda As Integer In ElencoSonde
            Sonde.Add(sonda, New clEN_ISO_DIS_52016_Probes)
        Next

        ' Turns the area-weighted hri sum into a mean. This assumes at least one structure, so
        ' that At_OPWE is nonzero.
        At_PAGR /= At_OPWE

        Eln = ElnMax

        Dim oer As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "debumotoreorario_4.csv")

        Try

        Catch ex As Exception

        End Try

        '----------------------------------------
        'NewValues
        '----------------------

        'Termini fissi teta
        Dim Teta_etot_sa(12) As Double
        Dim dtau As Double
        Dim ro_c As Double
        Dim lambda_g As Double
        Dim R_g As Double
        Dim h_tg As Double
        Dim hg_a As Double
        Dim hg_b As Double
        Dim hg As Double
        Dim HA As Double
        Dim h_tf As Double
        Dim h_tsi_1 As Double

        Dim Sum_comp_sa As Double
        Dim h_tw_1 As Double
        Dim Rms_i As Double
        Dim Rf As Double

        ' Ground-coupling terms, computed once per run from floor area, perimeter and soil
        ' properties. The choice between h_tg and hg_a depends on whether R_g is smaller than
        ' dtau.
        dtau = general.A_f_tot / (0.5 * general.P)
        ro_c = general.A_f_tot * general.f_f

        R_g = general.D_w_e + general.lambda_g * (0 + general.R_f + general.R_s_e)
        h_tg = ((2 * general.lambda_g) / (Math.PI * dtau + R_g)) * (Math.Log(((Math.PI * dtau) / R_g) + 1))
        hg_a = general.lambda_g / (0.457 * dtau + R_g)

        If R_g < dtau Then
            hg_b = h_tg
        Else

            hg_b = hg_a
        End If

        HA = R_g

        hg = hg_b
        ' These three coefficients weight the annual mean difference and the phase-shifted
        ' internal and external swings in the monthly ground temperature below.
        h_tf = general.f_f * (general.A_f_tot * hg + general.P * general.psi_wf)
        h_tsi_1 = general.f_f * ((general.A_f_tot * general.lambda_g / HA) * Math.Sqrt(2 / ((1 + general.delta / HA) ^ 2 + 1)))
        h_tw_1 = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log((general.delta / HA) + 1))
        Sum_comp_sa = 0.5 * general.Rhoc

        Dim sum_rsi As Double
        Dim com2 As Double

        lambda_g = general.lambda_g
        com2 = 0.5 / lambda_g
        Rf = general.R_f
        sum_rsi = general.R_s_i
        ' Rms_i is the residual resistance left after removing the surface, floor and
        ' half-soil-layer resistances from 1/hg. It ends up in theta_e_amp_1 and is used as the
        ' ground node's resistance.
        Rms_i = (1 / hg) - sum_rsi - Rf - com2

        Dim t As Double
        Dim TaSole As Double
        Dim theta_e_sa As Double
        Dim Temp1 As Double
        Dim Temp2 As Double
        Dim Temp3 As Double
        Dim sumup As Double

        ' Builds one equivalent ground temperature per month 1..12, looked up later by the hour's
        ' month. For example, at t = tau the internal cosine term is 1, so TaSole equals
        ' theta_int_an minus theta_int_amp.
        For j = 1 To 12
            t = j
            TaSole = general.theta_int_an - general.theta_int_amp * (Math.Cos(((2 * Math.PI) * (t - general.tau)) / 12))
            theta_e_sa = general.theta_e_an - general.theta_e_amp * (Math.Cos(((2 * Math.PI) * (t - general.tau)) / 12))
            Temp1 = h_tf * (general.theta_int_an - general.theta_e_an)
            Temp2 = -h_tsi_1 * general.theta_int_amp * (Math.Cos(((2 * Math.PI) * (t - general.tau + general.alpha)) / 12))
            Temp3 = h_tw_1 * general.theta_e_amp * (Math.Cos(((2 * Math.PI) * (t - general.tau - general.beta)) / 12))
            sumup = Temp1 + Temp2 + Temp3
            Teta_etot_sa(j) = (TaSole) - (sumup / (general.f_f * general.A_f_tot * hg))
            If j = 6 Then
                theta_e_amp_1 = Rms_i
            End If
        Next 'j

        ' Pln is a 1-based copy of the node counts, so the assembly loops can use Pln(Elmnt) with
        ' the same index as PlnSum.
        ReDim Pln(ElnMax)

        For Elmnt = 1 To ElnMax
            Pln(Elmnt) = structures(Elmnt - 1).Pln
        Next

        nrHCmodes = 3

        np = 1

        If ex_first_step Then
            For rigaDebug = 1 To UBound(MatA, 1)
                For colonnaDebug = 1 To UBound(MatA, 2)
                    MsgBox("MatA(" & Format(rigaDebug, "0") & "," & Format(colonnaDebug, "0") & ")=" & MatA(rigaDebug, colonnaDebug), vbOKOnly + vbInformation, "Debug")
                Next
            Next
        End If

        ReDim PlnSum(ElnMax)

        'Determiniamo il numero totale di nodi
        d = 1
        ' PlnSum(e) is the number of element nodes before element e. Node 1 is air, so element e's
        ' node k is 1 + PlnSum(e) + k. For OP(5) then W(2): PlnSum = 0, 5, d ends at 8, nodes 2–6
        ' are the wall and 7–8 the window.
        For Elmnt = 1 To Eln
            PlnSum(Elmnt) = d - 1
            d = d + Pln(Elmnt)
        Next
        ' Plmr and d both equal the total node count. MatA and VecB are sized d and used 1-based,
        ' so index 0 is left empty.
        Plmr = d

        Dim tetessta(d) As Double

        ReDim VecB(d, 3)
        ReDim MatA(d, d)

        ' Every node starts at 20 in all three solution columns. The first hour's storage terms
        ' therefore use 20 as the previous temperature.
        For n = 1 To d
            tetessta(n) = 20
            For i = 1 To 3
                VecB(n, i) = 20
            Next
        Next

        ' With both limits at 0 the whole period is run. Otherwise the start moves back by
        ' periodoCalibrazione but never below 1. For example, From = 100, To = 200 and a
        ' calibration of 48 gives steps 53..201.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            firsttimestep = 1
            EndStep = HoursCount()
        Else
            firsttimestep = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
            EndStep = general.ToTimeStep + 1
        End If

        LunghezzaCalcolo = EndStep - firsttimestep + 1
        For step1 = firsttimestep To EndStep
            output_t(step1 - 1).FiHC_nd = 0
            output_t(step1 - 1).tetaint_op = 0
            output_t(step1 - 1).tetaint_a = 0
            output_t(step1 - 1).tetaint_rm = 0
        Next

        ' Index 1..3 matches the VecB columns. TetaOp_prov holds the power injected in each
        ' column, and the others hold air, mean radiant and operative temperatures from each
        ' solution.
        Dim TetaOp_prov(), TetaA_Prov(), tetar_prov(), tetart_prov() As Double
        ReDim TetaOp_prov(3), TetaA_Prov(3), tetar_prov(3), tetart_prov(3)

        Dim IndW_schermati As New List(Of Integer)
        Dim IndW_oscurati As New List(Of Integer)


        Dim NomiNodiVetrateList As New List(Of String)(Eln)
        Dim NomeNodo As String


        ' Orientation keys are the rounded tilt and azimuth joined by "|", duplicates dropped, so
        ' each distinct plane's irradiance is computed once per hour. The same format must be used
        ' for lookups.
        For Elmnt = 0 To Eln - 1
            NomeNodo = structures(Elmnt).Beta.ToString("N0")
            NomeNodo += "|"
            NomeNodo += structures(Elmnt).Gamma.ToString("N0")
            If Not NomiNodiVetrateList.Contains(NomeNodo) Then
                NomiNodiVetrateList.Add(NomeNodo)
            End If

            ' Only windows with shading or occlusion flags are listed; their transmittance and
            ' coupling are reset and rescheduled each hour.
            If structures(Elmnt).Subtype = E_SUBTYPE.W Then
                If structures(Elmnt).Schermata Then
                    IndW_schermati.Add(Elmnt)
                End If
                If structures(Elmnt).Oscurata Then
                    IndW_oscurati.Add(Elmnt)
                End If
            End If
            ' Each adjacent-zone element gets a fresh per-hour temperature array, filled by
            ' ZTU.Calcola as the steps run.
            If structures(Elmnt).Subtype = E_SUBTYPE.ZTU Then
                structures(Elmnt).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
            End If
        Next


        'Ciclo Su Tutte Combinazioni Orientamento E Inclinazione Nodi Vetrati
        Dim Mat_fiNodoVetrato As New SquareMatrix(MatA.GetLength(0) - 1)
        ' The solver objects are 0-based and sized d, mapping MatA(i, j) to (i - 1, j - 1). They
        ' are reused every hour and filled in full before each decomposition.
        Dim Vec_fiNodoVetrato As New ColumnVector(MatA.GetLength(0) - 1)
        Dim Vec_tetaNodoVetrato As New ColumnVector(MatA.GetLength(0) - 1)
        Dim Vec_ItetaNodoVetrato As New ColumnVector(MatA.GetLength(0) - 1)

        Dim Decodm As SquareLUDecomposition
        Dim x_vector As ColumnVector
        Dim x_vector1 As ColumnVector
        Dim x_vector2 As ColumnVector

        Dim endCella As Integer
        ' Last 0-based index of the solver matrix, d - 1.
        endCella = MatA.GetLength(0) - 2

        Dim indiceNodo As Integer
        ' The I_sol_All dictionaries are rebuilt for every step in range before the main loop. The
        ' per-element lookups by orientation key depend on CalcolaBetaGamma having filled each
        ' key.
        For step1 = firsttimestep To EndStep
            climate(step1 - 1).I_sol_All = New Dictionary(Of String, Double)
            climate(step1 - 1).I_sol_dif_All = New Dictionary(Of String, Double)
            climate(step1 - 1).I_sol_dir_All = New Dictionary(Of String, Double)
            For indiceNodo = 0 To NomiNodiVetrateList.Count - 1
                CalcolaBetaGamma(step1 - 1, NomiNodiVetrateList(indiceNodo))
            Next
        Next


        numConteggiTempoDiCalcolo = 0

        Dim sngPhi_H_eli As Single
        Dim sngPhi_OP_eli As Single
        Dim sngFiint_a As Double
        Dim sngIsoleli As Double
        Dim ElmPln_Sun As Double          'Irraggiamento solare
        Dim ElmPln_Sun_Dir As Double      'Quota radiazione diretta
        Dim code As Integer
        Dim Elmn As Integer
        Dim ll As Integer
        Dim myC As Integer
        Dim LuopPi As Integer
        Dim Elmnt1 As Integer

        Dim asol_pli_generico As Double
        Dim kpli_1_eli As Double
        Dim hpli_1_eli As Double

        Dim hksun As Double
        Dim Dkov As Double
        Dim hkovsun As Double
        Dim Wk_sidefin As Double
        Dim Rsidefin As Double
        Dim Lsidefin As Double
        Dim wksun As Double
        Dim fshside As Double

        ' Main hourly loop. Arrays indexed from 0 (climate, input_t, output_t) are read at step1 -
        ' 1.
        For step1 = firsttimestep To EndStep
            output_t(step1 - 1)._delta_teta_sky = DeltaTheta_sk

            ' The stopwatch restarts only after a 100-step batch has been reported, so each
            ' reading spans one batch.
            If Not cronometroAttivo Then
                sr = New Stopwatch
                sr.Start()
            End If

            'Imposto set point: se tutti i nodi sono attivi prende il valore temperatura attivazione, se attiva solo il riscaldamento prenderà livello set point inferiore
            Dim arrtetasetp_H As Double
            arrtetasetp_H = input_t(step1 - 1).tetasetp_H

            '----------------------------------------------------

            Dim arrtetasetp_C As Double

            arrtetasetp_C = input_t(step1 - 1).tetasetp_C
            Dim arrMonth As Integer
            Dim arrWeek As Integer
            Dim arrDeltaT As Single

            arrMonth = input_t(step1 - 1).month
            arrWeek = input_t(step1 - 1).week

            arrDeltaT = input_t(step1 - 1).deltat

            ' The previous hour's solution column np, the one that matched the chosen mode,
            ' becomes the known temperature for the storage terms. It is not reloaded on the GoTo
            ' 10 re-solve.
            For j = 1 To Plmr
                'Use present as provisional value
                tetessta(j) = VecB(j, np)
            Next

            ' A heating setpoint below -995 zeroes heating power for the hour, and a cooling
            ' setpoint above 995 zeroes cooling power.
            If arrtetasetp_H < -995 Then
                sngPhi_H_eli = 0
            Else
                sngPhi_H_eli = sngPhi_H

            End If

            If arrtetasetp_C > 995 Then
                sngPhi_OP_eli = 0
            Else
                sngPhi_OP_eli = sngPhi_C

            End If

            TetaOp_prov(1) = 0
            ' nrHCmodes is how many right-hand sides are filled. Column 1 always has zero power;
            ' mmtu and nftu record which column carries heating and which carries cooling. With
            ' both active the columns hold 0, Phi_H and the negative cooling power.
            If sngPhi_H_eli = 0 And sngPhi_OP_eli = 0 Then
                nrHCmodes = 1
            Else
                'T.u. perturbazione 1, zi potenza termica
                '=========================================
                If sngPhi_OP_eli = 0 Then
                    mmtu = 2
                    nrHCmodes = 2
                    TetaOp_prov(2) = sngPhi_H_eli
                Else
                    If sngPhi_H_eli = 0 Then
                        nftu = 2
                        nrHCmodes = 2
                        TetaOp_prov(2) = sngPhi_OP_eli
                    Else
                        nrHCmodes = 3
                        mmtu = 2
                        nftu = 3
                        TetaOp_prov(2) = sngPhi_H_eli
                        TetaOp_prov(3) = sngPhi_OP_eli
                    End If
                End If
            End If


10:
            '---------------------------------
            ' Azzera matrice B e A
            '---------------------------------
            For n = 1 To Plmr
                ' Label 10 is the re-entry point for the second pass. Everything from here
                ' rebuilds the whole system, including shading and solar gains, so the re-solve
                ' sees the same inputs with only the injected power changed.
                For nr = 1 To 3
                    VecB(n, nr) = 0
                Next
                For o = 1 To Plmr
                    MatA(n, o) = 0
                Next
            Next

            ' Each pass starts from the unshaded transmittance, then a matching schedule entry
            ' either configures automatic control or, inside its da..a step range, sets the hour's
            ' transmittance from its 24-value Tau array.
            For ll = 0 To IndW_schermati.Count - 1
                Elmn = IndW_schermati(ll)

                structures(Elmn).tsol_eli = structures(Elmn).tsol_eli_nonschermato

                code = structures(Elmn).Id
                For myC = 0 To pDizTau.Count - 1
                    If pDizTau(myC).id = code Then
                        ' In automatic mode the entry's TauOFF also replaces
                        ' tsol_eli_nonschermato, which is the value restored at the start of the
                        ' next pass.
                        If pDizTau(myC).ControlloI Then
                            structures(Elmn).tsol_eli_schermato = pDizTau(myC).TauON
                            structures(Elmn).tsol_eli_nonschermato = pDizTau(myC).TauOFF
                            structures(Elmn).IThreshold_min = pDizTau(myC).IThreshold_min
                            structures(Elmn).IThreshold_max = pDizTau(myC).IThreshold_max
                            structures(Elmn).IThreshold_Timeshift = pDizTau(myC).IThreshold_TimeShift
                            structures(Elmn).IAuto = True
                        Else
                            structures(Elmn).IAuto = False
                            If step1 >= pDizTau(myC).da AndAlso step1 <= pDizTau(myC).a Then
                                structures(Elmn).tsol_eli = pDizTau(myC).Tau(climate(step1 - 1).hour - 1)
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next

            ' Vetrate oscurate
            For ll = 0 To IndW_oscurati.Count - 1
                ' Occluded windows switch their first coupling coefficient to the occluded value
                ' only while the step lies inside a matching entry's da..a range.
                Elmn = IndW_oscurati(ll)
                structures(Elmn).hpli_1_eli = structures(Elmn).hpli_1_eli_non_osc

                code = structures(Elmn).Id
                For myC = 0 To pDizTau.Count - 1
                    If pDizTau(myC).id = code Then
                        If step1 >= pDizTau(myC).da AndAlso step1 <= pDizTau(myC).a Then
                            structures(Elmn).hpli_1_eli = structures(Elmn).hpli_1_eli_osc
                            Exit For
                        End If
                    End If
                Next
            Next

            Dim sumfiH As New System.Text.StringBuilder
            sumfiH.Clear()

            sngFiint_a = 0

            For Elmnt = 1 To Eln

                If structures(Elmnt - 1).Subtype = E_SUBTYPE.W Then
                    If structures(Elmnt - 1).asol_pli_5_eli > 0 Then
                        sngIsoleli = 0
                        ElmPln_Sun_Dir = 0
                        ' SoleSemplice uses the five fixed climate series by main orientation,
                        ' with lPhi as the facade azimuth in radians. Otherwise the irradiance
                        ' comes from the precomputed plane dictionaries and lPhi comes from Gamma.
                        If SoleSemplice Then
                            Select Case structures(Elmnt - 1).V_main_orientation
                                Case E_ORIENTATION.E
                                    sngIsoleli = climate(step1 - 1).I_sol_E
                                    ElmPln_Sun_Dir = climate(step1 - 1).I_sol_E_Dir
                                    lPhi = FiRadiantiMezzi
                                Case E_ORIENTATION.N
                                    sngIsoleli = climate(step1 - 1).I_sol_N
                                    ElmPln_Sun_Dir = climate(step1 - 1).I_sol_N_Dir
                                    lPhi = Math.PI
                                Case E_ORIENTATION.W
                                    sngIsoleli = climate(step1 - 1).I_sol_W
                                    ElmPln_Sun_Dir = climate(step1 - 1).I_sol_W_Dir
                                    lPhi = -FiRadiantiMezzi
                                Case E_ORIENTATION.S
                                    sngIsoleli = climate(step1 - 1).I_sol_S
                                    ElmPln_Sun_Dir = climate(step1 - 1).I_sol_S_Dir
                                    lPhi = 0
                                Case E_ORIENTATION.H
                                    sngIsoleli = climate(step1 - 1).I_sol_H
                                    ElmPln_Sun_Dir = climate(step1 - 1).I_sol_H_Dir
                                    lPhi = 0
                            End Select
                        Else

                            Dim nrod As String
                            nrod = structures(Elmnt - 1).Beta.ToString("N0")
                            nrod += "|"
                            nrod += structures(Elmnt - 1).Gamma.ToString("N0")
                            lPhi = -structures(Elmnt - 1).Gamma / 57.29577951308232

                            sngIsoleli = climate(step1 - 1).I_sol_All(nrod)
                            ElmPln_Sun_Dir = climate(step1 - 1).I_sol_dir_All(nrod)

                        End If

                        ' External shading only scales the direct part, and is skipped when there
                        ' is no direct beam.
                        If ElmPln_Sun_Dir > 0 Then

                            hkovsun = 0
                            Dkov = 0
                            Hkov = 0
                            If structures(Elmnt - 1).overHang IsNot Nothing Then

                                Hkov = structures(Elmnt - 1).overHang.Hk
                                Dkov = structures(Elmnt - 1).overHang.Dk
                                ' Projected overhang depth on the facade is Dk·tan(Alfa)/cos(Fi −
                                ' lPhi) − Lk, clamped to 0..Hk. For example, Hk = 2, Dk = 0.5,
                                ' Alfa = 45°, facing the sun and Lk = 0.1 give Hkov = 0.4 and fshl
                                ' = 0.8.
                                Dkov *= Math.Tan(climate(step1 - 1).Alfa)
                                Dkov /= Math.Cos(climate(step1 - 1).Fi - lPhi)
                                Dkov -= structures(Elmnt - 1).overHang.Lk

                                If Dkov > 0 Then
                                    Hkov = Math.Min(structures(Elmnt - 1).overHang.Hk, Dkov)
                                Else
                                    Hkov = 0
                                End If
                                hkovsun = structures(Elmnt - 1).overHang.Hk

                            End If

                            Hk_obst = 0
                            If OstaclesWithObstructionIndexes OrElse structures(Elmnt - 1).obstacle IsNot Nothing Then
                                ' The same tilt-minus-sun-altitude window of ±90 appears in
                                ' degrees here and in radians in the node loop; only inside it is
                                ' the obstruction ray cast.
                                If structures(Elmnt - 1).Beta - climate(step1 - 1).Alfa * 57.29577951308232 <= 90 AndAlso structures(Elmnt - 1).Beta - climate(step1 - 1).Alfa * 57.29577951308232 >= -90 Then
                                    ClGlobal.edificio.GetHLOstruzione(structures(Elmnt - 1).xBari, structures(Elmnt - 1).yBari, structures(Elmnt - 1).zBari,
                                                              structures(Elmnt - 1).Vx, structures(Elmnt - 1).Vy,
                                                               climate(step1 - 1).Alfa, climate(step1 - 1).Fi, lRot, tot_H_LO, obstruction_Hk)

                                    ' GetHLOstruzione returns the obstruction height and distance
                                    ' by reference. The shaded height subtracts the distance times
                                    ' tan(Alfa), then is clamped between 0 and the structure's own
                                    ' height Hk.
                                    Hk_obst = tot_H_LO - obstruction_Hk * Math.Tan(climate(step1 - 1).Alfa)
                                    Hk_obst = Math.Max(0, Hk_obst)
                                    Hk_obst = Math.Min(structures(Elmnt - 1).Hk, Hk_obst)
                                    hkovsun = structures(Elmnt - 1).Hk
                                End If
                            End If

                            ' fshl is the sunlit fraction of the reference height after removing
                            ' overhang and obstruction shade. With no reference height it stays 1.
                            If hkovsun > 0 Then
                                hksun = Math.Max(0, hkovsun - (Hk_obst + Hkov))
                                fshl = hksun / hkovsun
                            Else
                                hksun = 0
                                fshl = 1
                            End If

                            Rsidefin = 0
                            Wk_sidefin = 0
                            If structures(Elmnt - 1).RsideFin IsNot Nothing Then
                                ' Only the fin on the side the sun comes from is evaluated. The
                                ' right fin is used when Fi − lPhi ≤ 0 and the left when ≥ 0. At
                                ' exactly 0 both run, and the reference width comes from the left
                                ' fin.
                                If climate(step1 - 1).Fi - lPhi <= 0 Then
                                    Wk_sidefin = structures(Elmnt - 1).RsideFin.Dk
                                    Wk_sidefin *= Math.Abs(Math.Tan(climate(step1 - 1).Fi - lPhi))
                                    Wk_sidefin -= structures(Elmnt - 1).RsideFin.Lk
                                    If Wk_sidefin > 0 Then
                                        Wk_sidefin = Math.Min(structures(Elmnt - 1).RsideFin.Wk, Wk_sidefin)
                                    Else
                                        Wk_sidefin = 0
                                    End If
                                    Rsidefin = structures(Elmnt - 1).RsideFin.Wk
                                End If
                            End If

                            Lsidefin = 0
                            If structures(Elmnt - 1).LsideFin IsNot Nothing Then
                                If climate(step1 - 1).Fi - lPhi >= 0 Then
                                    Lsidefin = structures(Elmnt - 1).LsideFin.Dk
                                    Lsidefin *= Math.Abs(Math.Tan(climate(step1 - 1).Fi - lPhi))
                                    Lsidefin -= structures(Elmnt - 1).LsideFin.Lk
                                    If Lsidefin > 0 Then
                                        Lsidefin = Math.Min(structures(Elmnt - 1).LsideFin.Wk, Lsidefin)
                                    Else
                                        Lsidefin = 0
                                    End If
                                    Rsidefin = structures(Elmnt - 1).LsideFin.Wk
                                End If
                            End If

                            ' fshside is the sunlit fraction of the fin reference width, 1 when no
                            ' fin applies.
                            If Rsidefin > 0 Then
                                wksun = Math.Max(0, Rsidefin - (Wk_sidefin + Lsidefin))
                                fshside = wksun / Rsidefin
                            Else
                                wksun = 0
                                fshside = 1
                            End If

                            ' Diffuse stays as is and only direct is scaled. For example, I = 500
                            ' with 300 direct, fshl = 0.8 and fshside = 1 gives 200 + 240 = 440.
                            sngIsoleli -= ElmPln_Sun_Dir

                            ElmPln_Sun_Dir *= fshl
                            ElmPln_Sun_Dir *= fshside
                            sngIsoleli += ElmPln_Sun_Dir

                            ' Automatic shading control reacts to the irradiance after external
                            ' shading. The value is also pushed, on the hour's first pass only,
                            ' into the history used for its threshold time shift.
                            If structures(Elmnt - 1).IAuto Then
                                structures(Elmnt - 1).tsol_eli = structures(Elmnt - 1).GetTSol_Eli_Auto(sngIsoleli)
                                If rp = False Then structures(Elmnt - 1).ISol_Eli_Storico_Push(sngIsoleli)
                            End If

                        End If

                        ' Logs one line per hour for south or horizontal windows (lPhi = 0) on the
                        ' first pass only.
                        If orario = True AndAlso lPhi = 0 AndAlso rp = False Then
                            My.Computer.FileSystem.WriteAllText(_path, climate(step1 - 1).month.ToString & vbTab & climate(step1 - 1).monthday.ToString & vbTab & climate(step1 - 1).hour.ToString & vbTab & fshl.ToString & vbTab & ElmPln_Sun_Dir.ToString & vbTab & climate(step1 - 1).Fi.ToString & vbTab & climate(step1 - 1).Alfa.ToString & vbCrLf, True)
                        End If

                        ' Fi_sol_zi is kept on the structure so that probes can report it.
                        structures(Elmnt - 1).Fi_sol_zi = structures(Elmnt - 1).tsol_eli * structures(Elmnt - 1).Aeli * sngIsoleli
                        sngFiint_a += structures(Elmnt - 1).Fi_sol_zi
                    End If

                End If
            Next 'Next Dell' elmn

            '-----------------------------------------------------------------------
            'ciclo modi di scambio termico
            '-----------------------------------------------------------------------
            n = 1
            ' Air node right-hand side: transmission to outdoor air, supply air, the convective
            ' shares of internal and solar gains, and the air storage term using last hour's air
            ' temperature.
            XTemp = sng_H_tr * climate(step1 - 1).tetae_air + output_t(step1 - 1).Hve * input_t(step1 - 1).tetasup +
                    sngPhi_int_c * output_t(step1 - 1).Fiint_zi + sngPhi_sol_c * sngFiint_a +
                     sngA_Tra / arrDeltaT * tetessta(n)


            '------------------------------------
            'II primo membro
            '------------------------------------
            For Cr = 1 To nrHCmodes
                ' Positive power uses the heating convective fraction; zero or negative uses the
                ' cooling one. Column 1's zero power adds nothing until the re-solve puts pc
                ' there.
                If TetaOp_prov(Cr) > 0 Then
                    sngPhs_A = sngf_H_c
                Else
                    sngPhs_A = sngf_C_c

                End If
                VecB(n, Cr) += (XTemp + sngPhs_A * TetaOp_prov(Cr))
            Next
            o = 1
            ' Air node diagonal: storage, the sum of A·hci over all surfaces, transmission and
            ' ventilation.
            MatA(n, o) += sngA_Tra / arrDeltaT + A_hci_Tot + sng_H_tr + output_t(step1 - 1).Hve

            '-----------------------------------
            'II secondo membro
            'sum1
            For Elmnt = 1 To Eln
                ' Couples air to each element's first node, which is its inner surface: 1 + PlnSum
                ' + 1.
                LuopPi = 1
                o = 1 + PlnSum(Elmnt) + LuopPi
                MatA(n, o) = MatA(n, o) + -structures(Elmnt - 1).Aeli * structures(Elmnt - 1).hci_eli
            Next


            ' Rows 2..d are filled in node order. Because n advances once per node, n always
            ' equals o = 1 + PlnSum(Elmnt) + LuopPi, so o is the diagonal of row n.
            For Elmnt = 1 To Eln
                For LuopPi = 1 To Pln(Elmnt)
                    n += 1
                    'Azzeramento asol_pli_1_eli etc
                    asol_pli_generico = 0
                    hpli_1_eli = 0
                    kpli_1_eli = 0

                    ' Per-node coefficients: asol is the solar absorption factor, kpli the heat
                    ' capacity and hpli the conductance to the next node. Case 5 leaves hpli at 0,
                    ' and so does any node index above 5.
                    Select Case LuopPi
                        Case 1
                            asol_pli_generico = structures(Elmnt - 1).asol_pli_1_eli
                            kpli_1_eli = structures(Elmnt - 1).kpli_1_eli
                            hpli_1_eli = structures(Elmnt - 1).hpli_1_eli
                        Case 2
                            asol_pli_generico = structures(Elmnt - 1).asol_pli_2_eli
                            kpli_1_eli = structures(Elmnt - 1).kpli_2_eli
                            hpli_1_eli = structures(Elmnt - 1).hpli_2_eli
                        Case 3
                            asol_pli_generico = structures(Elmnt - 1).asol_pli_3_eli
                            kpli_1_eli = structures(Elmnt - 1).kpli_3_eli
                            hpli_1_eli = structures(Elmnt - 1).hpli_3_eli
                        Case 4
                            asol_pli_generico = structures(Elmnt - 1).asol_pli_4_eli
                            kpli_1_eli = structures(Elmnt - 1).kpli_4_eli
                            hpli_1_eli = structures(Elmnt - 1).hpli_4_eli
                        Case 5
                            asol_pli_generico = structures(Elmnt - 1).asol_pli_5_eli
                            kpli_1_eli = structures(Elmnt - 1).kpli_5_eli

                    End Select
                    ElmPln_Sun = 0
                    ElmPln_Sun_Dir = 0
                    If SoleSemplice Then
                        Select Case structures(Elmnt - 1).V_main_orientation
                            Case E_ORIENTATION.E
                                ElmPln_Sun = climate(step1 - 1).I_sol_E
                                ElmPln_Sun_Dir = climate(step1 - 1).I_sol_E_Dir
                                lPhi = FiRadiantiMezzi
                            Case E_ORIENTATION.N
                                ElmPln_Sun = climate(step1 - 1).I_sol_N
                                ElmPln_Sun_Dir = climate(step1 - 1).I_sol_N_Dir
                                lPhi = Math.PI
                            Case E_ORIENTATION.W
                                ElmPln_Sun = climate(step1 - 1).I_sol_W
                                ElmPln_Sun_Dir = climate(step1 - 1).I_sol_W_Dir
                                lPhi = -FiRadiantiMezzi
                            Case E_ORIENTATION.S
                                ElmPln_Sun = climate(step1 - 1).I_sol_S
                                ElmPln_Sun_Dir = climate(step1 - 1).I_sol_S_Dir
                                lPhi = 0
                            Case E_ORIENTATION.H
                                ElmPln_Sun = climate(step1 - 1).I_sol_H
                                ElmPln_Sun_Dir = climate(step1 - 1).I_sol_H_Dir
                                lPhi = 0
                        End Select
                    Else

                        Dim nrod As String
                        nrod = structures(Elmnt - 1).Beta.ToString("N0")
                        nrod += "|"
                        nrod += structures(Elmnt - 1).Gamma.ToString("N0")
                        lPhi = -structures(Elmnt - 1).Gamma / 57.29577951308232

                        ElmPln_Sun = climate(step1 - 1).I_sol_All(nrod)
                        ElmPln_Sun_Dir = climate(step1 - 1).I_sol_dir_All(nrod)

                    End If

                    ' Unlike the window pass above, the shading factors are reset to 1 for every
                    ' node before the direct-beam test.
                    fshl = 1
                    fshside = 1

                    hksun = 0
                    wksun = 0
                    If ElmPln_Sun_Dir > 0 Then

                        'Calcolo overHang normale
                        hkovsun = 0
                        Hkov = 0
                        If structures(Elmnt - 1).overHang IsNot Nothing Then

                            Hkov = structures(Elmnt - 1).overHang.Hk
                            Dkov = structures(Elmnt - 1).overHang.Dk
                            Dkov *= Math.Tan(climate(step1 - 1).Alfa)
                            Dkov /= Math.Cos(climate(step1 - 1).Fi - lPhi)
                            Dkov -= structures(Elmnt - 1).overHang.Lk
                            If Dkov > 0 Then
                                Hkov = Math.Min(structures(Elmnt - 1).overHang.Hk, Dkov)
                            Else
                                Hkov = 0
                            End If
                            hkovsun = structures(Elmnt - 1).overHang.Hk

                        End If

                        If (OstaclesWithObstructionIndexes OrElse structures(Elmnt - 1).obstacle IsNot Nothing) Then
                            If structures(Elmnt - 1).Beta * FiRadianti - climate(step1 - 1).Alfa <= FiRadiantiMezzi AndAlso structures(Elmnt - 1).Beta * FiRadianti - climate(step1 - 1).Alfa >= -FiRadiantiMezzi Then

                                ClGlobal.edificio.GetHLOstruzione(structures(Elmnt - 1).xBari, structures(Elmnt - 1).yBari, structures(Elmnt - 1).zBari,
                                                               structures(Elmnt - 1).Vx, structures(Elmnt - 1).Vy,
                                                               climate(step1 - 1).Alfa, climate(step1 - 1).Fi, lRot, tot_H_LO, obstruction_Hk)

                                Hk_obst = tot_H_LO - obstruction_Hk * Math.Tan(climate(step1 - 1).Alfa)
                                Hk_obst = Math.Max(0, Hk_obst)
                                Hk_obst = Math.Min(structures(Elmnt - 1).Hk, Hk_obst)
                                hkovsun = structures(Elmnt - 1).Hk
                            End If
                        End If
                        If hkovsun > 0 Then
                            hksun = Math.Max(0, hkovsun - (Hk_obst + Hkov))
                            fshl = hksun / hkovsun
                        End If

                        Rsidefin = 0
                        Wk_sidefin = 0
                        If structures(Elmnt - 1).RsideFin IsNot Nothing Then
                            If climate(step1 - 1).Fi - lPhi <= 0 Then
                                Wk_sidefin = structures(Elmnt - 1).RsideFin.Dk
                                Wk_sidefin *= Math.Abs(Math.Tan(climate(step1 - 1).Fi - lPhi))
                                Wk_sidefin -= structures(Elmnt - 1).RsideFin.Lk
                                If Wk_sidefin > 0 Then
                                    Wk_sidefin = Math.Min(structures(Elmnt - 1).RsideFin.Wk, Wk_sidefin)
                                Else
                                    Wk_sidefin = 0
                                End If
                                Rsidefin = structures(Elmnt - 1).RsideFin.Wk
                            End If
                        End If


                        Lsidefin = 0
                        If structures(Elmnt - 1).LsideFin IsNot Nothing Then
                            If climate(step1 - 1).Fi - lPhi >= 0 Then
                                Lsidefin = structures(Elmnt - 1).LsideFin.Dk
                                Lsidefin *= Math.Abs(Math.Tan(climate(step1 - 1).Fi - lPhi))
                                Lsidefin -= structures(Elmnt - 1).LsideFin.Lk
                                If Lsidefin > 0 Then
                                    Lsidefin = Math.Min(structures(Elmnt - 1).LsideFin.Wk, Lsidefin)
                                Else
                                    Lsidefin = 0
                                End If
                                Rsidefin = structures(Elmnt - 1).LsideFin.Wk
                            End If
                        End If
                        If Rsidefin > 0 Then
                            wksun = Math.Max(0, Rsidefin - (Wk_sidefin + Lsidefin))
                            fshside = wksun / Rsidefin
                        End If

                        ' Same shading as for window gains, recomputed per node; values stored on
                        ' the structure reflect its last node.
                        ElmPln_Sun -= ElmPln_Sun_Dir
                        ElmPln_Sun_Dir *= fshl
                        ElmPln_Sun_Dir *= fshside
                        ElmPln_Sun += ElmPln_Sun_Dir

                    End If

                    structures(Elmnt - 1).Fsh = fshl * fshside
                    structures(Elmnt - 1).Isoleli = ElmPln_Sun
                    structures(Elmnt - 1).Isoleli_dir = ElmPln_Sun_Dir
                    structures(Elmnt - 1).hksun = hksun
                    structures(Elmnt - 1).wksun = wksun

                    ' Each node receives its absorbed solar and its storage term at last hour's
                    ' temperature, identically in every mode column.
                    XTemp = asol_pli_generico * ElmPln_Sun + kpli_1_eli / arrDeltaT * tetessta(n)

                    'II primo membro
                    'Termine sollecitazioni noti campo B
                    For Cr = 1 To nrHCmodes
                        VecB(n, Cr) += XTemp
                    Next


                    If LuopPi = 1 Then 'Nodo adiacente all'interno=================================================================================
                        ' The radiant shares of internal gains, solar gains and the injected power
                        ' are spread over all inner surfaces per unit area, so each inner node
                        ' gets the sum divided by At_OPWE.
                        XTemp = (1 - sngPhi_int_c) * output_t(step1 - 1).Fiint_zi + (1 - sngPhi_sol_c) * sngFiint_a
                        For Cr = 1 To nrHCmodes
                            If TetaOp_prov(Cr) > 0 Then
                                sngPhs_A = sngf_H_c
                            Else
                                sngPhs_A = sngf_C_c
                            End If
                            VecB(n, Cr) += (XTemp + (1 - sngPhs_A) * TetaOp_prov(Cr)) / At_OPWE
                        Next

                        structures(Elmnt - 1).Fi_int_a = output_t(step1 - 1).Fiint_zi

                    ElseIf LuopPi = Pln(Elmnt) Then ' Nodo adiacente all'esterno=====================================================================
                        Select Case TipoElemento(Elmnt)
                            Case E_SUBTYPE.OP, E_SUBTYPE.W 'Pareti esterne e trasparenti
                                ' Opaque and window outer nodes exchange with outdoor air through
                                ' hce + hre. Sky radiation removes Fsk·hre·DeltaTheta_sk when the
                                ' node absorbs solar, and always for windows.
                                XTemp = (structures(Elmnt - 1).hce_eli + structures(Elmnt - 1).hre_eli) * climate(step1 - 1).tetae_air
                                If asol_pli_generico > 0 OrElse TipoElemento(Elmnt) = E_SUBTYPE.W Then
                                    structures(Elmnt - 1).extraF = structures(Elmnt - 1).Fsk_eli * structures(Elmnt - 1).hre_eli * DeltaTheta_sk
                                    XTemp -= structures(Elmnt - 1).extraF
                                End If
                                For Cr = 1 To nrHCmodes
                                    VecB(n, Cr) += XTemp
                                Next
                            Case E_SUBTYPE.AD

                            Case E_SUBTYPE.GR
                                ' Ground outer node is driven by the month's equivalent ground
                                ' temperature through conductance 1/theta_e_amp_1; the same
                                ' conductance goes on the diagonal below.
                                XTemp = (1 / theta_e_amp_1) * Teta_etot_sa(arrMonth)
                                For Cr = 1 To nrHCmodes
                                    VecB(n, Cr) += XTemp
                                Next

                            Case E_SUBTYPE.ZTU
                                ' The adjacent-zone temperature depends on last hour's operative
                                ' temperature. On step 1 there is no previous hour, so 0 is
                                ' passed.
                                If step1 >= 2 Then
                                    structures(Elmnt - 1).ZTU.Calcola(step1 - 1, output_t(step1 - 2).tetaint_op, climate(step1 - 1).tetae_air)
                                Else
                                    structures(Elmnt - 1).ZTU.Calcola(step1 - 1, 0, climate(step1 - 1).tetae_air)
                                End If
                                XTemp = (structures(Elmnt - 1).hce_eli + structures(Elmnt - 1).hre_eli) * structures(Elmnt - 1).ZTU.Theta_ZTU(step1 - 1)
                                For Cr = 1 To nrHCmodes
                                    VecB(n, Cr) += XTemp
                                Next

                        End Select

                    Else 'Nodi intermedi elementi non adiacenti all'interno=====================================================================================

                    End If


                    '-----------------------------------------------------------------------------------------------------
                    'MatA
                    '------------------------------------------------

                    'sum2
                    o = 1 + PlnSum(Elmnt) + LuopPi
                    ' Storage term on the node's own diagonal, matching the kpli/dt·theta term in
                    ' VecB.
                    MatA(n, o) = MatA(n, o) + kpli_1_eli / arrDeltaT

                    If LuopPi = 1 Then 'Nodo interno

                        ' Inner surface node: convection to air, plus radiation to the
                        ' area-weighted mean of all inner surfaces. The loop below adds
                        ' −(A/At)·hri for every surface, this one included.
                        MatA(n, o) += structures(Elmnt - 1).hci_eli + At_PAGR

                        'sum3
                        MatA(n, 1) = MatA(n, 1) + -structures(Elmnt - 1).hci_eli

                        For Elmnt1 = 1 To Eln
                            MatA(n, 1 + PlnSum(Elmnt1) + 1) += -(structures(Elmnt1 - 1).Aeli / At_OPWE) * structures(Elmnt1 - 1).hri_eli
                        Next

                    ElseIf LuopPi = Pln(Elmnt) Then

                        Select Case TipoElemento(Elmnt)
                            Case E_SUBTYPE.OP, E_SUBTYPE.W
                                MatA(n, o) += structures(Elmnt - 1).hce_eli + structures(Elmnt - 1).hre_eli
                            Case E_SUBTYPE.AD

                            Case E_SUBTYPE.GR
                                ' 1/theta_e_amp_1 matches the ground right-hand side term, so the
                                ' outer node is pulled toward Teta_etot_sa.
                                MatA(n, o) += 1 / theta_e_amp_1
                            Case E_SUBTYPE.ZTU
                                MatA(n, o) += structures(Elmnt - 1).hce_eli + structures(Elmnt - 1).hre_eli
                        End Select
                    Else 'Caso generico elemento non adiacente all'interno e all'esterno

                    End If

                    ' Conduction within an element: the previous node's hpli couples back to o − 1
                    ' and this node's hpli couples forward to o + 1, giving symmetric entries. The
                    ' first node never takes the previous element's value.
                    If LuopPi > 1 Then
                        MatA(n, o) = MatA(n, o) + asol_pli_generico_eli
                        MatA(n, o - 1) = MatA(n, o - 1) + -asol_pli_generico_eli
                    End If
                    If LuopPi < Pln(Elmnt) Then
                        MatA(n, o) = MatA(n, o) + hpli_1_eli
                        MatA(n, o + 1) = MatA(n, o + 1) + -hpli_1_eli
                    End If

                    ' Passes this node's conductance to the next node of the same element.
                    asol_pli_generico_eli = hpli_1_eli

                Next
            Next

            ' Stores the air diagonal of this hour in xtest.
            xtest = MatA(1, 1)

            ' Risolve il sistema
            For x As Integer = 0 To endCella
                ' Copies the 1-based arrays into the 0-based solver objects: one matrix and the
                ' three right-hand-side columns.
                For y As Integer = 0 To endCella
                    Mat_fiNodoVetrato.Item(x, y) = MatA(x + 1, y + 1)
                Next
                Vec_fiNodoVetrato(x) = VecB(x + 1, 1)
                Vec_tetaNodoVetrato(x) = VecB(x + 1, 2)
                Vec_ItetaNodoVetrato(x) = VecB(x + 1, 3)
            Next

            ' One LU factorisation serves all three columns, since only the right-hand side
            ' differs between modes. All three are solved even when fewer are filled.
            Decodm = Mat_fiNodoVetrato.LUDecomposition()

            x_vector = Decodm.Solve(Vec_fiNodoVetrato)

            Dim TIVET As Boolean = True
            Dim ITIVET As Boolean = True

            If TIVET Then
                x_vector1 = Decodm.Solve(Vec_tetaNodoVetrato)
            End If


            If ITIVET Then
                x_vector2 = Decodm.Solve(Vec_ItetaNodoVetrato)
            End If

            ' The solutions overwrite VecB, which then holds node temperatures for each column.
            ' These are read as next hour's starting values through np.
            For x As Integer = 1 To MatA.GetLength(0) - 1
                VecB(x, 1) = x_vector(x - 1)
                If TIVET = True Then
                    VecB(x, 2) = x_vector1(x - 1)
                End If
                If ITIVET = True Then
                    VecB(x, 3) = x_vector2(x - 1)
                End If
            Next

            Decodm = Nothing
            x_vector = Nothing
            x_vector1 = Nothing
            x_vector2 = Nothing

            ' For each mode: air temperature from node 1, mean radiant temperature as the
            ' area-weighted mean of inner-surface nodes, and their average as operative
            ' temperature.
            For Cr = 1 To nrHCmodes
                TetaA_Prov(Cr) = VecB(1, Cr)
                tetar_prov(Cr) = 0
                For Elmnt = 1 To Eln
                    n = 1 + (PlnSum(Elmnt) + 1)
                    tetar_prov(Cr) += structures(Elmnt - 1).Aeli * VecB(n, Cr)
                    structures(Elmnt - 1).T_int_r_mn = VecB(n, Cr)
                Next
                tetar_prov(Cr) /= At_OPWE

                tetart_prov(Cr) = 0.5 * (TetaA_Prov(Cr) + tetar_prov(Cr))
            Next

            ' usaTempAria selects whether control compares air temperature or operative
            ' temperature against the setpoints.
            If usaTempAria Then
                Value1 = TetaA_Prov(1)
                Value2 = TetaA_Prov(mmtu)
                Value3 = TetaA_Prov(nftu)
            Else
                Value1 = tetart_prov(1)
                Value2 = tetart_prov(mmtu)
                Value3 = tetart_prov(nftu)
            End If


            rp = False
            ' One mode means either no power was available or this is the second pass, so the
            ' injected power is final. Because nrHCmodes stays 1, GoTo 10 runs at most once per
            ' hour.
            If nrHCmodes <= 1 Then
                pc = TetaOp_prov(1)
                tetaop = Value1
                np = 1

            Else
                If Value1 < arrtetasetp_H Then
                    tetaset = arrtetasetp_H
                    ' Temperature is linear in injected power, so the needed power is interpolated
                    ' from the zero-power and full-power solutions. For example, V1 = 18, setpoint
                    ' 20, V2 = 24 and Phi_H = 3000 give pc = 1000.
                    pc = sngPhi_H * (tetaset - Value1) / (Value2 - Value1)
                    ' If the interpolated power exceeds capacity (for example V2 = 19 gives 6000),
                    ' heating is capped. The full-power column becomes the result, and the
                    ' setpoint is not reached.
                    If pc > sngPhi_H Then
                        pc = sngPhi_H
                        tetaop = Value2
                        np = mmtu
                    Else
                        ' Otherwise the exact power is put in column 1 and the hour is re-solved
                        ' once. rp marks the second pass so that threshold history and logging are
                        ' not repeated.
                        TetaOp_prov(1) = pc
                        tetaop = tetaset
                        np = 1
                        nrHCmodes = 1
                        rp = True
                        GoTo 10
                    End If

                ElseIf Value1 > arrtetasetp_C Then
                    tetaset = arrtetasetp_C
                    pc = sngPhi_C * (tetaset - Value1) / (Value3 - Value1)
                    ' Cooling power is negative, so "more cooling than available" is pc below
                    ' sngPhi_C.
                    If pc < sngPhi_C Then
                        pc = sngPhi_C
                        tetaop = Value3
                        np = nftu
                    Else
                        TetaOp_prov(1) = pc
                        tetaop = tetaset
                        np = 1
                        nrHCmodes = 1
                        rp = True
                        GoTo 10
                    End If

                Else

                    ' Between the setpoints no power is needed and the free-floating solution is
                    ' used.
                    pc = 0
                    tetaop = Value1
                    np = 1
                End If
            End If

            output_t(step1 - 1).FiHC_nd = pc

            ' Whichever temperature was controlled is reported as tetaop, and the other is read
            ' from the chosen column np.
            If usaTempAria Then
                output_t(step1 - 1).tetaint_op = tetart_prov(np)
                output_t(step1 - 1).tetaint_a = tetaop
            Else
                output_t(step1 - 1).tetaint_op = tetaop
                output_t(step1 - 1).tetaint_a = TetaA_Prov(np)
            End If
            output_t(step1 - 1).tetaint_rm = tetar_prov(np)
            If pc <> 0 Then

                ' Deviations over 0.1 from the setpoint are recorded only when power was applied
                ' and the matching setpoint is not at its 999 or −999 value.
                If (tetaop - tetaset > 0.1) AndAlso arrtetasetp_C <> 999 Then
                    output_t(step1 - 1).OverHeating = tetaop - tetaset
                    output_t(step1 - 1).UnderHeating = 0
                ElseIf (tetaset - tetaop > 0.1) AndAlso arrtetasetp_H <> -999 Then
                    output_t(step1 - 1).OverHeating = 0
                    output_t(step1 - 1).UnderHeating = tetaset - tetaop
                End If
            End If

            'Memorizza l'output definitivo del passo
            Calcola_output(step1 - 1)

            ' Lets the plant calculation run after each hour's output is stored, passing the
            ' 0-based step and start.
            If CalcolaImpiantoOraPerOra = True Then
                RaiseEvent CalcolaImpianto(Me, step1 - 1, firsttimestep - 1)
            End If

            ' For probes, each element's inner and outer node temperatures come from column np.
            ' The outer node is the one just before the next element's first node, or the last row
            ' of VecB for the final element.
            If ElencoSonde.Count > 0 Then
                For Elmnt = 1 To Eln
                    n = 1 + (PlnSum(Elmnt) + 1)
                    structures(Elmnt - 1).T_int_r_mn = VecB(n, np)
                    If Elmnt = Eln Then
                        n = VecB.GetLength(0) - 1
                    Else
                        n = 1 + (PlnSum(Elmnt + 1) + 1) - 1
                    End If
                    structures(Elmnt - 1).T_nodo_est = VecB(n, np)
                Next

                Dim SondaByOra As clEN_ISO_DIS_52016_Probe
                Dim s As Integer
                For indiceSonda As Integer = 0 To ElencoSonde.Count - 1
                    s = ElencoSonde(indiceSonda)
                    SondaByOra = New clEN_ISO_DIS_52016_Probe
                    With SondaByOra
                        .Passo = step1 - 1
                        .asoleli = structures(s).asol_pli_5_eli
                        .extraF = structures(s).extraF
                        .Fi_int_a = structures(s).Fi_int_a
                        .Fi_sol_zi = structures(s).Fi_sol_zi
                        .Fsh = structures(s).Fsh
                        .Hksol = structures(s).hksun
                        ' Diffuse and direct split is reported only for opaque and window
                        ' elements; others get 0.
                        If structures(s).Subtype = E_SUBTYPE.OP Or structures(s).Subtype = E_SUBTYPE.W Then
                            .IsoleliDiff = structures(s).Isoleli - structures(s).Isoleli_dir
                            .IsoleliDir = structures(s).Isoleli_dir
                        Else
                            .IsoleliDiff = 0
                            .IsoleliDir = 0
                        End If
                        .Teta_nodoEst = structures(s).T_nodo_est
                        .T_int_r_mn = structures(s).T_int_r_mn
                        .Wksol = structures(s).wksun

                    End With
                    ' Appends this hour's snapshot to the probe list of structure s.
                    Sonde(s).Add(SondaByOra)
                Next
                SondaByOra = Nothing
            End If

            ' Every 100 steps, milliseconds per step are averaged over all batches so far,
            ' multiplied by the remaining steps and converted to seconds as the remaining-time
            ' estimate.
            cnt1 -= 1
            If cnt1 = 0 Then
                sr.Stop()
                cnt1 = 100

                numConteggiTempoDiCalcolo += 1
                TempoDiCalcoloLast += sr.ElapsedMilliseconds / 100
                TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
                TempoDiCalcolo *= (EndStep - step1)
                TempoDiCalcolo /= 1000
                RaiseEvent StepCalcolo(EndStep, step1)

                cronometroAttivo = False
            Else
                cronometroAttivo = True
            End If
        Next

        ' Releases the solver objects once all steps are done.
        Mat_fiNodoVetrato = Nothing
        Vec_fiNodoVetrato = Nothing
        Vec_tetaNodoVetrato = Nothing
        Vec_ItetaNodoVetrato = Nothing

        Decodm = Nothing
        x_vector = Nothing
        x_vector1 = Nothing
        x_vector2 = Nothing

    End Sub


End Class


End Namespace
