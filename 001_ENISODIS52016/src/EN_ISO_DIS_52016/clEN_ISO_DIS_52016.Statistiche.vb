' Condenses the per-step simulation results in output_t into monthly statistics, and declares the
' enums and small carrier types used by the hourly calculation. Stat walks output_t once, reading
' climate for the year and schedule for occupancy at the same index. It keeps running maxima,
' minima, sums and band counts, and writes them out as records whenever the month value changes
' and once more after the loop. It rebuilds four instance lists from empty on each call, so it
' must run after output_t, climate and schedule are filled and general.Phi_H, Phi_C and TimeStep
' are set.
Imports TERMOLOG.Archivi
Imports System.Math
Imports System.Xml.Serialization
Imports EN_ISO_DIS_52016.EN_ISO_DIS_52016.Utility
Imports TERMOLOG.Archivi.compgen.Pavimentazione
Imports TERMOLOG.Strumenti
Imports Meta.Numerics.Functions
Imports Meta.Numerics


Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Net
Imports System.Net.Sockets


Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable

        Public Enum E_CALCOLO_ORARIO
            ''' <summary>
            ''' Calcolo orario ideale a potenza nulla
            ''' </summary>
            ''' <remarks></remarks>
            IDEALE_POTENZA_NULLA

            ''' <summary>
            ''' Calcolo orario ideale a potenza infinita con schedule a 24 ore sempre attivi
            ''' </summary>
            ''' <remarks></remarks>
            IDEALE_POTENZA_INFINITA_SCHEDULE_24H

            ''' <summary>
            ''' Calcolo orario ideale a potenza infinita con schedule da file
            ''' </summary>
            ''' <remarks></remarks>
            IDEALE_POTENZA_INFINITA_SCHEDULE_REALE

            ''' <summary>
            ''' Calcolo orario con sistema impianto definito dall'utente
            ''' </summary>
            ''' <remarks></remarks>
            REALE
        End Enum

#Region "stat"

        Public Sub Stat()
            ' With this in force, any runtime error (for example an index beyond the end of
            ' climate or schedule) skips only the failing statement and execution carries on, so
            ' the lists can end up with incomplete values instead of an exception being raised.
            On Error Resume Next
            ' The four lists are replaced before the null check, so when output_t is Nothing the
            ' method leaves them empty rather than still holding results from a previous call.
            Statistiche = New List(Of clEN_ISO_DIS_52016_Stat)
            StatisticheTemperatura = New List(Of clEN_ISO_DIS_52016_StatTemperatura)
            StatisticheUnderOverHeating = New List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
            StatisticheUnderOverHeatingOccupancy = New List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
            If output_t Is Nothing Then
                Exit Sub
            End If
            ' Upper bound of the scan; output_t, climate and schedule are all read at the same
            ' index inside the loop.
            Dim NTimeStep As Integer = HoursCount()


            ' heatCount and coolCount count only steps with a load of that sign, while tempCount
            ' counts every visited step; each divides its matching sum to give a monthly average.
            Dim heatCount As Double
            Dim tempCount As Double
            Dim coolCount As Double

            ' Band limits at a quarter, half and three quarters of general.Phi_H. With Phi_H =
            ' 8000 the limits are 2000, 4000 and 6000, so a load of 4500 lands in index 2
            ' (Hour_75) and 7000 lands in index 3 (Hour_100).
            Dim Phi_25_heat As Double = general.Phi_H / 4
            Dim Phi_50_heat As Double = general.Phi_H / 2
            Dim Phi_75_heat As Double = general.Phi_H / 4 * 3
            Dim Phi_max_heat As Double
            Dim Phi_min_heat As Double
            Dim Phi_avg_heat As Double
            Dim Phi_counts_heat(3) As Integer '0 25, 1 50, 2 75, 3 100
            ' Sentinels: the first positive load of a month always replaces both, and a month with
            ' no heating step is reported as 0 by the checks done at the flush.
            Phi_max_heat = Double.MinValue
            Phi_min_heat = Double.MaxValue

            ' Cooling loads are negative in FiHC_nd, so the limits use the magnitude of
            ' general.Phi_C and each load is compared by its absolute value; Phi_C = -6000 gives
            ' limits 1500, 3000 and 4500.
            Dim Phi_25_cool As Double = Abs(general.Phi_C) / 4
            Dim Phi_50_cool As Double = Abs(general.Phi_C) / 2
            Dim Phi_75_cool As Double = Abs(general.Phi_C) / 4 * 3
            Dim Phi_max_cool As Double
            Dim Phi_min_cool As Double
            Dim Phi_avg_cool As Double
            Dim Phi_counts_cool(3) As Integer '0 25, 1 50, 2 75, 3 100

            Phi_max_cool = Double.MinValue
            Phi_min_cool = Double.MaxValue

            ' Temperature sentinels need no zero fallback: a month is only flushed after at least
            ' one step has been read into it, so each temperature maximum and minimum has been
            ' replaced by then.
            Dim TetaInt_rm_max As Double = Double.MinValue
            Dim TetaInt_rm_min As Double = Double.MaxValue
            Dim TetaInt_rm_avg As Double

            Dim TetaInt_a_max As Double = Double.MinValue
            Dim TetaInt_a_min As Double = Double.MaxValue
            Dim TetaInt_a_avg As Double

            Dim TetaInt_op_max As Double = Double.MinValue
            Dim TetaInt_op_min As Double = Double.MaxValue
            Dim TetaInt_op_avg As Double

            ' Under/over totals sum only positive per-step values; the occupancy pairs repeat the
            ' same sums for steps whose schedule entry is occupied.
            Dim under_tot As Double
            Dim countUnderH_tot As Integer

            Dim over_tot As Double
            Dim countOverH_tot As Integer

            Dim under_occupancy As Double
            Dim countUnderOcc_tot As Integer

            Dim over_occupancy As Double
            Dim countOverOcc_tot As Integer

            ' Month is taken from output_t and year from climate. The first step seeds both, so no
            ' record is flushed at index 0.
            Dim currentMonth As Integer
            currentMonth = output_t(0).month
            Dim currentYear As Integer
            currentYear = climate(0).year
            Dim idMax_heat As Integer
            Dim idMin_heat As Integer
            Dim idMax_cool As Integer
            Dim idMin_cool As Integer
            Dim idMinrm As Integer
            Dim idMinAir As Integer
            Dim idMinop As Integer
            Dim idMaxrm As Integer
            Dim idMaxAir As Integer
            Dim idMaxop As Integer

            Dim phiVal As Double
            Dim tetaInt As Double

            Dim cstat As clEN_ISO_DIS_52016_Stat
            Dim statTemp As clEN_ISO_DIS_52016_StatTemperatura
            Dim statU As clEN_ISO_DIS_52016_StatUnderOverHeating
            Dim statUOC As clEN_ISO_DIS_52016_StatUnderOverHeating

            ' Stepping by general.TimeStep visits every TimeStep-th index: with 8760 entries that
            ' is 8760 visits for TimeStep = 1 but only 2190 for TimeStep = 4. All counts and
            ' averages refer to visited indices only.
            For it As Integer = 0 To NTimeStep - 1 Step general.TimeStep
                ' A change in the month value closes the running month. Its records are written
                ' with the old currentMonth/currentYear and every accumulator is reset. Only then
                ' is the new month recorded, so the current step is counted in the new month.
                If currentMonth <> output_t(it).month Then

                    'salvo vecchi valori

                    If Phi_max_heat = Double.MinValue Then
                        Phi_max_heat = 0
                    End If
                    If Phi_min_heat = Double.MaxValue Then
                        Phi_min_heat = 0
                    End If

                    If Phi_max_cool = Double.MinValue Then
                        Phi_max_cool = 0
                    End If
                    If Phi_min_cool = Double.MaxValue Then
                        Phi_min_cool = 0
                    End If

                    ' Heating record for the closing month; Avg keeps its default when heatCount
                    ' is 0, which avoids a division by zero.
                    cstat = New clEN_ISO_DIS_52016_Stat
                    cstat.Mese = currentMonth
                    cstat.Anno = currentYear
                    cstat.Max = Phi_max_heat
                    cstat.Min = Phi_min_heat
                    If heatCount > 0 Then
                        cstat.Avg = Phi_avg_heat / heatCount
                    End If
                    cstat.Hour_25 = Phi_counts_heat(0)
                    cstat.Hour_50 = Phi_counts_heat(1)
                    cstat.Hour_75 = Phi_counts_heat(2)
                    cstat.Hour_100 = Phi_counts_heat(3)
                    cstat.tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating
                    cstat.idMax = idMax_heat
                    cstat.idMin = idMin_heat
                    Me.Statistiche.Add(cstat)
                    ' Reset the heating accumulators, including all four band counters through
                    ' Array.Clear.
                    heatCount = 0
                    Phi_avg_heat = 0
                    Phi_max_heat = Double.MinValue
                    Phi_min_heat = Double.MaxValue

                    Array.Clear(Phi_counts_heat, 0, 4)

                    idMax_heat = 0
                    idMin_heat = 0


                    ' Cooling record, built the same way as the heating one; its Max, Min and Avg
                    ' are magnitudes, not signed loads.
                    cstat = New clEN_ISO_DIS_52016_Stat
                    cstat.Mese = currentMonth
                    cstat.Anno = currentYear
                    cstat.Max = Phi_max_cool
                    cstat.Min = Phi_min_cool
                    If coolCount > 0 Then
                        cstat.Avg = Phi_avg_cool / coolCount
                    End If
                    cstat.Hour_25 = Phi_counts_cool(0)
                    cstat.Hour_50 = Phi_counts_cool(1)
                    cstat.Hour_75 = Phi_counts_cool(2)
                    cstat.Hour_100 = Phi_counts_cool(3)
                    cstat.idMax = idMax_cool
                    cstat.idMin = idMin_cool

                    cstat.tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling
                    Me.Statistiche.Add(cstat)
                    coolCount = 0
                    Phi_avg_cool = 0
                    Phi_max_cool = Double.MinValue
                    Phi_min_cool = Double.MaxValue

                    Array.Clear(Phi_counts_cool, 0, 4)

                    idMax_cool = 0
                    idMin_cool = 0

                    ' Three temperature records follow per month in the fixed order radiante,
                    ' aria, operante; the RemoveAt calls at the end of the method remove exactly
                    ' three of them.
                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura
                    statTemp.Mese = currentMonth
                    statTemp.Anno = currentYear
                    statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante
                    statTemp.Max = TetaInt_rm_max
                    statTemp.Min = TetaInt_rm_min
                    If tempCount > 0 Then
                        statTemp.Avg = TetaInt_rm_avg / tempCount
                    End If
                    statTemp.idMax = idMinrm
                    statTemp.idMin = idMaxrm
                    Me.StatisticheTemperatura.Add(statTemp)

                    TetaInt_rm_avg = 0
                    TetaInt_rm_max = Double.MinValue
                    TetaInt_rm_min = Double.MaxValue

                    idMinrm = 0
                    idMaxrm = 0

                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura
                    statTemp.Mese = currentMonth
                    statTemp.Anno = currentYear
                    statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria
                    statTemp.Max = TetaInt_a_max
                    statTemp.Min = TetaInt_a_min
                    If tempCount > 0 Then
                        statTemp.Avg = TetaInt_a_avg / tempCount
                    End If
                    statTemp.idMax = idMinAir
                    statTemp.idMin = idMaxAir
                    Me.StatisticheTemperatura.Add(statTemp)

                    TetaInt_a_avg = 0
                    TetaInt_a_max = Double.MinValue
                    TetaInt_a_min = Double.MaxValue

                    idMinAir = 0
                    idMaxAir = 0

                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura
                    statTemp.Mese = currentMonth
                    statTemp.Anno = currentYear
                    statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante
                    statTemp.Max = TetaInt_op_max
                    statTemp.Min = TetaInt_op_min
                    If tempCount > 0 Then
                        statTemp.Avg = TetaInt_op_avg / tempCount
                    End If
                    statTemp.idMax = idMinop
                    statTemp.idMin = idMaxop
                    Me.StatisticheTemperatura.Add(statTemp)

                    TetaInt_op_avg = 0
                    TetaInt_op_max = Double.MinValue
                    TetaInt_op_min = Double.MaxValue

                    idMinop = 0
                    idMaxop = 0
                    ' tempCount is shared by the three temperature averages, so it is cleared only
                    ' after the third one has been computed.
                    tempCount = 0


                    ' Whole-period and occupied-only under/overheating records are written as a
                    ' pair, one entry in each list per month.
                    statU = New clEN_ISO_DIS_52016_StatUnderOverHeating
                    statU.Mese = currentMonth
                    statU.Anno = currentYear
                    statU.UnderHeating = under_tot
                    statU.hourUnderH = countUnderH_tot
                    statU.OverHeating = over_tot
                    statU.hourOverH = countOverH_tot
                    Me.StatisticheUnderOverHeating.Add(statU)

                    statUOC = New clEN_ISO_DIS_52016_StatUnderOverHeating
                    statUOC.Mese = currentMonth
                    statUOC.Anno = currentYear
                    statUOC.UnderHeating = under_occupancy
                    statUOC.hourUnderH = countUnderOcc_tot
                    statUOC.OverHeating = over_occupancy
                    statUOC.hourOverH = countOverOcc_tot
                    Me.StatisticheUnderOverHeatingOccupancy.Add(statUOC)

                    under_tot = 0
                    countUnderH_tot = 0

                    over_tot = 0
                    countOverH_tot = 0

                    under_occupancy = 0
                    countUnderOcc_tot = 0

                    over_occupancy = 0
                    countOverOcc_tot = 0

                    ' Move to the month of the step that triggered the change; the year comes from
                    ' climate at the same index.
                    currentMonth = output_t(it).month
                    currentYear = climate(it).year
                End If

                ' Positive FiHC_nd counts as heating and negative as cooling. A step at exactly 0
                ' enters neither branch, so it is left out of both averages and all band counts.
                If output_t(it).FiHC_nd > 0 Then
                    If Phi_max_heat < output_t(it).FiHC_nd Then
                        Phi_max_heat = output_t(it).FiHC_nd
                        idMax_heat = it
                    End If
                    If Phi_min_heat > output_t(it).FiHC_nd Then
                        Phi_min_heat = output_t(it).FiHC_nd
                        idMin_heat = it
                    End If

                    ' Bands are upper-inclusive: a load equal to a limit goes to the lower band,
                    ' so exactly 2000 with Phi_H = 8000 counts in index 0. If Phi_H is 0, every
                    ' positive load fails the first three tests and lands in index 3.
                    If output_t(it).FiHC_nd <= Phi_25_heat Then
                        Phi_counts_heat(0) += 1
                    Else
                        If output_t(it).FiHC_nd > Phi_25_heat AndAlso output_t(it).FiHC_nd <= Phi_50_heat Then
                            Phi_counts_heat(1) += 1
                        Else
                            If output_t(it).FiHC_nd > Phi_50_heat AndAlso output_t(it).FiHC_nd <= Phi_75_heat Then
                                Phi_counts_heat(2) += 1
                            Else
                                If output_t(it).FiHC_nd > Phi_75_heat Then
                                    Phi_counts_heat(3) += 1
                                End If
                            End If
                        End If
                    End If


                    ' Sum and count feed the monthly average computed at the flush.
                    heatCount += 1
                    Phi_avg_heat += output_t(it).FiHC_nd
                Else
                    If output_t(it).FiHC_nd < 0 Then
                        ' Magnitude of the cooling load, used alike for extremes, bands and the
                        ' average.
                        phiVal = Abs(output_t(it).FiHC_nd)
                        If Phi_max_cool < phiVal Then
                            Phi_max_cool = phiVal
                            idMax_cool = it
                        End If
                        If Phi_min_cool > phiVal Then
                            Phi_min_cool = phiVal
                            idMin_cool = it
                        End If

                        ' Same upper-inclusive banding as heating, applied to the magnitude.
                        If phiVal <= Phi_25_cool Then
                            Phi_counts_cool(0) += 1
                        Else
                            If phiVal > Phi_25_cool AndAlso phiVal <= Phi_50_cool Then
                                Phi_counts_cool(1) += 1
                            Else
                                If phiVal > Phi_50_cool AndAlso phiVal <= Phi_75_cool Then
                                    Phi_counts_cool(2) += 1
                                Else
                                    If phiVal > Phi_75_cool Then
                                        Phi_counts_cool(3) += 1
                                    End If
                                End If
                            End If
                        End If


                        coolCount += 1
                        Phi_avg_cool += phiVal
                    End If
                End If

                '--------------------- Radiant
                tetaInt = output_t(it).tetaint_rm
                ' Temperatures are tracked on every visited step, whether or not there is a load.
                ' The strict comparisons keep the index of the first step at which an extreme is
                ' reached, not of later ties.
                If TetaInt_rm_max < tetaInt Then
                    TetaInt_rm_max = tetaInt
                    idMinrm = it
                End If
                If TetaInt_rm_min > tetaInt Then
                    TetaInt_rm_min = tetaInt
                    idMaxrm = it
                End If
                TetaInt_rm_avg += tetaInt
                '------------------------ Aria

                tetaInt = output_t(it).tetaint_a
                If TetaInt_a_max < tetaInt Then
                    TetaInt_a_max = tetaInt
                    idMinAir = it
                End If
                If TetaInt_a_min > tetaInt Then
                    TetaInt_a_min = tetaInt
                    idMaxAir = it
                End If
                TetaInt_a_avg += tetaInt
                '------------------------ Operante
                tetaInt = output_t(it).tetaint_op
                If TetaInt_op_max < tetaInt Then
                    TetaInt_op_max = tetaInt
                    idMinop = it
                End If
                If TetaInt_op_min > tetaInt Then
                    TetaInt_op_min = tetaInt
                    idMaxop = it
                End If
                TetaInt_op_avg += tetaInt
                '---------------------------
                tempCount += 1

                ' Only positive UnderHeating values add to the total and to the step count; the
                ' occupied subset is gated by schedule at the same index.
                If output_t(it).UnderHeating > 0 Then
                    under_tot += output_t(it).UnderHeating
                    countUnderH_tot += 1
                    If schedule(it).occupancy = True Then
                        under_occupancy += output_t(it).UnderHeating
                        countUnderOcc_tot += 1
                    End If
                End If


                ' Overheating is accumulated the same way and independently of underheating, so
                ' one step can count in both.
                If output_t(it).OverHeating > 0 Then
                    over_tot += output_t(it).OverHeating
                    countOverH_tot += 1
                    If schedule(it).occupancy = True Then
                        over_occupancy += output_t(it).OverHeating
                        countOverOcc_tot += 1
                    End If
                End If

            Next

            ' Final flush for the last month, which the loop never closes because no later month
            ' change follows it.
            If Phi_max_heat = Double.MinValue Then
                Phi_max_heat = 0
            End If
            If Phi_min_heat = Double.MaxValue Then
                Phi_min_heat = 0
            End If

            If Phi_max_cool = Double.MinValue Then
                Phi_max_cool = 0
            End If
            If Phi_min_cool = Double.MaxValue Then
                Phi_min_cool = 0
            End If

            cstat = New clEN_ISO_DIS_52016_Stat
            cstat.Mese = currentMonth
            cstat.Anno = currentYear
            cstat.Max = Phi_max_heat
            cstat.Min = Phi_min_heat
            If heatCount > 0 Then
                cstat.Avg = Phi_avg_heat / heatCount
            End If
            cstat.Hour_25 = Phi_counts_heat(0)
            cstat.Hour_50 = Phi_counts_heat(1)
            cstat.Hour_75 = Phi_counts_heat(2)
            cstat.Hour_100 = Phi_counts_heat(3)
            cstat.tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating
            cstat.idMax = idMax_heat
            cstat.idMin = idMin_heat
            Me.Statistiche.Add(cstat)

            cstat = New clEN_ISO_DIS_52016_Stat
            cstat.Mese = currentMonth
            cstat.Anno = currentYear
            cstat.Max = Phi_max_cool
            cstat.Min = Phi_min_cool
            If coolCount > 0 Then
                cstat.Avg = Phi_avg_cool / coolCount
            End If
            cstat.Hour_25 = Phi_counts_cool(0)
            cstat.Hour_50 = Phi_counts_cool(1)
            cstat.Hour_75 = Phi_counts_cool(2)
            cstat.Hour_100 = Phi_counts_cool(3)
            cstat.idMax = idMax_cool
            cstat.idMin = idMin_cool
            cstat.tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling
            Me.Statistiche.Add(cstat)

            '----------------------------------------------STATTEMP
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura
            ' Temperature records for the last month, in the same order as in the loop's flush.
            statTemp.Mese = currentMonth
            statTemp.Anno = currentYear
            statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante
            statTemp.Max = TetaInt_rm_max
            statTemp.Min = TetaInt_rm_min
            If tempCount > 0 Then
                statTemp.Avg = TetaInt_rm_avg / tempCount
            End If
            statTemp.idMax = idMinrm
            statTemp.idMin = idMaxrm
            Me.StatisticheTemperatura.Add(statTemp)
            '------------------------
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura
            statTemp.Mese = currentMonth
            statTemp.Anno = currentYear
            statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria
            statTemp.Max = TetaInt_a_max
            statTemp.Min = TetaInt_a_min
            If tempCount > 0 Then
                statTemp.Avg = TetaInt_a_avg / tempCount
            End If
            statTemp.idMax = idMinAir
            statTemp.idMin = idMaxAir
            Me.StatisticheTemperatura.Add(statTemp)
            '----------------------------------------------
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura
            statTemp.Mese = currentMonth
            statTemp.Anno = currentYear
            statTemp.tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante
            statTemp.Max = TetaInt_op_max
            statTemp.Min = TetaInt_op_min
            If tempCount > 0 Then
                statTemp.Avg = TetaInt_op_avg / tempCount
            End If
            statTemp.idMax = idMinop
            statTemp.idMin = idMaxop
            Me.StatisticheTemperatura.Add(statTemp)

            '------------------------------------------------stat under over
            statU = New clEN_ISO_DIS_52016_StatUnderOverHeating
            statU.Mese = currentMonth
            statU.Anno = currentYear
            statU.UnderHeating = under_tot
            statU.hourUnderH = countUnderH_tot
            statU.OverHeating = over_tot
            statU.hourOverH = countOverH_tot
            Me.StatisticheUnderOverHeating.Add(statU)

            statUOC = New clEN_ISO_DIS_52016_StatUnderOverHeating
            statUOC.Mese = currentMonth
            statUOC.Anno = currentYear
            statUOC.UnderHeating = under_occupancy
            statUOC.hourUnderH = countUnderOcc_tot
            statUOC.OverHeating = over_occupancy
            statUOC.hourOverH = countOverOcc_tot
            Me.StatisticheUnderOverHeatingOccupancy.Add(statUOC)

            ' Drop the first entries of each list: two power records, three temperature records
            ' and one record from each under/over list, which together are exactly the entries
            ' written for the first month read. If all data falls in a single month, all four
            ' lists end up empty.
            Me.Statistiche.RemoveAt(0)
            Me.Statistiche.RemoveAt(0)

            Me.StatisticheTemperatura.RemoveAt(0)
            Me.StatisticheTemperatura.RemoveAt(0)
            Me.StatisticheTemperatura.RemoveAt(0)

            Me.StatisticheUnderOverHeating.RemoveAt(0)
            Me.StatisticheUnderOverHeatingOccupancy.RemoveAt(0)
        End Sub

#End Region

#Region "multithread"

        ''' <summary>
        ''' Holds the same fields as WorkerArgsAN, except that numthread is an Integer here and a
        ''' Byte there, whose range is 0 to 255. Being a Structure, an assignment copies the value
        ''' fields, while the List and array fields still refer to the same objects.
        ''' </summary>
        Private Structure threadWrapper
            Public numthread As Integer
            Public timeStepInizio As Integer
            Public timestepFine As Integer
            Public Rn As Integer
            Public Cn As Integer
            Public listaFINSchermate As List(Of Integer)
            Public listaFINOscurate As List(Of Integer)
            Public Ah_ci As Double
            Public A_eli_tot As Double
            Public Type_eli As E_SUBTYPE()
            Public R_gr_ve As Double
            Public Theta_gr_ve() As Double
            Public h_ri_eli_mn As Single
            Public listaSonde As List(Of Integer)
        End Structure

        ''' <summary>
        ''' Reference-type counterpart of threadWrapper, so passing an instance shares one object
        ''' rather than copying its fields.
        ''' </summary>
        Private Class WorkerArgsAN
            Public numthread As Byte
            Public timeStepInizio As Integer
            Public timestepFine As Integer
            Public Rn As Integer
            Public Cn As Integer
            Public listaFINSchermate As List(Of Integer)
            Public listaFINOscurate As List(Of Integer)
            Public Ah_ci As Double
            Public A_eli_tot As Double
            Public Type_eli As E_SUBTYPE()
            Public R_gr_ve As Double
            Public Theta_gr_ve() As Double
            Public h_ri_eli_mn As Single
            Public listaSonde As List(Of Integer)
        End Class

        ''' <summary>
        ''' Groups an array of clEN_ISO_DIS_52016_Output_t with the inizio and fine integers and a
        ''' dictionary of clEN_ISO_DIS_52016_Probes keyed by integer.
        ''' </summary>
        Private Class RisultatoCalcoloParziale
            Public output() As clEN_ISO_DIS_52016_Output_t
            Public inizio As Integer
            Public fine As Integer
            Public probes As Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
        End Class

#End Region

#Region "util"

        ''' <summary>
        ''' The Description attributes carry the display texts and are read through
        ''' System.ComponentModel.DescriptionAttribute; ToString still returns the member name.
        ''' </summary>
        Public Enum E_COSA_CALCOLO_ORARIO
            <ComponentModel.Description("Intero edificio")> Edificio
            <ComponentModel.Description("Unità immobiliare")> UI
            <ComponentModel.Description("Zona climatizzata")> ZR
        End Enum

        Public Enum E_TIPO_IMPORTAZIONE
            SoloOrizzontale
            DirettaDiffusa
            IrradOrientamenti
        End Enum

#End Region

        ''' <summary>
        ''' Pairs a UdpClient with an IPEndPoint in one value. Both fields are reference types, so
        ''' copies of the structure share the same client and endpoint objects.
        ''' </summary>
        Public Structure udpState
            Public u As UdpClient
            Public e As IPEndPoint
        End Structure

    End Class

End Namespace
