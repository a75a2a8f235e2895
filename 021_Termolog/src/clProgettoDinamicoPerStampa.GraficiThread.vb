' Builds the chart exports for the hourly simulation results held in MotoreOrario and runs them
' side by side. The temperature exporter and the heating/cooling exporter group statistics by
' abbreviated month name and pack them into series dictionaries keyed by legend labels. They hand
' these to a ctrChartJS that writes an HTML file in folderTemp and exports it with EsportaPhantom.
' Esporta_Grafici06_Thread starts these exporters and others on their own threads, all reading the
' same MotoreOrario, and returns only after joining them. Calcola_istanzaInvolucro_Thread is a
' separate thread body that stores the envelope result and then raises istanzaInvolucro_Calcolato.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016

Imports System.Threading
Imports TERMOLOG.Strumenti.Chart

Partial Public Class clProgettoDinamicoPerStampa

    ''' <summary>
    ''' Charts the min/max/avg of three temperature kinds per month; it runs on its own thread from
    ''' Esporta_Grafici06_Thread.
    ''' </summary>
    Private Sub EsportaGraficoTemperature()

        ' Any failing statement is skipped and execution goes on with the next one, so a broken
        ' chart step never raises to the calling thread.
        On Error Resume Next

        Dim Grafico As New ctrChartJS

        Grafico.NomeFile = IO.Path.Combine(folderTemp, "RISULTATI_CHART_STATISTICHE_TEMPERATURE.html")
        ' The chart is cleared and named before the empty-schedule check, so an early return still
        ' leaves a named, empty chart object, but nothing is exported.
        Grafico.SvuotaGrafico()

        If (Me.MotoreOrario.schedule Is Nothing OrElse Me.MotoreOrario.schedule.Length = 0) Then Return

        ''////////////////////////////////////////////////////////////////
        '' Statisctiche temperature

        Dim legendStat As Dictionary(Of String, String) = New Dictionary(Of String, String)

        ' The same variable names the key in both legendStat and Temperature, so the trailing
        ' space inside the label has to stay identical in both places.
        Dim key_rm = "θint;rm "
        ' Colours are stored with their single quotes as text, ready to be placed as string
        ' literals in the chart script.
        legendStat.Add(key_rm, "'rgb(190, 153, 193)'")

        Dim key_a = "θint;a"
        legendStat.Add(key_a, "'rgb(165, 1, 1)'")

        Dim key_operante = "θint;op"
        legendStat.Add(key_operante, "'rgb(255, 102, 0)'")

        'MONTH
        Dim mesi As New List(Of String)
        Dim nome_mese As String = String.Empty
        Dim Temperature As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))
        Temperature.Add(key_rm, New List(Of Tuple(Of Double, Double, Double)))
        Temperature.Add(key_a, New List(Of Tuple(Of Double, Double, Double)))
        Temperature.Add(key_operante, New List(Of Tuple(Of Double, Double, Double)))

        ' Each statistic row lands in one of the three series by its tipo; a tipo outside the
        ' three cases adds a month name but no data point.
        For indx = 0 To Me.MotoreOrario.StatisticheTemperatura.Count - 1

            Dim objStat As clEN_ISO_DIS_52016_StatTemperatura = Me.MotoreOrario.StatisticheTemperatura(indx)

            ' MonthName with True gives the abbreviated name, and the Contains check keeps the
            ' first-seen order without duplicates: rows for month 1 as radiante, aria and operante
            ' add one label and one tuple to each series.
            nome_mese = MonthName(objStat.Mese, True)
            If Not mesi.Contains(nome_mese) Then mesi.Add(nome_mese)

            Select Case objStat.tipo
                Case clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante
                    ' Tuples are stored in the order Min, Max, Avg, which is the order
                    ' SetGrafico_OrarioTemperature receives them in.
                    Temperature(key_rm).Add(New Tuple(Of Double, Double, Double)(objStat.Min, objStat.Max, objStat.Avg))
                Case clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria
                    Temperature(key_a).Add(New Tuple(Of Double, Double, Double)(objStat.Min, objStat.Max, objStat.Avg))
                Case clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante
                    Temperature(key_operante).Add(New Tuple(Of Double, Double, Double)(objStat.Min, objStat.Max, objStat.Avg))
            End Select

            objStat = Nothing
        Next

        Grafico.SetGrafico_OrarioTemperature(mesi.ToArray, Temperature, legendStat)
        Grafico.CaricaGrafico()
        ' The three exports differ only in their last argument and all work on the HTML file
        ' loaded just above.
        Grafico.EsportaPhantom(1600, 0, 0, 1)
        Grafico.EsportaPhantom(1600, 0, 0, 2)
        Grafico.EsportaPhantom(1600, 0, 0, 3)

        ''////////////////////////////////////////////////////////////////

        mesi.Clear()
        ' Clearing and releasing the collections still runs after a failed export, because errors
        ' only skip single statements.
        mesi = Nothing

        legendStat.Clear()
        legendStat = Nothing

        Temperature.Clear()
        Temperature = Nothing

    End Sub

    ''' <summary>
    ''' Charts hourly load statistics per month; True selects the heating rows and "H" file suffix,
    ''' False the cooling rows and "C", so the two calls write different files and can run at the
    ''' same time.
    ''' </summary>
    Private Sub EsportaGraficoStat(ByVal RiscRaff As Boolean)

        On Error Resume Next

        Dim Grafico As New ctrChartJS

        Grafico.NomeFile = IO.Path.Combine(folderTemp, $"RISULTATI_CHART_STATISTICHE_ORARIO_{IIf(RiscRaff, "H", "C")}.html")
        Grafico.SvuotaGrafico()

        If (Me.MotoreOrario.schedule Is Nothing OrElse Me.MotoreOrario.schedule.Length = 0) Then Return

        ''////////////////////////////////////////////////////////////////
        '' Statisctiche orario (ore e intensità)

        Dim legendStat As Dictionary(Of String, String) = New Dictionary(Of String, String)


        ' All fourteen legend entries are always added, even though only the keys for the chosen
        ' mode get data below.
        Dim key_H25 As String = "Φ H < 25%"
        legendStat.Add(key_H25, "'rgb(255, 222, 108)'")

        Dim key_H50 As String = "25% < Φ H < 50%"
        legendStat.Add(key_H50, "'rgb(255, 166, 0)'")

        Dim key_H75 As String = "50% < Φ H < 75%"
        legendStat.Add(key_H75, "'rgb(255, 102, 0)'")

        Dim key_H100 As String = "75% < Φ H"
        legendStat.Add(key_H100, "'rgb(251, 0, 0)'")

        Dim key_C25 As String = "Φ C < 25%"
        legendStat.Add(key_C25, "'rgb(108, 222, 255)'")

        Dim key_C50 As String = "25% < Φ C < 50%"
        legendStat.Add(key_C50, "'rgb(0, 166, 255)'")

        Dim key_C75 As String = "50% < Φ C < 75%"
        legendStat.Add(key_C75, "'rgb(0, 102, 255)'")

        Dim key_C100 As String = "75% < Φ C"
        legendStat.Add(key_C100, "'rgb(0, 0, 251)'")

        Dim key_H_min As String = "Φ H min"
        legendStat.Add(key_H_min, "'rgb(255, 222, 108)'")

        Dim key_H_avg As String = "Φ H avg"
        legendStat.Add(key_H_avg, "'rgb(255, 166, 0)'")

        Dim key_H_max As String = "Φ H max"
        legendStat.Add(key_H_max, "'rgb(251, 0, 0)'")

        Dim key_C_min As String = "Φ C min"
        legendStat.Add(key_C_min, "'rgb(108, 222, 255)'")

        Dim key_C_avg As String = "Φ C avg"
        legendStat.Add(key_C_avg, "'rgb(0, 166, 255)'")

        Dim key_C_max As String = "Φ C max"
        legendStat.Add(key_C_max, "'rgb(0, 0, 251)'")

        'MONTH
        Dim mesi As New List(Of String)
        Dim nome_mese As String = String.Empty
        Dim StatOre As New Dictionary(Of String, List(Of Double))
        ' StatOre holds, per month, the hours in each of the four load bands; its key set decides
        ' which series the chart draws.
        If RiscRaff Then
            StatOre.Add(key_H25, New List(Of Double))
            StatOre.Add(key_H50, New List(Of Double))
            StatOre.Add(key_H75, New List(Of Double))
            StatOre.Add(key_H100, New List(Of Double))
        Else
            StatOre.Add(key_C25, New List(Of Double))
            StatOre.Add(key_C50, New List(Of Double))
            StatOre.Add(key_C75, New List(Of Double))
            StatOre.Add(key_C100, New List(Of Double))
        End If

        Dim potenza As New Dictionary(Of String, List(Of Double))
        If RiscRaff Then
            potenza.Add(key_H_min, New List(Of Double))
            potenza.Add(key_H_avg, New List(Of Double))
            potenza.Add(key_H_max, New List(Of Double))
        Else
            potenza.Add(key_C_min, New List(Of Double))
            potenza.Add(key_C_avg, New List(Of Double))
            potenza.Add(key_C_max, New List(Of Double))
        End If

        ' Both totals dictionaries are passed on, but only the one for the chosen mode gets keys;
        ' the other stays empty.
        Dim statistico_H As New Dictionary(Of String, Double)
        Dim statistico_C As New Dictionary(Of String, Double)
        If RiscRaff Then
            statistico_H.Add(key_H25, 0) : statistico_H.Add(key_H50, 0) : statistico_H.Add(key_H75, 0) : statistico_H.Add(key_H100, 0)
        Else
            statistico_C.Add(key_C25, 0) : statistico_C.Add(key_C50, 0) : statistico_C.Add(key_C75, 0) : statistico_C.Add(key_C100, 0)
        End If
        ' Starting at Double.MinValue means that with no statistic rows the axis maximum passed to
        ' the chart stays at that value.
        Dim StatYmax_Ore As Double = Double.MinValue
        For indx = 0 To Me.MotoreOrario.Statistiche.Count - 1

            nome_mese = MonthName(Me.MotoreOrario.Statistiche(indx).Mese, True)
            If Not mesi.Contains(nome_mese) Then mesi.Add(nome_mese)
            If RiscRaff Then
                ' Rows of the other type still add their month to mesi, so mesi can hold months
                ' that have no value in the series lists.
                If Me.MotoreOrario.Statistiche(indx).tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating Then
                    StatOre(key_H25).Add(Me.MotoreOrario.Statistiche(indx).Hour_25)
                    StatOre(key_H50).Add(Me.MotoreOrario.Statistiche(indx).Hour_50)
                    StatOre(key_H75).Add(Me.MotoreOrario.Statistiche(indx).Hour_75)
                    StatOre(key_H100).Add(Me.MotoreOrario.Statistiche(indx).Hour_100)
                    potenza(key_H_min).Add(Me.MotoreOrario.Statistiche(indx).Min)
                    potenza(key_H_avg).Add(Me.MotoreOrario.Statistiche(indx).Avg)
                    potenza(key_H_max).Add(Me.MotoreOrario.Statistiche(indx).Max)
                    ' The per-band totals sum hours over all matching months, for example Hour_25
                    ' values of 10 and 12 give 22 for that band.
                    statistico_H(key_H25) += Me.MotoreOrario.Statistiche(indx).Hour_25
                    statistico_H(key_H50) += Me.MotoreOrario.Statistiche(indx).Hour_50
                    statistico_H(key_H75) += Me.MotoreOrario.Statistiche(indx).Hour_75
                    statistico_H(key_H100) += Me.MotoreOrario.Statistiche(indx).Hour_100
                End If

            Else
                If Me.MotoreOrario.Statistiche(indx).tipo = clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling Then
                    StatOre(key_C25).Add(Me.MotoreOrario.Statistiche(indx).Hour_25)
                    StatOre(key_C50).Add(Me.MotoreOrario.Statistiche(indx).Hour_50)
                    StatOre(key_C75).Add(Me.MotoreOrario.Statistiche(indx).Hour_75)
                    StatOre(key_C100).Add(Me.MotoreOrario.Statistiche(indx).Hour_100)
                    potenza(key_C_min).Add(Me.MotoreOrario.Statistiche(indx).Min)
                    potenza(key_C_avg).Add(Me.MotoreOrario.Statistiche(indx).Avg)
                    potenza(key_C_max).Add(Me.MotoreOrario.Statistiche(indx).Max)
                    statistico_C(key_C25) += Me.MotoreOrario.Statistiche(indx).Hour_25
                    statistico_C(key_C50) += Me.MotoreOrario.Statistiche(indx).Hour_50
                    statistico_C(key_C75) += Me.MotoreOrario.Statistiche(indx).Hour_75
                    statistico_C(key_C100) += Me.MotoreOrario.Statistiche(indx).Hour_100
                End If
            End If

            ' The axis maximum is the largest four-band sum over every row, heating and cooling
            ' alike: bands of 10, 20, 5 and 3 hours give 38.
            StatYmax_Ore = Math.Max(StatYmax_Ore,
                                    Me.MotoreOrario.Statistiche(indx).Hour_100 +
                                    Me.MotoreOrario.Statistiche(indx).Hour_75 +
                                    Me.MotoreOrario.Statistiche(indx).Hour_50 +
                                    Me.MotoreOrario.Statistiche(indx).Hour_25)
        Next

        Grafico.SetGrafico_OrarioStatistiche(mesi.ToArray,
                                             StatOre,
                                             StatYmax_Ore,
                                             potenza,
                                             legendStat,
                                             statistico_H,
                                             statistico_C)
        Grafico.CaricaGrafico()
        Grafico.EsportaPhantom(1600, 0, 0, 1)
        ' IIf evaluates both branches and returns Object, which is converted to the argument type
        ' of EsportaPhantom on the call.
        Grafico.EsportaPhantom(1600, 0, 0, IIf(RiscRaff, 2, 3))
        ' Unlike the temperature chart, the HTML file is deleted once both exports have run.
        If IO.File.Exists(Grafico.NomeFile) Then IO.File.Delete(Grafico.NomeFile)

        ''////////////////////////////////////////////////////////////////

        mesi.Clear()
        mesi = Nothing

        legendStat.Clear()
        legendStat = Nothing

        StatOre.Clear()
        StatOre = Nothing

        potenza.Clear()
        potenza = Nothing

        statistico_H.Clear()
        statistico_H = Nothing

        statistico_C.Clear()
        statistico_C = Nothing

    End Sub


    ''' <summary>
    ''' Thread body that computes the full envelope for the building and project into
    ''' _istanzaInvolucro.
    ''' </summary>
    Private Sub Calcola_istanzaInvolucro_Thread()

        On Error Resume Next

        Dim quanto As E_QUANTO_CALCOLO = E_QUANTO_CALCOLO.TUTTO
        _istanzaInvolucro = CalcolaInvolucro(edificio.GUID, quanto, edificio, prog, folderTemp)

        ' With On Error Resume Next the flag is set even when CalcolaInvolucro raises, and in that
        ' case _istanzaInvolucro is not assigned.
        istanzaInvolucro_Calcolato = True

    End Sub
    ''' <summary>
    ''' Starts eight chart exports at once and blocks until all have finished; each worker writes
    ''' its own file name in folderTemp while reading the shared MotoreOrario.
    ''' </summary>
    Private Sub Esporta_Grafici06_Thread()


        ' DirectCast to ThreadStart picks the Thread constructor overload that takes no parameter
        ' for the lambda.
        Dim thr_02 As New Thread(DirectCast(Sub()
                                                ' Each flag list has eight entries with one True at
                                                ' a different position per chart; VB does not treat
                                                ' the backslash as an escape, so the title keeps \'
                                                ' as written.
                                                esportaGraficoLungo(0, "Temperatura interna dell\'aria (θint;a)", New List(Of Boolean)({False, False, False, True, False, False, False, False}))
                                            End Sub, ThreadStart))
        thr_02.Start()

        Dim thr_05 As New Thread(DirectCast(Sub()
                                                esportaGraficoLungo(0, "Temperatura operante", New List(Of Boolean)({False, True, False, False, False, False, False, False}))
                                            End Sub, ThreadStart))
        thr_05.Start()

        Dim thr_Mrt As New Thread(DirectCast(Sub()
                                                 esportaGraficoLungo(0, "Temperatura radiante", New List(Of Boolean)({False, False, True, False, False, False, False, False}))
                                             End Sub, ThreadStart))
        thr_Mrt.Start()

        Dim thr_StatTemp As New Thread(AddressOf EsportaGraficoTemperature)
        thr_StatTemp.Start()

        Dim thr_StatOreSoglia As New Thread(AddressOf EsportaGraficoUnderOverH)
        thr_StatOreSoglia.Start()

        Dim thr_Pot As New Thread(DirectCast(Sub()
                                                 ' This is the only call here that passes 1 as the
                                                 ' first argument.
                                                 esportaGraficoLungo(1, "Potenza oraria", New List(Of Boolean)({False, False, False, False, True, False, False, False}))
                                             End Sub, ThreadStart))
        thr_Pot.Start()


        Dim thr_StatH As New Thread(DirectCast(Sub()
                                                   EsportaGraficoStat(True)
                                               End Sub, ThreadStart))
        thr_StatH.Start()

        Dim thr_StatC As New Thread(DirectCast(Sub()
                                                   EsportaGraficoStat(False)
                                               End Sub, ThreadStart))
        thr_StatC.Start()

        ' Joining in order is enough, as the method only returns once every thread is done; this
        ' method has no error handler, so a failure in Thread creation or Start raises to its
        ' caller.
        thr_02.Join()
        thr_05.Join()
        thr_Mrt.Join()
        thr_StatTemp.Join() : thr_StatOreSoglia.Join() : thr_Pot.Join()
        thr_StatH.Join() : thr_StatC.Join()


    End Sub

End Class
