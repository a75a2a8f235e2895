' Prepares and runs the hourly multi-threaded calculation. FillMatrix_AN_MT gathers per-element
' data from structures, derives the ground coupling parameters and counts panels to size the
' system matrix. It then resets the outputs and precomputes irradiance for each orientation over
' the chosen step range. The range is split into up to eight slices, each prefixed with
' periodoCalibrazione warm-up steps, and every thread gets its own cloned output array, structure
' list and probe dictionary. Each thread runs calcoloMatriceMT and copies only the steps after its
' warm-up back into output_t and Sonde; the method returns once all threads are joined.
Imports TERMOLOG_WPF.Strumenti
Imports TERMOLOG.Strumenti.bilanci

Namespace EN_ISO_DIS_52016
    Partial Public Class clEN_ISO_DIS_52016

#Region "Dim"
#End Region

#Region "Motore orario _4"
        Public Sub FillMatrix_AN_MT()
            Me.ElnMax = structures.Count

            '__________________________________________________________________
            '--- Numero di elementi costruttivi del Sistema -------------------
            Dim Rn As Integer
            Dim Cn As Integer
            Dim Type_eli(ElnMax) As E_SUBTYPE 'Tipologia dell'elemento
            Dim Classe_eli(ElnMax) As String 'Tipologia dell'elemento
            Dim tipo_classe(ElnMax) As E_CLASS 'Tipologia class dell'elemento
            Dim A_eli_tot As Double = 0
            Dim hri_eli_mn As Single = 0
            Dim Ah_ci As Double = 0
            Dim listaSonde As New List(Of Integer)
            Me.Eln = 0
            ' Type_eli and tipo_classe are 1-based: index i maps to structures(i - 1), and index 0
            ' stays at its default. The loop sums the total area and the area-weighted hri and
            ' hci. It also sets each element's panel count: OP and AD get one panel per entry of
            ' asol_pli_list_eli, W gets 2 and GR gets 5, while other subtypes keep their existing
            ' Pln.
            For i = 1 To ElnMax
                If structures(i - 1).Sonda = True Then listaSonde.Add(i - 1)
                Type_eli(i) = structures(i - 1).Subtype
                If Type_eli(i) = E_SUBTYPE.OP Then Classe_eli(i) = "EXT"
                If Type_eli(i) = E_SUBTYPE.W Then Classe_eli(i) = "EXT"
                If Type_eli(i) = E_SUBTYPE.GR Then Classe_eli(i) = "GR"
                If Type_eli(i) = E_SUBTYPE.NA Then Classe_eli(i) = "NA"
                tipo_classe(i) = structures(i - 1).Class
                ' A ground element whose class is none of F, V1 or V2 is treated as F.
                If Type_eli(i) = E_SUBTYPE.GR Then
                    If tipo_classe(i) <> E_CLASS.F Then
                        If tipo_classe(i) <> E_CLASS.V1 Then
                            If tipo_classe(i) <> E_CLASS.V2 Then
                                tipo_classe(i) = E_CLASS.F
                            End If
                        End If
                    End If
                End If
                A_eli_tot += structures(i - 1).Aeli
                hri_eli_mn = hri_eli_mn + structures(i - 1).Aeli * structures(i - 1).hri_eli
                Ah_ci += structures(i - 1).Aeli * structures(i - 1).hci_eli
                If Type_eli(i) = E_SUBTYPE.OP Then structures(i - 1).Pln = structures(i - 1).asol_pli_list_eli.Count
                If Type_eli(i) = E_SUBTYPE.W Then structures(i - 1).Pln = 2
                If Type_eli(i) = E_SUBTYPE.GR Then structures(i - 1).Pln = 5
                If Type_eli(i) = E_SUBTYPE.AD Then structures(i - 1).Pln = structures(i - 1).asol_pli_list_eli.Count
            Next
            ' Sonde is rebuilt, keyed by the 0-based structure index of each element flagged
            ' Sonda. Each key gets one probe entry per hour, so threads can later assign by
            ' absolute step index.
            Sonde.Clear()
            For Each ss As Integer In listaSonde
                Dim pb As New clEN_ISO_DIS_52016_Probes
                For t = 0 To HoursCount() - 1
                    pb.Add(New clEN_ISO_DIS_52016_Probe)
                Next
                Sonde.Add(ss, pb)
            Next


            ' Turns the area-weighted sum into a mean. With zero total area, the floating-point
            ' division yields NaN or infinity rather than an exception.
            hri_eli_mn = hri_eli_mn / A_eli_tot
            Me.Eln = ElnMax
            Dim sPath As String
            sPath = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "debumotoreorario_4.csv")
            'Parametri per il massimo debuffaggio
            Dim Theta_gr_ve(12) As Double 'Parametro definito a priori
            Dim Rgr_ve As Double 'Parametro definito a priori
            Dim Ltot As Double
            Dim Ctot As Double
            Dim hsta1 As Double 'msi solo la parte stazionaria del fattore di accoppiamento con ilterreno, notare il termine positivo
            Dim hsta2 As Double
            Dim hsta As Double
            Dim deltah As Double
            Dim Beta5 As Double
            Dim Beta6 As Double
            Dim Rint As Double
            Dim TetaOut As Double
            Dim PHIOut As Double
            Dim PHIint As Double
            Dim TetaInt As Double
            Dim Amin As Double
            Dim Jh As Double
            Dim Delta_PHIint As Double
            Dim Rsi As Double
            Dim Rf As Double
            Dim a2 As Double

            ' Characteristic floor dimension, the floor area over half the perimeter; for example
            ' 100 / (0.5 * 40) = 5.
            Ltot = general.A_f_tot / (0.5 * general.P)
            Ctot = general.A_f_tot * general.f_f
            ' Equivalent thickness: the wall thickness plus the soil conductivity times the sum of
            ' R_f and R_s_e.
            deltah = general.D_w_e + general.lambda_g * (0 + general.R_f + general.R_s_e)
            hsta1 = 2 * general.lambda_g / (Math.PI * Ltot + deltah) * Math.Log(Math.PI * Ltot / deltah + 1)
            hsta2 = general.lambda_g / (0.457 * Ltot + deltah)
            ' Picks the steady ground coefficient by comparing thickness to dimension. Example:
            ' lambda_g 2, D_w_e 0.3, R_f 0.5 and R_s_e 0.04 give deltah 1.38. With Ltot 5, 1.38 <
            ' 5, so hsta1 = 4 / 17.09 * ln(12.38) ≈ 0.59 is used.
            If deltah < Ltot Then
                hsta = hsta1
            Else
                hsta = hsta2
            End If
            Dim deltahCalc As Double
            Dim hstaCalc As Double
            deltahCalc = deltah
            hstaCalc = hsta
            ' Amin is the steady coupling: an area term plus the perimeter times psi_wf. Jh and
            ' Alr scale the internal and external temperature amplitudes, and both depend on the
            ' ratio general.delta / deltah.
            Amin = general.f_f * (general.A_f_tot * hstaCalc + general.P * general.psi_wf)
            Jh = general.f_f * (general.A_f_tot * general.lambda_g / deltahCalc * Math.Sqrt(2 / ((1 + general.delta / deltahCalc) ^ 2 + 1)))
            Dim Alr As Double
            Alr = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log(general.delta / deltahCalc + 1))
            Beta5 = 0.5 * general.Rhoc
            Beta6 = general.lambda_g
            Dim Beta6bis As Double
            Beta6bis = 0.5 / Beta6
            Rsi = general.R_f
            Rf = general.R_s_i
            ' a2, later stored as Rgr_ve, is what remains of the total resistance 1 / hsta after
            ' subtracting R_f, R_s_i and 0.5 / lambda_g. It does not depend on the month, so
            ' taking it at i = 6 gives the same value as any other month.
            a2 = 1 / hstaCalc - Rf - Rsi - Beta6bis
            ' Monthly virtual ground temperature for months 1 to 12, with index 0 unused. It is
            ' the internal cosine temperature Rint minus the summed steady and periodic heat flows
            ' divided by f_f * A_f_tot * hsta.
            For i = 1 To 12
                Dim Mese As Double = i
                Rint = general.theta_int_an - general.theta_int_amp * Math.Cos(2 * Math.PI * (Mese - general.tau) / 12)
                TetaOut = general.theta_e_an - general.theta_e_amp * Math.Cos(2 * Math.PI * (Mese - general.tau) / 12)
                PHIOut = Amin * (general.theta_int_an - general.theta_e_an)
                PHIint = -Jh * general.theta_int_amp * Math.Cos(2 * Math.PI * (Mese - general.tau + general.alpha) / 12)
                TetaInt = Alr * general.theta_e_amp * Math.Cos(2 * Math.PI * (Mese - general.tau - general.beta) / 12)
                Delta_PHIint = PHIOut + PHIint + TetaInt
                Theta_gr_ve(i) = Rint - (Delta_PHIint / (general.f_f * general.A_f_tot * hstaCalc))
                If i = 6 Then Rgr_ve = a2
            Next

            '----------------------------
            '--- Numero dei Pannelli per ciascun elemento costruttivo ---------
            ReDim Pln(ElnMax)
            For i = 1 To ElnMax
                Pln(i) = structures(i - 1).Pln
            Next

            ' PlnSum(i) holds the number of panels before element i, which is the 0-based offset
            ' of its first panel. Example: Pln = 3, 2, 5 gives PlnSum = 0, 3, 5 and leaves Rn =
            ' 11, so Rn and Cn equal the total panel count plus one.
            ReDim PlnSum(ElnMax)
            Rn = 1
            For i = 1 To Eln
                PlnSum(i) = Rn - 1
                Rn = Rn + Pln(i)
            Next
            Cn = Rn
            Dim iniTime As Integer
            Dim fineTime As Integer
            ' Steps are 1-based here but 0-based in output_t and climate. With both bounds zero
            ' the whole period is calculated. Otherwise the run starts periodoCalibrazione steps
            ' before FromTimeStep + 1, never before step 1, so it includes warm-up steps ahead of
            ' the requested range.
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                iniTime = 1
                fineTime = HoursCount()
            Else
                iniTime = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
                fineTime = general.ToTimeStep + 1
            End If
            For k = iniTime To fineTime
                output_t(k - 1).FiHC_nd = 0
                output_t(k - 1).tetaint_op = 0
                output_t(k - 1).tetaint_a = 0
                output_t(k - 1).tetaint_rm = 0
            Next

            Dim dummyTetaS(3) As Double
            Dim dummySHACc(3) As Double
            Dim dummyi(3) As Double
            Dim listaFINSchermate As New List(Of Integer)
            Dim listaFINOscurate As New List(Of Integer)
            Dim listaBG As List(Of String)
            listaBG = New List(Of String)(Eln)

            ' Collects distinct orientations as "beta|gamma" keys formatted with N0, so angles
            ' that round to the same integer share one key. It also records windows flagged
            ' Schermata or Oscurata by 0-based index and sizes Theta_ZTU for ZTU elements.
            For i = 0 To Eln - 1
                Dim stringa As String
                stringa = structures(i).Beta.ToString("N0")
                stringa += "|"
                stringa += structures(i).Gamma.ToString("N0")
                If listaBG.Contains(stringa) = False Then
                    listaBG.Add(stringa)
                End If
                If structures(i).Subtype = E_SUBTYPE.W Then
                    If structures(i).Schermata = True Then listaFINSchermate.Add(i)
                    If structures(i).Oscurata = True Then listaFINOscurate.Add(i)
                End If
                If structures(i).Subtype = E_SUBTYPE.ZTU Then
                    ReDim structures(i).ZTU.Theta_ZTU(HoursCount() - 1)
                End If
            Next

            'per il metodo nota rete
            For k = iniTime To fineTime
                ' Irradiance dictionaries are recreated for every step in range before
                ' CalcolaBetaGamma runs once per orientation key, so entries from a previous run
                ' do not remain.
                climate(k - 1).I_sol_All = New Dictionary(Of String, Double)
                climate(k - 1).I_sol_dif_All = New Dictionary(Of String, Double)
                climate(k - 1).I_sol_dir_All = New Dictionary(Of String, Double)
                For i = 0 To listaBG.Count - 1
                    CalcolaBetaGamma(k - 1, listaBG(i))
                Next
            Next
            Me.numConteggiTempoDiCalcolo = 0

            Dim numThreadPC As Byte
            ' The thread count is the processor count capped at 8, and it also sets how many
            ' slices the range is split into.
            numThreadPC = Environment.ProcessorCount
            If numThreadPC > 8 Then numThreadPC = 8 '8 core massimo


            Dim listaTimeStep_inizio As New List(Of Integer)
            Dim listaTimeStep_fine As New List(Of Integer)
            Dim dummy As Integer = 0
            Dim dummy2 As Integer = 0
            Me.LunghezzaCalcolo = (fineTime - iniTime + 1) / numThreadPC
            'stabilisco intervalli temporali per ciascun core di calcolo
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                ' Whole-period split. Each slice owns numStepPerThread steps after the first
                ' periodoCalibrazione, and its start is moved back by periodoCalibrazione for
                ' warm-up. / is floating division, so assigning to Integer rounds the quotient,
                ' and the last slice always ends at HoursCount. Example: 8760 hours,
                ' periodoCalibrazione 168 and 8 threads give 1074 steps each; thread 0 runs
                ' 1..1242 and thread 1 runs 1075..2316.
                Dim numStepPerThread As Integer
                Dim HC As Integer = Me.HoursCount() - periodoCalibrazione
                numStepPerThread = HC / numThreadPC
                For i = 0 To numThreadPC - 1
                    dummy = i * numStepPerThread + periodoCalibrazione
                    Dim dumIni As Integer
                    dumIni = dummy - periodoCalibrazione + 1
                    If dumIni < 1 Then dumIni = 1
                    listaTimeStep_inizio.Add(dumIni)
                    dummy2 = (i + 1) * numStepPerThread + periodoCalibrazione
                    If dummy2 > HoursCount() OrElse i = numThreadPC - 1 Then dummy2 = HoursCount()
                    listaTimeStep_fine.Add(dummy2)
                Next
            Else
                ' Requested-range split, where dummy marks the last step before each slice's own
                ' part. Example: FromTimeStep 1000, ToTimeStep 1999 and periodoCalibrazione 168
                ' give iniTime 833, fineTime 2000, HC 1000 and 125 steps for each of 8 threads.
                ' Thread 0 runs 833..1125 and thread 1 runs 958..1250; the last slice is stretched
                ' to fineTime and capped at HoursCount.
                Dim numStepPerThread As Integer
                Dim HC As Integer = fineTime - iniTime - periodoCalibrazione + 1
                numStepPerThread = HC / numThreadPC
                dummy = iniTime + periodoCalibrazione - 1
                For i = 0 To numThreadPC - 1
                    Dim dumIni As Integer
                    dumIni = dummy - periodoCalibrazione + 1
                    If dumIni < 1 Then dumIni = 1
                    listaTimeStep_inizio.Add(dumIni)
                    dummy2 = dummy + numStepPerThread
                    If i = numThreadPC - 1 AndAlso dummy2 < fineTime Then dummy2 = fineTime
                    If dummy2 > HoursCount() Then dummy2 = HoursCount()
                    listaTimeStep_fine.Add(dummy2)
                    dummy += numStepPerThread
                Next
            End If


            Me.pThreadTotali = numThreadPC
            Me.listOutput_t = New List(Of clEN_ISO_DIS_52016_Output_t())
            listStructures = New List(Of List(Of clEN_ISO_DIS_52016_Structure))
            Me.listSonde = New List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))
            ' Each slice gets its own clone of output_t, a clone of every structure and empty
            ' probe collections. The arrays and lists later handed over through threadWrapper are
            ' references to the same instances for all threads.
            For i = 0 To listaTimeStep_inizio.Count - 1
                Me.listOutput_t.Add(Me.output_t.Clone)
                listStructures.Add(New List(Of clEN_ISO_DIS_52016_Structure))
                For j = 0 To structures.Count - 1
                    listStructures.Last.Add(structures(j).Clone)
                Next
                Dim dict As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
                For Each nn As Integer In listaSonde
                    dict.Add(nn, New clEN_ISO_DIS_52016_Probes)
                Next
                Me.listSonde.Add(dict)
            Next
            Me.calcoloAnnullato = False
            '----INIZIO THREAD----
            For i = 0 To listaTimeStep_inizio.Count - 1
                ' tw is declared inside the loop, so each lambda captures its own wrapper with the
                ' slice bounds of its iteration.
                Dim tw As New threadWrapper
                tw.numthread = i
                tw.timeStepInizio = listaTimeStep_inizio(i)
                tw.timestepFine = listaTimeStep_fine(i)
                tw.Rn = Rn
                tw.Cn = Cn
                tw.listaFINSchermate = listaFINSchermate
                tw.listaFINOscurate = listaFINOscurate
                tw.Ah_ci = Ah_ci
                tw.A_eli_tot = A_eli_tot
                tw.Type_eli = Type_eli
                tw.R_gr_ve = Rgr_ve
                tw.Theta_gr_ve = Theta_gr_ve
                tw.h_ri_eli_mn = hri_eli_mn
                tw.listaSonde = listaSonde
                Dim th As New Threading.Thread(Sub() Calcolo_Naevlarix_Thread(tw))
                dictThread.Add(i, th)
                th.Start()
            Next
            ' Joins every started thread, so FillMatrix_AN_MT returns only after all slices have
            ' written their results. dictThread is then emptied for the next run.
            For i = 0 To listaTimeStep_inizio.Count - 1
                If dictThread.ContainsKey(i) Then dictThread(i).Join()
            Next
            dictThread.Clear()
        End Sub
        ''' <summary>
        ''' args has no declared type, so its members are resolved late-bound at run time from the
        ''' threadWrapper passed in.
        ''' </summary>
        Private Sub Calcolo_Naevlarix_Thread(ByVal args)
            Dim risultato As RisultatoCalcoloParziale = calcoloMatriceMT(args.numthread, args.timeStepInizio, args.timestepFine, args.Rn, args.Cn, args.listaFINSchermate,
                                args.listaFINOscurate, args.Ah_ci, args.A_eli_tot, args.Type_eli, args.R_gr_ve, args.Theta_gr_ve, args.h_ri_eli_mn, args.listaSonde)
            ' Copies only the steps after the warm-up, from 0-based index inizio - 1 +
            ' periodoCalibrazione up to fine - 1. In the 8760-hour example, thread 0 writes
            ' indices 168..1241 and thread 1 writes 1242..2315, so the slices fill adjacent ranges
            ' of output_t without writing the same element.
            Dim numTimeStep_inizio As Integer = risultato.inizio - 1
            numTimeStep_inizio += periodoCalibrazione
            For i = numTimeStep_inizio To risultato.fine - 1
                Me.output_t(i) = risultato.output(i)
            Next
            Dim TimeStepDummy As Integer
            ' Probe lists in the result are counted from the slice start, so reading begins at
            ' position periodoCalibrazione while writing uses the absolute step index into Sonde.
            For Each kvp As KeyValuePair(Of Integer, clEN_ISO_DIS_52016_Probes) In risultato.probes
                TimeStepDummy = periodoCalibrazione
                For i = numTimeStep_inizio To risultato.fine - 1
                    Me.Sonde(kvp.Key)(i) = risultato.probes(kvp.Key).item(TimeStepDummy)
                    TimeStepDummy += 1
                Next
            Next
        End Sub

#End Region


    End Class

End Namespace
