' Prepares and runs a multi-threaded hourly thermal calculation over a list of building elements.
' FillMatrix_AN_MT first derives each element's node count, the area-weighted surface
' coefficients, the probe indices and twelve monthly ground temperatures. It then splits the
' requested hours into one chunk per thread, and each chunk starts a warm-up period early. For
' every thread it prepares cloned output and structure lists and starts Calcolo_Naevlarix_Thread,
' which calls calcoloMatriceMT and writes the post-warm-up part of its chunk back into the shared
' output_t and Sonde. FillMatrix_AN_MT returns only after joining every started thread.
#Region " Imports "

Imports System
Imports System.Math
Imports System.Xml.Serialization
Imports System.IO
Imports System.Threading

Imports TERMOLOG.clDBStream
Imports TERMOLOG.clCalcStream

Imports Meta

#End Region 'Imports

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable
        Implements IXmlSerializable



        ''' <summary>
        ''' The arrays below are sized ElnMax + 1 and used from index 1, so index j describes
        ''' structures(j - 1) and index 0 stays unused.
        ''' </summary>
        Public Sub FillMatrix_AN_MT()

            ElnMax = Me.structures.Count

            Dim j As Integer
            Dim t As Integer

            Dim Type_eli(ElnMax) As E_SUBTYPE
            Dim str_Type_eli(ElnMax) As String
            Dim Class_eli(ElnMax) As E_CLASS

            Dim A_eli_tot As Double
            Dim h_ri_eli_mn As Single
            Dim Ah_ci As Double

            Dim listaSonde As New List(Of Integer)

            ' END Dichiarazioni

            Eln = 0

            For j = 1 To ElnMax

                If structures(j - 1).Sonda Then
                    listaSonde.Add(j - 1)
                End If

                Type_eli(j) = structures(j - 1).Subtype

                ' Only OP, W, GR and NA get a label; for any other subtype str_Type_eli(j) stays
                ' Nothing.
                If (Type_eli(j) = E_SUBTYPE.OP) Then
                    str_Type_eli(j) = "EXT"
                End If
                If (Type_eli(j) = E_SUBTYPE.W) Then
                    str_Type_eli(j) = "EXT"
                End If
                If (Type_eli(j) = E_SUBTYPE.GR) Then
                    str_Type_eli(j) = "GR"
                End If
                If (Type_eli(j) = E_SUBTYPE.NA) Then
                    str_Type_eli(j) = "NA"
                End If

                Class_eli(j) = structures(j - 1).Class

                ' Ground elements accept only class F, V1 or V2, and any other class becomes F.
                ' The change is made only in the local array; structures(j - 1).Class is not
                ' altered.
                If (Type_eli(j) = E_SUBTYPE.GR) Then
                    If ((Class_eli(j) <> E_CLASS.F) And (Class_eli(j) <> E_CLASS.V1) And (Class_eli(j) <> E_CLASS.V2)) Then
                        Class_eli(j) = E_CLASS.F
                    End If
                End If

                ' These are running sums of the total area and of the area-weighted radiative and
                ' convective coefficients. The radiative sum is turned into a mean after the loop,
                ' while Ah_ci is passed on as a sum.
                A_eli_tot = A_eli_tot + structures(j - 1).Aeli
                h_ri_eli_mn = h_ri_eli_mn + structures(j - 1).Aeli * structures(j - 1).hri_eli
                Ah_ci = Ah_ci + structures(j - 1).Aeli * structures(j - 1).hci_eli

                ' Sets the node count per element: OP and AD elements get one node per entry of
                ' asol_pli_list_eli, windows get 2 and ground elements get 5. Other subtypes keep
                ' the Pln they already had.
                If Type_eli(j) = E_SUBTYPE.OP Then
                    structures(j - 1).Pln = structures(j - 1).asol_pli_list_eli.Count
                End If
                If Type_eli(j) = E_SUBTYPE.W Then
                    structures(j - 1).Pln = 2
                End If
                If Type_eli(j) = E_SUBTYPE.GR Then
                    structures(j - 1).Pln = 5
                End If
                If Type_eli(j) = E_SUBTYPE.AD Then
                    structures(j - 1).Pln = structures(j - 1).asol_pli_list_eli.Count
                End If
            Next

            ' Sonde is rebuilt on every call. Each element flagged Sonda gets one empty probe per
            ' hour of the year, keyed by its zero-based position in structures, and the threads
            ' later overwrite these entries by hour.
            Sonde.Clear()
            For Each item In listaSonde
                Dim prb = New clEN_ISO_DIS_52016_Probes

                For i As Integer = 0 To HoursCount() - 1
                    prb.Add(New clEN_ISO_DIS_52016_Probe)
                Next

                Sonde.Add(item, prb)
            Next

            ' Area-weighted mean: areas 10 and 30 with h_ri 5 and 6 give (50 + 180) / 40 = 5.75.
            h_ri_eli_mn = h_ri_eli_mn / A_eli_tot
            Eln = ElnMax


            '---------------------------------------------------------------------------------------
            '-------------------------- Calcolo_Psi_w ----------------------------------------------
            '---------------------------------------------------------------------------------------

            'linea di debug motore orario
            Dim debufilename As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "debumotoreorario_4.csv")
            'fine linea di debug

            Dim deu_mot(12) As Double
            Dim buffer As String


            Dim deR_gr_ve_mot As Double
            Dim deh1_mot As Double
            Dim deh2_mot As Double
            Dim depsi_e_mot As Double
            Dim dehi1_mot As Double
            Dim dehi2_mot As Double
            Dim demtot_mot As Double
            Dim derhoi_mot As Double
            Dim dep_mot As Double 'variabile perimetro
            Dim deLambda_e_mot As Double 'variabile conducibilità equivalente partizione trasparente
            Dim deL_e_mot As Double 'variabile lunghezza caratteristica partizione trasparente
            Dim deD_e_mot As Double 'variabile spessore equivalente vetrazione
            Dim deR_e_mot As Double 'variabile resistenza termica partizione trasparente

            'variabili d'appoggio
            Dim denrhoi_mot As Double 'variabile capacità termica interna
            Dim denr1_mot As Double 'variabile resistenza conduttiva 1
            Dim denr2_mot As Double 'variabile resistenza conduttiva 2

            'variabili d'appoggio per il calcolo di h1 ed h2
            Dim denrf_mot As Double 'variabile resistenza termica cornice partizione trasparente
            Dim deR_eq_mot As Double 'variabile resistenza termica equivalente
            Dim deh_e_mot As Double 'variabile coefficiente di scambio termico partizione trasparente
            Dim denh_wf_mot As Double 'coefficiente di scambio termico cornice
            Dim deh_e2_mot As Double
            Dim dep1_mot As Double
            Dim dep2_mot As Double

            Dim taum_mot As Double
            Dim taum_int_mot As Double
            Dim taum_e_mot As Double
            Dim dePhi_1ax_mot As Double
            Dim dePhi_2ax_mot As Double
            Dim dePhi_4ax_mot As Double
            Dim dePhi_eq_mot As Double

            Dim ux As Integer
            Dim uxv As Double

            ' dep_mot is the floor area over half the perimeter, so 100 m² and 40 m give 100 / 20
            ' = 5. denr2_mot adds the wall thickness to lambda_g times the floor and external
            ' surface resistances.
            dep_mot = general.A_f_tot / (0.5 * general.P)
            demtot_mot = general.A_f_tot * general.f_f
            denr2_mot = general.D_w_e + general.lambda_g * (0.0 + general.R_f + general.R_s_e)
            denr1_mot = 2.0 * general.lambda_g / (PI * dep_mot + denr2_mot) * Log(PI * dep_mot / denr2_mot + 1.0)
            denrf_mot = general.lambda_g / (0.457 * dep_mot + denr2_mot)
            ' Chooses between two floor transmittance formulas. When the equivalent thickness
            ' denr2_mot is below dep_mot, the logarithmic denr1_mot is used; otherwise denrf_mot
            ' is used. The result then serves as deLambda_e_mot.
            If denr2_mot < dep_mot Then deR_e_mot = denr1_mot Else deR_e_mot = denrf_mot

            deL_e_mot = denr2_mot
            deLambda_e_mot = deR_e_mot
            ' deh_e_mot is the steady coefficient: area times transmittance plus perimeter times
            ' psi_wf. deh1_mot and deh2_mot scale the internal and external annual amplitudes. All
            ' three are multiplied by f_f.
            deh_e_mot = general.f_f * (general.A_f_tot * deLambda_e_mot + general.P * general.psi_wf)
            deh1_mot = general.f_f * (general.A_f_tot * general.lambda_g / deL_e_mot * Sqrt(2.0 / ((1.0 + general.delta / deL_e_mot) ^ 2.0 + 1.0)))
            deh2_mot = general.f_f * (0.37 * general.P * general.lambda_g * Log(general.delta / deL_e_mot + 1.0))
            derhoi_mot = 0.5 * general.Rhoc
            dep1_mot = general.lambda_g
            dep2_mot = 0.5 / dep1_mot
            dehi1_mot = general.R_f
            dehi2_mot = general.R_s_i
            ' This is the resistance left after subtracting R_s_i, R_f and 0.5 / lambda_g from 1 /
            ' deLambda_e_mot. It is handed to the threads as R_gr_ve.
            denrhoi_mot = 1.0 / deLambda_e_mot - dehi2_mot - dehi1_mot - dep2_mot

            ' Fills one value per month in deu_mot(1..12), and index 0 stays 0. The cosine term is
            ' largest when the month equals general.tau, so for ux = tau the internal temperature
            ' is theta_int_an - theta_int_amp, its lowest value when the amplitude is positive.
            For ux = 1 To 12 'da 1 a 12
                taum_mot = ux
                taum_int_mot = general.theta_int_an - general.theta_int_amp * Cos(2.0 * PI * (taum_mot - general.tau) / 12.0)
                taum_e_mot = general.theta_e_an - general.theta_e_amp * Cos(2.0 * PI * (taum_mot - general.tau) / 12.0)
                dePhi_1ax_mot = deh_e_mot * (general.theta_int_an - general.theta_e_an)
                dePhi_2ax_mot = -deh1_mot * general.theta_int_amp * Cos(2.0 * PI * (taum_mot - general.tau + general.alpha) / 12.0)
                dePhi_4ax_mot = deh2_mot * general.theta_e_amp * Cos(2.0 * PI * (taum_mot - general.tau - general.beta) / 12.0)
                dePhi_eq_mot = dePhi_1ax_mot + dePhi_2ax_mot + dePhi_4ax_mot
                ' Each monthly value is the internal temperature minus the equivalent heat flow
                ' divided by f_f * A_f_tot * deLambda_e_mot. The array reaches the threads as
                ' Theta_gr_ve.
                uxv = taum_int_mot - dePhi_eq_mot / (general.f_f * general.A_f_tot * deLambda_e_mot) '-- lato destro
                deu_mot(ux) = uxv
                ' denrhoi_mot does not change inside the loop, so any month would assign the same
                ' value.
                If ux = 6 Then deR_gr_ve_mot = denrhoi_mot 'denrhoi_mot
            Next

            ' PlnSum(j) is the index of the first node of element j, which is the running sum of
            ' the earlier node counts. For example, Pln 2, 5, 3 give offsets 0, 2, 7 and leave t =
            ' 11.
            ReDim Pln(ElnMax)
            For j = 1 To ElnMax
                Pln(j) = Me.structures(j - 1).Pln
            Next

            ReDim PlnSum(ElnMax)

            t = 1
            For j = 1 To Eln
                PlnSum(j) = t - 1
                t = t + Pln(j)
            Next

            ' The matrix is square with Rn = Cn = 1 + total node count, which is 11 in the example
            ' above.
            Dim Rn As Integer
            Rn = t

            Dim Cn As Integer
            Cn = Rn

            Dim tsInizio As Integer
            Dim tsFine As Integer

            ' Both zero means the full year. Otherwise FromTimeStep/ToTimeStep are zero-based,
            ' and the start is moved back by the warm-up, but not before hour 1.
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                tsInizio = 1
                tsFine = HoursCount()
            Else
                tsInizio = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
                tsFine = general.ToTimeStep + 1
            End If

            ' tsInizio and tsFine are 1-based inclusive hours while output_t is 0-based, hence j -
            ' 1. Only hours inside the range are cleared.
            For j = tsInizio To tsFine
                output_t(j - 1).FiHC_nd = 0
                output_t(j - 1).tetaint_op = 0.0
                output_t(j - 1).tetaint_a = 0.0
                output_t(j - 1).tetaint_rm = 0.0
            Next

            Dim icnt As Integer

            Dim Type_eli_curr_wind_shad(3) As Double
            Dim Shut_eli_curr_wind_shad(3) As Double
            Dim Class_eli_curr_wind_shad(3) As Double

            Dim listaFINSchermate As New List(Of Integer)
            Dim listaFINOscurate As New List(Of Integer)

            ' Orientations are reduced to distinct "beta|gamma" keys, each angle rounded to a
            ' whole number by N0. Elements that share an orientation are therefore processed once
            ' per hour.
            Dim InsiemeBetaGamma As List(Of String) = New List(Of String)(Eln)
            Dim BetaGamma As String
            For el = 0 To Eln - 1
                BetaGamma = structures(el).Beta.ToString("N0")
                BetaGamma &= "|"
                BetaGamma &= structures(el).Gamma.ToString("N0")

                If Not InsiemeBetaGamma.Contains(BetaGamma) Then
                    InsiemeBetaGamma.Add(BetaGamma)
                End If

                ' The shaded and obscured window lists hold zero-based structure indices, and the
                ' same lists are passed to every thread.
                If structures(el).Subtype = E_SUBTYPE.W Then
                    If structures(el).Schermata Then listaFINSchermate.Add(el)
                    If structures(el).Oscurata Then listaFINOscurate.Add(el)
                End If

                ' Each ZTU element gets a fresh hourly temperature array covering the whole year,
                ' whatever range was requested.
                If structures(el).Subtype = E_SUBTYPE.ZTU Then
                    structures(el).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
                End If
            Next

            ' For each hour in the range, the three irradiance dictionaries are recreated before
            ' CalcolaBetaGamma runs once per distinct orientation key. Entries from an earlier
            ' call therefore never survive.
            For i = tsInizio To tsFine
                climate(i - 1).I_sol_All = New Dictionary(Of String, Double)
                climate(i - 1).I_sol_dif_All = New Dictionary(Of String, Double)
                climate(i - 1).I_sol_dir_All = New Dictionary(Of String, Double)
                For el = 0 To InsiemeBetaGamma.Count - 1
                    CalcolaBetaGamma(i - 1, InsiemeBetaGamma(el))
                Next
            Next

            numConteggiTempoDiCalcolo = 0.0F

            ' The thread count follows the processor count, capped at 8.
            Dim numThread As Byte
            numThread = Environment.ProcessorCount

            If numThread > 8 Then numThread = 8

            Dim lstTimeStepInizio As New List(Of Integer)
            Dim lstTimeStepFine As New List(Of Integer)
            Dim tsFineInizioSI As Integer
            Dim tsFineFineSI As Integer

            Dim ctrFineInizioSI As Integer = 0
            Dim ctrFineFineSI As Integer = 0

            ' The hours per thread are rounded by CLng, so 8760 hours on 8 threads give 1095.
            LunghezzaCalcolo = CLng((tsFine - tsInizio + 1) / numThread)

            ' Each chunk starts periodoCalibrazione hours before the hours it reports, so
            ' consecutive chunks overlap by that amount. Example with 8760 hours, a warm-up of 120
            ' and 8 threads: tsFineFineSI = 8640 / 8 = 1080. Thread 0 covers hours 1 to 1200,
            ' thread 1 covers 1081 to 2280, and the last thread is stretched to 8760.
            If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
                tsFineInizioSI = HoursCount() - periodoCalibrazione
                ' The Double result of / is rounded, not truncated, when stored in the Integer.
                ' The last chunk absorbs the difference because its end is forced to HoursCount().
                tsFineFineSI = tsFineInizioSI / numThread

                For thCount = 0 To numThread - 1
                    ctrFineInizioSI = thCount * tsFineFineSI + periodoCalibrazione

                    Dim pippo As Integer = ctrFineInizioSI - periodoCalibrazione + 1
                    If pippo < 1 Then pippo = 1
                    lstTimeStepInizio.Add(pippo)

                    ctrFineFineSI = (thCount + 1) * tsFineFineSI + periodoCalibrazione
                    If ctrFineFineSI > HoursCount() Then ctrFineFineSI = HoursCount()
                    If thCount = numThread - 1 Then ctrFineFineSI = HoursCount()

                    lstTimeStepFine.Add(ctrFineFineSI)
                Next
            Else 'se si calcola solo un subset di ore annuali
                ' For a subset, reported hours begin at FromTimeStep + 1. Example: FromTimeStep
                ' 1000, ToTimeStep 1999, a warm-up of 120 and 8 threads give tsInizio 881, tsFine
                ' 2000, tempcont 999 and a chunk of 125. Thread 0 runs 881 to 1125, thread 1 runs
                ' 1006 to 1250, and thread 7 runs 1756 to 2000.
                Dim tempcont As Integer = tsFine - tsInizio - periodoCalibrazione
                tsFineFineSI = tempcont / numThread
                ctrFineInizioSI = tsInizio + periodoCalibrazione - 1

                For i = 0 To numThread - 1
                    Dim pippo As Integer = ctrFineInizioSI - periodoCalibrazione + 1
                    If pippo < 1 Then pippo = 1
                    lstTimeStepInizio.Add(pippo)

                    ctrFineFineSI = ctrFineInizioSI + tsFineFineSI
                    If ctrFineFineSI > HoursCount() Then ctrFineFineSI = HoursCount()
                    ' The last chunk ends at tsFine, so the requested end is reached whatever the
                    ' rounding of the chunk length.
                    If i = numThread - 1 Then ctrFineFineSI = tsFine
                    lstTimeStepFine.Add(ctrFineFineSI)

                    ctrFineInizioSI = ctrFineInizioSI + tsFineFineSI
                Next
            End If

            'Setup for parallel  execution
            pThreadTotali = numThread
            listOutput_t = New List(Of clEN_ISO_DIS_52016_Output_t())
            listStructures = New List(Of List(Of clEN_ISO_DIS_52016_Structure))
            listSonde = New List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))

            ' Prepares one entry per chunk, at the chunk's index: a Clone of output_t, a Clone of
            ' every structure, and an empty probe collection for each probe index.
            For thCount = 0 To lstTimeStepInizio.Count - 1
                listOutput_t.Add(output_t.Clone)
                listStructures.Add(New List(Of clEN_ISO_DIS_52016_Structure))

                For tc2 = 0 To structures.Count - 1
                    listStructures.Last.Add(structures(tc2).Clone)
                Next

                Dim dic As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
                For Each k In listaSonde
                    dic.Add(k, New clEN_ISO_DIS_52016_Probes)
                Next

                listSonde.Add(dic)
            Next

            ' The cancellation flag and the per-thread semaphores are reset before any thread
            ' starts.
            calcoloAnnullato = False
            lstSemaforoCalcImp.Clear()

            For tsCount = 0 To lstTimeStepInizio.Count - 1
                Dim structArgs As New threadWrapper With {
                    .numthread = tsCount,
                    .timeStepInizio = lstTimeStepInizio(tsCount),
                    .timestepFine = lstTimeStepFine(tsCount),
                    .Rn = Rn,
                    .Cn = Cn,
                    .listaFINSchermate = listaFINSchermate,
                    .listaFINOscurate = listaFINOscurate,
                    .Ah_ci = Ah_ci,
                    .A_eli_tot = A_eli_tot,
                    .Type_eli = Type_eli,
                    .R_gr_ve = deR_gr_ve_mot,
                    .Theta_gr_ve = deu_mot,
                    .h_ri_eli_mn = h_ri_eli_mn,
                    .listaSonde = listaSonde
                }

                ' Semaphore(0, 1) starts with no free slot and allows at most one, so a wait on it
                ' blocks until it is released once.
                lstSemaforoCalcImp.Add(New Semaphore(0, 1))

                Dim t1 As System.Threading.Thread
                ' structArgs is declared inside the loop body, so each lambda captures its own
                ' instance rather than the last one. tsCount is both the thread number and the key
                ' in dictThread.
                t1 = New Threading.Thread(Sub() Calcolo_Naevlarix_Thread(structArgs))
                dictThread.Add(tsCount, t1)
                t1.Start()

            Next

            ' Waits for every chunk. dictThread is cleared afterwards so that a later call can Add
            ' the same keys again.
            For thCount = 0 To lstTimeStepInizio.Count - 1
                If dictThread.ContainsKey(thCount) Then dictThread(thCount).Join()
            Next

            dictThread.Clear()
        End Sub

        ''' <summary>
        ''' args has no declared type, so its members are bound late at run time. The object must
        ''' expose every field read below.
        ''' </summary>
        Private Sub Calcolo_Naevlarix_Thread(args)
            'Memo Risultati
            Dim risultato As RisultatoCalcoloParziale = calcoloMatriceMT(
                args.numthread,
                args.timeStepInizio,
                args.timestepFine,
                args.Rn,
                args.Cn,
                args.listaFINSchermate,
                args.listaFINOscurate,
                args.Ah_ci,
                args.A_eli_tot,
                args.Type_eli,
                args.R_gr_ve,
                args.Theta_gr_ve,
                args.h_ri_eli_mn,
                args.listaSonde)

            ' Skips the warm-up part of the chunk. In the full-year example, thread 1 with inizio
            ' 1081 gives j = 1080 + 120 = 1200, so it writes 0-based entries 1200 to 2279, right
            ' after thread 0's 120 to 1199. Chunks therefore write disjoint ranges of the shared
            ' output_t.
            Dim j As Integer = risultato.inizio - 1
            j += periodoCalibrazione

            Dim tsNum As Integer

            ' risultato.output is indexed by absolute hour, so the same index is used on both
            ' sides.
            For tsCount = j To risultato.fine - 1
                output_t(tsCount) = risultato.output(tsCount)
            Next

            ' Probe results are indexed from the chunk start, so local index periodoCalibrazione
            ' matches absolute index j. With inizio 1081 and a warm-up of 120, local 120 maps to
            ' absolute 1200.
            For Each itemSonde In risultato.probes
                tsNum = periodoCalibrazione

                For i = j To risultato.fine - 1
                    Sonde.Item(itemSonde.Key).Item(i) = risultato.probes.Item(itemSonde.Key).Item(tsNum)
                    tsNum += 1
                Next
            Next

        End Sub

    End Class

End Namespace
