' Runs the hourly thermal simulation of a building on several threads. FillMatrix_MT first
' prepares the inputs that all threads read: per-element types and node counts, area-weighted
' surface coefficients, monthly virtual ground temperatures, solar irradiance per distinct
' orientation and per-hour probe lists. It then splits the time steps into contiguous slices, each
' extended backward by periodoCalibrazione warm-up steps. Each thread gets its own copies of
' output_t, structures and probe dictionaries and runs Calcolo_Europeo_Thread on one slice. Each
' thread copies only its post-warm-up steps back into the shared output_t and Sonde, and
' FillMatrix_MT returns only after joining every thread.
Imports System.Threading

Namespace EN_ISO_DIS_52016
Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable


    REM variabili MT

    'thread

    REM ciclo thread

    Public Sub FillMatrix_MT()
        ' ElnMax is the element count; the per-element arrays below are 1-based (index 0 unused)
        ' while structures is 0-based, hence the Eli - 1 offsets.
        ElnMax = structures.Count

        Dim Rn, Cn, Eli, ts, timeStepInizio, timeStepFine As Integer
        Dim Type_eli(ElnMax) As E_SUBTYPE
        Dim Ext_eli(ElnMax) As String
        Dim Class_eli(ElnMax) As E_CLASS
        Dim A_eli_tot As Double
        Dim h_ri_eli_mn As Single
        Dim Ah_ci As Double
        Dim listaSonde As New List(Of Integer)

        Eln = 0

        For Eli = 1 To ElnMax
            ' Probe elements are kept by their 0-based structures index, which becomes the key of
            ' Sonde.
            If structures(Eli - 1).Sonda Then listaSonde.Add(Eli - 1)
            Type_eli(Eli) = structures(Eli - 1).Subtype
            If Type_eli(Eli) = E_SUBTYPE.OP Then Ext_eli(Eli) = "EXT"
            If Type_eli(Eli) = E_SUBTYPE.W Then Ext_eli(Eli) = "EXT"
            If Type_eli(Eli) = E_SUBTYPE.GR Then Ext_eli(Eli) = "GR"
            If Type_eli(Eli) = E_SUBTYPE.NA Then Ext_eli(Eli) = "NA"
            Class_eli(Eli) = structures(Eli - 1).[Class]
            If Type_eli(Eli) = E_SUBTYPE.GR Then
                ' A ground element may only carry class F, V1 or V2; any other class is forced to
                ' F.
                If Not (Class_eli(Eli) = E_CLASS.F) And Not (Class_eli(Eli) = E_CLASS.V1) And Not (Class_eli(Eli) = E_CLASS.V2) Then Class_eli(Eli) = E_CLASS.F
            End If
            ' These running sums become the total element area, the area-weighted mean radiative
            ' coefficient (divided at the division below) and the area-weighted convective
            ' conductance.
            A_eli_tot += structures(Eli - 1).Aeli
            h_ri_eli_mn += structures(Eli - 1).Aeli * structures(Eli - 1).hri_eli
            Ah_ci += structures(Eli - 1).Aeli * structures(Eli - 1).hci_eli
            ' Node count per element by subtype: 5 for OP, GR and AD, 2 for W; other subtypes keep
            ' their existing Pln.
            If Type_eli(Eli) = E_SUBTYPE.OP Then structures(Eli - 1).Pln = 5
            If Type_eli(Eli) = E_SUBTYPE.W Then structures(Eli - 1).Pln = 2
            If Type_eli(Eli) = E_SUBTYPE.GR Then structures(Eli - 1).Pln = 5
            If Type_eli(Eli) = E_SUBTYPE.AD Then structures(Eli - 1).Pln = 5
        Next

        Sonde.Clear()
        For Each sonda As Integer In listaSonde
            ' One empty probe per simulated hour, so Sonde(key)(j) can later be written by hour
            ' index j.
            Dim probes As New clEN_ISO_DIS_52016_Probes
            For ora As Integer = 0 To HoursCount() - 1
                probes.Add(New clEN_ISO_DIS_52016_Probe)
            Next
            Sonde.Add(sonda, probes)
        Next

        h_ri_eli_mn = h_ri_eli_mn / A_eli_tot
        Eln = ElnMax

        Dim pathDebug As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "debumotoreorario_4.csv")

        REM temperatura virtuale del terreno
        Dim Theta_gr_ve(12) As Double
        Dim R_gr_ve As Double
        Dim U_gr, U_gr_1, U_gr_2, A_gr, d_t, B_primo, U_gr_eq, H_g, H_pi, H_pe As Double
        Dim mm, theta_int_m, theta_e_m, Phi_m_st, Phi_pi, Phi_pe, Phi_m As Double
        Dim d_fl, C_gr, lambda_gr, R_gr, R_fl, R_si, R_vi As Double

        ' Ground calculation: B_primo is the characteristic floor dimension (e.g. A_f_tot 100, P
        ' 40 gives 5) and d_t the equivalent thickness; U_gr uses the first formula when d_t <
        ' B_primo, the second otherwise.
        B_primo = general.A_f_tot / (0.5 * general.P)
        A_gr = general.A_f_tot * general.f_f
        d_t = general.D_w_e + general.lambda_g * (0 + general.R_f + general.R_s_e)
        U_gr_1 = 2 * general.lambda_g / (Math.PI * B_primo + d_t) * Math.Log(Math.PI * B_primo / d_t + 1)
        U_gr_2 = general.lambda_g / (0.457 * B_primo + d_t)
        If d_t < B_primo Then
            U_gr = U_gr_1
        Else
            U_gr = U_gr_2
        End If
        d_fl = d_t
        U_gr_eq = U_gr
        H_g = general.f_f * (general.A_f_tot * U_gr_eq + general.P * general.psi_wf)
        H_pi = general.f_f * (general.A_f_tot * general.lambda_g / d_fl * Math.Sqrt(2 / ((1 + general.delta / d_fl) ^ 2 + 1)))
        H_pe = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log(general.delta / d_fl + 1))
        C_gr = 0.5 * general.Rhoc
        lambda_gr = general.lambda_g
        R_gr = 0.5 / lambda_gr
        R_fl = general.R_f
        R_si = general.R_s_i
        ' R_vi is the extra resistance that makes the layer sum R_si + R_fl + R_gr + R_vi equal 1
        ' / U_gr_eq.
        R_vi = 1 / U_gr_eq - R_si - R_fl - R_gr

        For mese As Integer = 1 To 12
            mm = mese
            theta_int_m = general.theta_int_an - general.theta_int_amp * Math.Cos(2 * Math.PI * (mm - general.tau) / 12)
            theta_e_m = general.theta_e_an - general.theta_e_amp * Math.Cos(2 * Math.PI * (mm - general.tau) / 12)
            Phi_m_st = H_g * (general.theta_int_an - general.theta_e_an)
            Phi_pi = -H_pi * general.theta_int_amp * Math.Cos(2 * Math.PI * (mm - general.tau + general.alpha) / 12)
            Phi_pe = H_pe * general.theta_e_amp * Math.Cos(2 * Math.PI * (mm - general.tau - general.beta) / 12)
            Phi_m = Phi_m_st + Phi_pi + Phi_pe
            ' The virtual ground temperature is chosen so that f_f * A_f_tot * U_gr_eq times
            ' (theta_int_m minus it) equals the monthly flow Phi_m; Theta_gr_ve(0) stays unused.
            Theta_gr_ve(mese) = theta_int_m - Phi_m / (general.f_f * general.A_f_tot * U_gr_eq)
            ' R_vi does not change across months, so taking it at month 6 gives the same value as
            ' any month.
            If mese = 6 Then R_gr_ve = R_vi
        Next

        REM nodi per elemento
        ReDim Pln(ElnMax)
        For Eli = 1 To ElnMax
            Pln(Eli) = structures(Eli - 1).Pln
        Next

        ReDim PlnSum(ElnMax)
        Rn = 1
        For Eli = 1 To Eln
            ' PlnSum(Eli) is the count of nodes in all earlier elements, i.e. the offset of the
            ' element's first node; e.g. Pln 5, 2, 5 gives PlnSum 0, 5, 7 and Rn ends at 13.
            PlnSum(Eli) = Rn - 1
            Rn += Pln(Eli)
        Next
        Cn = Rn

        ' Both bounds zero means the whole period; otherwise the 0-based range is made 1-based and
        ' the start is moved back by periodoCalibrazione (never below 1), e.g. From 100, To 199,
        ' calibration 48 gives steps 53 to 200.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            timeStepInizio = 1
            timeStepFine = HoursCount()
        Else
            timeStepInizio = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
            timeStepFine = general.ToTimeStep + 1
        End If

        For ts = timeStepInizio To timeStepFine
            ' Only the steps that will be computed have their outputs zeroed.
            output_t(ts - 1).FiHC_nd = 0
            output_t(ts - 1).tetaint_op = 0
            output_t(ts - 1).tetaint_a = 0
            output_t(ts - 1).tetaint_rm = 0
        Next

        Dim vettA(3), vettB(3), vettC(3) As Double

        Dim listaFINSchermate As New List(Of Integer)
        Dim listaFINOscurate As New List(Of Integer)
        Dim listaBetaGamma As New List(Of String)(Eln)
        Dim chiave As String

        For Eli = 0 To Eln - 1
            ' Orientations are keyed as "beta|gamma" rounded to integers, e.g. 30 and -45 give
            ' "30|-45", so elements sharing an orientation share one irradiance calculation.
            chiave = structures(Eli).Beta.ToString("N0")
            chiave &= "|"
            chiave &= structures(Eli).Gamma.ToString("N0")
            If Not listaBetaGamma.Contains(chiave) Then listaBetaGamma.Add(chiave)

            If structures(Eli).Subtype = E_SUBTYPE.W Then
                If structures(Eli).Schermata Then listaFINSchermate.Add(Eli)
                If structures(Eli).Oscurata Then listaFINOscurate.Add(Eli)
            End If

            ' Each ZTU element gets one temperature slot per hour.
            If structures(Eli).Subtype = E_SUBTYPE.ZTU Then structures(Eli).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
        Next

        REM radiazione solare per orientamento
        For ts = timeStepInizio To timeStepFine
            ' Irradiance dictionaries are rebuilt for each computed step and then filled by
            ' CalcolaBetaGamma for every distinct orientation key.
            climate(ts - 1).I_sol_All = New Dictionary(Of String, Double)
            climate(ts - 1).I_sol_dif_All = New Dictionary(Of String, Double)
            climate(ts - 1).I_sol_dir_All = New Dictionary(Of String, Double)
            For indice As Integer = 0 To listaBetaGamma.Count - 1
                CalcolaBetaGamma(ts - 1, listaBetaGamma(indice))
            Next
        Next

        numConteggiTempoDiCalcolo = 0

        REM suddivisione in thread
        Dim numThread As Byte = CByte(Environment.ProcessorCount)
        ' At most 8 threads are used, at least as few as the processor count.
        If numThread > 8 Then numThread = 8

        Dim listaInizio As New List(Of Integer)
        Dim listaFine As New List(Of Integer)
        Dim numOre, passo As Integer
        Dim inizio As Integer = 0
        Dim fine As Integer = 0

        LunghezzaCalcolo = CLng((timeStepFine - timeStepInizio + 1) / numThread)

        ' Slice split for the whole period, e.g. 8760 hours, periodoCalibrazione 168, 4 threads:
        ' passo 2148, thread 0 runs 1..2316, thread 1 runs 2149..4464, last thread runs
        ' 6445..8760; each start is periodoCalibrazione before the part the thread keeps.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            numOre = HoursCount() - periodoCalibrazione
            passo = CInt(numOre / numThread)
            For nt As Integer = 0 To numThread - 1
                inizio = nt * passo + periodoCalibrazione
                Dim primo As Integer = inizio - periodoCalibrazione + 1
                If primo < 1 Then primo = 1
                listaInizio.Add(primo)
                fine = (nt + 1) * passo + periodoCalibrazione
                ' CInt rounds, so passo times numThread may miss or exceed the total; the last
                ' slice is stretched to the final hour and every end is capped at HoursCount.
                If nt = numThread - 1 Then fine = HoursCount()
                If fine > HoursCount() Then fine = HoursCount()
                listaFine.Add(fine)
            Next
        Else
            ' Slice split for a range, e.g. steps 53 to 200, calibration 48, 2 threads: numOre
            ' 100, passo 50, slices 53..150 and 103..200.
            numOre = timeStepFine - timeStepInizio - periodoCalibrazione + 1
            passo = CInt(numOre / numThread)
            inizio = timeStepInizio + periodoCalibrazione - 1
            For nt As Integer = 0 To numThread - 1
                Dim primo As Integer = inizio - periodoCalibrazione + 1
                If primo < 1 Then primo = 1
                listaInizio.Add(primo)
                fine = inizio + passo
                ' Only the last slice is stretched to timeStepFine when rounding leaves it short.
                If nt = numThread - 1 AndAlso fine < timeStepFine Then fine = timeStepFine
                If fine > HoursCount() Then fine = HoursCount()
                listaFine.Add(fine)
                inizio += passo
            Next
        End If

        pThreadTotali = numThread

        listOutput_t = New List(Of clEN_ISO_DIS_52016_Output_t())
        listStructures = New List(Of List(Of clEN_ISO_DIS_52016_Structure))
        listSonde = New List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))

        For nt As Integer = 0 To listaInizio.Count - 1
            ' Each thread works on its own copy of output_t and of every structure, so threads do
            ' not write to the same output and structure objects while running.
            listOutput_t.Add(CType(output_t.Clone(), clEN_ISO_DIS_52016_Output_t()))

            listStructures.Add(New List(Of clEN_ISO_DIS_52016_Structure))
            For indice As Integer = 0 To structures.Count - 1
                listStructures.Last().Add(CType(structures(indice).Clone(), clEN_ISO_DIS_52016_Structure))
            Next

            Dim dictSonde As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
            For Each sonda As Integer In listaSonde
                ' Per-thread probe lists start empty; the thread results are mapped back into
                ' Sonde by index afterwards.
                dictSonde.Add(sonda, New clEN_ISO_DIS_52016_Probes)
            Next
            listSonde.Add(dictSonde)
        Next

        ' The cancel flag is cleared before any thread starts.
        calcoloAnnullato = False

        For nt As Integer = 0 To listaInizio.Count - 1
            ' tw is declared inside the loop, so each lambda captures its own wrapper; the lists
            ' and arrays assigned to it are the same objects for every thread.
            Dim tw As New threadWrapper
            tw.numthread = nt
            tw.timeStepInizio = listaInizio(nt)
            tw.timestepFine = listaFine(nt)
            tw.Rn = Rn
            tw.Cn = Cn
            tw.listaFINSchermate = listaFINSchermate
            tw.listaFINOscurate = listaFINOscurate
            tw.Ah_ci = Ah_ci
            tw.A_eli_tot = A_eli_tot
            tw.Type_eli = Type_eli
            tw.R_gr_ve = R_gr_ve
            tw.Theta_gr_ve = Theta_gr_ve
            tw.h_ri_eli_mn = h_ri_eli_mn
            tw.listaSonde = listaSonde

            Dim th As New Thread(Sub() Calcolo_Europeo_Thread(tw))
            dictThread.Add(nt, th)
            th.Start()
        Next

        For nt As Integer = 0 To listaInizio.Count - 1
            ' Blocks until every thread has finished, so output_t and Sonde hold the full results
            ' on return.
            If dictThread.ContainsKey(nt) Then dictThread(nt).Join()
        Next

        dictThread.Clear()
    End Sub

    Private Sub Calcolo_Europeo_Thread(ByVal args As Object)
        ' Any runtime error in this method is skipped and execution continues with the next
        ' statement.
        On Error Resume Next

        ' args is an Object, so its members are resolved by late binding at run time.
        Dim output As RisultatoCalcoloParziale = calcoloMatriceMT_Europeo(args.numthread,
                             args.timeStepInizio,
                             args.timestepFine,
                           args.Rn,
                           args.Cn,
                           args.listaFINSchermate,
                           args.listaFINOscurate,
                           args.Ah_ci,
                                 args.A_eli_tot, args.Type_eli,
                               args.R_gr_ve, args.Theta_gr_ve,
                           args.h_ri_eli_mn,
                           args.listaSonde)

        Dim i, j As Integer
        i = output.inizio - 1

        ' The warm-up steps of the slice are skipped: copying starts periodoCalibrazione past the
        ' slice start, e.g. slice 2149..4464 with calibration 168 writes output_t indexes 2316 to
        ' 4463, which follow on from the previous slice's indexes.
        i += periodoCalibrazione

        For j = i To output.fine - 1
            output_t(j) = output.output(j)
        Next

        'Sonda

        For Each kvp In output.probes
            ' The thread's probe list starts at its first warm-up step, so its index
            ' periodoCalibrazione lines up with global hour i.
            Dim valore As Integer = periodoCalibrazione
            For j = i To output.fine - 1
                Sonde(kvp.Key)(j) = output.probes(kvp.Key)(valore)
                valore += 1
            Next
        Next


    End Sub


End Class
End Namespace
