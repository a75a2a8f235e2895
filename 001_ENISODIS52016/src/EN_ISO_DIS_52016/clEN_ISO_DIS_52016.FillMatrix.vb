' Runs the hourly heat balance of one zone over a range of time steps by building and solving a
' linear system of node temperatures for each hour. Node 1 is the zone air, and each structure
' adds a chain of layer nodes: the first is its inner surface and the last is its outer side. MatA
' and VecB are rebuilt on every pass and solved through one LU decomposition for up to three
' right-hand sides: no power, full heating and full cooling. The solution overwrites VecB, and the
' chosen column becomes the previous-hour state. When the needed power lies within capacity, it is
' interpolated and the hour is solved again with that power alone. Before the loop the method
' derives ground coupling, sky temperature difference, node layout and per-orientation irradiance;
' each hour's results then go to output_t, to probes and, optionally, to an hourly plant
' calculation synchronised through a semaphore.
#Region "Imports"

Imports Meta.Numerics.Matrices
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Strumenti

#End Region

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
        Implements System.ICloneable, System.Xml.Serialization.IXmlSerializable

#Region "Metodi Pubblici"

        Public Sub FillMatrix()

            ' False at the start of a timing block, so a new stopwatch is created at the top of
            ' that hour; it is set True while a block is still counting down.
            Dim misuraAvviata As Boolean
            Dim SOLA_SChERMI_OR As Boolean
            Dim Coperture As Boolean
            Dim uu, xx As Double
            Dim rigaDebug As Integer
            Dim SommaAeli As Double
            Dim hri_medio As Single
            Dim somma_A_hci As Double
            Dim R_gr_eq As Double
            Dim modoH, modoC As Integer
            Dim teta_set As Double
            Dim OK_Interated As Boolean
            Dim azimut As Double
            Dim fattoreH, altezzaOmbraAggetto, altezzaOmbraOstacolo, hpliPrec As Double

            ' The list holds one semaphore created with no free slot and a maximum of one, so
            ' WaitOne in the hourly plant step blocks until the semaphore is released.
            lstSemaforoCalcImp.Clear()

            lstSemaforoCalcImp.Add(New System.Threading.Semaphore(0, 1))

            Dim tminutiMaxImpiantoOrar20 As Stopwatch = Nothing

            Dim fileSimploc As String

            ' When orario2.txt exists in the INI folder, SOLA_SChERMI_OR turns on a per-hour text
            ' trace of window shading, appended to the zone file whose path is set below.
            fileSimploc = System.IO.Path.Combine(Programma.Folder_INI(), "orario2.txt")

            If System.IO.File.Exists(fileSimploc) Then
                SOLA_SChERMI_OR = True
            End If

            ' The zone trace file is deleted first so each run appends to a fresh file;
            ' fileSimploc keeps this path for the appends in the hourly loop.
            fileSimploc = System.IO.Path.Combine(Programma.Folder_INI(), "orario_" & GUIDZona & ".txt")

            If System.IO.File.Exists(fileSimploc) Then
                System.IO.File.Delete(fileSimploc)
            End If

            Dim cdeg As Double = System.Math.PI / 180

            Dim Pigreco_mezzi As Double = System.Math.PI / 2

            Dim Finestre As Boolean
            Dim theta_or_edificio As Double
            Dim cnt13 As Integer
            Dim sper As Boolean
            Dim iRiga, iCol, iCol2, numNodi, numColonne, iEl, iEl2, iPli, iPli2, passo, passoIniziale, passoFinale As Integer
            Dim colonnaDebug, modo As Integer
            Dim _fint_c_Float, _fsol_c_float, fHC_float, _fH_c_float, _fC_c_float As Single
            Dim TetaSkyFloat, Area_for_internal_capacity_IST, Phi_H_float, Phi_C_float As Single
            Dim H_tb As Double
            Dim sottotipi() As E_SUBTYPE
            Dim tipiConfine() As String
            Dim classi() As E_CLASS
            Dim elencoSonde As List(Of Integer)
            Dim teta_gr() As Double
            Dim mese, settimana As Integer
            Dim U_gr_temp, U_gr_as, U_gr_ac, A_floor_tot, Dw, CAeP, U_gr, H_g As Double
            Dim coeff, Esai, t_mese, teta_int_mese, teta_e_mese, Fi_medio, Fi_pi, Fi_pe, Fi_mese As Double
            Dim Rtr_tot, Caal, kaal, DDag, DDes, dRMil_K, R_sig As Double
            Dim modoScelto As Integer
            Dim deltat As Single
            Dim tempPrec() As Double
            Dim tetasetp_H, tetasetp_C, teta_ris As Double
            Dim FiH_max, FiC_max As Single
            Dim FiHC() As Double
            Dim FiHC_nd, Fi_sol_tot As Double
            Dim teta_aria(), teta_rad(), teta_op() As Double
            Dim finestreSchermate, finestreOscurate As List(Of Integer)
            Dim orientamenti As List(Of String)
            Dim chiave As String
            Dim matrice As SquareMatrix
            Dim vettB1, vettB2, vettB3 As ColumnVector
            Dim risolvi3, risolvi2 As Boolean
            Dim lu As SquareLUDecomposition
            Dim sol1, sol2, sol3 As ColumnVector
            Dim ultimoIndice As Integer
            Dim idStruttura, iStr As Integer
            Dim I_sol, I_sol_dir, fattoreW, altezzaTot, ombraAggetto, ombraDx, ombraSx, larghezzaTot, altezzaSole, larghezzaSole As Double
            Dim resutText As System.Text.StringBuilder
            Dim asol, kpli, hpli, teta_0, teta_H, teta_C As Double
            Dim istanzaImpianto As clEN_ISO_DIS_52016
            Dim sonda As clEN_ISO_DIS_52016_Probe

            ' Scans level 0 of the building: any obstacle structure sets Coperture, which later
            ' enables the obstacle shading check for every structure, and any horizontal overhang
            ' sets Finestre.
            For cnt As Integer = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
                If (ClGlobal.edificio.Livelli(0).Strutture(cnt).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO) Then
                    Coperture = True
                End If

                If (ClGlobal.edificio.Livelli(0).Strutture(cnt).Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE) Then
                    Finestre = True
                End If
            Next

            ' Building orientation in radians with 90 degrees removed, so an angle of 90 gives 0
            ' and 180 gives pi/2; it is passed to GetHLOstruzione.
            theta_or_edificio = (ClGlobal.edificio.AngoloOrientamento - 90D) * System.Math.PI / 180

            ' Hours left until the next progress report; it restarts at 100 after each report, or
            ' is set to 1 each hour when the plant is computed hour by hour.
            cnt13 = 100

            sper = False

            ' The per-element arrays below are used 1-based over 1..ElnMax, so index 0 stays
            ' unused and structures(iEl - 1) maps back to the 0-based list.
            ElnMax = structures.Count
            PlnMax = 5

            TetaSkyFloat = general.delta_theta_sk

            ' The sky temperature difference from general is replaced by a latitude band on the
            ' absolute latitude: 66 or more gives 9, strictly between 15 and 66 gives 11, and 15
            ' or less gives 13. For example, 45 gives 11 and exactly 15 gives 13.
            If System.Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66 Then
                TetaSkyFloat = 9
            ElseIf System.Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso System.Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15 Then
                TetaSkyFloat = 11
            Else
                TetaSkyFloat = 13
            End If

            ' Heat capacity of the air node; divided by deltat, it forms both the air-row diagonal
            ' term and the weight on the previous air temperature.
            Area_for_internal_capacity_IST = (general.k_int * general.A_use)

            _fint_c_Float = general.f_int_c
            _fsol_c_float = general.f_sol_c
            _fH_c_float = general.f_H_c
            _fC_c_float = general.f_C_c

            Phi_H_float = general.Phi_H
            ' Cooling capacity is held as a negative number, so that the interpolated cooling
            ' power and its cap are compared on the negative axis.
            Phi_C_float = -general.Phi_C

            H_tb = general.H_tb

            ' Sized ElnMax + 1 so that elements can be addressed 1-based.
            sottotipi = New E_SUBTYPE(ElnMax) {}
            tipiConfine = New String(ElnMax) {}
            classi = New E_CLASS(ElnMax) {}
            elencoSonde = New List(Of Integer)

            Eln = 0

            ' Collects the 0-based indices of probe structures, maps each subtype to a boundary
            ' label, accumulates area sums and fixes the layer count: 5 for OP, GR and AD, 2 for
            ' W, while other subtypes keep their own Pln.
            For iEl = 1 To ElnMax
                If structures(iEl - 1).Sonda Then elencoSonde.Add(iEl - 1)

                sottotipi(iEl) = structures(iEl - 1).Subtype

                If sottotipi(iEl) = E_SUBTYPE.OP Then tipiConfine(iEl) = "EXT"
                If sottotipi(iEl) = E_SUBTYPE.W Then tipiConfine(iEl) = "EXT"
                If sottotipi(iEl) = E_SUBTYPE.GR Then tipiConfine(iEl) = "GR"
                If sottotipi(iEl) = E_SUBTYPE.NA Then tipiConfine(iEl) = "NA"

                classi(iEl) = structures(iEl - 1).Class

                ' A ground element whose class is not F, V1 or V2 is forced to class F.
                If sottotipi(iEl) = E_SUBTYPE.GR Then
                    If Not (classi(iEl) = E_CLASS.F) And Not (classi(iEl) = E_CLASS.V1) And Not (classi(iEl) = E_CLASS.V2) Then
                        classi(iEl) = E_CLASS.F
                    End If
                End If

                ' SommaAeli is the total inner area, while hri_medio and somma_A_hci collect
                ' area-weighted radiative and convective coefficients. Example: areas 10 and 30
                ' with hri 5 and 5.5 give (50 + 165) / 40 = 5.375 after the division below.
                SommaAeli += structures(iEl - 1).Aeli
                hri_medio += structures(iEl - 1).Aeli * structures(iEl - 1).hri_eli
                somma_A_hci += structures(iEl - 1).Aeli * structures(iEl - 1).hci_eli

                If sottotipi(iEl) = E_SUBTYPE.OP Then structures(iEl - 1).Pln = 5
                If sottotipi(iEl) = E_SUBTYPE.W Then structures(iEl - 1).Pln = 2
                If sottotipi(iEl) = E_SUBTYPE.GR Then structures(iEl - 1).Pln = 5
                If sottotipi(iEl) = E_SUBTYPE.AD Then structures(iEl - 1).Pln = 5
            Next

            ' One probe list per flagged structure, keyed by the same 0-based structure index used
            ' when probe records are added each hour.
            Sonde.Clear()
            For Each idSonda As Integer In elencoSonde
                Sonde.Add(idSonda, New clEN_ISO_DIS_52016_Probes())
            Next

            ' Turns the weighted sum into the area-weighted mean radiative coefficient, which each
            ' inner surface node uses toward the mean radiant surface temperature.
            hri_medio = hri_medio / SommaAeli

            Eln = ElnMax

            teta_gr = New Double(12) {}

            ' CAeP is floor area over half the perimeter, and Dw is an equivalent thickness.
            ' Example: A_f_tot 100 and P 40 give CAeP 5; D_w_e 0.3, lambda_g 2, R_f 0 and R_s_e
            ' 0.04 give Dw 0.38.
            CAeP = general.A_f_tot / (0.5 * general.P)
            A_floor_tot = general.A_f_tot * general.f_f
            Dw = general.D_w_e + (general.lambda_g * (0 + general.R_f + general.R_s_e))

            ' Two ground transmittance expressions exist, and the first is used when Dw is smaller
            ' than CAeP. With the numbers above, U_gr_as = 4 / (15.708 + 0.38) * ln(15.708 / 0.38
            ' + 1) ≈ 0.2486 * 3.746 ≈ 0.93.
            U_gr_as = ((2.0# * general.lambda_g) / (System.Math.PI * CAeP + Dw)) * Math.Log(System.Math.PI * CAeP / Dw + 1.0#)
            U_gr_ac = general.lambda_g / (0.457 * CAeP + Dw)

            If (Dw < CAeP) Then
                U_gr_temp = U_gr_as
            Else
                U_gr_temp = U_gr_ac
            End If

            Rtr_tot = Dw
            U_gr = U_gr_temp

            ' H_g multiplies the annual mean temperature difference in the monthly loop. coeff and
            ' Esai turn the internal and external annual amplitudes into periodic heat flows, Esai
            ' using a logarithm of delta over the thickness.
            H_g = general.f_f * ((general.A_f_tot * U_gr) + (general.P * general.psi_wf))

            coeff = general.f_f * (general.A_f_tot * general.lambda_g / Rtr_tot * Math.Sqrt(2.0# / (((1.0# + (general.delta / Rtr_tot)) ^ 2.0#) + 1.0#)))

            Esai = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log(general.delta / Rtr_tot + 1.0#))

            Caal = 0.5 * general.Rhoc

            kaal = (general.lambda_g)

            DDag = 0.5 / kaal

            DDes = general.R_f

            dRMil_K = general.R_s_i

            ' The resistance left after removing, from 1 / U_gr, the inner surface resistance
            ' R_s_i, R_f and half a soil layer (0.5 / lambda_g). As R_gr_eq, its inverse links
            ' each ground element's outer node to teta_gr.
            R_sig = (1 / U_gr) - dRMil_K - DDes - DDag

            ' Monthly ground boundary temperature: the monthly internal temperature minus the
            ' total flow (mean plus two cosine terms shifted by alpha and beta) divided by f_f *
            ' A_f_tot * U_gr. The months 1..12 match input_t(...).month, which indexes teta_gr
            ' later.
            For mese = 1 To 12
                t_mese = mese
                teta_int_mese = general.theta_int_an - general.theta_int_amp * Math.Cos(2 * Math.PI * (t_mese - general.tau) / 12)
                teta_e_mese = general.theta_e_an - general.theta_e_amp * Math.Cos(2 * Math.PI * (t_mese - general.tau) / 12)
                Fi_medio = H_g * (general.theta_int_an - general.theta_e_an)
                Fi_pi = -coeff * general.theta_int_amp * Math.Cos(2 * Math.PI * (t_mese - general.tau + general.alpha) / 12)
                Fi_pe = Esai * general.theta_e_amp * Math.Cos(2 * Math.PI * (t_mese - general.tau - general.beta) / 12)
                Fi_mese = Fi_medio + Fi_pi + Fi_pe
                teta_gr(mese) = teta_int_mese - Fi_mese / (general.f_f * general.A_f_tot * U_gr)
                If mese = 6 Then R_gr_eq = R_sig
            Next

            ' Copies the layer counts fixed above into a 1-based array.
            Pln = New Integer(ElnMax) {}
            For iEl = 1 To ElnMax
                Pln(iEl) = structures(iEl - 1).Pln
            Next

            ' modoScelto selects the VecB column carried into the next hour; it starts at 1, the
            ' no-power mode.
            nrHCmodes = 3
            modoScelto = 1

            If sper Then
                For rigaDebug = 1 To UBound(MatA, 1)
                    For colonnaDebug = 1 To UBound(MatA, 2)
                        MsgBox("MatA(" & Format(rigaDebug, "0") & "," & Format(colonnaDebug, "0") & ")=" & CStr(MatA(rigaDebug, colonnaDebug)), MsgBoxStyle.Information, "Debug")
                    Next
                Next
            End If

            ' PlnSum(iEl) counts the layer nodes before element iEl, so its layer iPli sits at
            ' node 1 + PlnSum(iEl) + iPli. Example: Pln 5, 2, 5 gives PlnSum 0, 5, 7, puts element
            ' 2's first layer at node 7, and leaves numNodi at 13.
            PlnSum = New Integer(ElnMax) {}
            numNodi = 1
            For iEl = 1 To Eln
                PlnSum(iEl) = numNodi - 1
                numNodi = numNodi + Pln(iEl)
            Next
            numColonne = numNodi

            ' Sized numNodi + 1 and used 1-based; VecB has one column per heating/cooling mode and
            ' also stores the solution.
            tempPrec = New Double(numNodi) {}
            VecB = New Double(numNodi, 3) {}
            MatA = New Double(numNodi, numNodi) {}

            ' Every node starts at 20, so the first hour has a previous state for its capacity
            ' terms.
            For iRiga = 1 To numNodi
                tempPrec(iRiga) = 20
                For modo = 1 To 3
                    VecB(iRiga, modo) = 20
                Next
            Next

            ' With no step range the whole period from HoursCount is run; otherwise the start
            ' moves periodoCalibrazione hours earlier, but not before step 1. Steps are 1-based
            ' while arrays use passo - 1. Example: From 100, To 200 and periodoCalibrazione 48
            ' give steps 53..201 and LunghezzaCalcolo 149.
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                passoIniziale = 1
                passoFinale = HoursCount()
            Else
                passoIniziale = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
                passoFinale = general.ToTimeStep + 1
            End If

            LunghezzaCalcolo = passoFinale - passoIniziale + 1

            ' Clears the outputs of the range, so hours not reached after a cancellation read as
            ' zero.
            For passo = passoIniziale To passoFinale
                output_t(passo - 1).FiHC_nd = 0
                output_t(passo - 1).tetaint_op = 0
                output_t(passo - 1).tetaint_a = 0
                output_t(passo - 1).tetaint_rm = 0
            Next

            FiHC = New Double(3) {}
            teta_aria = New Double(3) {}
            teta_rad = New Double(3) {}
            teta_op = New Double(3) {}

            finestreSchermate = New List(Of Integer)
            finestreOscurate = New List(Of Integer)
            orientamenti = New List(Of String)(Eln)

            ' Collects distinct orientations as Beta|Gamma keys rounded by the N0 format, lists W
            ' structures with shading devices or darkening, and allocates one ZTU temperature per
            ' hour.
            For iEl = 0 To Eln - 1
                chiave = structures(iEl).Beta.ToString("N0")
                chiave &= "|"
                chiave &= structures(iEl).Gamma.ToString("N0")
                If Not orientamenti.Contains(chiave) Then orientamenti.Add(chiave)

                If structures(iEl).Subtype = E_SUBTYPE.W Then
                    If structures(iEl).Schermata Then finestreSchermate.Add(iEl)
                    If structures(iEl).Oscurata Then finestreOscurate.Add(iEl)
                End If

                If structures(iEl).Subtype = E_SUBTYPE.ZTU Then structures(iEl).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
            Next

            ' Solver objects of dimension numNodi; each pass fills them 0-based from the 1-based
            ' arrays, and ultimoIndice is numNodi - 1.
            matrice = New SquareMatrix(MatA.GetLength(0) - 1)
            vettB1 = New ColumnVector(MatA.GetLength(0) - 1)
            vettB2 = New ColumnVector(MatA.GetLength(0) - 1)
            vettB3 = New ColumnVector(MatA.GetLength(0) - 1)
            sol1 = Nothing
            sol2 = Nothing
            sol3 = Nothing
            ultimoIndice = MatA.GetLength(0) - 2

            ' Irradiance dictionaries are rebuilt for every hour of the range before the main
            ' loop, because the non-simple solar path reads I_sol_All and I_sol_dir_All by the
            ' same Beta|Gamma key, and a missing key makes the dictionary lookup throw.
            For passo = passoIniziale To passoFinale
                climate(passo - 1).I_sol_All = New Dictionary(Of String, Double)
                climate(passo - 1).I_sol_dif_All = New Dictionary(Of String, Double)
                climate(passo - 1).I_sol_dir_All = New Dictionary(Of String, Double)
                For iOr As Integer = 0 To orientamenti.Count - 1
                    CalcolaBetaGamma(passo - 1, orientamenti(iOr))
                Next
            Next

            numConteggiTempoDiCalcolo = 0

            ' Main hourly loop; a cancellation takes effect at the top of the next hour.
            For passo = passoIniziale To passoFinale

                If calcoloAnnullato Then
                    Exit For
                End If

                output_t(passo - 1)._delta_teta_sky = TetaSkyFloat

                ' A new stopwatch starts at the first hour of each timing block.
                If Not misuraAvviata Then
                    tminutiMaxImpiantoOrar20 = New Stopwatch()
                    tminutiMaxImpiantoOrar20.Start()
                End If

                tetasetp_H = input_t(passo - 1).tetasetp_H
                tetasetp_C = input_t(passo - 1).tetasetp_C
                mese = input_t(passo - 1).month
                settimana = input_t(passo - 1).week
                deltat = input_t(passo - 1).deltat

                ' The chosen mode's temperatures from the last solve become the previous-hour
                ' state used in every capacity term.
                For iRiga = 1 To numNodi
                    tempPrec(iRiga) = VecB(iRiga, modoScelto)
                Next

                ' A heating setpoint below -995 disables heating for this hour; otherwise the
                ' hour's maximum heating power comes from schedule.
                If tetasetp_H < -995 Then
                    FiH_max = 0
                Else
                    FiH_max = schedule(passo - 1).FIH
                    If Math.Abs(schedule(passo - 1).FIH - Phi_H_float) > 0.01 Then
                        schedule(passo - 1).FIH = schedule(passo - 1).FIH
                    End If
                End If

                ' Likewise, a cooling setpoint above 995 disables cooling.
                If tetasetp_C > 995 Then
                    FiC_max = 0
                Else
                    FiC_max = schedule(passo - 1).FIC
                End If

                ' Mode 1 starts each hour without power. With only heating or only cooling
                ' available, that source takes mode 2 and nrHCmodes is 2; with both, heating is
                ' mode 2 and cooling mode 3.
                FiHC(1) = 0

                If FiH_max = 0 And FiC_max = 0 Then
                    nrHCmodes = 1
                ElseIf FiC_max = 0 Then
                    modoH = 2
                    nrHCmodes = 2
                    FiHC(2) = FiH_max
                ElseIf FiH_max = 0 Then
                    modoC = 2
                    nrHCmodes = 2
                    FiHC(2) = FiC_max
                Else
                    nrHCmodes = 3
                    modoH = 2
                    modoC = 3
                    FiHC(2) = FiH_max
                    FiHC(3) = FiC_max
                End If

                ' Each pass rebuilds and solves the whole system; a second pass runs only after
                ' Continue Do, when the needed power was interpolated and is then applied as mode
                ' 1.
                Do
                    For iRiga = 1 To numNodi
                        For modo = 1 To 3
                            VecB(iRiga, modo) = 0
                        Next
                        For iCol = 1 To numColonne
                            MatA(iRiga, iCol) = 0
                        Next
                    Next

                    ' Screened windows: transmittance is reset to the unscreened value, then
                    ' pDizTau entries with the same Id are scanned in order. A ControlloI entry
                    ' copies both transmittances and the thresholds and sets IAuto; otherwise the
                    ' hourly Tau for the current hour of day applies while passo lies in da..a
                    ' inclusive, and the scan stops there.
                    For iEl = 0 To finestreSchermate.Count - 1
                        iStr = finestreSchermate(iEl)
                        structures(iStr).tsol_eli = structures(iStr).tsol_eli_nonschermato
                        idStruttura = structures(iStr).Id
                        For iTau As Integer = 0 To pDizTau.Count - 1
                            If pDizTau(iTau).id = idStruttura Then
                                If pDizTau(iTau).ControlloI Then
                                    structures(iStr).tsol_eli_schermato = pDizTau(iTau).TauON
                                    structures(iStr).tsol_eli_nonschermato = pDizTau(iTau).TauOFF
                                    structures(iStr).IThreshold_min = pDizTau(iTau).IThreshold_min
                                    structures(iStr).IThreshold_max = pDizTau(iTau).IThreshold_max
                                    structures(iStr).IThreshold_Timeshift = pDizTau(iTau).IThreshold_TimeShift
                                    structures(iStr).IAuto = True
                                Else
                                    structures(iStr).IAuto = False
                                    If passo >= pDizTau(iTau).da AndAlso Not (passo > pDizTau(iTau).a) Then
                                        structures(iStr).tsol_eli = pDizTau(iTau).Tau(climate(passo - 1).hour - 1)
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                    Next

                    ' Darkened windows: the first-layer conductance is reset to its open value and
                    ' switched to the darkened one while passo lies in the da..a range of an entry
                    ' with the same Id.
                    For iEl = 0 To finestreOscurate.Count - 1
                        iStr = finestreOscurate(iEl)
                        structures(iStr).hpli_1_eli = structures(iStr).hpli_1_eli_non_osc
                        idStruttura = structures(iStr).Id
                        For iTau As Integer = 0 To pDizTau.Count - 1
                            If pDizTau(iTau).id = idStruttura Then
                                If passo >= pDizTau(iTau).da AndAlso Not (passo > pDizTau(iTau).a) Then
                                    structures(iStr).hpli_1_eli = structures(iStr).hpli_1_eli_osc
                                    Exit For
                                End If
                            End If
                        Next
                    Next

                    resutText = New System.Text.StringBuilder
                    resutText.Clear()

                    Fi_sol_tot = 0

                    ' First solar pass: only W structures with asol_pli_5_eli above zero produce
                    ' transmitted gain, summed into Fi_sol_tot, which feeds the air row and the
                    ' inner surface rows.
                    For iEl = 1 To Eln
                        If structures(iEl - 1).Subtype = E_SUBTYPE.W AndAlso structures(iEl - 1).asol_pli_5_eli > 0 Then
                            I_sol = 0
                            I_sol_dir = 0

                            ' SoleSemplice reads the five main orientation fields with a fixed
                            ' azimut (S and H 0, E pi/2, W -pi/2, N pi); otherwise values come
                            ' from the Beta|Gamma dictionaries, and azimut is -Gamma in radians.
                            If SoleSemplice Then
                                Select Case structures(iEl - 1).V_main_orientation
                                    Case E_ORIENTATION.E
                                        I_sol = climate(passo - 1).I_sol_E
                                        I_sol_dir = climate(passo - 1).I_sol_E_Dir
                                        azimut = Math.PI / 2
                                    Case E_ORIENTATION.N
                                        I_sol = climate(passo - 1).I_sol_N
                                        I_sol_dir = climate(passo - 1).I_sol_N_Dir
                                        azimut = Math.PI
                                    Case E_ORIENTATION.W
                                        I_sol = climate(passo - 1).I_sol_W
                                        I_sol_dir = climate(passo - 1).I_sol_W_Dir
                                        azimut = -Math.PI / 2
                                    Case E_ORIENTATION.S
                                        I_sol = climate(passo - 1).I_sol_S
                                        I_sol_dir = climate(passo - 1).I_sol_S_Dir
                                        azimut = 0
                                    Case E_ORIENTATION.H
                                        I_sol = climate(passo - 1).I_sol_H
                                        I_sol_dir = climate(passo - 1).I_sol_H_Dir
                                        azimut = 0
                                End Select
                            Else
                                chiave = structures(iEl - 1).Beta.ToString("N0")
                                chiave &= "|"
                                chiave &= structures(iEl - 1).Gamma.ToString("N0")
                                azimut = -structures(iEl - 1).Gamma / (180 / Math.PI)
                                I_sol = climate(passo - 1).I_sol_All(chiave)
                                I_sol_dir = climate(passo - 1).I_sol_dir_All(chiave)
                            End If

                            ' Shading factors are worked out only when direct irradiance is
                            ' present.
                            If I_sol_dir > 0 Then
                                altezzaTot = 0
                                ombraAggetto = 0
                                altezzaOmbraAggetto = 0

                                ' Overhang shadow depth = Dk * tan(Alfa) / cos(Fi - azimut) - Lk,
                                ' clamped to 0..Hk. Example: Dk 1, Alfa 45 degrees, sun straight
                                ' on, Lk 0.2 and Hk 1.5 give 0.8.
                                If structures(iEl - 1).overHang IsNot Nothing Then
                                    altezzaOmbraAggetto = structures(iEl - 1).overHang.Hk
                                    ombraAggetto = structures(iEl - 1).overHang.Dk
                                    ombraAggetto *= Math.Tan(climate(passo - 1).Alfa)
                                    ombraAggetto /= Math.Cos(climate(passo - 1).Fi - azimut)
                                    ombraAggetto -= structures(iEl - 1).overHang.Lk
                                    If ombraAggetto > 0 Then
                                        altezzaOmbraAggetto = Math.Min(structures(iEl - 1).overHang.Hk, ombraAggetto)
                                    Else
                                        altezzaOmbraAggetto = 0
                                    End If
                                    altezzaTot = structures(iEl - 1).overHang.Hk
                                End If

                                altezzaOmbraOstacolo = 0

                                ' The obstacle test runs when the building has any obstacle or
                                ' this structure has one, and only while Beta minus the solar
                                ' altitude lies within ±90 degrees. GetHLOstruzione fills uu and
                                ' xx by reference, and the shadow uu - xx * tan(Alfa) is clamped
                                ' to 0..Hk of the structure.
                                If Coperture OrElse structures(iEl - 1).obstacle IsNot Nothing Then
                                    If structures(iEl - 1).Beta - climate(passo - 1).Alfa * (180 / Math.PI) <= 90 AndAlso structures(iEl - 1).Beta - climate(passo - 1).Alfa * (180 / Math.PI) >= -90 Then
                                        ClGlobal.edificio.GetHLOstruzione(structures(iEl - 1).xBari, structures(iEl - 1).yBari, structures(iEl - 1).zBari, structures(iEl - 1).Vx, structures(iEl - 1).Vy, climate(passo - 1).Alfa, climate(passo - 1).Fi, theta_or_edificio, uu, xx)
                                        altezzaOmbraOstacolo = uu - xx * Math.Tan(climate(passo - 1).Alfa)
                                        altezzaOmbraOstacolo = Math.Max(0, altezzaOmbraOstacolo)
                                        altezzaOmbraOstacolo = Math.Min(structures(iEl - 1).Hk, altezzaOmbraOstacolo)
                                        altezzaTot = structures(iEl - 1).Hk
                                    End If
                                End If

                                ' Sunlit fraction of height, with obstacle and overhang shadows
                                ' added together. Example: overhang Hk 1.5, shadow 0.8 and no
                                ' obstacle give 0.7 / 1.5 ≈ 0.47. When the obstacle test ran,
                                ' altezzaTot is the structure's Hk; when neither device applied,
                                ' it is 0 and the factor is 1.
                                If altezzaTot > 0 Then
                                    altezzaSole = Math.Max(0, altezzaTot - (altezzaOmbraOstacolo + altezzaOmbraAggetto))
                                    fattoreH = altezzaSole / altezzaTot
                                Else
                                    altezzaSole = 0
                                    fattoreH = 1
                                End If

                                larghezzaTot = 0
                                ombraDx = 0

                                ' The right fin counts only when Fi - azimut is at most 0, and the
                                ' left fin only when it is at least 0. Each shadow is Dk * |tan(Fi
                                ' - azimut)| - Lk, clamped to 0..Wk, and larghezzaTot takes the Wk
                                ' of the last fin that applied.
                                If structures(iEl - 1).RsideFin IsNot Nothing Then
                                    If climate(passo - 1).Fi - azimut <= 0 Then
                                        ombraDx = structures(iEl - 1).RsideFin.Dk
                                        ombraDx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - azimut))
                                        ombraDx -= structures(iEl - 1).RsideFin.Lk
                                        If ombraDx > 0 Then
                                            ombraDx = Math.Min(structures(iEl - 1).RsideFin.Wk, ombraDx)
                                        Else
                                            ombraDx = 0
                                        End If
                                        larghezzaTot = structures(iEl - 1).RsideFin.Wk
                                    End If
                                End If

                                ombraSx = 0

                                If structures(iEl - 1).LsideFin IsNot Nothing Then
                                    If climate(passo - 1).Fi - azimut >= 0 Then
                                        ombraSx = structures(iEl - 1).LsideFin.Dk
                                        ombraSx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - azimut))
                                        ombraSx -= structures(iEl - 1).LsideFin.Lk
                                        If ombraSx > 0 Then
                                            ombraSx = Math.Min(structures(iEl - 1).LsideFin.Wk, ombraSx)
                                        Else
                                            ombraSx = 0
                                        End If
                                        larghezzaTot = structures(iEl - 1).LsideFin.Wk
                                    End If
                                End If

                                If larghezzaTot > 0 Then
                                    larghezzaSole = Math.Max(0, larghezzaTot - (ombraDx + ombraSx))
                                    fattoreW = larghezzaSole / larghezzaTot
                                Else
                                    larghezzaSole = 0
                                    fattoreW = 1
                                End If

                                ' Only the direct part is scaled, so I_sol becomes diffuse +
                                ' direct * fattoreH * fattoreW. Example: 500 total with 300 direct
                                ' and factors 0.47 and 1 gives 200 + 141 = 341.
                                I_sol -= I_sol_dir
                                I_sol_dir *= fattoreH
                                I_sol_dir *= fattoreW
                                I_sol += I_sol_dir

                                ' Automatic windows pick their transmittance from the shaded
                                ' irradiance and record it in their history, once per hour on the
                                ' first pass.
                                If structures(iEl - 1).IAuto Then
                                    structures(iEl - 1).tsol_eli = structures(iEl - 1).GetTSol_Eli_Auto(I_sol)
                                    If Not OK_Interated Then structures(iEl - 1).ISol_Eli_Storico_Push(I_sol)
                                End If
                            End If

                            ' Trace row for windows with azimut 0, written on the first pass of an
                            ' hour only, so a re-solve does not add it twice.
                            If SOLA_SChERMI_OR AndAlso azimut = 0 AndAlso Not OK_Interated Then
                                System.IO.File.AppendAllText(fileSimploc, climate(passo - 1).month.ToString() & vbTab & climate(passo - 1).monthday.ToString() & vbTab & climate(passo - 1).hour.ToString() & vbTab & fattoreH.ToString() & vbTab & I_sol_dir.ToString() & vbTab & climate(passo - 1).Fi.ToString() & vbTab & climate(passo - 1).Alfa.ToString() & vbCrLf)
                            End If

                            ' Transmitted gain = tsol_eli * Aeli * shaded I_sol, kept on the
                            ' structure for the probes.
                            structures(iEl - 1).Fi_sol_zi = structures(iEl - 1).tsol_eli * structures(iEl - 1).Aeli * I_sol
                            Fi_sol_tot += structures(iEl - 1).Fi_sol_zi
                        End If
                    Next

                    iRiga = 1

                    ' Air-node right side: outdoor air through H_tb, ventilation Hve at supply
                    ' temperature, the convective shares f_int_c and f_sol_c of internal and solar
                    ' gains, and stored heat from the previous air temperature.
                    XTemp = H_tb * climate(passo - 1).tetae_air + output_t(passo - 1).Hve * input_t(passo - 1).tetasup + _fint_c_Float * output_t(passo - 1).Fiint_zi + _fsol_c_float * Fi_sol_tot + Area_for_internal_capacity_IST / deltat * tempPrec(iRiga)

                    ' The convective share of heating/cooling power follows its sign: f_H_c when
                    ' positive and f_C_c otherwise, which includes the zero power of mode 1.
                    For modo = 1 To nrHCmodes
                        If FiHC(modo) > 0 Then
                            fHC_float = _fH_c_float
                        Else
                            fHC_float = _fC_c_float
                        End If
                        VecB(iRiga, modo) += XTemp + fHC_float * FiHC(modo)
                    Next

                    iCol = 1
                    ' The air-row diagonal collects capacity / deltat, all inner convective
                    ' conductances, H_tb and Hve; the loop below puts -Aeli * hci_eli on each
                    ' element's first node.
                    MatA(iRiga, iCol) += Area_for_internal_capacity_IST / deltat + somma_A_hci + H_tb + output_t(passo - 1).Hve

                    For iEl = 1 To Eln
                        iPli = 1
                        iCol = 1 + PlnSum(iEl) + iPli
                        MatA(iRiga, iCol) += -structures(iEl - 1).Aeli * structures(iEl - 1).hci_eli
                    Next

                    ' One row per layer node, in PlnSum order, so iRiga runs from 2 to numNodi.
                    For iEl = 1 To Eln
                        For iPli = 1 To Pln(iEl)
                            iRiga = iRiga + 1

                            asol = 0
                            hpli = 0
                            kpli = 0

                            ' Properties of the layer position; layer 5 has no conductance to a
                            ' next node, so hpli stays 0 there.
                            Select Case iPli
                                Case 1
                                    asol = structures(iEl - 1).asol_pli_1_eli
                                    kpli = structures(iEl - 1).kpli_1_eli
                                    hpli = structures(iEl - 1).hpli_1_eli
                                Case 2
                                    asol = structures(iEl - 1).asol_pli_2_eli
                                    kpli = structures(iEl - 1).kpli_2_eli
                                    hpli = structures(iEl - 1).hpli_2_eli
                                Case 3
                                    asol = structures(iEl - 1).asol_pli_3_eli
                                    kpli = structures(iEl - 1).kpli_3_eli
                                    hpli = structures(iEl - 1).hpli_3_eli
                                Case 4
                                    asol = structures(iEl - 1).asol_pli_4_eli
                                    kpli = structures(iEl - 1).kpli_4_eli
                                    hpli = structures(iEl - 1).hpli_4_eli
                                Case 5
                                    asol = structures(iEl - 1).asol_pli_5_eli
                                    kpli = structures(iEl - 1).kpli_5_eli
                            End Select

                            I_sol = 0
                            I_sol_dir = 0

                            If SoleSemplice Then
                                Select Case structures(iEl - 1).V_main_orientation
                                    Case E_ORIENTATION.E
                                        I_sol = climate(passo - 1).I_sol_E
                                        I_sol_dir = climate(passo - 1).I_sol_E_Dir
                                        azimut = Math.PI / 2
                                    Case E_ORIENTATION.N
                                        I_sol = climate(passo - 1).I_sol_N
                                        I_sol_dir = climate(passo - 1).I_sol_N_Dir
                                        azimut = Math.PI
                                    Case E_ORIENTATION.W
                                        I_sol = climate(passo - 1).I_sol_W
                                        I_sol_dir = climate(passo - 1).I_sol_W_Dir
                                        azimut = -Math.PI / 2
                                    Case E_ORIENTATION.S
                                        I_sol = climate(passo - 1).I_sol_S
                                        I_sol_dir = climate(passo - 1).I_sol_S_Dir
                                        azimut = 0
                                    Case E_ORIENTATION.H
                                        I_sol = climate(passo - 1).I_sol_H
                                        I_sol_dir = climate(passo - 1).I_sol_H_Dir
                                        azimut = 0
                                End Select
                            Else
                                chiave = structures(iEl - 1).Beta.ToString("N0")
                                chiave &= "|"
                                chiave &= structures(iEl - 1).Gamma.ToString("N0")
                                azimut = -structures(iEl - 1).Gamma / (180 / Math.PI)
                                I_sol = climate(passo - 1).I_sol_All(chiave)
                                I_sol_dir = climate(passo - 1).I_sol_dir_All(chiave)
                            End If

                            ' Each layer starts with factors 1 and sunlit sizes 0, so without
                            ' direct beam it keeps full irradiance and Fsh 1.
                            fattoreH = 1
                            fattoreW = 1
                            altezzaSole = 0
                            larghezzaSole = 0

                            If I_sol_dir > 0 Then
                                altezzaTot = 0
                                altezzaOmbraAggetto = 0
                                altezzaOmbraOstacolo = 0

                                If structures(iEl - 1).overHang IsNot Nothing Then
                                    altezzaOmbraAggetto = structures(iEl - 1).overHang.Hk
                                    ombraAggetto = structures(iEl - 1).overHang.Dk
                                    ombraAggetto *= Math.Tan(climate(passo - 1).Alfa)
                                    ombraAggetto /= Math.Cos(climate(passo - 1).Fi - azimut)
                                    ombraAggetto -= structures(iEl - 1).overHang.Lk
                                    If ombraAggetto > 0 Then
                                        altezzaOmbraAggetto = Math.Min(structures(iEl - 1).overHang.Hk, ombraAggetto)
                                    Else
                                        altezzaOmbraAggetto = 0
                                    End If
                                    altezzaTot = structures(iEl - 1).overHang.Hk
                                End If

                                ' Same obstacle test as the window pass, written in radians with
                                ' cdeg and Pigreco_mezzi.
                                If Coperture OrElse structures(iEl - 1).obstacle IsNot Nothing Then
                                    If structures(iEl - 1).Beta * cdeg - climate(passo - 1).Alfa <= Pigreco_mezzi AndAlso structures(iEl - 1).Beta * cdeg - climate(passo - 1).Alfa >= -Pigreco_mezzi Then
                                        ClGlobal.edificio.GetHLOstruzione(structures(iEl - 1).xBari, structures(iEl - 1).yBari, structures(iEl - 1).zBari, structures(iEl - 1).Vx, structures(iEl - 1).Vy, climate(passo - 1).Alfa, climate(passo - 1).Fi, theta_or_edificio, uu, xx)
                                        altezzaOmbraOstacolo = uu - xx * Math.Tan(climate(passo - 1).Alfa)
                                        altezzaOmbraOstacolo = Math.Max(0, altezzaOmbraOstacolo)
                                        altezzaOmbraOstacolo = Math.Min(structures(iEl - 1).Hk, altezzaOmbraOstacolo)
                                        altezzaTot = structures(iEl - 1).Hk
                                    End If
                                End If

                                If altezzaTot > 0 Then
                                    altezzaSole = Math.Max(0, altezzaTot - (altezzaOmbraOstacolo + altezzaOmbraAggetto))
                                    fattoreH = altezzaSole / altezzaTot
                                End If

                                larghezzaTot = 0
                                ombraDx = 0

                                If structures(iEl - 1).RsideFin IsNot Nothing Then
                                    If climate(passo - 1).Fi - azimut <= 0 Then
                                        ombraDx = structures(iEl - 1).RsideFin.Dk
                                        ombraDx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - azimut))
                                        ombraDx -= structures(iEl - 1).RsideFin.Lk
                                        If ombraDx > 0 Then
                                            ombraDx = Math.Min(structures(iEl - 1).RsideFin.Wk, ombraDx)
                                        Else
                                            ombraDx = 0
                                        End If
                                        larghezzaTot = structures(iEl - 1).RsideFin.Wk
                                    End If
                                End If

                                ombraSx = 0

                                If structures(iEl - 1).LsideFin IsNot Nothing Then
                                    If climate(passo - 1).Fi - azimut >= 0 Then
                                        ombraSx = structures(iEl - 1).LsideFin.Dk
                                        ombraSx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - azimut))
                                        ombraSx -= structures(iEl - 1).LsideFin.Lk
                                        If ombraSx > 0 Then
                                            ombraSx = Math.Min(structures(iEl - 1).LsideFin.Wk, ombraSx)
                                        Else
                                            ombraSx = 0
                                        End If
                                        larghezzaTot = structures(iEl - 1).LsideFin.Wk
                                    End If
                                End If

                                If larghezzaTot > 0 Then
                                    larghezzaSole = Math.Max(0, larghezzaTot - (ombraDx + ombraSx))
                                    fattoreW = larghezzaSole / larghezzaTot
                                End If

                                I_sol -= I_sol_dir
                                I_sol_dir *= fattoreH
                                I_sol_dir *= fattoreW
                                I_sol += I_sol_dir
                            End If

                            ' These values do not depend on the layer, so each layer of a
                            ' structure rewrites them with the same result.
                            structures(iEl - 1).Fsh = fattoreH * fattoreW
                            structures(iEl - 1).Isoleli = I_sol
                            structures(iEl - 1).Isoleli_dir = I_sol_dir
                            structures(iEl - 1).hksun = altezzaSole
                            structures(iEl - 1).wksun = larghezzaSole

                            ' Every layer gets its absorbed solar asol * I_sol and its capacity
                            ' term kpli / deltat times its previous temperature.
                            XTemp = asol * I_sol + kpli / deltat * tempPrec(iRiga)

                            For modo = 1 To nrHCmodes
                                VecB(iRiga, modo) += XTemp
                            Next

                            ' The inner surface node also receives the radiative remainder of
                            ' internal, solar and heating/cooling gains, spread per square metre
                            ' of SommaAeli. Example: Fiint_zi 1000, f_int_c 0.4, no other gain and
                            ' SommaAeli 200 add 600 / 200 = 3.
                            If iPli = 1 Then
                                XTemp = (1 - _fint_c_Float) * output_t(passo - 1).Fiint_zi + (1 - _fsol_c_float) * Fi_sol_tot
                                For modo = 1 To nrHCmodes
                                    If FiHC(modo) > 0 Then
                                        fHC_float = _fH_c_float
                                    Else
                                        fHC_float = _fC_c_float
                                    End If
                                    VecB(iRiga, modo) += (XTemp + (1 - fHC_float) * FiHC(modo)) / SommaAeli
                                Next
                                structures(iEl - 1).Fi_int_a = output_t(passo - 1).Fiint_zi
                            ElseIf iPli = Pln(iEl) Then
                                Select Case sottotipi(iEl)
                                    Case E_SUBTYPE.OP, E_SUBTYPE.W
                                        XTemp = (structures(iEl - 1).hce_eli + structures(iEl - 1).hre_eli) * climate(passo - 1).tetae_air
                                        If asol > 0 OrElse sottotipi(iEl) = E_SUBTYPE.W Then
                                            structures(iEl - 1).extraF = structures(iEl - 1).Fsk_eli * structures(iEl - 1).hre_eli * TetaSkyFloat
                                            XTemp -= structures(iEl - 1).extraF
                                        End If
                                        For modo = 1 To nrHCmodes
                                            VecB(iRiga, modo) += XTemp
                                        Next
                                    Case E_SUBTYPE.AD
                                    Case E_SUBTYPE.GR
                                        XTemp = 1 / R_gr_eq * teta_gr(mese)
                                        For modo = 1 To nrHCmodes
                                            VecB(iRiga, modo) += XTemp
                                        Next
                                    Case E_SUBTYPE.ZTU
                                        ' ZTU.Calcola receives the previous step's operative
                                        ' temperature, or 0 on step 1, where no earlier output
                                        ' exists.
                                        If passo >= 2 Then
                                            structures(iEl - 1).ZTU.Calcola(passo - 1, output_t(passo - 2).tetaint_op, climate(passo - 1).tetae_air)
                                        Else
                                            structures(iEl - 1).ZTU.Calcola(passo - 1, 0, climate(passo - 1).tetae_air)
                                        End If
                                        XTemp = (structures(iEl - 1).hce_eli + structures(iEl - 1).hre_eli) * structures(iEl - 1).ZTU.Theta_ZTU(passo - 1)
                                        For modo = 1 To nrHCmodes
                                            VecB(iRiga, modo) += XTemp
                                        Next
                                End Select
                            End If

                            ' Capacity on the diagonal. A first layer adds its hci plus hri_medio
                            ' to the diagonal, -hci to the air node and -(Aeli / SommaAeli) *
                            ' hri_eli to every element's first node, its own included.
                            iCol = 1 + PlnSum(iEl) + iPli
                            MatA(iRiga, iCol) += kpli / deltat

                            If iPli = 1 Then
                                MatA(iRiga, iCol) += structures(iEl - 1).hci_eli + hri_medio
                                MatA(iRiga, 1) += -structures(iEl - 1).hci_eli
                                For iEl2 = 1 To Eln
                                    iPli2 = 1
                                    iCol2 = 1 + PlnSum(iEl2) + iPli2
                                    MatA(iRiga, iCol2) += -(structures(iEl2 - 1).Aeli / SommaAeli) * structures(iEl2 - 1).hri_eli
                                Next
                            ElseIf iPli = Pln(iEl) Then
                                ' The outer-node diagonal mirrors the right-side boundary term
                                ' above, so an AD element has no outward link.
                                Select Case sottotipi(iEl)
                                    Case E_SUBTYPE.OP, E_SUBTYPE.W
                                        MatA(iRiga, iCol) += structures(iEl - 1).hce_eli + structures(iEl - 1).hre_eli
                                    Case E_SUBTYPE.AD
                                    Case E_SUBTYPE.GR
                                        MatA(iRiga, iCol) += 1 / R_gr_eq
                                    Case E_SUBTYPE.ZTU
                                        MatA(iRiga, iCol) += structures(iEl - 1).hce_eli + structures(iEl - 1).hre_eli
                                End Select
                            End If

                            ' Conduction between neighbouring layers: hpliPrec couples to the
                            ' previous node and hpli to the next. hpliPrec is read before its
                            ' update at the end of the iteration and is skipped on layer 1, so a
                            ' value left from the prior element never enters.
                            If iPli > 1 Then
                                MatA(iRiga, iCol) += hpliPrec
                                MatA(iRiga, iCol - 1) += -hpliPrec
                            End If

                            If iPli < Pln(iEl) Then
                                MatA(iRiga, iCol) += hpli
                                MatA(iRiga, iCol + 1) += -hpli
                            End If

                            hpliPrec = hpli
                        Next
                    Next

                    xtest = MatA(1, 1)

                    ' Node n of the 1-based arrays maps to index n - 1 of the solver objects.
                    For iR As Integer = 0 To ultimoIndice
                        For iC As Integer = 0 To ultimoIndice
                            matrice(iR, iC) = MatA(iR + 1, iC + 1)
                        Next
                        vettB1(iR) = VecB(iR + 1, 1)
                        vettB2(iR) = VecB(iR + 1, 2)
                        vettB3(iR) = VecB(iR + 1, 3)
                    Next

                    ' The matrix is the same for every mode and only the power terms differ, so
                    ' one LU decomposition solves all three right-hand sides.
                    lu = matrice.LUDecomposition()
                    sol1 = lu.Solve(vettB1)
                    risolvi2 = True
                    risolvi3 = True
                    If risolvi2 Then sol2 = lu.Solve(vettB2)
                    If risolvi3 Then sol3 = lu.Solve(vettB3)

                    ' The solutions overwrite VecB, which from here holds temperatures until the
                    ' next pass clears it.
                    For iR As Integer = 1 To MatA.GetLength(0) - 1
                        VecB(iR, 1) = sol1(iR - 1)
                        If risolvi2 Then VecB(iR, 2) = sol2(iR - 1)
                        If risolvi3 Then VecB(iR, 3) = sol3(iR - 1)
                    Next

                    lu = Nothing
                    sol1 = Nothing
                    sol2 = Nothing
                    sol3 = Nothing

                    ' Per mode: air temperature from node 1, mean radiant temperature as the
                    ' Aeli-weighted mean of the first-layer nodes, and operative temperature as
                    ' the plain average of the two, so air 20 and radiant 18 give 19.
                    For modo = 1 To nrHCmodes
                        teta_aria(modo) = VecB(1, modo)
                        teta_rad(modo) = 0
                        For iEl = 1 To Eln
                            iRiga = 1 + PlnSum(iEl) + 1
                            teta_rad(modo) += structures(iEl - 1).Aeli * VecB(iRiga, modo)
                            structures(iEl - 1).T_int_r_mn = VecB(iRiga, modo)
                        Next
                        teta_rad(modo) /= SommaAeli
                        teta_op(modo) = 0.5 * (teta_aria(modo) + teta_rad(modo))
                    Next

                    ' usaTempAria decides whether air or operative temperature is compared with
                    ' the setpoints.
                    If usaTempAria Then
                        teta_0 = teta_aria(1)
                        teta_H = teta_aria(modoH)
                        teta_C = teta_aria(modoC)
                    Else
                        teta_0 = teta_op(1)
                        teta_H = teta_op(modoH)
                        teta_C = teta_op(modoC)
                    End If

                    ' Cleared after every solve and set again only just before a re-solve, so it
                    ' is True exactly during a second pass.
                    OK_Interated = False

                    ' Below the heating setpoint, the needed power is interpolated linearly
                    ' between mode 1 and the heating mode. Example: Phi_H 10000, teta_0 18, teta_H
                    ' 24 and setpoint 20 give 3333, within capacity, so the hour is solved again
                    ' with 3333 as mode 1; setpoint 26 gives 13333, which is capped at 10000, and
                    ' the heating mode is kept.
                    If nrHCmodes > 1 Then
                        If teta_0 < tetasetp_H Then
                            teta_set = tetasetp_H
                            FiHC_nd = Phi_H_float * (teta_set - teta_0) / (teta_H - teta_0)
                            If FiHC_nd > Phi_H_float Then
                                FiHC_nd = Phi_H_float
                                teta_ris = teta_H
                                modoScelto = modoH
                            Else
                                FiHC(1) = FiHC_nd
                                teta_ris = teta_set
                                modoScelto = 1
                                nrHCmodes = 1
                                OK_Interated = True
                                Continue Do
                            End If
                        ElseIf teta_0 > tetasetp_C Then
                            teta_set = tetasetp_C
                            ' Cooling works the same way with negative power: Phi_C 5000 held as
                            ' -5000, teta_0 28, teta_C 22 and setpoint 26 give -1667, which is
                            ' above -5000, so the hour is re-solved; anything below -5000 is
                            ' capped.
                            FiHC_nd = Phi_C_float * (teta_set - teta_0) / (teta_C - teta_0)
                            If FiHC_nd < Phi_C_float Then
                                FiHC_nd = Phi_C_float
                                teta_ris = teta_C
                                modoScelto = modoC
                            Else
                                FiHC(1) = FiHC_nd
                                teta_ris = teta_set
                                modoScelto = 1
                                nrHCmodes = 1
                                OK_Interated = True
                                Continue Do
                            End If
                        Else
                            ' Between the setpoints no power is needed, and the free-running state
                            ' is kept.
                            FiHC_nd = 0
                            teta_ris = teta_0
                            modoScelto = 1
                        End If
                    Else
                        ' Single-mode pass, either with no capacity available or on a re-solve:
                        ' the power is whatever mode 1 carried, and teta_0 is the result.
                        FiHC_nd = FiHC(1)
                        teta_ris = teta_0
                        modoScelto = 1
                    End If

                    Exit Do
                Loop

                output_t(passo - 1).FiHC_nd = FiHC_nd

                ' The controlled quantity is stored as teta_ris, and the other temperature is read
                ' from the chosen mode.
                If usaTempAria Then
                    output_t(passo - 1).tetaint_op = teta_op(modoScelto)
                    output_t(passo - 1).tetaint_a = teta_ris
                Else
                    output_t(passo - 1).tetaint_op = teta_ris
                    output_t(passo - 1).tetaint_a = teta_aria(modoScelto)
                End If

                output_t(passo - 1).tetaint_rm = teta_rad(modoScelto)

                ' Discomfort is logged only when power was used and the result misses the setpoint
                ' by more than general.Discomfort; a setpoint of 999 or -999 suppresses the
                ' matching side.
                If FiHC_nd <> 0 Then
                    If teta_ris - teta_set > general.Discomfort AndAlso Not (tetasetp_C = 999) Then
                        output_t(passo - 1).OverHeating = teta_ris - teta_set
                        output_t(passo - 1).UnderHeating = 0
                    ElseIf teta_set - teta_ris > general.Discomfort AndAlso Not (tetasetp_H = -999) Then
                        output_t(passo - 1).OverHeating = 0
                        output_t(passo - 1).UnderHeating = teta_set - teta_ris
                    End If
                End If

                Calcola_output(passo - 1)

                ' Hourly plant: the instance is snapshotted, a plant run is requested unless
                ' cancelled, and the thread blocks on the semaphore before loading the result into
                ' a new instance and cloning its output for this step. cnt13 is set to 1 so every
                ' hour is timed.
                If general.CalcolaImpiantoOraPerOra Then
                    snapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, passo - 1, passoIniziale - 1)
                    If Not calcoloAnnullato Then
                        richiediCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, passo - 1, passoIniziale - 1)
                    End If
                    lstSemaforoCalcImp(0).WaitOne()
                    istanzaImpianto = New clEN_ISO_DIS_52016(True, -1, -1)
                    caricaSnapshotIstanzaPerCalcoloImpianto(GUIDZona & "_" & LastGUIDLocale, 0, passo - 1, passoIniziale - 1, True, istanzaImpianto)
                    output_t(passo - 1) = CType(istanzaImpianto.output_t(passo - 1).Clone(), clEN_ISO_DIS_52016_Output_t)
                    istanzaImpianto = Nothing
                    cnt13 = 1
                End If

                ' Each element's inner surface temperature comes from its first node, and its
                ' outer temperature from its last node, which is the node before the next
                ' element's first node or, for the last element, node numNodi. With Pln 5, 2, 5
                ' these last nodes are 6, 8 and 13.
                If elencoSonde.Count > 0 Then
                    For iEl = 1 To Eln
                        iRiga = 1 + PlnSum(iEl) + 1
                        structures(iEl - 1).T_int_r_mn = VecB(iRiga, modoScelto)
                        If iEl = Eln Then
                            iRiga = VecB.GetLength(0) - 1
                        Else
                            iRiga = 1 + PlnSum(iEl + 1) + 1 - 1
                        End If
                        structures(iEl - 1).T_nodo_est = VecB(iRiga, modoScelto)
                    Next

                    ' One probe record per flagged structure and hour, indexed 0-based as in
                    ' elencoSonde; irradiance is split into diffuse and direct only for OP and W.
                    For [iS] As Integer = 0 To elencoSonde.Count - 1
                        iEl = elencoSonde([iS])
                        sonda = New clEN_ISO_DIS_52016_Probe()
                        sonda.Passo = passo - 1
                        sonda.asoleli = structures(iEl).asol_pli_5_eli
                        sonda.extraF = structures(iEl).extraF
                        sonda.Fi_int_a = structures(iEl).Fi_int_a
                        sonda.Fi_sol_zi = structures(iEl).Fi_sol_zi
                        sonda.Fsh = structures(iEl).Fsh
                        sonda.Hksol = structures(iEl).hksun
                        If structures(iEl).Subtype = E_SUBTYPE.OP Or structures(iEl).Subtype = E_SUBTYPE.W Then
                            sonda.IsoleliDiff = structures(iEl).Isoleli - structures(iEl).Isoleli_dir
                            sonda.IsoleliDir = structures(iEl).Isoleli_dir
                        Else
                            sonda.IsoleliDiff = 0
                            sonda.IsoleliDir = 0
                        End If
                        sonda.Teta_nodoEst = structures(iEl).T_nodo_est
                        sonda.T_int_r_mn = structures(iEl).T_int_r_mn
                        sonda.Wksol = structures(iEl).wksun
                        Sonde(iEl).Add(sonda)
                    Next
                    sonda = Nothing
                End If

                ' When cnt13 reaches 0, the stopwatch stops and the average time per hour, times
                ' the remaining steps and divided by 1000, gives the estimated seconds left.
                ' Without the hourly plant a 100-hour block is divided by 100. Example: 5000 ms
                ' per block gives 50 ms per hour, so 1000 steps left give 50 s.
                cnt13 = cnt13 - 1

                If cnt13 = 0 AndAlso tminutiMaxImpiantoOrar20 IsNot Nothing Then
                    tminutiMaxImpiantoOrar20.Stop()
                    cnt13 = 100
                    numConteggiTempoDiCalcolo += 1
                    If general.CalcolaImpiantoOraPerOra Then
                        TempoDiCalcoloLast += tminutiMaxImpiantoOrar20.ElapsedMilliseconds
                    Else
                        TempoDiCalcoloLast = TempoDiCalcoloLast + tminutiMaxImpiantoOrar20.ElapsedMilliseconds / 100
                    End If
                    TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
                    TempoDiCalcolo *= passoFinale - passo
                    TempoDiCalcolo /= 1000
                    notificaProgress(GUIDZona & "_" & LastGUIDLocale, 0, TempoDiCalcolo, LunghezzaCalcolo, passoFinale, rigaDebug)
                    misuraAvviata = False
                Else
                    misuraAvviata = True
                End If
            Next

            ' Drops the references to the solver objects once the loop ends.
            matrice = Nothing
            vettB1 = Nothing
            vettB2 = Nothing
            vettB3 = Nothing
            lu = Nothing
            sol1 = Nothing
            sol2 = Nothing
            sol3 = Nothing

        End Sub

#End Region

    End Class

End Namespace
