' Runs an hour-by-hour thermal balance of one zone. Each hour it builds a linear system with one
' row for the zone air node and one row per node of each building element. It solves that system
' with a single LU decomposition against up to three right-hand sides: no heating or cooling, full
' heating and full cooling. From those results it interpolates the heating or cooling power that
' meets the set point. VecB holds the right-hand sides and, after each solve, the node
' temperatures; its column df becomes the previous-hour state. Results go to output_t, to fields
' of structures and to probe records, and each hour can optionally be handed to a plant
' calculation and awaited.
Imports System.Threading
Imports System.Text
Imports Meta.Numerics.Matrices
Imports TERMOLOG.Archivi


Namespace EN_ISO_DIS_52016


Partial Public Class clEN_ISO_DIS_52016


    ''' <summary>
    ''' Reads structures, climate, input_t, general and the output_t fields Hve and Fiint_zi, which
    ''' must already hold values for every hour in the computed range. Hour t is stored at index t -
    ''' 1 in climate, input_t and output_t. The method refills MatA, VecB, Pln, PlnSum and Sonde,
    ''' and writes outputs only for hours from startTm to stopTm.
    ''' </summary>
    Public Sub FillMatrix_AN()

        ' False means a new stopwatch is started at the top of the next hour; it stays True while
        ' one timing block, spanning one or 100 hours, is still running.
        Dim swAttivo As Boolean
        ' Set when orario2.txt exists in the INI folder; it turns on the per-hour shading log
        ' written to orario.txt.
        Dim Test As Boolean
        ' Set when level 0 holds any obstacle object; it then makes every element query obstacle
        ' shading, even elements whose own obstacle is Nothing.
        Dim OverhangAttivo As Boolean
        Dim hOstruzione, dOstruzione As Double
        Dim lolo As Integer
        ' Sky temperature difference that lowers the outer-surface boundary term. It is fixed by
        ' latitude unless the hourly sky model is enabled.
        Dim deltathetask As Single
        Dim Ast_Eln As Double
        Dim ThetaStMax_Eln As Single
        Dim SommaCi_Eln As Double
        Dim delta_t_tot_6 As Double
        ' Column of VecB that holds the full-heating solution (idxH) or the full-cooling solution
        ' (idxC) for the current hour; both depend on which modes are active.
        Dim idxH, idxC As Integer
        Dim tetaSet As Double
        ' True only while an hour is re-solved after GoTo 10 with the interpolated power. It keeps
        ' solar history pushes and log lines from being written twice for that hour.
        Dim ricalcolo As Boolean
        Dim gammaRad As Double
        Dim F_sh_v, h_overhang, h_ostacolo, hpli_prec As Double

        ' The semaphore starts with zero free slots and a maximum of one. Each WaitOne in the
        ' hourly plant path therefore blocks until another party releases it once.
        lstSemaforoCalcImp.Clear()
        lstSemaforoCalcImp.Add(New Semaphore(0, 1))
        Dim sw As Stopwatch = Nothing
        Dim file As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orario2.txt")
        If System.IO.File.Exists(file) Then Test = True
        ' From here on, file points to orario.txt, which is deleted so each run's log starts
        ' empty.
        file = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orario.txt")
        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        Dim Radian = Math.PI / 180, rad90 = Math.PI / 2
        Dim GeneraViste As Boolean
        Dim el As Integer
        Dim riga, col, col2, el2, nodo, nodo2, t, m As Integer
        For i As Integer = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
            ' Any obstacle object on level 0 enables obstacle shading for all windows and
            ' elements.
            If ClGlobal.edificio.Livelli(0).Strutture(i).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then OverhangAttivo = True
            If ClGlobal.edificio.Livelli(0).Strutture(i).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE Then GeneraViste = True
        Next

        ' Building orientation shifted by 90 degrees and converted to radians; it is passed to the
        ' obstacle query.
        Dim omega_rad = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180
        ' Counts hours down to the next progress report: 100 hours normally, or one hour when the
        ' plant is computed hourly.
        Dim percCalcoloCarichi As Integer = 100
        Dim filtroCompensazioneBilScaricato As Boolean = False
        ElnMax = structures.Count
        ' Fixed sky difference by absolute latitude: 66 degrees or more gives 9, between 15 and 66
        ' gives 11, and 15 or less gives 13. A latitude of 45 therefore gives 11.
        If ClGlobal.prog.delta_teta_sky_abiilitato = False Then
            deltathetask = general.delta_theta_sk
            If Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66 Then
                deltathetask = 9
            ElseIf Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15 Then
                deltathetask = 11
            Else
                deltathetask = 13
            End If
        End If

        ' Divided by deltat each hour, this gives the air node's heat-capacity term on both the
        ' diagonal and the right-hand side.
        Dim K_int_A_use As Single = general.k_int * general.A_use
        Dim f_int_c_f As Single = general.f_int_c
        Dim f_sol_c_f As Single = general.f_sol_c
        Dim f_H_c_f As Single = general.f_H_c
        Dim f_C_c_f As Single = general.f_C_c
        Dim f_HC_c_f As Single
        Dim Phi_H_f As Single = general.Phi_H
        ' Cooling power is negative throughout, so the cooling clamp below tests "less than"
        ' against this value.
        Dim Phi_C_f As Single = -general.Phi_C
        Dim H_tb_g_e As Double = general.H_tb

        ' Arrays are sized ElnMax + 1 and indexed from 1; index 0 is never written.
        Dim sub1_eln = New E_SUBTYPE(ElnMax) {}
        Dim sub1_txt = New String(ElnMax) {}
        Dim classi_eln = New E_CLASS(ElnMax) {}
        ' 20190801 Indentificazione Eelementi Sonde
        Dim lstSonde As New List(Of Integer)
        ' FINE   20190801 
        Eln = 0

        For el = 1 To ElnMax
            ' 20190801 Indentificazione Eelementi Sonde
            If structures(el - 1).Sonda = True Then lstSonde.Add(el - 1)
            ' FINE   20190801 
            sub1_eln(el) = structures(el - 1).Subtype
            If sub1_eln(el) = E_SUBTYPE.OP Then sub1_txt(el) = "EXT"
            If sub1_eln(el) = E_SUBTYPE.W Then sub1_txt(el) = "EXT"
            If sub1_eln(el) = E_SUBTYPE.GR Then sub1_txt(el) = "GR"
            If sub1_eln(el) = E_SUBTYPE.NA Then sub1_txt(el) = "NA"
            classi_eln(el) = structures(el - 1).Class
            If sub1_eln(el) = E_SUBTYPE.GR Then
                ' A ground element keeps class F, V1 or V2; any other class is forced to F.
                If Not classi_eln(el) = E_CLASS.F And Not classi_eln(el) = E_CLASS.V1 And Not classi_eln(el) = E_CLASS.V2 Then classi_eln(el) = E_CLASS.F

            End If
            ' Ast_Eln accumulates total element area. ThetaStMax_Eln accumulates area times hri,
            ' and SommaCi_Eln accumulates area times hci; the latter is the air row's total
            ' convective conductance.
            Ast_Eln += structures(el - 1).Aeli
            ThetaStMax_Eln += structures(el - 1).Aeli * structures(el - 1).hri_eli
            SommaCi_Eln += structures(el - 1).Aeli * structures(el - 1).hci_eli
            ' Node count per element. Windows get 2 nodes and ground elements get 5; opaque and
            ' adiabatic elements get one node per asol_pli_list_eli entry. Assembly below walks
            ' asol_pli_list_eli, so its count must equal Pln for the rows to line up.
            If sub1_eln(el) = E_SUBTYPE.OP Then structures(el - 1).Pln = structures(el - 1).asol_pli_list_eli.Count
            If sub1_eln(el) = E_SUBTYPE.W Then structures(el - 1).Pln = 2
            If sub1_eln(el) = E_SUBTYPE.GR Then structures(el - 1).Pln = 5
            If sub1_eln(el) = E_SUBTYPE.AD Then structures(el - 1).Pln = structures(el - 1).asol_pli_list_eli.Count
        Next
        Sonde.Clear()
        For Each sonda As Integer In lstSonde
            ' One probe collection is created per probe element, keyed by the element's 0-based
            ' index.
            Sonde.Add(sonda, New clEN_ISO_DIS_52016_Probes())
        Next
        ' Turns the sum into an area-weighted mean radiative coefficient. For example, 10 m² at 5
        ' plus 30 m² at 4.5 gives 185 / 40 = 4.625. With no elements Ast_Eln is 0 and the result
        ' is NaN.
        ThetaStMax_Eln /= Ast_Eln
        Eln = ElnMax

        Dim DebugCSV As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "debumotoreorario_4.csv")
        Try
        Catch ex As Exception
        End Try
        '
        ' Calcolo della correzione per il terreno
        '
        Dim hh1(12) As Double
        ' Characteristic floor dimension, area divided by half the perimeter. For example, 100 m²
        ' and 40 m give 5.
        Dim Bprimo = general.A_f_tot / (0.5 * general.P)
        Dim CtotTerreno = general.A_f_tot * general.f_f
        Dim R_t1 = general.D_w_e + general.lambda_g * (0 + general.R_f + general.R_s_e)
        ' For example, with lambda_g 2, Bprimo 5 and R_t1 1, ngr = 4 / 16.708 × ln 16.708 ≈ 0.674.
        ' The branch below uses ngr when R_t1 < Bprimo and Lgr otherwise.
        Dim ngr = ((2 * general.lambda_g) / (Math.PI * Bprimo + R_t1)) * Math.Log((Math.PI * Bprimo / R_t1) + 1)
        Dim Lgr = (general.lambda_g / (0.457 * Bprimo + R_t1))

        Dim U_equ As Double
        If R_t1 < Bprimo Then
            U_equ = ngr
        Else
            U_equ = Lgr
        End If

        Dim Rtot As Double = R_t1
        Dim Utot As Double = U_equ

        ' Gw is the steady conductance. Gg and Gp scale the internal and external amplitudes, each
        ' with its own phase shift, alpha or beta.
        Dim Gw As Double = general.f_f * (general.A_f_tot * Utot + general.P * general.psi_wf)

        Dim Gg As Double = general.f_f * (general.A_f_tot * general.lambda_g / Rtot * Math.Sqrt(2 / ((1 + general.delta / Rtot) ^ 2 + 1)))
        Dim Gp As Double = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log((general.delta / Rtot) + 1))

        Dim avg_theta As Double = 0.5 * general.Rhoc
        Dim lambda_gr As Double = general.lambda_g
        Dim inv_lambda As Double = 0.5 / lambda_gr
        Dim R_f_loc As Double = general.R_f
        Dim R_si_loc As Double = general.R_s_i
        ' Resistance left after removing the inner surface, floor and half-ground resistances from
        ' 1/Utot. Its inverse couples the outermost ground node to hh1.
        Dim InvU_fm As Double = (1 / Utot) - R_si_loc - R_f_loc - inv_lambda
        Dim T_new As Double
        Dim BSpr As Double
        Dim DeltaT_o_e As Double
        Dim Delta_Theta As Double
        Dim Uf_PF As Double
        Dim Phi_p As Double
        Dim Phi_m As Double
        Dim meseCalcolo As Integer
        Dim settimanaCalcolo As Integer
        For meseCalcolo = 1 To 12
            T_new = meseCalcolo
            ' Sinusoidal monthly means with phase tau. When T_new equals tau the cosine is 1, so
            ' BSpr = theta_int_an − theta_int_amp.
            BSpr = general.theta_int_an - general.theta_int_amp * Math.Cos(2 * Math.PI * (T_new - general.tau) / 12)
            DeltaT_o_e = general.theta_e_an - general.theta_e_amp * Math.Cos(2 * Math.PI * (T_new - general.tau) / 12)
            Delta_Theta = Gw * (general.theta_int_an - general.theta_e_an)
            Uf_PF = -Gg * general.theta_int_amp * Math.Cos(2 * Math.PI * (T_new - general.tau + general.alpha) / 12)
            Phi_p = Gp * general.theta_e_amp * Math.Cos(2 * Math.PI * (T_new - general.tau - general.beta) / 12)
            Phi_m = Delta_Theta + Uf_PF + Phi_p
            ' Monthly boundary temperature for the ground element, stored in hh1(1) to hh1(12). It
            ' is read each hour through input_t's month.
            hh1(meseCalcolo) = BSpr - Phi_m / (general.f_f * general.A_f_tot * Utot)

            ' delta_t_tot_6 is the value later used as the resistance in the ground element's last
            ' row.
            If meseCalcolo = 6 Then delta_t_tot_6 = InvU_fm

        Next

        ReDim Pln(ElnMax)
        For el = 1 To ElnMax
            Pln(el) = structures(el - 1).Pln
        Next

        ' Initial value only; each hour resets nrHCmodes from the set-point availability.
        nrHCmodes = 3
        Dim df As Integer
        ' Solution column carried into the next hour; column 1 until a heating or cooling result
        ' chooses otherwise.
        df = 1

        Dim lili As Integer
        ' When this flag is True, every MatA cell is shown in a message box.
        If filtroCompensazioneBilScaricato = True Then
            For lolo = 1 To UBound(MatA, 1)
                For lili = 1 To UBound(MatA, 2)
                    MsgBox("MatA(" & Format(lolo, "0") & "," & Format(lili, "0") & ")=" & MatA(lolo, lili), MsgBoxStyle.Information, "Debug")
                Next
            Next
        End If

        ReDim PlnSum(ElnMax)
        Dim j As Integer
        Dim PlnMax As Integer
        j = 1
        ' PlnSum(el) is the count of nodes in all earlier elements, and j ends as 1 + the total
        ' node count. For example, Pln 2, 5, 3 gives PlnSum 0, 2, 7 and j = 11.
        For el = 1 To Eln
            PlnSum(el) = j - 1
            j += Pln(el)
        Next
        PlnMax = j

        Dim tetaold1() As Double
        ' Arrays run from 0 to j, and rows and columns 1 to j are used. PlnMax equals j, so
        ' clearing up to PlnMax clears every used cell.
        ReDim tetaold1(j)
        ReDim VecB(j, 3)
        ReDim MatA(j, j)
        '
        ' Valori iniziali
        For riga = 1 To j
            ' Every node starts at 20, so the first hour's previous state is 20 everywhere.
            tetaold1(riga) = 20
            For m = 1 To 3
                VecB(riga, m) = 20
            Next m
        Next
        Dim startTm, stopTm As Integer
        ' With both steps at zero, the whole range from 1 to HoursCount() is computed.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            startTm = 1 ' ora iniziale
            stopTm = HoursCount() ' ora finale
        Else
            ' FromTimeStep and ToTimeStep are 0-based. The start moves back by periodoCalibrazione
            ' hours so that the earlier hours warm up the state, but not before the first hour.
            startTm = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione) ' ora iniziale
            stopTm = general.ToTimeStep + 1 ' ora finale
        End If

        ' LunghezzaCalcolo is passed to the progress notification.
        LunghezzaCalcolo = stopTm - startTm + 1
        For t = startTm To stopTm
            ' Output fields are reset only for the hours about to be computed.
            output_t(t - 1).FiHC_nd = 0
            output_t(t - 1).tetaint_op = 0
            output_t(t - 1).tetaint_a = 0
            output_t(t - 1).tetaint_rm = 0
        Next

        ' Index m = 1 to 3 matches the VecB solution columns; index 0 is unused.
        Dim Fihc(3) As Double
        Dim teta_a(3) As Double
        Dim teta_rm(3) As Double
        Dim teta_op(3) As Double
        Dim lstSchermate As New List(Of Integer)
        Dim lstOscurate As New List(Of Integer)
        ' Each distinct tilt-azimuth pair, rounded with N0 and joined by "|", is kept once. Solar
        ' values are prepared per pair rather than per element.
        Dim lstBetaGamma As New List(Of String)(Eln)
        Dim chiaveBG As String
        For el = 0 To Eln - 1
            chiaveBG = structures(el).Beta.ToString("N0")
            chiaveBG &= "|"
            chiaveBG &= structures(el).Gamma.ToString("N0")
            If Not lstBetaGamma.Contains(chiaveBG) Then lstBetaGamma.Add(chiaveBG)
            If structures(el).Subtype = E_SUBTYPE.W Then
                If structures(el).Schermata Then lstSchermate.Add(el)
                If structures(el).Oscurata Then lstOscurate.Add(el)
            End If
            ' ZTU elements get a fresh hourly temperature array covering every hour.
            If structures(el).Subtype = E_SUBTYPE.ZTU Then structures(el).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
        Next

        ' Meta.Numerics objects are 0-based with j unknowns. dimA = j − 1 is the last 0-based
        ' index used when copying MatA.
        Dim matA_sq As New SquareMatrix(MatA.GetLength(0) - 1)
        Dim vecB1 As New ColumnVector(MatA.GetLength(0) - 1)
        Dim vecB2 As New ColumnVector(MatA.GetLength(0) - 1)
        Dim vecB3 As New ColumnVector(MatA.GetLength(0) - 1)
        Dim risolviC, risolviH As Boolean
        Dim luA As SquareLUDecomposition
        Dim sol1 As ColumnVector = Nothing
        Dim sol2 As ColumnVector = Nothing
        Dim sol3 As ColumnVector = Nothing
        Dim dimA As Integer = MatA.GetLength(0) - 2

        For t = startTm To stopTm
            climate(t - 1).I_sol_All = New Dictionary(Of String, Double)
            climate(t - 1).I_sol_dif_All = New Dictionary(Of String, Double)
            climate(t - 1).I_sol_dir_All = New Dictionary(Of String, Double)
            For ibg As Integer = 0 To lstBetaGamma.Count - 1
                ' The solar dictionaries for each hour are created empty here. The non-simplified
                ' solar path later reads them by the same keys, so it relies on these calls having
                ' added those keys.
                CalcolaBetaGamma(t - 1, lstBetaGamma(ibg))
            Next
        Next

        numConteggiTempoDiCalcolo = 0

        Dim tetaSetH, tetaSetC, tetaInt, FiHC_t, Fi_sol_tot As Double
        Dim deltat As Single
        Dim PhiHmax, PhiCmax As Single

        For t = startTm To stopTm
            ' A cancellation request stops the loop before the hour starts; hours already done
            ' keep their outputs.
            If calcoloAnnullato Then
                Exit For
            End If
            Dim idStruttura, idxStruttura As Integer
            Dim I_tot, I_dir, F_sh_h, H_ombra, d_overhang, w_fin_dx, w_fin_sx, W_ombra, hk_sun, wk_sun As Double
            Dim sbDebug As StringBuilder
            Dim asol_nodo, kpli_nodo, hpli_nodo, teta0, tetaH, tetaC, p_vap As Double
            If ClGlobal.prog.delta_teta_sky_abiilitato Then
                ' Vapour pressure is derived from climate H. The hourly sky difference is outdoor
                ' air temperature minus a sky term that falls as p_vap rises, and it replaces the
                ' fixed latitude value.
                p_vap = climate(t - 1).H * 101325 / (621.945 + climate(t - 1).H)
                deltathetask = climate(t - 1).tetae_air - (18 - 51.6 * Math.Pow(Math.E, -p_vap / 1000))
            End If
            output_t(t - 1)._delta_teta_sky = deltathetask
            If Not swAttivo Then
                sw = New Stopwatch()
                sw.Start()
            End If
            ' Set points, month, week and time step are read per hour. deltat divides every
            ' capacity term below.
            tetaSetH = input_t(t - 1).tetasetp_H
            tetaSetC = input_t(t - 1).tetasetp_C
            meseCalcolo = input_t(t - 1).month
            settimanaCalcolo = input_t(t - 1).week
            deltat = input_t(t - 1).deltat
            For riga = 1 To j
                ' Previous-hour state is copied before label 10, so a re-solve of the same hour
                ' starts from the same state.
                tetaold1(riga) = VecB(riga, df)
            Next
            ' A heating set point below −995 disables heating for the hour; a cooling set point
            ' above 995 disables cooling.
            If tetaSetH < -995 Then
                PhiHmax = 0
            Else
                PhiHmax = Phi_H_f
            End If
            If tetaSetC > 995 Then
                PhiCmax = 0
            Else
                PhiCmax = Phi_C_f
            End If
            ' Mode 1 always has zero power. Modes 2 and 3 get full heating and/or full cooling,
            ' and idxH and idxC record which column holds each.
            Fihc(1) = 0
            If PhiHmax = 0 And PhiCmax = 0 Then
                nrHCmodes = 1
            ElseIf PhiCmax = 0 Then
                idxH = 2
                nrHCmodes = 2
                Fihc(2) = PhiHmax
            ElseIf PhiHmax = 0 Then
                idxC = 2
                nrHCmodes = 2
                Fihc(2) = PhiCmax
            Else
                nrHCmodes = 3
                idxH = 2
                idxC = 3
                Fihc(2) = PhiHmax
                Fihc(3) = PhiCmax
            End If
            Dim istanzaImp As clEN_ISO_DIS_52016
            Dim probe As clEN_ISO_DIS_52016_Probe
            Dim fw, ang_rel, g_ang As Double
10:
            ' Rebuilt from zero because every term below is added with +=. A jump back here after
            ' interpolation reassembles the hour with the new Fihc(1).
            For riga = 1 To j
                For m = 1 To 3
                    VecB(riga, m) = 0
                Next
                For col = 1 To PlnMax
                    MatA(riga, col) = 0
                Next
            Next
            For el = 0 To lstSchermate.Count - 1
                idxStruttura = lstSchermate(el)
                ' Each shaded window starts from its unshaded transmittance. A matching pDizTau
                ' entry can then switch it to automatic irradiance control or to a scheduled
                ' hourly value.
                structures(idxStruttura).tsol_eli = structures(idxStruttura).tsol_eli_nonschermato
                idStruttura = structures(idxStruttura).Id
                For p As Integer = 0 To pDizTau.Count - 1
                    If pDizTau(p).id = idStruttura Then
                        If pDizTau(p).ControlloI Then
                            structures(idxStruttura).tsol_eli_schermato = pDizTau(p).TauON
                            structures(idxStruttura).tsol_eli_nonschermato = pDizTau(p).TauOFF
                            structures(idxStruttura).IThreshold_min = pDizTau(p).IThreshold_min
                            structures(idxStruttura).IThreshold_max = pDizTau(p).IThreshold_max
                            structures(idxStruttura).IThreshold_Timeshift = pDizTau(p).IThreshold_TimeShift
                            structures(idxStruttura).IAuto = True
                        Else
                            structures(idxStruttura).IAuto = False
                            ' The schedule applies for hours from da to a inclusive. Tau is
                            ' indexed by clock hour minus 1, and the first matching entry wins.
                            If t >= pDizTau(p).da AndAlso Not t > pDizTau(p).a Then
                                structures(idxStruttura).tsol_eli = pDizTau(p).Tau(climate(t - 1).hour - 1)
                                Exit For
                            End If
                        End If
                    End If
                Next
            Next
            For el = 0 To lstOscurate.Count - 1
                idxStruttura = lstOscurate(el)
                ' The first-layer conductance switches to its darkened value while a matching
                ' schedule range covers the hour.
                structures(idxStruttura).hpli_list_eli(0) = structures(idxStruttura).hpli_1_eli_non_osc
                idStruttura = structures(idxStruttura).Id
                For p As Integer = 0 To pDizTau.Count - 1
                    If pDizTau(p).id = idStruttura Then
                        If t >= pDizTau(p).da AndAlso Not t > pDizTau(p).a Then
                            structures(idxStruttura).hpli_list_eli(0) = structures(idxStruttura).hpli_1_eli_osc
                            Exit For
                        End If
                    End If
                Next
            Next
            sbDebug = New StringBuilder()
            sbDebug.Clear()
            Fi_sol_tot = 0
            For el = 1 To Eln
                ' Only windows with a positive asol_pli_5_eli contribute to Fi_sol_tot, the zone's
                ' solar gain.
                If structures(el - 1).Subtype = E_SUBTYPE.W AndAlso structures(el - 1).asol_pli_5_eli > 0 Then
                    I_tot = 0
                    I_dir = 0
                    If SoleSemplice Then
                        ' Simplified solar data uses one of five orientations. Azimuth in radians
                        ' is 0 for S and H, π/2 for E, −π/2 for W and π for N.
                        Select Case structures(el - 1).V_main_orientation
                            Case E_ORIENTATION.E
                                I_tot = climate(t - 1).I_sol_E
                                I_dir = climate(t - 1).I_sol_E_Dir
                                gammaRad = Math.PI / 2
                            Case E_ORIENTATION.N
                                I_tot = climate(t - 1).I_sol_N
                                I_dir = climate(t - 1).I_sol_N_Dir
                                gammaRad = Math.PI
                            Case E_ORIENTATION.W
                                I_tot = climate(t - 1).I_sol_W
                                I_dir = climate(t - 1).I_sol_W_Dir
                                gammaRad = -Math.PI / 2
                            Case E_ORIENTATION.S
                                I_tot = climate(t - 1).I_sol_S
                                I_dir = climate(t - 1).I_sol_S_Dir
                                gammaRad = 0
                            Case E_ORIENTATION.H
                                I_tot = climate(t - 1).I_sol_H
                                I_dir = climate(t - 1).I_sol_H_Dir
                                gammaRad = 0
                        End Select
                    Else
                        ' The key must be built exactly as in lstBetaGamma, or the dictionary
                        ' lookups fail. gammaRad is the element's Gamma negated and converted to
                        ' radians.
                        chiaveBG = structures(el - 1).Beta.ToString("N0")
                        chiaveBG &= "|"
                        chiaveBG &= structures(el - 1).Gamma.ToString("N0")
                        gammaRad = -structures(el - 1).Gamma / 57.29577951308232
                        I_tot = climate(t - 1).I_sol_All(chiaveBG)
                        I_dir = climate(t - 1).I_sol_dir_All(chiaveBG)
                    End If
                    ' Shading is computed only when there is direct radiation; otherwise I_tot is
                    ' used unshaded.
                    If I_dir > 0 Then
                        H_ombra = 0
                        d_overhang = 0
                        h_overhang = 0
                        If structures(el - 1).overHang IsNot Nothing Then
                            h_overhang = structures(el - 1).overHang.Hk
                            d_overhang = structures(el - 1).overHang.Dk
                            ' Shadow depth from the overhang is Dk × tan(Alfa) / cos(Fi −
                            ' gammaRad) − Lk, capped at Hk. For example, Dk 0.5, Alfa 60°, Fi −
                            ' gammaRad 0 and Lk 0.2 give 0.866 − 0.2 = 0.666.
                            d_overhang *= Math.Tan(climate(t - 1).Alfa)
                            d_overhang /= Math.Cos(climate(t - 1).Fi - gammaRad)
                            d_overhang -= structures(el - 1).overHang.Lk
                            If d_overhang > 0 Then
                                h_overhang = Math.Min(structures(el - 1).overHang.Hk, d_overhang)
                            Else
                                h_overhang = 0
                            End If
                            H_ombra = structures(el - 1).overHang.Hk
                        End If
                        h_ostacolo = 0
                        If OverhangAttivo OrElse structures(el - 1).obstacle IsNot Nothing Then
                            ' The obstacle is queried only while element tilt minus solar
                            ' altitude, in degrees, stays within ±90.
                            If (structures(el - 1).Beta - climate(t - 1).Alfa * 57.29577951308232) <= 90 AndAlso (structures(el - 1).Beta - climate(t - 1).Alfa * 57.29577951308232) >= -90 Then
                                ClGlobal.edificio.GetHLOstruzione(structures(el - 1).xBari, structures(el - 1).yBari, structures(el - 1).zBari, structures(el - 1).Vx, structures(el - 1).Vy, climate(t - 1).Alfa, climate(t - 1).Fi, omega_rad, hOstruzione, dOstruzione)
                                ' Obstacle shadow height is obstruction height minus distance
                                ' times tan(Alfa), clamped between 0 and Hk. When an obstacle is
                                ' queried, H_ombra switches to the element's Hk.
                                h_ostacolo = hOstruzione - dOstruzione * Math.Tan(climate(t - 1).Alfa)
                                h_ostacolo = Math.Max(0, h_ostacolo)
                                h_ostacolo = Math.Min(structures(el - 1).Hk, h_ostacolo)
                                H_ombra = structures(el - 1).Hk
                            End If
                        End If
                        If H_ombra > 0 Then
                            ' Vertical sunlit fraction. For example, H_ombra 1.5 with 0.666 shaded
                            ' gives (1.5 − 0.666) / 1.5 ≈ 0.556; with no reference height the
                            ' fraction is 1.
                            hk_sun = Math.Max(0, H_ombra - (h_ostacolo + h_overhang))
                            F_sh_v = hk_sun / H_ombra
                        Else
                            hk_sun = 0
                            F_sh_v = 1
                        End If
                        W_ombra = 0
                        w_fin_dx = 0
                        If structures(el - 1).RsideFin IsNot Nothing Then
                            ' The right fin shades when Fi − gammaRad ≤ 0 and the left fin when it
                            ' is ≥ 0, so at exactly 0 both fins apply.
                            If climate(t - 1).Fi - gammaRad <= 0 Then
                                w_fin_dx = structures(el - 1).RsideFin.Dk
                                w_fin_dx *= Math.Abs(Math.Tan(climate(t - 1).Fi - gammaRad))
                                w_fin_dx -= structures(el - 1).RsideFin.Lk
                                If w_fin_dx > 0 Then
                                    w_fin_dx = Math.Min(structures(el - 1).RsideFin.Wk, w_fin_dx)
                                Else
                                    w_fin_dx = 0
                                End If
                                W_ombra = structures(el - 1).RsideFin.Wk
                            End If
                        End If
                        w_fin_sx = 0
                        If structures(el - 1).LsideFin IsNot Nothing Then
                            If climate(t - 1).Fi - gammaRad >= 0 Then
                                w_fin_sx = structures(el - 1).LsideFin.Dk
                                w_fin_sx *= Math.Abs(Math.Tan(climate(t - 1).Fi - gammaRad))
                                w_fin_sx -= structures(el - 1).LsideFin.Lk
                                If w_fin_sx > 0 Then
                                    w_fin_sx = Math.Min(structures(el - 1).LsideFin.Wk, w_fin_sx)
                                Else
                                    w_fin_sx = 0
                                End If
                                W_ombra = structures(el - 1).LsideFin.Wk
                            End If
                        End If
                        If W_ombra > 0 Then
                            ' The horizontal sunlit fraction uses the width of the last fin
                            ' processed as its reference.
                            wk_sun = Math.Max(0, W_ombra - (w_fin_dx + w_fin_sx))
                            F_sh_h = wk_sun / W_ombra
                        Else
                            wk_sun = 0
                            F_sh_h = 1
                        End If
                        ' Only the direct part is scaled. For example, I_tot 500, I_dir 300 and a
                        ' total factor of 0.5 give 200 + 150 = 350.
                        I_tot -= I_dir
                        I_dir *= F_sh_v
                        I_dir *= F_sh_h
                        I_tot += I_dir
                        If structures(el - 1).IAuto Then
                            ' Automatic control picks the transmittance from the shaded
                            ' irradiance. History is pushed only on the first solve of the hour.
                            structures(el - 1).tsol_eli = structures(el - 1).GetTSol_Eli_Auto(I_tot)
                            If Not ricalcolo Then structures(el - 1).ISol_Eli_Storico_Push(I_tot)
                        End If
                    End If
                    ' Logs south-facing or horizontal windows (gammaRad 0) once per hour as
                    ' tab-separated month, day, hour, F_sh_v, I_dir, Fi and Alfa.
                    If Test AndAlso gammaRad = 0 AndAlso Not ricalcolo Then System.IO.File.AppendAllText(file, climate(t - 1).month.ToString() & vbTab & climate(t - 1).monthday.ToString() & vbTab & climate(t - 1).hour.ToString() & vbTab & F_sh_v.ToString() & vbTab & I_dir.ToString() & vbTab & climate(t - 1).Fi.ToString() & vbTab & climate(t - 1).Alfa.ToString() & vbCrLf)
                    If Not I_tot = 0 Then
                        ang_rel = Math.Abs((climate(t - 1).Fi - gammaRad) / rad90)
                        If ang_rel > 1 Then ang_rel = 1
                        ' ang_rel is the azimuth difference as a fraction of 90°, capped at 1. For
                        ' any q_vetro, g_ang is 1 at ang_rel 0 and 0 at ang_rel 1.
                        g_ang = 1 - 8 * ang_rel ^ (5.2 + 0.7 * structures(el - 1).q_vetro) - 0.25 / structures(el - 1).q_vetro * ang_rel ^ 2 + (7 + 0.25 / structures(el - 1).q_vetro) * ang_rel ^ (5.26 + 0.06 * structures(el - 1).p_vetro + (0.73 + 0.04 * structures(el - 1).p_vetro) * structures(el - 1).q_vetro)
                        ' Diffuse radiation is weighted by 0.8 and direct by g_ang. For example,
                        ' I_tot 500, I_dir 300 and g_ang 1 give 460 / 500 = 0.92; zero irradiance
                        ' gives 1, which avoids a division by zero.
                        fw = (0.8 * (I_tot - I_dir) + g_ang * I_dir) / I_tot
                    Else
                        fw = 1
                    End If
                    structures(el - 1).fw_orario_strutt = fw
                    ' The hourly factor fw is applied only when FW_orario_abilitato is set.
                    structures(el - 1).Fi_sol_zi = structures(el - 1).tsol_eli * structures(el - 1).Aeli * I_tot * IIf(ClGlobal.prog.FW_orario_abilitato, fw, 1)
                    Fi_sol_tot += structures(el - 1).Fi_sol_zi
                End If
            Next
            riga = 1
            ' Air-row right-hand side: bridges to outdoor air, ventilation at supply temperature,
            ' the convective shares of internal and solar gains, and capacity times the previous
            ' air temperature.
            XTemp = H_tb_g_e * climate(t - 1).tetae_air + output_t(t - 1).Hve * input_t(t - 1).tetasup + f_int_c_f * output_t(t - 1).Fiint_zi + f_sol_c_f * Fi_sol_tot + K_int_A_use / deltat * tetaold1(riga)
            For m = 1 To nrHCmodes
                ' A positive power takes the heating convective fraction; zero or negative power
                ' takes the cooling fraction.
                If Fihc(m) > 0 Then
                    f_HC_c_f = f_H_c_f
                Else
                    f_HC_c_f = f_C_c_f
                End If
                VecB(riga, m) += XTemp + f_HC_c_f * Fihc(m)
            Next
            col = 1
            ' Air-row diagonal: capacity, total convective surface conductance, bridges and
            ' ventilation. Each element's first node gets −A·hci in its column.
            MatA(riga, col) += K_int_A_use / deltat + SommaCi_Eln + H_tb_g_e + output_t(t - 1).Hve
            For el = 1 To Eln
                nodo = 1
                col = 1 + PlnSum(el) + nodo
                MatA(riga, col) += -structures(el - 1).Aeli * structures(el - 1).hci_eli
            Next
            ' Rows are filled in element and node order. Row 1 + PlnSum(el) + nodo therefore
            ' always matches the column used below, giving a diagonal entry.
            For el = 1 To Eln
                For nodo = 1 To structures(el - 1).asol_pli_list_eli.Count
                    riga += 1
                    asol_nodo = 0
                    hpli_nodo = 0
                    kpli_nodo = 0
                    asol_nodo = structures(el - 1).asol_pli_list_eli(nodo - 1)
                    kpli_nodo = structures(el - 1).kpli_list_eli(nodo - 1)
                    ' A node's conductance to the next node is read only if that next node exists;
                    ' the last node has none.
                    If nodo - 1 < structures(el - 1).asol_pli_list_eli.Count - 1 Then hpli_nodo = structures(el - 1).hpli_list_eli(nodo - 1)
                    I_tot = 0
                    I_dir = 0
                    If SoleSemplice Then
                        Select Case structures(el - 1).V_main_orientation
                            Case E_ORIENTATION.E
                                I_tot = climate(t - 1).I_sol_E
                                I_dir = climate(t - 1).I_sol_E_Dir
                                gammaRad = Math.PI / 2
                            Case E_ORIENTATION.N
                                I_tot = climate(t - 1).I_sol_N
                                I_dir = climate(t - 1).I_sol_N_Dir
                                gammaRad = Math.PI
                            Case E_ORIENTATION.W
                                I_tot = climate(t - 1).I_sol_W
                                I_dir = climate(t - 1).I_sol_W_Dir
                                gammaRad = -Math.PI / 2
                            Case E_ORIENTATION.S
                                I_tot = climate(t - 1).I_sol_S
                                I_dir = climate(t - 1).I_sol_S_Dir
                                gammaRad = 0
                            Case E_ORIENTATION.H
                                I_tot = climate(t - 1).I_sol_H
                                I_dir = climate(t - 1).I_sol_H_Dir
                                gammaRad = 0
                        End Select
                    Else
                        chiaveBG = structures(el - 1).Beta.ToString("N0")
                        chiaveBG &= "|"
                        chiaveBG &= structures(el - 1).Gamma.ToString("N0")
                        gammaRad = -structures(el - 1).Gamma / 57.29577951308232
                        I_tot = climate(t - 1).I_sol_All(chiaveBG)
                        I_dir = climate(t - 1).I_sol_dir_All(chiaveBG)
                    End If
                    ' The defaults leave irradiance unshaded when there is no direct radiation.
                    F_sh_v = 1
                    F_sh_h = 1
                    hk_sun = 0
                    wk_sun = 0
                    If I_dir > 0 Then
                        H_ombra = 0
                        h_overhang = 0
                        If structures(el - 1).overHang IsNot Nothing Then
                            h_overhang = structures(el - 1).overHang.Hk
                            d_overhang = structures(el - 1).overHang.Dk
                            d_overhang *= Math.Tan(climate(t - 1).Alfa)
                            d_overhang /= Math.Cos(climate(t - 1).Fi - gammaRad)
                            d_overhang -= structures(el - 1).overHang.Lk
                            If d_overhang > 0 Then
                                h_overhang = Math.Min(structures(el - 1).overHang.Hk, d_overhang)
                            Else
                                h_overhang = 0
                            End If
                            H_ombra = structures(el - 1).overHang.Hk
                        End If
                        h_ostacolo = 0
                        If OverhangAttivo OrElse structures(el - 1).obstacle IsNot Nothing Then
                            ' This is the same ±90° test as the window pass, done here in radians.
                            If (structures(el - 1).Beta * Radian - climate(t - 1).Alfa) <= rad90 AndAlso (structures(el - 1).Beta * Radian - climate(t - 1).Alfa) >= -rad90 Then
                                ClGlobal.edificio.GetHLOstruzione(structures(el - 1).xBari, structures(el - 1).yBari, structures(el - 1).zBari, structures(el - 1).Vx, structures(el - 1).Vy, climate(t - 1).Alfa, climate(t - 1).Fi, omega_rad, hOstruzione, dOstruzione)
                                h_ostacolo = hOstruzione - dOstruzione * Math.Tan(climate(t - 1).Alfa)
                                h_ostacolo = Math.Max(0, h_ostacolo)
                                h_ostacolo = Math.Min(structures(el - 1).Hk, h_ostacolo)
                                H_ombra = structures(el - 1).Hk
                            End If
                        End If
                        If H_ombra > 0 Then
                            hk_sun = Math.Max(0, H_ombra - (h_ostacolo + h_overhang))
                            F_sh_v = hk_sun / H_ombra
                        End If
                        W_ombra = 0
                        w_fin_dx = 0
                        If structures(el - 1).RsideFin IsNot Nothing Then
                            If climate(t - 1).Fi - gammaRad <= 0 Then
                                w_fin_dx = structures(el - 1).RsideFin.Dk
                                w_fin_dx *= Math.Abs(Math.Tan(climate(t - 1).Fi - gammaRad))
                                w_fin_dx -= structures(el - 1).RsideFin.Lk
                                If w_fin_dx > 0 Then
                                    w_fin_dx = Math.Min(structures(el - 1).RsideFin.Wk, w_fin_dx)
                                Else
                                    w_fin_dx = 0
                                End If
                                W_ombra = structures(el - 1).RsideFin.Wk
                            End If
                        End If
                        w_fin_sx = 0
                        If structures(el - 1).LsideFin IsNot Nothing Then
                            If climate(t - 1).Fi - gammaRad >= 0 Then
                                w_fin_sx = structures(el - 1).LsideFin.Dk
                                w_fin_sx *= Math.Abs(Math.Tan(climate(t - 1).Fi - gammaRad))
                                w_fin_sx -= structures(el - 1).LsideFin.Lk
                                If w_fin_sx > 0 Then
                                    w_fin_sx = Math.Min(structures(el - 1).LsideFin.Wk, w_fin_sx)
                                Else
                                    w_fin_sx = 0
                                End If
                                W_ombra = structures(el - 1).LsideFin.Wk
                            End If
                        End If
                        If W_ombra > 0 Then
                            wk_sun = Math.Max(0, W_ombra - (w_fin_dx + w_fin_sx))
                            F_sh_h = wk_sun / W_ombra
                        End If
                        I_tot -= I_dir
                        I_dir *= F_sh_v
                        I_dir *= F_sh_h
                        I_tot += I_dir
                    End If
                    ' Per-element shading and irradiance are rewritten for each node with the same
                    ' values; probes read them after the solve.
                    structures(el - 1).Fsh = F_sh_v * F_sh_h
                    structures(el - 1).Isoleli = I_tot
                    structures(el - 1).Isoleli_dir = I_dir
                    structures(el - 1).hksun = hk_sun
                    structures(el - 1).wksun = wk_sun
                    ' Implicit time step: absorbed solar plus node capacity times the previous
                    ' node temperature.
                    XTemp = asol_nodo * I_tot + kpli_nodo / deltat * tetaold1(riga)
                    For m = 1 To nrHCmodes
                        VecB(riga, m) += XTemp
                    Next
                    If nodo = 1 Then
                        ' The radiative shares of internal, solar and heating or cooling gains are
                        ' spread per square metre over all surfaces, so each first node gets its
                        ' area share through its own A-weighted row.
                        XTemp = (1 - f_int_c_f) * output_t(t - 1).Fiint_zi + (1 - f_sol_c_f) * Fi_sol_tot
                        For m = 1 To nrHCmodes
                            If Fihc(m) > 0 Then
                                f_HC_c_f = f_H_c_f
                            Else
                                f_HC_c_f = f_C_c_f
                            End If
                            VecB(riga, m) += (XTemp + (1 - f_HC_c_f) * Fihc(m)) / Ast_Eln
                        Next
                        structures(el - 1).Fi_int_a = output_t(t - 1).Fiint_zi
                    ElseIf nodo = structures(el - 1).asol_pli_list_eli.Count Then
                        Select Case sub1_eln(el)
                            Case E_SUBTYPE.OP, E_SUBTYPE.W
                                ' Outer surface of an opaque element or window: exchange with
                                ' outdoor air, reduced by the sky term for windows and for opaque
                                ' elements with solar absorption.
                                XTemp = (structures(el - 1).hce_eli + structures(el - 1).hre_eli) * climate(t - 1).tetae_air
                                If asol_nodo > 0 OrElse sub1_eln(el) = E_SUBTYPE.W Then
                                    structures(el - 1).extraF = structures(el - 1).Fsk_eli * structures(el - 1).hre_eli * deltathetask
                                    XTemp -= structures(el - 1).extraF
                                End If
                                For m = 1 To nrHCmodes
                                    VecB(riga, m) += XTemp
                                Next
                            Case E_SUBTYPE.AD
                            Case E_SUBTYPE.GR
                                ' The ground element's last node is coupled to the monthly
                                ' boundary temperature through 1 / delta_t_tot_6.
                                XTemp = 1 / delta_t_tot_6 * hh1(meseCalcolo)
                                For m = 1 To nrHCmodes
                                    VecB(riga, m) += XTemp
                                Next
                            Case E_SUBTYPE.ZTU
                                ' ZTU.Calcola receives the previous hour's operative temperature,
                                ' or 0 in the first hour. Theta_ZTU for this hour is then read as
                                ' the outer boundary.
                                If Not t < 2 Then
                                    structures(el - 1).ZTU.Calcola(t - 1, output_t(t - 2).tetaint_op, climate(t - 1).tetae_air)
                                Else
                                    structures(el - 1).ZTU.Calcola(t - 1, 0, climate(t - 1).tetae_air)
                                End If
                                XTemp = (structures(el - 1).hce_eli + structures(el - 1).hre_eli) * structures(el - 1).ZTU.Theta_ZTU(t - 1)
                                For m = 1 To nrHCmodes
                                    VecB(riga, m) += XTemp
                                Next
                        End Select
                    End If
                    col = 1 + PlnSum(el) + nodo
                    MatA(riga, col) += kpli_nodo / deltat
                    If nodo = 1 Then
                        ' The surface node gets its convection to air plus the mean radiative
                        ' coefficient. It then loses each first node's area-weighted hri, its own
                        ' included, so the radiative terms of the row sum to zero.
                        MatA(riga, col) += structures(el - 1).hci_eli + ThetaStMax_Eln
                        MatA(riga, 1) += -structures(el - 1).hci_eli
                        For el2 = 1 To Eln
                            nodo2 = 1
                            col2 = 1 + PlnSum(el2) + nodo2
                            MatA(riga, col2) += -(structures(el2 - 1).Aeli / Ast_Eln) * structures(el2 - 1).hri_eli
                        Next
                    ElseIf nodo = structures(el - 1).asol_pli_list_eli.Count Then
                        Select Case sub1_eln(el)
                            Case E_SUBTYPE.OP, E_SUBTYPE.W
                                MatA(riga, col) += structures(el - 1).hce_eli + structures(el - 1).hre_eli
                            Case E_SUBTYPE.AD
                            Case E_SUBTYPE.GR
                                ' The adiabatic case adds nothing, so its last node has no outer
                                ' coupling.
                                MatA(riga, col) += 1 / delta_t_tot_6
                            Case E_SUBTYPE.ZTU
                                MatA(riga, col) += structures(el - 1).hce_eli + structures(el - 1).hre_eli
                        End Select
                    End If
                    If nodo > 1 Then
                        ' hpli_prec still holds the conductance from the previous node of the same
                        ' element, since nodo > 1 here; this couples the node back to its
                        ' neighbour.
                        MatA(riga, col) += hpli_prec
                        MatA(riga, col - 1) += -hpli_prec
                    End If
                    If nodo < structures(el - 1).asol_pli_list_eli.Count Then
                        MatA(riga, col) += hpli_nodo
                        MatA(riga, col + 1) += -hpli_nodo
                    End If
                    hpli_prec = hpli_nodo
                Next
            Next
            xtest = MatA(1, 1)
            For r As Integer = 0 To dimA
                For c As Integer = 0 To dimA
                    ' MatA rows and columns 1 to j map to 0-based indices 0 to j − 1.
                    matA_sq(r, c) = MatA(r + 1, c + 1)
                Next
                vecB1(r) = VecB(r + 1, 1)
                vecB2(r) = VecB(r + 1, 2)
                vecB3(r) = VecB(r + 1, 3)
            Next
            ' The matrix is the same for every mode and only the right-hand side differs, so one
            ' LU decomposition serves all three solves.
            luA = matA_sq.LUDecomposition()
            sol1 = luA.Solve(vecB1)
            risolviH = True
            risolviC = True
            If risolviH Then sol2 = luA.Solve(vecB2)
            If risolviC Then sol3 = luA.Solve(vecB3)
            For r As Integer = 1 To MatA.GetLength(0) - 1
                ' VecB now holds temperatures. Row 1 is air and later rows are element nodes, one
                ' column per mode.
                VecB(r, 1) = sol1(r - 1)
                If risolviH Then VecB(r, 2) = sol2(r - 1)
                If risolviC Then VecB(r, 3) = sol3(r - 1)
            Next
            For m = 1 To nrHCmodes
                teta_a(m) = VecB(1, m)
                teta_rm(m) = 0
                For el = 1 To Eln
                    riga = 1 + PlnSum(el) + 1
                    ' Mean radiant temperature is the area-weighted mean of each element's
                    ' first-node temperature. Operative temperature is the average of air and mean
                    ' radiant.
                    teta_rm(m) += structures(el - 1).Aeli * VecB(riga, m)
                    structures(el - 1).T_int_r_mn = VecB(riga, m)
                Next
                teta_rm(m) /= Ast_Eln
                teta_op(m) = 0.5 * (teta_a(m) + teta_rm(m))
            Next
            ' usaTempAria makes air temperature the controlled quantity; otherwise operative
            ' temperature is controlled.
            If usaTempAria Then
                teta0 = teta_a(1)
                tetaH = teta_a(idxH)
                tetaC = teta_a(idxC)
            Else
                teta0 = teta_op(1)
                tetaH = teta_op(idxH)
                tetaC = teta_op(idxC)
            End If
            ricalcolo = False
            If nrHCmodes > 1 Then
                If teta0 < tetaSetH Then
                    tetaSet = tetaSetH
                    ' The response is linear in power. For example, set point 20, free-running 18,
                    ' full heating 28 and capacity 5000 give 5000 × 2 / 10 = 1000. That is within
                    ' capacity, so the hour is re-solved with 1000 W.
                    FiHC_t = Phi_H_f * (tetaSet - teta0) / (tetaH - teta0)
                    ' When capacity is insufficient, the full-heating solution is kept: the
                    ' temperature stays below the set point and df points at its column.
                    If FiHC_t > Phi_H_f Then
                        FiHC_t = Phi_H_f
                        tetaInt = tetaH
                        df = idxH
                    Else
                        Fihc(1) = FiHC_t
                        tetaInt = tetaSet
                        df = 1
                        nrHCmodes = 1
                        ricalcolo = True
                        GoTo 10
                    End If
                ElseIf teta0 > tetaSetC Then
                    tetaSet = tetaSetC
                    ' For example, set point 26, free-running 30, full cooling 22 and capacity
                    ' −4000 give −2000. That is not beyond capacity, so the hour is re-solved with
                    ' −2000 W.
                    FiHC_t = Phi_C_f * (tetaSet - teta0) / (tetaC - teta0)
                    If FiHC_t < Phi_C_f Then
                        FiHC_t = Phi_C_f
                        tetaInt = tetaC
                        df = idxC
                    Else
                        Fihc(1) = FiHC_t
                        tetaInt = tetaSet
                        df = 1
                        nrHCmodes = 1
                        ricalcolo = True
                        GoTo 10
                    End If
                Else
                    FiHC_t = 0
                    ' Between the set points there is no power and the free-running solution is
                    ' kept.
                    tetaInt = teta0
                    df = 1
                End If
            Else
                ' Reached on the re-solve, or when no heating or cooling is available; power is
                ' whatever Fihc(1) holds.
                FiHC_t = Fihc(1)
                tetaInt = teta0
                df = 1
            End If
            output_t(t - 1).FiHC_nd = FiHC_t
            If usaTempAria Then
                ' The controlled quantity stores tetaInt, and the other temperature comes from the
                ' chosen column df.
                output_t(t - 1).tetaint_op = teta_op(df)
                output_t(t - 1).tetaint_a = tetaInt
            Else
                output_t(t - 1).tetaint_op = tetaInt
                output_t(t - 1).tetaint_a = teta_a(df)
            End If
            output_t(t - 1).tetaint_rm = teta_rm(df)
            If Not FiHC_t = 0 Then
                ' Discomfort is recorded only when power is nonzero and the set point is active.
                ' For example, saturated heating with tetaInt 19, tetaSet 20 and Discomfort 0.5
                ' gives UnderHeating 1.
                If tetaInt - tetaSet > general.Discomfort AndAlso Not tetaSetC = 999 Then
                    output_t(t - 1).OverHeating = tetaInt - tetaSet
                    output_t(t - 1).UnderHeating = 0
                ElseIf tetaSet - tetaInt > general.Discomfort AndAlso Not tetaSetH = -999 Then
                    output_t(t - 1).OverHeating = 0
                    output_t(t - 1).UnderHeating = tetaSet - tetaInt
                End If
            End If
            Calcola_output(t - 1)
            If general.CalcolaImpiantoOraPerOra Then
                ' The hour is snapshotted and the plant calculation requested; the method then
                ' blocks on the semaphore until it is released.
                snapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, t - 1, startTm - 1)
                If Not calcoloAnnullato Then
                    richiediCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, t - 1, startTm - 1)
                End If
                lstSemaforoCalcImp(0).WaitOne()
                istanzaImp = New clEN_ISO_DIS_52016(True, -1, -1)
                caricaSnapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, t - 1, startTm - 1, True, istanzaImp)
                ' The plant result is read from a snapshot loaded into a fresh instance, and its
                ' cloned hour replaces this hour's output.
                output_t(t - 1) = CType(istanzaImp.output_t(t - 1).Clone(), clEN_ISO_DIS_52016_Output_t)
                istanzaImp = Nothing
                percCalcoloCarichi = 1
            End If
            If lstSonde.Count > 0 Then
                For el = 1 To Eln
                    riga = 1 + PlnSum(el) + 1
                    ' Probe values use the chosen column df, overwriting the per-mode values set
                    ' above.
                    structures(el - 1).T_int_r_mn = VecB(riga, df)
                    If el = Eln Then
                        riga = VecB.GetLength(0) - 1
                    Else
                        ' The last node of element el sits one row before the first node of el +
                        ' 1; the last element's last node is the final row, j.
                        riga = 1 + PlnSum(el + 1) + 1 - 1
                    End If
                    structures(el - 1).T_nodo_est = VecB(riga, df)
                Next
                For iSonda As Integer = 0 To lstSonde.Count - 1
                    el = lstSonde(iSonda)
                    probe = New clEN_ISO_DIS_52016_Probe()
                    probe.Passo = t - 1
                    probe.asoleli = structures(el).asol_pli_list_eli(structures(el).asol_pli_list_eli.Count - 1)
                    probe.extraF = structures(el).extraF
                    probe.Fi_int_a = structures(el).Fi_int_a
                    probe.Fi_sol_zi = structures(el).Fi_sol_zi
                    probe.Fsh = structures(el).Fsh
                    probe.Hksol = structures(el).hksun
                    If structures(el).Subtype = E_SUBTYPE.OP Or structures(el).Subtype = E_SUBTYPE.W Then
                        ' Diffuse and direct irradiance are recorded only for opaque elements and
                        ' windows.
                        probe.IsoleliDiff = structures(el).Isoleli - structures(el).Isoleli_dir
                        probe.IsoleliDir = structures(el).Isoleli_dir
                    Else
                        probe.IsoleliDiff = 0
                        probe.IsoleliDir = 0
                    End If
                    probe.Teta_nodoEst = structures(el).T_nodo_est
                    probe.T_int_r_mn = structures(el).T_int_r_mn
                    probe.Wksol = structures(el).wksun
                    probe.Fw_orario = structures(el).fw_orario_strutt
                    probe.delta_teta_sky = output_t(t - 1)._delta_teta_sky
                    Sonde(el).Add(probe)
                Next
                probe = Nothing
            End If
            percCalcoloCarichi -= 1
            If percCalcoloCarichi = 0 AndAlso sw IsNot Nothing Then
                sw.Stop()
                percCalcoloCarichi = 100
                numConteggiTempoDiCalcolo += 1
                If general.CalcolaImpiantoOraPerOra Then
                    TempoDiCalcoloLast += sw.ElapsedMilliseconds
                Else
                    ' Without hourly plant runs, one block is 100 hours, so dividing by 100 gives
                    ' milliseconds per hour.
                    TempoDiCalcoloLast = TempoDiCalcoloLast + sw.ElapsedMilliseconds / 100
                End If
                ' Remaining time in seconds. For example, 50 ms per hour with 2000 hours left
                ' gives 100 s.
                TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
                TempoDiCalcolo *= (stopTm - t)
                TempoDiCalcolo /= 1000
                notificaProgress(GUIDZona & "_" & LastGUIDLocale, 0, TempoDiCalcolo, LunghezzaCalcolo, stopTm, lolo)
                swAttivo = False
            Else
                swAttivo = True
            End If
        Next
        ' Solver objects are released once all hours are done.
        matA_sq = Nothing
        vecB1 = Nothing
        vecB2 = Nothing
        vecB3 = Nothing
        luA = Nothing
        sol1 = Nothing
        sol2 = Nothing
        sol3 = Nothing
    End Sub


End Class
End Namespace
