' Runs the hourly thermal balance of one zone for a range of time steps on one worker thread and
' returns that thread's outputs and probe records. For each step it builds a linear system whose
' unknowns are the air node (row 1) and the layer nodes of every element. It fills up to three
' right-hand sides: no plant power, maximum heating and maximum cooling. It solves them with one
' LU factorization, then interpolates the plant power needed to reach the set point, solving again
' when that power is within capacity. Solar gains through windows are reduced by shading from
' overhangs, side fins and obstacles. State is shared through per-thread lists indexed by
' numthread (listStructures, listOutput_t, listSonde) and through input_t and climate, which are
' indexed by step minus one.
#Region "Imports"

Imports System.IO
Imports Meta.Numerics.Matrices
Imports TERMOLOG.Archivi.ElementiGrafici
Imports LOGICAL.Archivio
Imports LOGICAL.ControlliBase
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Strumenti

#End Region

Namespace EN_ISO_DIS_52016

Partial Public Class clEN_ISO_DIS_52016
	Implements ICloneable, Xml.Serialization.IXmlSerializable

#Region "Metodi privati"

	''' <summary>
	''' Rn is the number of unknowns. Arrays use 1-based rows and columns 1..Rn, and Cn bounds the
	''' columns cleared at each assembly. listaFINSchermate and listaFINOscurate hold indexes into
	''' listStructures. Type_eli is indexed by element number 1..Eln. Theta_gr_ve is indexed by
	''' month. listaSonde holds the indexes of the structures whose values are recorded every step.
	''' </summary>
	Private Function calcoloMatriceMT_Europeo(ByVal numthread As Byte, ByVal timeStepInizio As Integer, ByVal timestepFine As Integer, ByVal Rn As Integer, ByVal Cn As Integer, ByVal listaFINSchermate As List(Of Integer), ByVal listaFINOscurate As List(Of Integer), ByVal Ah_ci As Double, ByVal A_eli_tot As Double, ByVal Type_eli() As E_SUBTYPE,
												  ByVal R_gr_ve As Double, ByVal Theta_gr_ve() As Double, ByVal h_ri_eli_mn As Single, ByVal listaSonde As List(Of Integer)) As RisultatoCalcoloParziale

		Dim AuxTime As Diagnostics.Stopwatch
		Dim BypassStopwatch As Boolean
		Dim passoCorrente As Integer
		Dim tetaSet As Double
		Dim modoH, modoC As Integer
		Dim y, z_Ostruzione, gammaFacciata As Double
		Dim flagObstacle, flagRicalcolo, flagScritturaOrario As Boolean
		Dim soluzione1, soluzione2, soluzione3 As ColumnVector
		Dim fattoreOmbraV, hPrecedente As Double
		' Counts down the steps of a 100-step timing block on thread 0; reaching zero triggers the
		' progress estimate at the end of the step loop.
		Dim StopControl As Integer = 100
		Dim _inizio As Integer = timeStepInizio
		Dim _fine As Integer = timestepFine
		Dim modo As Integer
		Dim termineNoto As Double
		Dim numModi As Integer
		' Node temperatures of the previous step, 1-based; index 0 is never read.
		Dim tetap(Rn) As Double
		Dim tetaSetH, tetaSetC, tetaRisultato As Double
		Dim PhiH_passo, PhiC_passo As Single
		' Plant power applied to each solution mode. Mode 1 is zero unless a recomputation sets it
		' to the interpolated power, while modes 2 and 3 carry full heating or cooling power.
		Dim FiModo(3) As Double
		numModi = 3
		Dim FiHC, FiSolTotale As Double
		' Persists across steps: the solution column that becomes the starting temperatures of the
		' next step.
		Dim modoScelto As Integer = 1
		Dim deltat As Single
		Dim meseCorrente As Integer
		Dim f_int_c, f_sol_c, f_hc, f_H_c, f_C_c, delta_theta_sk As Single
		' Internal heat capacity of the air node; divided by deltat it gives the implicit time
		' term on row 1.
		Dim capacitaInterna As Single = CSng(general.k_int * general.A_use)
		f_int_c = CSng(general.f_int_c)
		f_sol_c = CSng(general.f_sol_c)
		f_H_c = CSng(general.f_H_c)
		f_C_c = CSng(general.f_C_c)
		Dim Phi_H As Single = CSng(general.Phi_H)
		' Cooling capacity is kept negative, so the sign of a mode's power decides later whether
		' the heating or cooling convective fraction applies.
		Dim Phi_C As Single = CSng(-general.Phi_C)
		Dim angoloOrientamento As Double
		Dim nomeFile As String
		Dim riga, colonna, colonna2, el2, strato, strato2 As Integer
		Dim H_tb, gradiRad, piMezzi As Double
		Dim matriceA(,), vettoreB(,) As Double
		Dim tetaIniziale As Double
		Dim matrice As SquareMatrix
		Dim termini1, termini2, termini3 As ColumnVector
		Dim risolvi3, risolvi2 As Boolean
		Dim decomposizione As SquareLUDecomposition
		Dim ultimoIndice As Integer
		Dim tetaAria(), tetaRadMedia(), tetaOperativa() As Double
		Dim risultato As RisultatoCalcoloParziale
		Dim idStruttura, indiceStruttura As Integer
		Dim ISol, ISolDir, fattoreOmbraO, altezzaFinestra, altezzaOmbraAggetto, ombraAggetto, altezzaOmbraOstacolo As Double
		Dim larghezzaOmbraDx, larghezzaOmbraSx, larghezzaFinestra, altezzaSoleggiata, larghezzaSoleggiata As Double
		Dim asol, kpli, hpli, tetaControllo0, tetaControlloH, tetaControlloC As Double
		Dim chiave As String
		Dim sonda As clEN_ISO_DIS_52016_Probe
		Dim indiceSonda As Integer

		' Any obstacle structure on the first level enables the obstacle shading test for every
		' window, not only for windows with their own obstacle.
		For indice As Integer = 0 To ClGlobal.edificio.Livelli(0).Strutture.Count - 1
			If ClGlobal.edificio.Livelli(0).Strutture(indice).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO Then flagObstacle = True
		Next

		' Building orientation minus 90 degrees, converted to radians and passed to
		' GetHLOstruzione.
		angoloOrientamento = (ClGlobal.edificio.AngoloOrientamento - 90) * Math.PI / 180

		' Sky temperature difference by absolute latitude: 66 or more gives 9, between 15 and 66
		' (exclusive) gives 11, and 15 or less gives 13. For example, latitude 45 gives 11. It
		' feeds the sky radiation term on external nodes.
		If Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) >= 66 Then
			delta_theta_sk = 9
		ElseIf Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) < 66 AndAlso Math.Abs(ClGlobal.prog.istanzaComune.Latitudine_sessagesimale) > 15 Then
			delta_theta_sk = 11
		Else
			delta_theta_sk = 13
		End If

		' Hourly diagnostic writing is enabled only when orario2.txt exists. The per-thread file
		' is deleted first so later appends start from empty, and nomeFile keeps that per-thread
		' path.
		nomeFile = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orario2.txt")
		If File.Exists(nomeFile) Then flagScritturaOrario = True
		nomeFile = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI(), "orarioMT" & numthread.ToString() & ".txt")
		If File.Exists(nomeFile) Then File.Delete(nomeFile)

		H_tb = general.H_tb
		gradiRad = 0.017453292519943295
		piMezzi = Math.PI / 2

		' Sized Rn+1 so that index 0 is unused; vettoreB holds one column per mode and, after
		' solving, the node temperatures of each mode.
		matriceA = New Double(Rn, Rn) {}
		vettoreB = New Double(Rn, 3) {}
		tetaIniziale = 20

		' Every node starts at 20 °C in all three modes, so the first step has a previous state to
		' read.
		For riga = 1 To Rn
			tetap(riga) = tetaIniziale
			For modo = 1 To 3
				vettoreB(riga, modo) = tetaIniziale
			Next
		Next

		' Solver objects are zero-based with dimension Rn; ultimoIndice is the last zero-based
		' index used when copying.
		matrice = New SquareMatrix(matriceA.GetLength(0) - 1)
		termini1 = New ColumnVector(matriceA.GetLength(0) - 1)
		termini2 = New ColumnVector(matriceA.GetLength(0) - 1)
		termini3 = New ColumnVector(matriceA.GetLength(0) - 1)
		ultimoIndice = matriceA.GetLength(0) - 2

		ReDim tetaAria(3)
		ReDim tetaRadMedia(3)
		ReDim tetaOperativa(3)

		' Steps are 1-based, while input, climate and output arrays are indexed by passo minus
		' one.
		For passo As Integer = _inizio To _fine

			listOutput_t(numthread)(passo - 1)._delta_teta_sky = delta_theta_sk

			' The stopwatch starts on thread 0 only after a 100-step block has closed
			' (BypassStopwatch false); otherwise the running one keeps timing.
			If numthread = 0 AndAlso Not BypassStopwatch Then
				AuxTime = New Diagnostics.Stopwatch
				AuxTime.Start()
			End If

			tetaSetH = input_t(passo - 1).tetasetp_H
			tetaSetC = input_t(passo - 1).tetasetp_C
			meseCorrente = input_t(passo - 1).month
			deltat = CSng(input_t(passo - 1).deltat)

			' Restores the previous temperatures from the mode chosen at the last step; on the
			' first step these are the initial 20 °C.
			For riga = 1 To Rn
				tetap(riga) = vettoreB(riga, modoScelto)
			Next

			' Set points beyond ±995 mark heating or cooling as unavailable for this step, so that
			' capacity becomes zero.
			If tetaSetH < -995 Then
				PhiH_passo = 0
			Else
				PhiH_passo = Phi_H
			End If
			If tetaSetC > 995 Then
				PhiC_passo = 0
			Else
				PhiC_passo = Phi_C
			End If

			' Assigns the modes: mode 1 is free-floating, and then mode 2 is heating or cooling if
			' only one is available, or mode 2 is heating and mode 3 is cooling if both are.
			' numModi limits how many right-hand sides are filled and read.
			FiModo(1) = 0
			If PhiH_passo = 0 And PhiC_passo = 0 Then
				numModi = 1
			ElseIf PhiC_passo = 0 Then
				modoH = 2
				numModi = 2
				FiModo(2) = PhiH_passo
			ElseIf PhiH_passo = 0 Then
				modoC = 2
				numModi = 2
				FiModo(2) = PhiC_passo
			Else
				numModi = 3
				modoH = 2
				modoC = 3
				FiModo(2) = PhiH_passo
				FiModo(3) = PhiC_passo
			End If

			' One pass, or two when the interpolated power lies within capacity. The second pass
			' runs a single mode with that power, so the stored state matches the set point
			' exactly.
			Do

				' Coefficients are accumulated with +=, so every pass must start from zeroed
				' storage.
				For riga = 1 To Rn
					For modo = 1 To 3
						vettoreB(riga, modo) = 0
					Next
					For colonna = 1 To Cn
						matriceA(riga, colonna) = 0
					Next
				Next

				' For windows with shading devices, first reset the transmittance to the unshaded
				' value. With a matching pDizTau entry that has ControlloI, copy the on and off
				' transmittances and irradiance thresholds and enable automatic control.
				' Otherwise, inside steps da..a, take the hourly scheduled value indexed by hour
				' minus one.
				For idxFin As Integer = 0 To listaFINSchermate.Count - 1
					indiceStruttura = listaFINSchermate(idxFin)
					listStructures(numthread)(indiceStruttura).tsol_eli = listStructures(numthread)(indiceStruttura).tsol_eli_nonschermato
					idStruttura = listStructures(numthread)(indiceStruttura).Id
					For idxTau As Integer = 0 To pDizTau.Count - 1
						If pDizTau(idxTau).id = idStruttura Then
							If pDizTau(idxTau).ControlloI Then
								listStructures(numthread)(indiceStruttura).tsol_eli_schermato = pDizTau(idxTau).TauON
								listStructures(numthread)(indiceStruttura).tsol_eli_nonschermato = pDizTau(idxTau).TauOFF
								listStructures(numthread)(indiceStruttura).IThreshold_min = pDizTau(idxTau).IThreshold_min
								listStructures(numthread)(indiceStruttura).IThreshold_max = pDizTau(idxTau).IThreshold_max
								listStructures(numthread)(indiceStruttura).IThreshold_Timeshift = pDizTau(idxTau).IThreshold_TimeShift
								listStructures(numthread)(indiceStruttura).IAuto = True
							Else
								listStructures(numthread)(indiceStruttura).IAuto = False
								If passo >= pDizTau(idxTau).da AndAlso passo <= pDizTau(idxTau).a Then
									listStructures(numthread)(indiceStruttura).tsol_eli = pDizTau(idxTau).Tau(climate(passo - 1).hour - 1)
									Exit For
								End If
							End If
						End If
					Next
				Next

				' For darkened windows, hpli_1 defaults to its non-darkened value and switches to
				' the darkened one when the step falls inside da..a of a matching entry.
				For idxFin As Integer = 0 To listaFINOscurate.Count - 1
					indiceStruttura = listaFINOscurate(idxFin)
					listStructures(numthread)(indiceStruttura).hpli_1_eli = listStructures(numthread)(indiceStruttura).hpli_1_eli_non_osc
					idStruttura = listStructures(numthread)(indiceStruttura).Id
					For idxTau As Integer = 0 To pDizTau.Count - 1
						If pDizTau(idxTau).id = idStruttura Then
							If passo >= pDizTau(idxTau).da AndAlso passo <= pDizTau(idxTau).a Then
								listStructures(numthread)(indiceStruttura).hpli_1_eli = listStructures(numthread)(indiceStruttura).hpli_1_eli_osc
								Exit For
							End If
						End If
					Next
				Next

				' Total solar gain entering the zone is summed only over windows with positive
				' asol_pli_5_eli, as transmittance times area times irradiance.
				FiSolTotale = 0
				For el As Integer = 1 To Eln
					If listStructures(numthread)(el - 1).Subtype = E_SUBTYPE.W AndAlso listStructures(numthread)(el - 1).asol_pli_5_eli > 0 Then
						ISol = 0
						ISolDir = 0
						' In the simple mode, irradiance comes from one of five main orientations,
						' with facade azimuth in radians (S 0, E π/2, W -π/2, N π, horizontal 0).
						' Otherwise the lookup key is tilt and azimuth rounded to whole numbers,
						' "Beta|Gamma", and the azimuth is converted to radians with its sign
						' flipped.
						If SoleSemplice Then
							Select Case listStructures(numthread)(el - 1).V_main_orientation
								Case E_ORIENTATION.E
									ISol = climate(passo - 1).I_sol_E
									ISolDir = climate(passo - 1).I_sol_E_Dir
									gammaFacciata = Math.PI / 2
								Case E_ORIENTATION.N
									ISol = climate(passo - 1).I_sol_N
									ISolDir = climate(passo - 1).I_sol_N_Dir
									gammaFacciata = Math.PI
								Case E_ORIENTATION.W
									ISol = climate(passo - 1).I_sol_W
									ISolDir = climate(passo - 1).I_sol_W_Dir
									gammaFacciata = -Math.PI / 2
								Case E_ORIENTATION.S
									ISol = climate(passo - 1).I_sol_S
									ISolDir = climate(passo - 1).I_sol_S_Dir
									gammaFacciata = 0
								Case E_ORIENTATION.H
									ISol = climate(passo - 1).I_sol_H
									ISolDir = climate(passo - 1).I_sol_H_Dir
									gammaFacciata = 0
							End Select
						Else
							chiave = listStructures(numthread)(el - 1).Beta.ToString("N0")
							chiave &= "|"
							chiave &= listStructures(numthread)(el - 1).Gamma.ToString("N0")
							gammaFacciata = -listStructures(numthread)(el - 1).Gamma / 57.29577951308232
							ISol = climate(passo - 1).I_sol_All(chiave)
							ISolDir = climate(passo - 1).I_sol_dir_All(chiave)
						End If

						' Shading reduces only the direct component, so it is computed only when
						' direct irradiance is positive.
						If ISolDir > 0 Then
							altezzaFinestra = 0
							ombraAggetto = 0
							altezzaOmbraAggetto = 0
							' Overhang shade height is Dk·tan(altitude)/cos(Fi−facade azimuth) −
							' Lk, clipped to 0..Hk. For example, Dk 1, altitude 45° and sun facing
							' the facade, with Lk 0.2 and Hk 1.5, give 0.8.
							If listStructures(numthread)(el - 1).overHang IsNot Nothing Then
								altezzaOmbraAggetto = listStructures(numthread)(el - 1).overHang.Hk
								ombraAggetto = listStructures(numthread)(el - 1).overHang.Dk
								ombraAggetto *= Math.Tan(climate(passo - 1).Alfa)
								ombraAggetto /= Math.Cos(climate(passo - 1).Fi - gammaFacciata)
								ombraAggetto -= listStructures(numthread)(el - 1).overHang.Lk
								If ombraAggetto > 0 Then
									altezzaOmbraAggetto = Math.Min(listStructures(numthread)(el - 1).overHang.Hk, ombraAggetto)
								Else
									altezzaOmbraAggetto = 0
								End If
								altezzaFinestra = listStructures(numthread)(el - 1).overHang.Hk
							End If

							altezzaOmbraOstacolo = 0
							' The obstacle test runs only when tilt minus solar altitude in
							' degrees lies within ±90. GetHLOstruzione returns y and z_Ostruzione
							' by reference, and the shade height y − z·tan(altitude) is clamped to
							' 0..Hk.
							If (flagObstacle OrElse listStructures(numthread)(el - 1).obstacle IsNot Nothing) AndAlso listStructures(numthread)(el - 1).Beta - climate(passo - 1).Alfa * 57.29577951308232 <= 90 AndAlso listStructures(numthread)(el - 1).Beta - climate(passo - 1).Alfa * 57.29577951308232 >= -90 Then
								ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(el - 1).xBari, listStructures(numthread)(el - 1).yBari, listStructures(numthread)(el - 1).zBari, listStructures(numthread)(el - 1).Vx, listStructures(numthread)(el - 1).Vy, climate(passo - 1).Alfa, climate(passo - 1).Fi, angoloOrientamento, y, z_Ostruzione)
								altezzaOmbraOstacolo = y - z_Ostruzione * Math.Tan(climate(passo - 1).Alfa)
								altezzaOmbraOstacolo = Math.Max(0, altezzaOmbraOstacolo)
								altezzaOmbraOstacolo = Math.Min(listStructures(numthread)(el - 1).Hk, altezzaOmbraOstacolo)
								altezzaFinestra = listStructures(numthread)(el - 1).Hk
							End If

							' Vertical factor is the sunlit height over the window height. For
							' example, Hk 1.5 with 0.8 overhang shade and 0.2 obstacle shade
							' leaves 0.5, giving 0.333. With no overhang or obstacle the factor
							' stays 1.
							If altezzaFinestra > 0 Then
								altezzaSoleggiata = Math.Max(0, altezzaFinestra - (altezzaOmbraOstacolo + altezzaOmbraAggetto))
								fattoreOmbraV = altezzaSoleggiata / altezzaFinestra
							Else
								altezzaSoleggiata = 0
								fattoreOmbraV = 1
							End If

							larghezzaFinestra = 0
							larghezzaOmbraDx = 0
							' The right fin shades only when the sun azimuth relative to the
							' facade is zero or negative, and the left fin only when it is zero or
							' positive. Shade width is Dk·|tan(relative azimuth)| − Lk, clipped to
							' 0..Wk.
							If listStructures(numthread)(el - 1).RsideFin IsNot Nothing AndAlso climate(passo - 1).Fi - gammaFacciata <= 0 Then
								larghezzaOmbraDx = listStructures(numthread)(el - 1).RsideFin.Dk
								larghezzaOmbraDx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - gammaFacciata))
								larghezzaOmbraDx -= listStructures(numthread)(el - 1).RsideFin.Lk
								If larghezzaOmbraDx > 0 Then
									larghezzaOmbraDx = Math.Min(listStructures(numthread)(el - 1).RsideFin.Wk, larghezzaOmbraDx)
								Else
									larghezzaOmbraDx = 0
								End If
								larghezzaFinestra = listStructures(numthread)(el - 1).RsideFin.Wk
							End If

							larghezzaOmbraSx = 0
							If listStructures(numthread)(el - 1).LsideFin IsNot Nothing AndAlso climate(passo - 1).Fi - gammaFacciata >= 0 Then
								larghezzaOmbraSx = listStructures(numthread)(el - 1).LsideFin.Dk
								larghezzaOmbraSx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - gammaFacciata))
								larghezzaOmbraSx -= listStructures(numthread)(el - 1).LsideFin.Lk
								If larghezzaOmbraSx > 0 Then
									larghezzaOmbraSx = Math.Min(listStructures(numthread)(el - 1).LsideFin.Wk, larghezzaOmbraSx)
								Else
									larghezzaOmbraSx = 0
								End If
								larghezzaFinestra = listStructures(numthread)(el - 1).LsideFin.Wk
							End If

							' Horizontal factor is the sunlit width over the fin reference width,
							' or 1 when no fin applies.
							If larghezzaFinestra > 0 Then
								larghezzaSoleggiata = Math.Max(0, larghezzaFinestra - (larghezzaOmbraDx + larghezzaOmbraSx))
								fattoreOmbraO = larghezzaSoleggiata / larghezzaFinestra
							Else
								larghezzaSoleggiata = 0
								fattoreOmbraO = 1
							End If

							' Only the direct part is scaled. For example, total 500 with direct
							' 300, vertical factor 0.5 and horizontal 1 becomes 200 + 150 = 350.
							ISol -= ISolDir
							ISolDir *= fattoreOmbraV
							ISolDir *= fattoreOmbraO
							ISol += ISolDir

							' Automatic windows derive transmittance from the shaded irradiance.
							' The history is pushed only on the first pass, so a recomputation
							' does not record the same step twice.
							If listStructures(numthread)(el - 1).IAuto Then
								listStructures(numthread)(el - 1).tsol_eli = listStructures(numthread)(el - 1).GetTSol_Eli_Auto(ISol)
								If Not flagRicalcolo Then listStructures(numthread)(el - 1).ISol_Eli_Storico_Push(ISol)
							End If
						End If

						' Appends month, day, hour, vertical factor, direct irradiance, solar
						' azimuth and altitude, only for facades with azimuth zero and only on the
						' first pass.
						If flagScritturaOrario AndAlso gammaFacciata = 0 AndAlso Not flagRicalcolo Then
							My.Computer.FileSystem.WriteAllText(nomeFile, climate(passo - 1).month.ToString() & vbTab & climate(passo - 1).monthday.ToString() & vbTab & climate(passo - 1).hour.ToString() & vbTab & fattoreOmbraV.ToString() & vbTab & ISolDir.ToString() & vbTab & climate(passo - 1).Fi.ToString() & vbTab & climate(passo - 1).Alfa.ToString() & vbCrLf, True)
						End If

						' Kept per element so that probes can report it.
						listStructures(numthread)(el - 1).Fi_sol_zi = listStructures(numthread)(el - 1).tsol_eli * listStructures(numthread)(el - 1).Aeli * ISol
						FiSolTotale += listStructures(numthread)(el - 1).Fi_sol_zi
					End If
				Next

				' Air node balance: thermal bridges times outdoor air, plus ventilation times
				' supply temperature, plus the convective shares of internal and solar gains, plus
				' capacity/dt times the previous air temperature. Each mode adds its convective
				' share of plant power, using the heating fraction for positive power and the
				' cooling fraction otherwise, including zero.
				riga = 1
				termineNoto = H_tb * climate(passo - 1).tetae_air + listOutput_t(numthread)(passo - 1).Hve * input_t(passo - 1).tetasup + f_int_c * listOutput_t(numthread)(passo - 1).Fiint_zi + f_sol_c * FiSolTotale + capacitaInterna / deltat * tetap(riga)
				For modo = 1 To numModi
					If FiModo(modo) > 0 Then
						f_hc = f_H_c
					Else
						f_hc = f_C_c
					End If
					vettoreB(riga, modo) += termineNoto + f_hc * FiModo(modo)
				Next

				colonna = 1
				' The air node diagonal collects capacity/dt, Ah_ci, bridges and ventilation. The
				' loop below couples it to each element's inner surface node with −area·hci.
				matriceA(riga, colonna) += capacitaInterna / deltat + Ah_ci + H_tb + listOutput_t(numthread)(passo - 1).Hve

				For el As Integer = 1 To Eln
					strato = 1
					colonna = 1 + PlnSum(el) + strato
					matriceA(riga, colonna) += -listStructures(numthread)(el - 1).Aeli * listStructures(numthread)(el - 1).hci_eli
				Next

				' One row per layer node, in element order. The diagonal goes to column
				' 1+PlnSum(el)+strato, which equals riga when PlnSum(el) counts the nodes of
				' earlier elements.
				For el As Integer = 1 To Eln
					For strato = 1 To Pln(el)
						riga += 1

						asol = 0
						hpli = 0
						kpli = 0
						' Per node: absorbed solar fraction, heat capacity and conductance to the
						' next node. Node 5 sets no conductance, so it stays 0.
						Select Case strato
							Case 1
								asol = listStructures(numthread)(el - 1).asol_pli_1_eli
								kpli = listStructures(numthread)(el - 1).kpli_1_eli
								hpli = listStructures(numthread)(el - 1).hpli_1_eli
							Case 2
								asol = listStructures(numthread)(el - 1).asol_pli_2_eli
								kpli = listStructures(numthread)(el - 1).kpli_2_eli
								hpli = listStructures(numthread)(el - 1).hpli_2_eli
							Case 3
								asol = listStructures(numthread)(el - 1).asol_pli_3_eli
								kpli = listStructures(numthread)(el - 1).kpli_3_eli
								hpli = listStructures(numthread)(el - 1).hpli_3_eli
							Case 4
								asol = listStructures(numthread)(el - 1).asol_pli_4_eli
								kpli = listStructures(numthread)(el - 1).kpli_4_eli
								hpli = listStructures(numthread)(el - 1).hpli_4_eli
							Case 5
								asol = listStructures(numthread)(el - 1).asol_pli_5_eli
								kpli = listStructures(numthread)(el - 1).kpli_5_eli
						End Select

						' Irradiance and shading are recomputed for every node of every element,
						' because each node's absorbed fraction multiplies it. Here the shading
						' factors default to 1 when there is no direct sun.
						ISol = 0
						ISolDir = 0
						If SoleSemplice Then
							Select Case listStructures(numthread)(el - 1).V_main_orientation
								Case E_ORIENTATION.E
									ISol = climate(passo - 1).I_sol_E
									ISolDir = climate(passo - 1).I_sol_E_Dir
									gammaFacciata = Math.PI / 2
								Case E_ORIENTATION.N
									ISol = climate(passo - 1).I_sol_N
									ISolDir = climate(passo - 1).I_sol_N_Dir
									gammaFacciata = Math.PI
								Case E_ORIENTATION.W
									ISol = climate(passo - 1).I_sol_W
									ISolDir = climate(passo - 1).I_sol_W_Dir
									gammaFacciata = -Math.PI / 2
								Case E_ORIENTATION.S
									ISol = climate(passo - 1).I_sol_S
									ISolDir = climate(passo - 1).I_sol_S_Dir
									gammaFacciata = 0
								Case E_ORIENTATION.H
									ISol = climate(passo - 1).I_sol_H
									ISolDir = climate(passo - 1).I_sol_H_Dir
									gammaFacciata = 0
							End Select
						Else
							chiave = listStructures(numthread)(el - 1).Beta.ToString("N0")
							chiave &= "|"
							chiave &= listStructures(numthread)(el - 1).Gamma.ToString("N0")
							gammaFacciata = -listStructures(numthread)(el - 1).Gamma / 57.29577951308232
							ISol = climate(passo - 1).I_sol_All(chiave)
							ISolDir = climate(passo - 1).I_sol_dir_All(chiave)
						End If

						fattoreOmbraV = 1
						fattoreOmbraO = 1
						altezzaSoleggiata = 0
						larghezzaSoleggiata = 0

						If ISolDir > 0 Then
							altezzaFinestra = 0
							altezzaOmbraAggetto = 0
							If listStructures(numthread)(el - 1).overHang IsNot Nothing Then
								altezzaOmbraAggetto = listStructures(numthread)(el - 1).overHang.Hk
								ombraAggetto = listStructures(numthread)(el - 1).overHang.Dk
								ombraAggetto *= Math.Tan(climate(passo - 1).Alfa)
								ombraAggetto /= Math.Cos(climate(passo - 1).Fi - gammaFacciata)
								ombraAggetto -= listStructures(numthread)(el - 1).overHang.Lk
								If ombraAggetto > 0 Then
									altezzaOmbraAggetto = Math.Min(listStructures(numthread)(el - 1).overHang.Hk, ombraAggetto)
								Else
									altezzaOmbraAggetto = 0
								End If
								altezzaFinestra = listStructures(numthread)(el - 1).overHang.Hk
							End If

							altezzaOmbraOstacolo = 0
							' Same altitude test as for the window gains, written in radians.
							If (flagObstacle OrElse listStructures(numthread)(el - 1).obstacle IsNot Nothing) AndAlso listStructures(numthread)(el - 1).Beta * gradiRad - climate(passo - 1).Alfa <= piMezzi AndAlso listStructures(numthread)(el - 1).Beta * gradiRad - climate(passo - 1).Alfa >= -piMezzi Then
								ClGlobal.edificio.GetHLOstruzione(listStructures(numthread)(el - 1).xBari, listStructures(numthread)(el - 1).yBari, listStructures(numthread)(el - 1).zBari, listStructures(numthread)(el - 1).Vx, listStructures(numthread)(el - 1).Vy, climate(passo - 1).Alfa, climate(passo - 1).Fi, angoloOrientamento, y, z_Ostruzione)
								altezzaOmbraOstacolo = y - z_Ostruzione * Math.Tan(climate(passo - 1).Alfa)
								altezzaOmbraOstacolo = Math.Max(0, altezzaOmbraOstacolo)
								altezzaOmbraOstacolo = Math.Min(listStructures(numthread)(el - 1).Hk, altezzaOmbraOstacolo)
								altezzaFinestra = listStructures(numthread)(el - 1).Hk
							End If

							If altezzaFinestra > 0 Then
								altezzaSoleggiata = Math.Max(0, altezzaFinestra - (altezzaOmbraOstacolo + altezzaOmbraAggetto))
								fattoreOmbraV = altezzaSoleggiata / altezzaFinestra
							End If

							larghezzaFinestra = 0
							larghezzaOmbraDx = 0
							If listStructures(numthread)(el - 1).RsideFin IsNot Nothing AndAlso climate(passo - 1).Fi - gammaFacciata <= 0 Then
								larghezzaOmbraDx = listStructures(numthread)(el - 1).RsideFin.Dk
								larghezzaOmbraDx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - gammaFacciata))
								larghezzaOmbraDx -= listStructures(numthread)(el - 1).RsideFin.Lk
								If larghezzaOmbraDx > 0 Then
									larghezzaOmbraDx = Math.Min(listStructures(numthread)(el - 1).RsideFin.Wk, larghezzaOmbraDx)
								Else
									larghezzaOmbraDx = 0
								End If
								larghezzaFinestra = listStructures(numthread)(el - 1).RsideFin.Wk
							End If

							larghezzaOmbraSx = 0
							If listStructures(numthread)(el - 1).LsideFin IsNot Nothing AndAlso climate(passo - 1).Fi - gammaFacciata >= 0 Then
								larghezzaOmbraSx = listStructures(numthread)(el - 1).LsideFin.Dk
								larghezzaOmbraSx *= Math.Abs(Math.Tan(climate(passo - 1).Fi - gammaFacciata))
								larghezzaOmbraSx -= listStructures(numthread)(el - 1).LsideFin.Lk
								If larghezzaOmbraSx > 0 Then
									larghezzaOmbraSx = Math.Min(listStructures(numthread)(el - 1).LsideFin.Wk, larghezzaOmbraSx)
								Else
									larghezzaOmbraSx = 0
								End If
								larghezzaFinestra = listStructures(numthread)(el - 1).LsideFin.Wk
							End If

							If larghezzaFinestra > 0 Then
								larghezzaSoleggiata = Math.Max(0, larghezzaFinestra - (larghezzaOmbraDx + larghezzaOmbraSx))
								fattoreOmbraO = larghezzaSoleggiata / larghezzaFinestra
							End If

							ISol -= ISolDir
							ISolDir *= fattoreOmbraV
							ISolDir *= fattoreOmbraO
							ISol += ISolDir
						End If

						' The stored values are identical for every node of the element, since
						' none of the inputs depend on the layer.
						listStructures(numthread)(el - 1).Fsh = fattoreOmbraV * fattoreOmbraO
						listStructures(numthread)(el - 1).Isoleli = ISol
						listStructures(numthread)(el - 1).Isoleli_dir = ISolDir
						listStructures(numthread)(el - 1).hksun = altezzaSoleggiata
						listStructures(numthread)(el - 1).wksun = larghezzaSoleggiata

						' Each node receives absorbed solar plus capacity/dt times its previous
						' temperature, equally in every mode.
						termineNoto = asol * ISol + kpli / deltat * tetap(riga)
						For modo = 1 To numModi
							vettoreB(riga, modo) += termineNoto
						Next

						' The inner surface node receives the radiative shares of internal and
						' solar gains and of each mode's plant power, spread per unit of total
						' element area.
						If strato = 1 Then
							termineNoto = (1 - f_int_c) * listOutput_t(numthread)(passo - 1).Fiint_zi + (1 - f_sol_c) * FiSolTotale
							For modo = 1 To numModi
								If FiModo(modo) > 0 Then
									f_hc = f_H_c
								Else
									f_hc = f_C_c
								End If
								vettoreB(riga, modo) += (termineNoto + (1 - f_hc) * FiModo(modo)) / A_eli_tot
							Next
							listStructures(numthread)(el - 1).Fi_int_a = listOutput_t(numthread)(passo - 1).Fiint_zi
						ElseIf strato = Pln(el) Then
							Select Case Type_eli(el)
								Case E_SUBTYPE.OP, E_SUBTYPE.W
									termineNoto = (listStructures(numthread)(el - 1).hce_eli + listStructures(numthread)(el - 1).hre_eli) * climate(passo - 1).tetae_air
									If asol > 0 OrElse Type_eli(el) = E_SUBTYPE.W Then
										listStructures(numthread)(el - 1).extraF = listStructures(numthread)(el - 1).Fsk_eli * listStructures(numthread)(el - 1).hre_eli * delta_theta_sk
										termineNoto -= listStructures(numthread)(el - 1).extraF
									End If
									For modo = 1 To numModi
										vettoreB(riga, modo) += termineNoto
									Next
								Case E_SUBTYPE.AD
								Case E_SUBTYPE.GR
									termineNoto = 1 / R_gr_ve * Theta_gr_ve(meseCorrente)
									For modo = 1 To numModi
										vettoreB(riga, modo) += termineNoto
									Next
								Case E_SUBTYPE.ZTU
									If passo >= 2 Then
										listStructures(numthread)(el - 1).ZTU.Calcola(passo - 1, listOutput_t(numthread)(passo - 2).tetaint_op, climate(passo - 1).tetae_air)
									Else
										listStructures(numthread)(el - 1).ZTU.Calcola(passo - 1, 0, climate(passo - 1).tetae_air)
									End If
									termineNoto = (listStructures(numthread)(el - 1).hce_eli + listStructures(numthread)(el - 1).hre_eli) * listStructures(numthread)(el - 1).ZTU.Theta_ZTU(passo - 1)
									For modo = 1 To numModi
										vettoreB(riga, modo) += termineNoto
									Next
							End Select
						End If

						' Capacity term of the node on its own diagonal.
						colonna = 1 + PlnSum(el) + strato
						matriceA(riga, colonna) += kpli / deltat

						' Inner surface node: convective link to air, plus radiative exchange with
						' the area-weighted mean of all inner surface nodes, including its own.
						If strato = 1 Then
							matriceA(riga, colonna) += listStructures(numthread)(el - 1).hci_eli + h_ri_eli_mn
							matriceA(riga, 1) += -listStructures(numthread)(el - 1).hci_eli
							For el2 = 1 To Eln
								strato2 = 1
								colonna2 = 1 + PlnSum(el2) + strato2
								matriceA(riga, colonna2) += -(listStructures(numthread)(el2 - 1).Aeli / A_eli_tot) * listStructures(numthread)(el2 - 1).hri_eli
							Next
						ElseIf strato = Pln(el) Then
							Select Case Type_eli(el)
								Case E_SUBTYPE.OP, E_SUBTYPE.W
									matriceA(riga, colonna) += listStructures(numthread)(el - 1).hce_eli + listStructures(numthread)(el - 1).hre_eli
								Case E_SUBTYPE.AD
								Case E_SUBTYPE.GR
									matriceA(riga, colonna) += 1 / R_gr_ve
								Case E_SUBTYPE.ZTU
									matriceA(riga, colonna) += listStructures(numthread)(el - 1).hce_eli + listStructures(numthread)(el - 1).hre_eli
							End Select
						End If

						' Conduction between neighbouring nodes. hPrecedente comes from the
						' previous iteration, which for strato greater than 1 is the same
						' element's preceding node.
						If strato > 1 Then
							matriceA(riga, colonna) += hPrecedente
							matriceA(riga, colonna - 1) += -hPrecedente
						End If

						If strato < Pln(el) Then
							matriceA(riga, colonna) += hpli
							matriceA(riga, colonna + 1) += -hpli
						End If

						hPrecedente = hpli
					Next
				Next

				' Copies the 1-based work arrays into the zero-based solver objects.
				For r As Integer = 0 To ultimoIndice
					For c As Integer = 0 To ultimoIndice
						matrice(r, c) = matriceA(r + 1, c + 1)
					Next
					termini1(r) = vettoreB(r + 1, 1)
					termini2(r) = vettoreB(r + 1, 2)
					termini3(r) = vettoreB(r + 1, 3)
				Next

				' The matrix does not depend on the mode, so one factorization serves all three
				' right-hand sides; unused modes solve a zeroed vector.
				decomposizione = matrice.LUDecomposition()
				soluzione1 = decomposizione.Solve(termini1)
				risolvi2 = True
				risolvi3 = True
				If risolvi2 Then soluzione2 = decomposizione.Solve(termini2)
				If risolvi3 Then soluzione3 = decomposizione.Solve(termini3)

				' Solutions overwrite vettoreB, which also supplies the next step's previous
				' temperatures.
				For r As Integer = 1 To matriceA.GetLength(0) - 1
					vettoreB(r, 1) = soluzione1(r - 1)
					If risolvi2 Then vettoreB(r, 2) = soluzione2(r - 1)
					If risolvi3 Then vettoreB(r, 3) = soluzione3(r - 1)
				Next

				' For each mode: air temperature from row 1, mean radiant temperature as the
				' area-weighted inner surface temperatures over total area, and operative
				' temperature as their average.
				For modo = 1 To numModi
					tetaAria(modo) = vettoreB(1, modo)
					tetaRadMedia(modo) = 0
					For el As Integer = 1 To Eln
						riga = 1 + PlnSum(el) + 1
						tetaRadMedia(modo) += listStructures(numthread)(el - 1).Aeli * vettoreB(riga, modo)
						listStructures(numthread)(el - 1).T_int_r_mn = vettoreB(riga, modo)
					Next
					tetaRadMedia(modo) /= A_eli_tot
					tetaOperativa(modo) = 0.5 * (tetaAria(modo) + tetaRadMedia(modo))
				Next

				' usaTempAria chooses whether air or operative temperature is compared with the
				' set points.
				If usaTempAria Then
					tetaControllo0 = tetaAria(1)
					tetaControlloH = tetaAria(modoH)
					tetaControlloC = tetaAria(modoC)
				Else
					tetaControllo0 = tetaOperativa(1)
					tetaControlloH = tetaOperativa(modoH)
					tetaControlloC = tetaOperativa(modoC)
				End If

				' Below the heating set point, power is interpolated linearly. For example, free
				' 16 °C, full-power 26 °C, set 20 °C and capacity 5000 give 2000. If the result
				' exceeds capacity, the full-power mode is kept; otherwise a second pass applies
				' 2000 as mode 1. Cooling is symmetric; since capacity is negative, "less than"
				' means demand exceeds it. The second pass ends in the final Else.
				flagRicalcolo = False
				If numModi > 1 Then
					If tetaControllo0 < tetaSetH Then
						tetaSet = tetaSetH
						FiHC = Phi_H * (tetaSet - tetaControllo0) / (tetaControlloH - tetaControllo0)
						If FiHC > Phi_H Then
							FiHC = Phi_H
							tetaRisultato = tetaControlloH
							modoScelto = modoH
						Else
							FiModo(1) = FiHC
							tetaRisultato = tetaSet
							modoScelto = 1
							numModi = 1
							flagRicalcolo = True
						End If
					ElseIf tetaControllo0 > tetaSetC Then
						tetaSet = tetaSetC
						FiHC = Phi_C * (tetaSet - tetaControllo0) / (tetaControlloC - tetaControllo0)
						If FiHC < Phi_C Then
							FiHC = Phi_C
							tetaRisultato = tetaControlloC
							modoScelto = modoC
						Else
							FiModo(1) = FiHC
							tetaRisultato = tetaSet
							modoScelto = 1
							numModi = 1
							flagRicalcolo = True
						End If
					Else
						FiHC = 0
						tetaRisultato = tetaControllo0
						modoScelto = 1
					End If
				Else
					FiHC = FiModo(1)
					tetaRisultato = tetaControllo0
					modoScelto = 1
				End If

			Loop While flagRicalcolo

			' The controlled temperature is either the set point or the full-power result, and the
			' other temperature comes from the chosen mode.
			listOutput_t(numthread)(passo - 1).FiHC_nd = FiHC
			If usaTempAria Then
				listOutput_t(numthread)(passo - 1).tetaint_op = tetaOperativa(modoScelto)
				listOutput_t(numthread)(passo - 1).tetaint_a = tetaRisultato
			Else
				listOutput_t(numthread)(passo - 1).tetaint_op = tetaRisultato
				listOutput_t(numthread)(passo - 1).tetaint_a = tetaAria(modoScelto)
			End If
			listOutput_t(numthread)(passo - 1).tetaint_rm = tetaRadMedia(modoScelto)

			' With plant power active, a deviation over 0.1 from the set point counts as over- or
			' underheating; the 999 sentinels skip set points that are absent.
			If FiHC <> 0 Then
				If tetaRisultato - tetaSet > 0.1 AndAlso tetaSetC <> 999 Then
					listOutput_t(numthread)(passo - 1).OverHeating = tetaRisultato - tetaSet
					listOutput_t(numthread)(passo - 1).UnderHeating = 0
				ElseIf tetaSet - tetaRisultato > 0.1 AndAlso tetaSetH <> -999 Then
					listOutput_t(numthread)(passo - 1).OverHeating = 0
					listOutput_t(numthread)(passo - 1).UnderHeating = tetaSet - tetaRisultato
				End If
			End If

			' Computes derived outputs for this step and optionally raises the hourly plant event
			' with the step and block start.
			Calcola_outputParziale(passo - 1, listOutput_t(numthread))

			If CalcolaImpiantoOraPerOra Then
				RaiseEvent CalcolaImpianto(Me, passo - 1, _inizio - 1)
			End If

			' Per structure: inner surface temperature, and external node temperature, taken as
			' the row before the next element's first node, or the last row for the final element.
			If listaSonde.Count > 0 Then
				For el As Integer = 1 To Eln
					riga = 1 + PlnSum(el) + 1
					listStructures(numthread)(el - 1).T_int_r_mn = vettoreB(riga, modoScelto)
					If el = Eln Then
						riga = vettoreB.GetLength(0) - 1
					Else
						riga = 1 + PlnSum(el + 1) + 1 - 1
					End If
					listStructures(numthread)(el - 1).T_nodo_est = vettoreB(riga, modoScelto)
				Next

				' A new probe per listed structure is appended every step; diffuse and direct
				' irradiance are reported only for OP and W.
				For idxSonda As Integer = 0 To listaSonde.Count - 1
					indiceSonda = listaSonde(idxSonda)
					sonda = New clEN_ISO_DIS_52016_Probe()
					sonda.Passo = passo - 1
					sonda.asoleli = listStructures(numthread)(indiceSonda).asol_pli_5_eli
					sonda.extraF = listStructures(numthread)(indiceSonda).extraF
					sonda.Fi_int_a = listStructures(numthread)(indiceSonda).Fi_int_a
					sonda.Fi_sol_zi = listStructures(numthread)(indiceSonda).Fi_sol_zi
					sonda.Fsh = listStructures(numthread)(indiceSonda).Fsh
					sonda.Hksol = listStructures(numthread)(indiceSonda).hksun
					If listStructures(numthread)(indiceSonda).Subtype = E_SUBTYPE.OP Or listStructures(numthread)(indiceSonda).Subtype = E_SUBTYPE.W Then
						sonda.IsoleliDiff = listStructures(numthread)(indiceSonda).Isoleli - listStructures(numthread)(indiceSonda).Isoleli_dir
						sonda.IsoleliDir = listStructures(numthread)(indiceSonda).Isoleli_dir
					Else
						sonda.IsoleliDiff = 0
						sonda.IsoleliDir = 0
					End If
					sonda.Teta_nodoEst = listStructures(numthread)(indiceSonda).T_nodo_est
					sonda.T_int_r_mn = listStructures(numthread)(indiceSonda).T_int_r_mn
					sonda.Wksol = listStructures(numthread)(indiceSonda).wksun
					listSonde(numthread)(indiceSonda).Add(sonda)
				Next
				sonda = Nothing
			End If

			' Every 100 steps on thread 0, milliseconds per step are accumulated and averaged over
			' blocks, then multiplied by the remaining steps and divided by 1000 to estimate the
			' seconds left. For example, 200 ms per block gives 2 ms per step, and with 900 steps
			' left that is 1.8 s.
			If numthread = 0 Then
				StopControl -= 1
				If StopControl = 0 Then
					AuxTime.Stop()
					StopControl = 100
					numConteggiTempoDiCalcolo += 1
					TempoDiCalcoloLast = CSng(TempoDiCalcoloLast + AuxTime.ElapsedMilliseconds / 100)
					TempoDiCalcolo = TempoDiCalcoloLast / numConteggiTempoDiCalcolo
					TempoDiCalcolo *= _fine - passo
					TempoDiCalcolo /= 1000
					passoCorrente = passo
					RaiseEvent StepCalcolo(_fine, passoCorrente)
					BypassStopwatch = False
				Else
					BypassStopwatch = True
				End If
			End If

		Next

		matrice = Nothing
		termini1 = Nothing
		termini2 = Nothing
		termini3 = Nothing
		decomposizione = Nothing
		soluzione1 = Nothing
		soluzione2 = Nothing
		soluzione3 = Nothing

		' The result carries the step range and this thread's output and probe lists.
		risultato = New RisultatoCalcoloParziale()
		risultato.inizio = timeStepInizio
		risultato.fine = timestepFine
		risultato.output = listOutput_t(numthread)
		risultato.probes = listSonde(numthread)
		Return risultato

	End Function

#End Region

End Class

End Namespace
