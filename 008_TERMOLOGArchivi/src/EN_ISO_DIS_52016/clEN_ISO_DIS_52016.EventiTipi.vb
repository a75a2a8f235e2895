' Summarises hourly simulation results into monthly statistics and builds readable labels for what
' a calculation covered. Stat walks output_t together with climate and schedule at the same index.
' It flushes heating and cooling load records, temperature records and under- and overheating
' records into four lists each time the month changes. At the end it drops the first month's
' records from every list. The shared label functions resolve unit, zone and room names from the
' global project data. The file also declares the delegates, enums and argument holders used
' around the calculation threads.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports LogicalCiclo
Imports LogicalComputo
Imports LogicalFIN
Imports LogicalFINClass
Imports LogicalGeometry
Imports LogicalTerrain

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
        Implements ICloneable, IXmlSerializable

        ''' <summary>
        ''' Holds an output array together with two integer bounds and probe results keyed by
        ''' integer, grouped so they can be passed back as one object.
        ''' </summary>
        Private Class RisultatoCalcoloParziale
            Public output() As clEN_ISO_DIS_52016_Output_t
            Public inizio As Integer
            Public fine As Integer
            Public probes As Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
        End Class

        ''' <summary>
        ''' Must run after output_t, climate, schedule and general are filled, because every sampled
        ''' index is read from all of them in step. Each call replaces the four statistics lists
        ''' rather than adding to them.
        ''' </summary>
        Public Sub Stat()
            ' With this directive any runtime error makes execution continue at the next statement
            ' instead of leaving the method, so a failing step can leave partially filled lists.
            On Error Resume Next
            Statistiche = New List(Of clEN_ISO_DIS_52016_Stat)
            StatisticheTemperatura = New List(Of clEN_ISO_DIS_52016_StatTemperatura)
            StatisticheUnderOverHeating = New List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
            StatisticheUnderOverHeatingOccupancy = New List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
            ' With no results the four lists are left freshly created and empty.
            If output_t Is Nothing Then Exit Sub

            ' Upper bound of the loop; indices 0 to numOre - 1 are read from output_t, climate and
            ' schedule alike.
            Dim numOre As Integer = HoursCount()

            Dim numOreRaffrescamento As Double, numOreRiscaldamento As Double, numOreTemperature As Double

            'Riscaldamento
            Dim svolta_25 As Double = general.Phi_H * 0.25
            ' Quarter thresholds of the heating design power split heating hours into four bins.
            ' For example, Phi_H = 10000 gives 2500, 5000 and 7500, so a load of 6000 lands in the
            ' third bin (Hour_75) and exactly 5000 in the second.
            Dim svolta_50 As Double = general.Phi_H * 0.5
            Dim svolta_75 As Double = general.Phi_H * 0.75
            ' Max starts at Double.MinValue and min at Double.MaxValue so the first real value
            ' replaces both; a month with no heating hours keeps the sentinels, which are turned
            ' into 0 on flush.
            Dim avgRiscaldamento As Double, maxRiscaldamento As Double = Double.MinValue, minRiscaldamento As Double = Double.MaxValue
            ' Four counters with indices 0 to 3, one per quarter bin, matching Hour_25 to
            ' Hour_100.
            Dim arr_riscaldamento(3) As Integer

            'Raffrescamento
            Dim svolta_neg25 As Double = Math.Abs(general.Phi_C) * 0.25
            ' Cooling loads are negative, so thresholds come from the absolute Phi_C and are
            ' compared with absolute loads.
            Dim svolta_neg50 As Double = Math.Abs(general.Phi_C) * 0.5
            Dim svolta_neg75 As Double = Math.Abs(general.Phi_C) * 0.75
            Dim avgRaffrescamento As Double, maxRaffrescamento As Double = Double.MinValue, minRaffrescamento As Double = Double.MaxValue
            Dim arr_raffrescamento(3) As Integer

            'temperature
            Dim avgTetaRM As Double, maxTetaRM As Double = Double.MinValue, minTetaRM As Double = Double.MaxValue
            Dim avgTetaA As Double, maxTetaA As Double = Double.MinValue, minTetaA As Double = Double.MaxValue
            Dim avgTetaOP As Double, maxTetaOP As Double = Double.MinValue, minTetaOP As Double = Double.MaxValue
            ' Each id stores the output_t index where the current month's extreme was first
            ' reached.
            Dim idMaxHeating As Integer, idMinHeating As Integer
            Dim idMaxCooling As Integer, idMinCooling As Integer

            Dim idMaxRm As Integer, idMinRM As Integer
            Dim idMaxa As Integer, idMinA As Integer
            Dim idMaxOP As Integer, idMinOP As Integer

            ' Starting from the first record's month means the first iteration does not trigger a
            ' flush; the year comes from climate rather than from output_t.
            Dim mese As Integer = output_t(0).month
            Dim anno As Integer = climate(0).year

            ' Under- and overheating totals and counts of steps with a positive value, over all
            ' sampled steps of the month.
            Dim UHtot As Double = 0
            Dim UHhour As Integer = 0

            Dim OHtot As Double = 0
            Dim OHhour As Integer = 0

            ' Same totals restricted to steps whose schedule entry is occupied.
            Dim UHtotOH As Double = 0
            Dim UHhourOH As Integer = 0

            Dim OHtotOH As Double = 0
            Dim OHhourOH As Integer = 0

            Dim statCarico As clEN_ISO_DIS_52016_Stat
            Dim statTemp As clEN_ISO_DIS_52016_StatTemperatura

            ' Only every TimeStep-th index is visited, so counts and averages refer to sampled
            ' steps, not to every record.
            For ii As Integer = 0 To numOre - 1 Step general.TimeStep
                ' A month change closes the previous month: records are stamped with the old mese
                ' and anno before these are advanced at the end of this block.
                If mese <> output_t(ii).month Then
                    ' Replaces untouched sentinels with 0 so a month without heating or cooling
                    ' reports 0 instead of extreme doubles.
                    If maxRiscaldamento = Double.MinValue Then maxRiscaldamento = 0
                    If minRiscaldamento = Double.MaxValue Then minRiscaldamento = 0
                    If maxRaffrescamento = Double.MinValue Then maxRaffrescamento = 0
                    If minRaffrescamento = Double.MaxValue Then minRaffrescamento = 0
                    statCarico = New clEN_ISO_DIS_52016_Stat With {.Mese = mese, .Anno = anno, .Max = maxRiscaldamento, .Min = minRiscaldamento}
                    ' Avg is set only when there were heating steps; otherwise it keeps whatever
                    ' the new object starts with.
                    If numOreRiscaldamento > 0 Then statCarico.Avg = avgRiscaldamento / numOreRiscaldamento
                    With statCarico
                        .Hour_25 = arr_riscaldamento(0)
                        .Hour_50 = arr_riscaldamento(1)
                        .Hour_75 = arr_riscaldamento(2)
                        .Hour_100 = arr_riscaldamento(3)
                        .tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating
                        .idMax = idMaxHeating
                        .idMin = idMinHeating
                    End With
                    Statistiche.Add(statCarico)
                    ' Resets heating accumulators so the next month starts from scratch; the bins
                    ' are cleared in place because the array is reused.
                    numOreRiscaldamento = 0
                    avgRiscaldamento = 0
                    maxRiscaldamento = Double.MinValue
                    minRiscaldamento = Double.MaxValue
                    Array.Clear(arr_riscaldamento, 0, 4)
                    idMaxHeating = 0
                    idMinHeating = 0

                    statCarico = New clEN_ISO_DIS_52016_Stat With {.Mese = mese, .Anno = anno, .Max = maxRaffrescamento, .Min = minRaffrescamento}
                    If numOreRaffrescamento > 0 Then statCarico.Avg = avgRaffrescamento / numOreRaffrescamento
                    With statCarico
                        .Hour_25 = arr_raffrescamento(0)
                        .Hour_50 = arr_raffrescamento(1)
                        .Hour_75 = arr_raffrescamento(2)
                        .Hour_100 = arr_raffrescamento(3)
                        .idMax = idMaxCooling
                        .idMin = idMinCooling
                        .tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling
                    End With
                    Statistiche.Add(statCarico)
                    numOreRaffrescamento = 0
                    avgRaffrescamento = 0
                    maxRaffrescamento = Double.MinValue
                    minRaffrescamento = Double.MaxValue
                    Array.Clear(arr_raffrescamento, 0, 4)
                    idMaxCooling = 0
                    idMinCooling = 0

                    ' Radiant, air and operative temperatures each produce one record per month,
                    ' so three records are added per flush.
                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante, .Max = maxTetaRM, .Min = minTetaRM}
                    If numOreTemperature > 0 Then statTemp.Avg = avgTetaRM / numOreTemperature
                    statTemp.idMax = idMaxRm
                    statTemp.idMin = idMinRM
                    StatisticheTemperatura.Add(statTemp)
                    avgTetaRM = 0
                    maxTetaRM = Double.MinValue
                    minTetaRM = Double.MaxValue
                    idMaxRm = 0
                    idMinRM = 0

                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria, .Max = maxTetaA, .Min = minTetaA}
                    If numOreTemperature > 0 Then statTemp.Avg = avgTetaA / numOreTemperature
                    statTemp.idMax = idMaxa
                    statTemp.idMin = idMinA
                    StatisticheTemperatura.Add(statTemp)
                    avgTetaA = 0
                    maxTetaA = Double.MinValue
                    minTetaA = Double.MaxValue
                    idMaxa = 0
                    idMinA = 0

                    statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante, .Max = maxTetaOP, .Min = minTetaOP}
                    If numOreTemperature > 0 Then statTemp.Avg = avgTetaOP / numOreTemperature
                    statTemp.idMax = idMaxOP
                    statTemp.idMin = idMinOP
                    StatisticheTemperatura.Add(statTemp)
                    avgTetaOP = 0
                    maxTetaOP = Double.MinValue
                    minTetaOP = Double.MaxValue
                    idMaxOP = 0
                    idMinOP = 0

                    ' One counter serves as the divisor for all three temperature averages, so it
                    ' is reset only after all three records are built.
                    numOreTemperature = 0

                    ' One record per month in each list; the occupancy list uses the occupied-only
                    ' accumulators.
                    StatisticheUnderOverHeating.Add(New clEN_ISO_DIS_52016_StatUnderOverHeating With {.Mese = mese, .Anno = anno, .UnderHeating = UHtot, .hourUnderH = UHhour, .OverHeating = OHtot, .hourOverH = OHhour})
                    StatisticheUnderOverHeatingOccupancy.Add(New clEN_ISO_DIS_52016_StatUnderOverHeating With {.Mese = mese, .Anno = anno, .UnderHeating = UHtotOH, .hourUnderH = UHhourOH, .OverHeating = OHtotOH, .hourOverH = OHhourOH})

                    UHtot = 0
                    UHhour = 0
                    OHtot = 0
                    OHhour = 0

                    UHtotOH = 0
                    UHhourOH = 0
                    OHtotOH = 0
                    OHhourOH = 0

                    ' The new month and year are read at the index that triggered the change, and
                    ' that index is then accumulated into the new month below.
                    mese = output_t(ii).month
                    anno = climate(ii).year
                End If
                ' The sign of FiHC_nd picks heating (positive) or cooling (negative); a step with
                ' exactly 0 counts toward neither, so it affects no load average.
                If output_t(ii).FiHC_nd > 0 Then
                    ' Strict comparison keeps the earliest index when the same maximum occurs
                    ' again later.
                    If maxRiscaldamento < output_t(ii).FiHC_nd Then
                        maxRiscaldamento = output_t(ii).FiHC_nd
                        idMaxHeating = ii
                    End If
                    If minRiscaldamento > output_t(ii).FiHC_nd Then
                        minRiscaldamento = output_t(ii).FiHC_nd
                        idMinHeating = ii
                    End If
                    ' Bins are upper-inclusive: a load equal to a threshold goes into the lower
                    ' bin. Loads above Phi_H still fall into the last bin.
                    If output_t(ii).FiHC_nd <= svolta_25 Then
                        arr_riscaldamento(0) += 1
                    ElseIf output_t(ii).FiHC_nd > svolta_25 AndAlso output_t(ii).FiHC_nd <= svolta_50 Then
                        arr_riscaldamento(1) += 1
                    ElseIf output_t(ii).FiHC_nd > svolta_50 AndAlso output_t(ii).FiHC_nd <= svolta_75 Then
                        arr_riscaldamento(2) += 1
                    ElseIf output_t(ii).FiHC_nd > svolta_75 Then
                        arr_riscaldamento(3) += 1
                    End If

                    numOreRiscaldamento += 1
                    avgRiscaldamento += output_t(ii).FiHC_nd
                ElseIf output_t(ii).FiHC_nd < 0 Then
                    ' The absolute value is used so max and min refer to cooling magnitude; the
                    ' largest cooling load becomes Max.
                    Dim abs As Double = Math.Abs(output_t(ii).FiHC_nd)
                    If maxRaffrescamento < abs Then
                        maxRaffrescamento = abs
                        idMaxCooling = ii
                    End If
                    If minRaffrescamento > abs Then
                        minRaffrescamento = abs
                        idMinCooling = ii
                    End If
                    If abs <= svolta_neg25 Then
                        arr_raffrescamento(0) += 1
                    ElseIf abs > svolta_neg25 AndAlso abs <= svolta_neg50 Then
                        arr_raffrescamento(1) += 1
                    ElseIf abs > svolta_neg50 AndAlso abs <= svolta_neg75 Then
                        arr_raffrescamento(2) += 1
                    ElseIf abs > svolta_neg75 Then
                        arr_raffrescamento(3) += 1
                    End If
                    numOreRaffrescamento += 1
                    avgRaffrescamento += abs
                End If
                ' Temperatures are tracked at every sampled step whatever the load sign, so their
                ' averages use all sampled steps of the month.
                Dim v As Double

                '#############TEMPERATURE#########################
                v = output_t(ii).tetaint_rm
                If maxTetaRM < v Then
                    maxTetaRM = v
                    idMaxRm = ii
                End If
                If minTetaRM > v Then
                    minTetaRM = v
                    idMinRM = ii
                End If
                avgTetaRM += v

                v = output_t(ii).tetaint_a
                If maxTetaA < v Then
                    maxTetaA = v
                    idMaxa = ii
                End If
                If minTetaA > v Then
                    minTetaA = v
                    idMinA = ii
                End If
                avgTetaA += v

                v = output_t(ii).tetaint_op
                If maxTetaOP < v Then
                    maxTetaOP = v
                    idMaxOP = ii
                End If
                If minTetaOP > v Then
                    minTetaOP = v
                    idMinOP = ii
                End If
                avgTetaOP += v

                numOreTemperature += 1

                ' Only positive values are summed and counted, so each counted step adds one to
                ' the hour count.
                If output_t(ii).UnderHeating > 0 Then
                    UHtot += output_t(ii).UnderHeating
                    UHhour += 1
                    ' schedule is indexed with the same ii as output_t, so both must have at least
                    ' numOre entries.
                    If schedule(ii).occupancy Then
                        UHtotOH += output_t(ii).UnderHeating
                        UHhourOH += 1
                    End If
                End If
                If output_t(ii).OverHeating > 0 Then
                    OHtot += output_t(ii).OverHeating
                    OHhour += 1
                    If schedule(ii).occupancy Then
                        OHtotOH += output_t(ii).OverHeating
                        OHhourOH += 1
                    End If
                End If
            Next

            ' After the loop the last month is still open; this repeats the flush for it without
            ' resetting the accumulators, since they are not used again.
            If maxRiscaldamento = Double.MinValue Then maxRiscaldamento = 0
            If minRiscaldamento = Double.MaxValue Then minRiscaldamento = 0
            If maxRaffrescamento = Double.MinValue Then maxRaffrescamento = 0
            If minRaffrescamento = Double.MaxValue Then minRaffrescamento = 0
            statCarico = New clEN_ISO_DIS_52016_Stat With {.Mese = mese, .Anno = anno, .Max = maxRiscaldamento, .Min = minRiscaldamento}
            If numOreRiscaldamento > 0 Then statCarico.Avg = avgRiscaldamento / numOreRiscaldamento
            With statCarico
                .Hour_25 = arr_riscaldamento(0)
                .Hour_50 = arr_riscaldamento(1)
                .Hour_75 = arr_riscaldamento(2)
                .Hour_100 = arr_riscaldamento(3)
                .tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating
                .idMax = idMaxHeating
                .idMin = idMinHeating
            End With
            Statistiche.Add(statCarico)
            statCarico = New clEN_ISO_DIS_52016_Stat With {.Mese = mese, .Anno = anno, .Max = maxRaffrescamento, .Min = minRaffrescamento}
            If numOreRaffrescamento > 0 Then statCarico.Avg = avgRaffrescamento / numOreRaffrescamento
            With statCarico
                .Hour_25 = arr_raffrescamento(0)
                .Hour_50 = arr_raffrescamento(1)
                .Hour_75 = arr_raffrescamento(2)
                .Hour_100 = arr_raffrescamento(3)
                .idMax = idMaxCooling
                .idMin = idMinCooling
                .tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling
            End With
            Statistiche.Add(statCarico)
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante, .Max = maxTetaRM, .Min = minTetaRM}
            If numOreTemperature > 0 Then statTemp.Avg = avgTetaRM / numOreTemperature
            statTemp.idMax = idMaxRm
            statTemp.idMin = idMinRM
            StatisticheTemperatura.Add(statTemp)
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria, .Max = maxTetaA, .Min = minTetaA}
            If numOreTemperature > 0 Then statTemp.Avg = avgTetaA / numOreTemperature
            statTemp.idMax = idMaxa
            statTemp.idMin = idMinA
            StatisticheTemperatura.Add(statTemp)
            statTemp = New clEN_ISO_DIS_52016_StatTemperatura With {.Mese = mese, .Anno = anno, .tipo = clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante, .Max = maxTetaOP, .Min = minTetaOP}
            If numOreTemperature > 0 Then statTemp.Avg = avgTetaOP / numOreTemperature
            statTemp.idMax = idMaxOP
            statTemp.idMin = idMinOP
            StatisticheTemperatura.Add(statTemp)

            StatisticheUnderOverHeating.Add(New clEN_ISO_DIS_52016_StatUnderOverHeating With {.Mese = mese, .Anno = anno, .UnderHeating = UHtot, .hourUnderH = UHhour, .OverHeating = OHtot, .hourOverH = OHhour})
            StatisticheUnderOverHeatingOccupancy.Add(New clEN_ISO_DIS_52016_StatUnderOverHeating With {.Mese = mese, .Anno = anno, .UnderHeating = UHtotOH, .hourUnderH = UHhourOH, .OverHeating = OHtotOH, .hourOverH = OHhourOH})

            'rimuovo le statistiche del primo mese che sono sporche!
            Statistiche.RemoveAt(0)
            ' Heating and cooling produce two Statistiche records per month, so two removals drop
            ' exactly the first month. With a single month this leaves the list empty.
            Statistiche.RemoveAt(0)

            ' Three temperature records exist per month, hence three removals.
            StatisticheTemperatura.RemoveAt(0)
            StatisticheTemperatura.RemoveAt(0)
            StatisticheTemperatura.RemoveAt(0)

            ' The under- and overheating lists hold one record per month, so one removal each.
            StatisticheUnderOverHeating.RemoveAt(0)
            StatisticheUnderOverHeatingOccupancy.RemoveAt(0)
        End Sub

        ''' <summary>
        ''' Builds an Italian label from CosaCalcolo: a fixed text for the whole building, or a name
        ''' looked up by GUID for a unit, zone or room. A value not matched by any Case, such as
        ''' LOCALE, returns only the opening text.
        ''' </summary>
        Public Shared Function dammiStrCosaCalcolo(motore As clEN_ISO_DIS_52016) As String
            Dim ris As String = "Calcolo effettuato per: "
            Select Case motore.CosaCalcolo
                Case E_COSA_CALCOLO_ORARIO.Edificio
                    ris &= "Intero edificio"
                Case E_COSA_CALCOLO_ORARIO.UI
                    ris &= "Unità immobiliare "
                    ' Linear search by GUID; if no unit matches, the label ends with the unit
                    ' prefix and no name.
                    For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                        If ClGlobal.edificio.UnitàImmobiliari(i).GUID = motore.GUID_UI Then
                            ris &= ClGlobal.edificio.UnitàImmobiliari(i).Nome
                            Exit For
                        End If
                    Next
                Case E_COSA_CALCOLO_ORARIO.ZR
                    ' A non-empty LastGUIDLocale means a single room was calculated, so the room
                    ' name and its zone name are written instead of the zone alone.
                    If motore.LastGUIDLocale <> "" Then
                        ris &= "Locale: "
                        ' Zones are visited from index 0 up to and including gb_numZone.
                        For i As Integer = 0 To prog.IstanzaProprieta.gb_numZone
                            If prog.IstanzaProprieta.gb_Zone(i).GUIDZona = motore.GUIDZona Then
                                Dim nLocali As Integer = prog.IstanzaProprieta.gb_Zone(i).Locali_GUID.Count
                                ' Room GUIDs and names are read at the same index, from 1 through
                                ' Count, so both collections must be aligned.
                                For ll As Integer = 1 To nLocali
                                    If prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(ll) = motore.LastGUIDLocale Then
                                        ris &= prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(ll) & " della zona: " & prog.IstanzaProprieta.gb_Zone(i).Nome
                                        Exit For
                                    End If
                                Next
                                ' The zone search stops at the first matching zone even when no
                                ' room in it matched, leaving only "Locale: " appended.
                                Exit For
                            End If
                        Next
                    Else
                        ris &= "Zona: "
                        For i As Integer = 0 To prog.IstanzaProprieta.gb_numZone
                            If prog.IstanzaProprieta.gb_Zone(i).GUIDZona = motore.GUIDZona Then
                                ris &= prog.IstanzaProprieta.gb_Zone(i).Nome
                                Exit For
                            End If
                        Next

                    End If
            End Select
            Return ris
        End Function

        ''' <summary>
        ''' Returns the zone name, plus the room name when LastGUIDLocale is set, using the same
        ''' lookups as dammiStrCosaCalcolo.
        ''' </summary>
        Public Shared Function dammiGranularitàCalcolo(motore As clEN_ISO_DIS_52016) As String
            If motore.LastGUIDLocale <> "" Then
                For i As Integer = 0 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(i).GUIDZona = motore.GUIDZona Then
                        Dim nLocali As Integer = prog.IstanzaProprieta.gb_Zone(i).Locali_GUID.Count
                        For ll As Integer = 1 To nLocali
                            If prog.IstanzaProprieta.gb_Zone(i).Locali_GUID(ll) = motore.LastGUIDLocale Then
                                Return " Zona: " & prog.IstanzaProprieta.gb_Zone(i).Nome & "  Locale: " & prog.IstanzaProprieta.gb_Zone(i).Locali_Nomi(ll)
                            End If
                        Next
                        ' Once the matching zone is found the zone loop ends, whether or not the
                        ' room was found, and control falls through to Return Nothing.
                        Exit For
                    End If
                Next
            Else
                For i As Integer = 0 To prog.IstanzaProprieta.gb_numZone
                    If prog.IstanzaProprieta.gb_Zone(i).GUIDZona = motore.GUIDZona Then
                        Return " Zona: " & prog.IstanzaProprieta.gb_Zone(i).Nome
                    End If
                Next
            End If
            ' Reached when no zone, or no room in the matching zone, matched; callers receive
            ' Nothing rather than an empty string.
            Return Nothing
        End Function

        ''' <summary>
        ''' ByRef parameters let a handler replace the caller's engine instance.
        ''' </summary>
        Delegate Sub CalcolaImpiantoEventHandler(ByRef motore As clEN_ISO_DIS_52016, TimeStep As Integer, PrimoTimeStep As Integer)
        Delegate Sub StepCalcoloEventHandler(max As Integer, stepattuale As Integer)
        Delegate Sub InizioEventHandler(idZona As Integer)

        Delegate Sub FinitoEventHandler()

        ''' <summary>
        ''' skipCalcolo is ByRef so the handler can set it and the caller's variable sees the
        ''' change; idZona and GUIDLocale identify the target being prepared.
        ''' </summary>
        Delegate Sub SettaDatiZonaEventHandler(ByRef motore As clEN_ISO_DIS_52016, ByRef skipCalcolo As Boolean, idZona As Integer, GUIDLocale As String)


        ''' <summary>
        ''' The Description attributes carry the display texts; LOCALE has none.
        ''' </summary>
        Public Enum E_COSA_CALCOLO_ORARIO
            <Description("Intero edificio")> Edificio = 0
            <Description("Unità immobiliare")> UI = 1
            <Description("Zona climatizzata")> ZR = 2
            ' used by ctrMotoreOrario_Calcolo.NewLoad.vb
            LOCALE = 3
        End Enum
        ''' <summary>
        ''' The first four members take the implicit values 0 to 3, and the explicit values from
        ''' E_PARZIALE on continue that sequence without gaps.
        ''' </summary>
        Public Enum E_CALCOLO_ORARIO
            IDEALE_POTENZA_NULLA
            IDEALE_POTENZA_INFINITA_SCHEDULE_24H
            IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
            REALE
            ' used by ctrMotoreOrario_Calcolo.Griglie.vb
            E_PARZIALE = 4
            STATICO = 5
            ORARIO_12_mesi = 6
            ORARIO_4_rappresentativi = 7
            ' used by ctrMotoreOrario_DatiGenerali.vb
            calcolo_solo_raffrescamento = 8
            calcolo_solo_riscaldamento = 9
            ' used by ctrMotoreOrario_StatP.vb
            mese = 10
            Anno = 11
        End Enum
        ''' <summary>
        ''' Explicit values fix the numeric code of each import mode.
        ''' </summary>
        Public Enum E_TIPO_IMPORTAZIONE
            SoloOrizzontale = 0
            DirettaDiffusa = 1
            IrradOrientamenti = 2
        End Enum


#Region "INIZIO THREAD"
        ''' <summary>
        ''' Thread argument holder: a step range plus the data shared by the calculation. As a
        ''' Structure it is copied on assignment.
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
            Public Type_eli() As E_SUBTYPE
            Public R_gr_ve As Double
            Public Theta_gr_ve() As Double
            Public h_ri_eli_mn As Single
            Public listaSonde As List(Of Integer)

        End Structure


        ''' <summary>
        ''' Same fields as threadWrapper but as a class, so it is passed by reference; numthread
        ''' here is a Byte, which limits it to 0–255.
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
            Public Type_eli() As E_SUBTYPE
            Public R_gr_ve As Double
            Public Theta_gr_ve() As Double
            Public h_ri_eli_mn As Single
            Public listaSonde As List(Of Integer)
        End Class
#End Region

    End Class


End Namespace
