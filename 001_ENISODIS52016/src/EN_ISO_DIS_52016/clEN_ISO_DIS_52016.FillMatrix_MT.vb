' Runs an hourly building heat-balance simulation across several threads. FillMatrix_MT first
' collects element areas, surface coefficients and node counts, and derives monthly virtual ground
' temperatures. It then resets the output fields and precomputes solar irradiance once per
' distinct orientation. Next it splits the requested hours into at most eight windows that overlap
' by the warm-up length. Each window runs calcoloMatriceMT_Europeo on its own thread, with its own
' cloned outputs and structures. Calcolo_Europeo_Thread copies back only each window's
' post-warm-up hours into the shared output_t and Sonde.
Option Explicit On
Option Infer On


Imports Meta.Numerics.Functions
Imports Meta.Numerics
Imports Meta.Numerics.Matrices
Imports System.Threading
Imports System.Linq
Imports EN_ISO_DIS_52016.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Probes

Namespace EN_ISO_DIS_52016

Partial Public Class clEN_ISO_DIS_52016
    Implements ICloneable, Xml.Serialization.IXmlSerializable

#Region "Costanti"
#End Region

#Region "Variabili membro"

    'Definita informazione come numero intero per memorizzare il numero di thread disponibili


    'Periodo di calibrazione in periodi di tempo

#End Region

#Region "Variabili costruzione tabella EN_ISO_DIS_52016"


#End Region

#Region "Variabili Temporanee"
#End Region

    ''' <summary>
    ''' Reads structures, general, climate and output_t. Overwrites Pln, PlnSum, the per-hour output
    ''' fields, the solar dictionaries and the Sonde table, then blocks until every worker thread
    ''' has finished.
    ''' </summary>
    Public Sub FillMatrix_MT()
        ElnMax = structures.Count
        Dim Rn, Cn, i, ts, tsInizio, tsFine As Integer
        ' Type_eli is 1-based: index 0 is unused, and index i holds the subtype of structures(i -
        ' 1).
        Dim Type_eli(ElnMax) As E_SUBTYPE
        Dim A_eli_tot As Double
        Dim h_ri_eli_mn As Single
        Dim Ah_ci As Double
        Dim listaSonde As New List(Of Integer)
        Eln = 0
        Dim Theta_gr_ve As Double()
        Dim R_gr_ve As Double
        Dim U_bf, U_bf_1, U_bf_2, d_t, B_primo, U_gr, H_g, H_pi, H_pe, m, theta_int_m As Double
        Dim Phi_ss, Phi_pi, Phi_pe, Phi_m, d_t_eq, lambda_g, R_suolo, R_f, R_si, R_virt As Double
        Dim listaFINSchermate, listaFINOscurate As List(Of Integer)
        Dim listaBetaGamma As List(Of String)
        Dim chiave As String
        Dim nThread As Byte
        Dim oreDaCalcolare As Integer
        Dim listaInizio, listaFine As List(Of Integer)
        Dim oreThread, oraInizio, oraFine As Integer

        ' A single pass sums the areas, the area-weighted radiative coefficient and the
        ' area-weighted convective coefficient. It also sets the node count Pln to 2 for windows
        ' and to 5 for OP, GR and AD; any other subtype keeps its existing Pln.
        For i = 1 To ElnMax
            If structures(i - 1).Sonda Then listaSonde.Add(i - 1)
            Type_eli(i) = structures(i - 1).Subtype
            A_eli_tot += structures(i - 1).Aeli
            h_ri_eli_mn += structures(i - 1).Aeli * structures(i - 1).hri_eli
            Ah_ci += structures(i - 1).Aeli * structures(i - 1).hci_eli
            If Type_eli(i) = E_SUBTYPE.OP Then structures(i - 1).Pln = 5
            If Type_eli(i) = E_SUBTYPE.W Then structures(i - 1).Pln = 2
            If Type_eli(i) = E_SUBTYPE.GR Then structures(i - 1).Pln = 5
            If Type_eli(i) = E_SUBTYPE.AD Then structures(i - 1).Pln = 5
        Next

        ' Each probe element gets a list pre-filled with HoursCount entries, so the thread
        ' callback can assign results by hour index.
        Sonde.Clear()
        For Each sonda As Integer In listaSonde
            Dim probes As New clEN_ISO_DIS_52016_Probes()
            For ora As Integer = 0 To HoursCount() - 1
                probes.Add(New clEN_ISO_DIS_52016_Probe())
            Next
            Sonde.Add(sonda, probes)
        Next

        ' Turns the weighted sum into an area-weighted mean. For example, areas 10 and 30 with
        ' coefficients 5 and 4.6 give (50 + 138) / 40 = 4.7.
        h_ri_eli_mn = h_ri_eli_mn / A_eli_tot
        Eln = ElnMax

        Theta_gr_ve = New Double(12) {}
        ' B_primo is floor area divided by half the perimeter, so 100 and 40 give 5. Comparing d_t
        ' with B_primo selects which U_bf formula is used.
        B_primo = general.A_f_tot / (0.5 * general.P)
        d_t = general.D_w_e + general.lambda_g * (0 + general.R_f + general.R_s_e)
        U_bf_1 = 2 * general.lambda_g / (Math.PI * B_primo + d_t) * Math.Log(Math.PI * B_primo / d_t + 1)
        U_bf_2 = general.lambda_g / (0.457 * B_primo + d_t)
        If d_t < B_primo Then
            U_bf = U_bf_1
        Else
            U_bf = U_bf_2
        End If
        d_t_eq = d_t
        U_gr = U_bf
        H_g = general.f_f * (general.A_f_tot * U_gr + general.P * general.psi_wf)
        H_pi = general.f_f * (general.A_f_tot * general.lambda_g / d_t_eq * Math.Sqrt(2 / ((1 + general.delta / d_t_eq) ^ 2 + 1)))
        H_pe = general.f_f * (0.37 * general.P * general.lambda_g * Math.Log(general.delta / d_t_eq + 1))
        lambda_g = general.lambda_g
        R_suolo = 0.5 / lambda_g
        R_f = general.R_f
        R_si = general.R_s_i
        ' R_virt is what remains of 1 / U_gr after subtracting the internal surface, floor and
        ' half-metre soil resistances. It does not vary by month, so storing it at month 6 gives
        ' the same value as any other month.
        R_virt = 1 / U_gr - R_si - R_f - R_suolo
        ' Theta_gr_ve is filled at indices 1 to 12 only; index 0 stays zero.
        For mese As Integer = 1 To 12
            m = mese
            theta_int_m = general.theta_int_an - general.theta_int_amp * Math.Cos(2 * Math.PI * (m - general.tau) / 12)
            Phi_ss = H_g * (general.theta_int_an - general.theta_e_an)
            Phi_pi = -H_pi * general.theta_int_amp * Math.Cos(2 * Math.PI * (m - general.tau + general.alpha) / 12)
            Phi_pe = H_pe * general.theta_e_amp * Math.Cos(2 * Math.PI * (m - general.tau - general.beta) / 12)
            Phi_m = Phi_ss + Phi_pi + Phi_pe
            ' The monthly heat flow becomes a temperature offset below the monthly internal
            ' temperature by dividing it by the floor conductance f_f * A_f_tot * U_gr.
            Theta_gr_ve(mese) = theta_int_m - Phi_m / (general.f_f * general.A_f_tot * U_gr)
            If mese = 6 Then R_gr_ve = R_virt
        Next

        ReDim Pln(ElnMax)
        For i = 1 To ElnMax
            Pln(i) = structures(i - 1).Pln
        Next
        ReDim PlnSum(ElnMax)
        ' PlnSum(i) counts the nodes that come before element i. For example, Pln values 2 then 5
        ' give PlnSum values 0 and 2 and leave Rn = 8, one past the 7 nodes; Cn reuses that value.
        Rn = 1
        For i = 1 To Eln
            PlnSum(i) = Rn - 1
            Rn = Rn + Pln(i)
        Next
        Cn = Rn

        ' When both limits are zero the whole period is computed, hours 1 to HoursCount. Otherwise
        ' ts is 1-based, so ToTimeStep + 1 is the last hour.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            tsInizio = 1
            tsFine = HoursCount()
        Else
            ' The run starts 336 hours early for warm-up, but not before hour 1, since the loops
            ' below index output_t(ts - 1).
            tsInizio = Math.Max(1, general.FromTimeStep + 1 - periodoCalibrazione)
            tsFine = general.ToTimeStep + 1
        End If

        For ts = tsInizio To tsFine
            output_t(ts - 1).FiHC_nd = 0
            output_t(ts - 1).tetaint_op = 0
            output_t(ts - 1).tetaint_a = 0
            output_t(ts - 1).tetaint_rm = 0
        Next

        listaFINSchermate = New List(Of Integer)
        listaFINOscurate = New List(Of Integer)
        listaBetaGamma = New List(Of String)(Eln)
        ' Orientation keys are the rounded beta and gamma joined by a bar, so elements facing the
        ' same way share one irradiance computation per hour. Window indices are stored as 0-based
        ' positions in structures.
        For i = 0 To Eln - 1
            chiave = structures(i).Beta.ToString("N0")
            chiave &= "|"
            chiave &= structures(i).Gamma.ToString("N0")
            If Not listaBetaGamma.Contains(chiave) Then listaBetaGamma.Add(chiave)
            If structures(i).Subtype = E_SUBTYPE.W Then
                If structures(i).Schermata Then listaFINSchermate.Add(i)
                If structures(i).Oscurata Then listaFINOscurate.Add(i)
            End If
            If structures(i).Subtype = E_SUBTYPE.ZTU Then structures(i).ZTU.Theta_ZTU = New Double(HoursCount() - 1) {}
        Next

        ' The irradiance dictionaries for every hour in range, warm-up included, are rebuilt
        ' before any thread starts.
        For ts = tsInizio To tsFine
            climate(ts - 1).I_sol_All = New Dictionary(Of String, Double)
            climate(ts - 1).I_sol_dif_All = New Dictionary(Of String, Double)
            climate(ts - 1).I_sol_dir_All = New Dictionary(Of String, Double)
            For j As Integer = 0 To listaBetaGamma.Count - 1
                CalcolaBetaGamma(ts - 1, listaBetaGamma(j))
            Next
        Next

        numConteggiTempoDiCalcolo = 0
        ' The thread count follows the processor count but is capped at 8.
        nThread = CByte(Environment.ProcessorCount)
        If nThread > 8 Then nThread = 8
        listaInizio = New List(Of Integer)
        listaFine = New List(Of Integer)
        oraInizio = 0
        oraFine = 0
        LunghezzaCalcolo = CLng((tsFine - tsInizio + 1) / nThread)

        ' For the whole period, thread nt reports hours offset by the warm-up but starts computing
        ' one warm-up earlier. With 8760 hours, a warm-up of 336 and 8 threads, oreThread is 1053:
        ' thread 0 runs 1 to 1389, thread 1 runs 1054 to 2442, and the last thread ends at
        ' HoursCount.
        If general.FromTimeStep = 0 AndAlso general.ToTimeStep = 0 Then
            oreDaCalcolare = HoursCount() - periodoCalibrazione
            oreThread = CInt(oreDaCalcolare / nThread)
            For nt As Integer = 0 To nThread - 1
                oraInizio = nt * oreThread + periodoCalibrazione
                Dim inizio As Integer = oraInizio - periodoCalibrazione + 1
                If inizio < 1 Then inizio = 1
                listaInizio.Add(inizio)
                oraFine = (nt + 1) * oreThread + periodoCalibrazione
                If oraFine > HoursCount() OrElse nt = nThread - 1 Then oraFine = HoursCount()
                listaFine.Add(oraFine)
            Next
        Else
            ' For a chosen range, windows advance from tsInizio plus the warm-up. With
            ' FromTimeStep 1000 and ToTimeStep 1999, tsInizio is 665, tsFine is 2000 and oreThread
            ' is 125. Thread 0 then runs 665 to 1125, thread 1 runs 790 to 1250, and the last
            ' thread is stretched to 2000.
            oreDaCalcolare = tsFine - tsInizio + 1 - periodoCalibrazione
            oreThread = CInt(oreDaCalcolare / nThread)
            oraInizio = tsInizio + periodoCalibrazione - 1
            For nt As Integer = 0 To nThread - 1
                Dim inizio As Integer = oraInizio - periodoCalibrazione + 1
                If inizio < 1 Then inizio = 1
                listaInizio.Add(inizio)
                oraFine = oraInizio + oreThread
                If nt = nThread - 1 AndAlso oraFine < tsFine Then oraFine = tsFine
                If oraFine > HoursCount() Then oraFine = HoursCount()
                listaFine.Add(oraFine)
                oraInizio = oraInizio + oreThread
            Next
        End If

        pThreadTotali = nThread
        listOutput_t = New List(Of clEN_ISO_DIS_52016_Output_t())
        listStructures = New List(Of List(Of clEN_ISO_DIS_52016_Structure))
        listSonde = New List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))
        ' Each thread gets its own cloned output_t array, cloned structures and empty probe lists,
        ' which hold the state it advances across its window.
        For nt As Integer = 0 To listaInizio.Count - 1
            listOutput_t.Add(CType(output_t.Clone(), clEN_ISO_DIS_52016_Output_t()))
            listStructures.Add(New List(Of clEN_ISO_DIS_52016_Structure))
            For j As Integer = 0 To structures.Count - 1
                listStructures.Last().Add(CType(structures(j).Clone(), clEN_ISO_DIS_52016_Structure))
            Next
            Dim sondeThread As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
            For Each sonda As Integer In listaSonde
                sondeThread.Add(sonda, New clEN_ISO_DIS_52016_Probes())
            Next
            listSonde.Add(sondeThread)
        Next

        calcoloAnnullato = False
        ' Semaphores left from an earlier run are disposed. One new semaphore per thread is then
        ' created with an initial count of zero and a maximum of one.
        For Each semaforo As Semaphore In lstSemaforoCalcImp
            semaforo.Dispose()
        Next
        lstSemaforoCalcImp.Clear()
        For nt As Integer = 0 To listaInizio.Count - 1
            ' tw is declared inside the loop, so each lambda captures its own wrapper. The lists
            ' and arrays it carries are the same instances for every thread.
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
            lstSemaforoCalcImp.Add(New Semaphore(0, 1))
            Dim th As New Thread(New ThreadStart(Sub() Calcolo_Europeo_Thread(tw)))
            dictThread.Add(nt, th)
            th.Start()
        Next

        ' Joining every thread makes FillMatrix_MT wait for all write-backs. Clearing dictThread
        ' lets the next run add keys from 0 again.
        For nt As Integer = 0 To listaInizio.Count - 1
            If dictThread.ContainsKey(nt) Then dictThread(nt).Join()
        Next
        dictThread.Clear()
    End Sub

    ''' <summary>
    ''' args is late-bound, so its fields are looked up by name at run time. On Error Resume Next
    ''' makes a failing statement continue with the next one instead of ending the thread.
    ''' </summary>
    Private Sub Calcolo_Europeo_Thread(args As Object)
        On Error Resume Next
        Dim risultato As RisultatoCalcoloParziale = calcoloMatriceMT_Europeo(args.numthread, args.timeStepInizio, args.timestepFine, args.Rn, args.Cn, args.listaFINSchermate, args.listaFINOscurate, args.Ah_ci, args.A_eli_tot, args.Type_eli, args.R_gr_ve, args.Theta_gr_ve, args.h_ri_eli_mn, args.listaSonde)
        ' The copy skips the warm-up by starting at the 0-based index of the window's reported
        ' hours. Thread 0 copies indices 336 to 1388, and thread 1 (inizio 1054) starts at 1389,
        ' so the threads write disjoint slots.
        Dim oraInizio As Integer = risultato.inizio - 1
        oraInizio = oraInizio + periodoCalibrazione
        Dim indiceSonda As Integer
        For ora As Integer = oraInizio To risultato.fine - 1
            output_t(ora) = risultato.output(ora)
        Next
        ' Probe results are indexed from the thread's own first timestep, so indiceSonda starts at
        ' the warm-up length while ora is the absolute hour. For thread 1, hour 1389 takes probe
        ' entry 336.
        For Each sonda As KeyValuePair(Of Integer, clEN_ISO_DIS_52016_Probes) In risultato.probes
            indiceSonda = periodoCalibrazione
            For ora As Integer = oraInizio To risultato.fine - 1
                Sonde(sonda.Key)(ora) = risultato.probes(sonda.Key)(indiceSonda)
                indiceSonda = indiceSonda + 1
            Next
        Next
    End Sub

End Class

End Namespace
