' Fills a Word template with monthly per-zone values by mail merge, builds two ChartJS charts (an
' hourly or daily-summary diagram over one year, and a monthly energy line chart), and supplies
' helpers that format differences and turn indices into labels. The merge reads the building,
' program and temp folder from ClGlobal and keeps only zones that match pGUID_CERTIFICAZIONE. The
' charts read Me.MotoreOrario, and gotoChart turns dates into hour indices counted from
' MotoreOrario.climate(0). The fuel-energy overloads sum per-service values. Which per-service
' source they use depends on the class member pDiagnosi.
Imports System.Data.SqlClient
Imports TERMOLOG.Strumenti.MDB
Imports TERMOLOG.Strumenti.Validazione

Imports TERMOLOG.Strumenti.util
Imports System.Math
Imports Syncfusion.DocIO.DLS.XML
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.DIAGNOSI

Partial Public Class clDiagnosiPerStampa




    'rif_msg_835
    Private Sub stampaAltriServizi(ByVal Template As String)


        ' The document is created before the Try so that the Finally block can always call Close
        ' on it, even when Open throws.
        Dim doc As WordDocument = New WordDocument()
        Try
        ' The template path is also the save path, so the merged result overwrites the template
        ' file in place.
        doc.Open(Template, FormatType.Doc)

        ' These settings drop groups and paragraphs left empty and clear merge fields that get no
        ' data. Clearing MappedFields makes each template field bind directly to a column of the
        ' same name.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()

        ' ExecuteNestedGroup takes this list of DictionaryEntry items. Each key names a table in
        ' the DataSet, which must match a group name in the template.
        Dim DataTableNames As ArrayList = New ArrayList()

        Dim ds As DataSet
        ds = New DataSet


        ' The table name ZonaQwnd and the column names (UIZona plus the twelve Italian month
        ' names) must match the group and merge field names in the template, or those fields stay
        ' empty.
        ds.Tables.Add("ZonaQwnd")

        ds.Tables("ZonaQwnd").Columns.Add("UIZona", GetType(String))

        ' Month columns are strings because each value is formatted with "N2" before insertion,
        ' giving two decimals and culture group separators.
        ds.Tables("ZonaQwnd").Columns.Add("gennaio", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("febbraio", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("marzo", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("aprile", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("maggio", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("giugno", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("luglio", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("agosto", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("settembre", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("ottobre", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("novembre", GetType(String))
        ds.Tables("ZonaQwnd").Columns.Add("dicembre", GetType(String))


        ' The list was just created, so Clear has no effect here. The single ZonaQwnd entry is the
        ' only group merged.
        DataTableNames.Clear()
        Dim a As DictionaryEntry = New DictionaryEntry("ZonaQwnd", String.Empty)
        DataTableNames.Add(a)


        ' quantoCalcolo is never assigned, so CalcolaInvolucro receives the enum's default value.
        Dim quantoCalcolo As ClGlobal.E_QUANTO_CALCOLO
        ' The envelope is calculated for the current global building. Its ZoneRiscaldate_INV
        ' collection supplies one merge row per zone that passes the filter below.
        Dim Invol11300 As clInvolucro = mdRisultati11300.CalcolaInvolucro(ClGlobal.edificio.GUID, quantoCalcolo, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)

        For Each zr In Invol11300.ZoneRiscaldate_INV

            ' When the certification GUID is the building GUID, every zone is printed. Otherwise
            ' only zones whose GUID_UI is the certified unit are printed.
            If Me.pGUID_CERTIFICAZIONE = ClGlobal.edificio.GUID OrElse Me.pGUID_CERTIFICAZIONE = zr.GUID_UI Then

                ' Each row is labelled "unit name - zone description". When QwSpecificato is set,
                ' the row takes the twelve stored monthly values Qwnd_mensile(0..11), January to
                ' December.
                If zr.QwSpecificato Then
                    'ho Qwnd specificato
                    ds.Tables("ZonaQwnd").Rows.Add(ClGlobal.edificio.UnitàImmobiliari.Find(CType(zr, clZonaRiscaldata_11300).GUID_UI).Nome & " - " & zr.Descrizione, zr.Qwnd_mensile(0).ToString("N2"),
                                                   zr.Qwnd_mensile(1).ToString("N2"), zr.Qwnd_mensile(2).ToString("N2"), zr.Qwnd_mensile(3).ToString("N2"), zr.Qwnd_mensile(4).ToString("N2"),
                                                   zr.Qwnd_mensile(5).ToString("N2"), zr.Qwnd_mensile(6).ToString("N2"), zr.Qwnd_mensile(7).ToString("N2"), zr.Qwnd_mensile(8).ToString("N2"),
                                                   zr.Qwnd_mensile(9).ToString("N2"), zr.Qwnd_mensile(10).ToString("N2"), zr.Qwnd_mensile(11).ToString("N2"))
                Else
                    ' Without monthly data, the annual Qhw_2013 is divided by 3.6 and spread over
                    ' 365 days, then multiplied by each month's day count (2010 is not a leap
                    ' year). Example: Qhw_2013 = 3650 gives 3650/3.6/365 = 2.7778 per day, so
                    ' January prints "86.11" and February prints "77.78". The twelve months add
                    ' back to 3650/3.6.
                    ds.Tables("ZonaQwnd").Rows.Add(ClGlobal.edificio.UnitàImmobiliari.Find(CType(zr, clZonaRiscaldata_11300).GUID_UI).Nome & " - " & zr.Descrizione, (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 1)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 2)).ToString("N2"), (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 3)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 4)).ToString("N2"), (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 5)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 6)).ToString("N2"), (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 7)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 8)).ToString("N2"), (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 9)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 10)).ToString("N2"), (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 11)).ToString("N2"),
                                                   (zr.outINV.Qhw_2013 / 3.6 / 365 * DateTime.DaysInMonth(2010, 12)).ToString("N2"))
                End If
            End If
        Next


        ' All rows are merged into the template group in one pass, then the document is saved over
        ' the template.
        doc.MailMerge.ExecuteNestedGroup(ds, DataTableNames)

        ' Salvo il Word nella posizione indicata
        doc.Save(Template)
        Finally
            ' Close runs on success and on failure. There is no Catch, so exceptions still reach
            ' the caller.
            doc.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Fills per-series data for two axes, chosen by cmbAsse1 and cmbAsse2: 0 is the four
    ''' temperatures, 1 the heating/cooling need, 2 humidification and dehumidification, 3 solar
    ''' radiation. Any other index adds no series for that axis. visibilityGrafico is a reference,
    ''' so defaulting it below changes the caller's list.
    ''' </summary>
    Private Sub esportaGraficoLungo(ByVal cmbAsse1 As Int32, ByVal cmbAsse2 As Int32, ByVal cmbAsse1Text As String, ByVal cmbAsse2Text As String, ByVal visibilityGrafico As List(Of Boolean))

        ' With On Error Resume Next, any failing statement is skipped and execution continues with
        ' the next one, so this method never throws to its caller.
        On Error Resume Next


        ' The range is one calendar year in 2010. gotoChart measures it from the first climate
        ' record's date, so the indices depend on which date the climate data starts.
        Dim dataInizio As Date = New DateTime(2010, 1, 1)
        Dim dataFine As Date = New DateTime(2010, 12, 31)

        Dim chart As New Termolog.Strumenti.Chart.ctrChartJS

        ' Chart output goes to a fixed HTML name in the temp folder, so each call replaces the
        ' previous diagram.
        chart.NomeFile = Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO.html")

        chart.SvuotaGrafico()

        ' The chart was already emptied above, so a missing or empty schedule leaves it empty and
        ' nothing is exported.
        If Me.MotoreOrario.schedule Is Nothing OrElse Me.MotoreOrario.schedule.Length = 0 Then Exit Sub


        ' An empty visibility list defaults to eight visible series. Indices 0–7 follow the order
        ' in which the series are declared below.
        If visibilityGrafico.Count = 0 Then
            For i As Short = 0 To 7
                visibilityGrafico.Add(True)
            Next
        End If

        ' Each series label is the shared key of lblList (label to JS rgba colour string),
        ' visibility, and the data dictionaries, so the eight labels must be distinct. All colours
        ' use the same 0.5 alpha.
        Dim lblList As New Dictionary(Of String, String)
        Dim visibility As New Dictionary(Of String, Boolean)

        Dim opacity As String = "0.5"

        ' Temperature labels get a θ prefix and humidity fluxes a Φ prefix. The rest use the
        ' resource text as is.
        Dim Temp_T_Esterna As String = "θ" & Archivi.My.Resources.e_air_T_esterna
        lblList.Add(Temp_T_Esterna, "'rgba(112, 187, 216, " & opacity & ")'")
        visibility.Add(Temp_T_Esterna, visibilityGrafico(0))

        Dim Temp_T_Interna_oper As String = "θ" & Archivi.My.Resources.int_op_T_interna_operante
        lblList.Add(Temp_T_Interna_oper, "'rgba(255, 102, 0, " & opacity & ")'")
        visibility.Add(Temp_T_Interna_oper, visibilityGrafico(1))

        Dim Temp_T_Interna_radianti As String = "θ" & Archivi.My.Resources.int_rm_T_interna_media_radiant
        lblList.Add(Temp_T_Interna_radianti, "'rgba(190, 153, 193, " & opacity & ")'")
        visibility.Add(Temp_T_Interna_radianti, visibilityGrafico(2))

        Dim Temp_T_Interna_Aria As String = "θ" & Archivi.My.Resources.int_a_T_interna_dell_aria
        lblList.Add(Temp_T_Interna_Aria, "'rgba(165, 1, 1, " & opacity & ")'")
        visibility.Add(Temp_T_Interna_Aria, visibilityGrafico(3))

        Dim Temp_Fabbisogno_olraio As String = Archivi.My.Resources.HC_nd_Fabbisogno_di_energia
        lblList.Add(Temp_Fabbisogno_olraio, "'rgba(111, 97, 165, " & opacity & ")'")
        visibility.Add(Temp_Fabbisogno_olraio, visibilityGrafico(4))

        Dim Temp_FiHUM_nd As String = "Φ" & Archivi.My.Resources.umidificazione
        lblList.Add(Temp_FiHUM_nd, "'rgba(84, 108, 207, " & opacity & ")'")
        visibility.Add(Temp_FiHUM_nd, visibilityGrafico(5))

        Dim Temp_fdhu_nd As String = "Φ" & Archivi.My.Resources.deumidificazione
        lblList.Add(Temp_fdhu_nd, "'rgba(0, 153, 102, " & opacity & ")'")
        visibility.Add(Temp_fdhu_nd, visibilityGrafico(6))

        Dim Temp_I_sol_H As String = Archivi.My.Resources.Isol_Radiazione_solare
        lblList.Add(Temp_I_sol_H, "'rgba(255, 191, 0, " & opacity & ")'")
        visibility.Add(Temp_I_sol_H, visibilityGrafico(7))


        ' dataX holds raw hourly values per series. dataY holds one (Min, Max, Avg) tuple per day.
        ' Only the pair that matches Million is filled.
        Dim dataX1 As New Dictionary(Of String, List(Of Double))
        Dim dataX2 As New Dictionary(Of String, List(Of Double))

        Dim dataY1 As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))
        Dim dataY2 As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))

        ' These are hour indices: indiceDa is hour 0 of the start day, and indiceA is hour 23 of
        ' the end day.
        Dim indiceDa As Int32 = gotoChart(dataInizio, False)
        Dim indiceA As Int32 = gotoChart(dataFine, True)

        ' len is the last valid hour index of the climate array. It is used to check both ends of
        ' the range.
        Dim len As Int32 = MotoreOrario.climate.Length - 1

        ' The `/` operator divides in floating point. A span longer than 62 days switches to daily
        ' summaries. Example: a full year starting at index 0 gives 8759/24 = 364.96 > 62, so the
        ' daily branch runs.
        Dim Million As Boolean = (indiceA - indiceDa) / 24 > 62

        ' A range that starts before the climate data or runs past it skips filling. The chart is
        ' then built from empty dictionaries.
        If indiceDa >= 0 AndAlso indiceA >= 0 AndAlso indiceDa <= len AndAlso Not indiceA > len Then

            'quattro asseY per l'asse 1
            Select Case cmbAsse1
                ' Selector 0 registers the four temperature series. The other cases register one
                ' or two series, and each key gets an empty hourly list and an empty daily list.
                Case 0
                    dataX1.Add(Temp_T_Esterna, New List(Of Double))
                    dataX1.Add(Temp_T_Interna_oper, New List(Of Double))
                    dataX1.Add(Temp_T_Interna_radianti, New List(Of Double))
                    dataX1.Add(Temp_T_Interna_Aria, New List(Of Double))

                    dataY1.Add(Temp_T_Esterna, New List(Of Tuple(Of Double, Double, Double)))
                    dataY1.Add(Temp_T_Interna_oper, New List(Of Tuple(Of Double, Double, Double)))
                    dataY1.Add(Temp_T_Interna_radianti, New List(Of Tuple(Of Double, Double, Double)))
                    dataY1.Add(Temp_T_Interna_Aria, New List(Of Tuple(Of Double, Double, Double)))

                Case 1
                    dataX1.Add(Temp_Fabbisogno_olraio, New List(Of Double))
                    dataY1.Add(Temp_Fabbisogno_olraio, New List(Of Tuple(Of Double, Double, Double)))
                Case 2
                    dataX1.Add(Temp_FiHUM_nd, New List(Of Double))
                    dataX1.Add(Temp_fdhu_nd, New List(Of Double))

                    dataY1.Add(Temp_FiHUM_nd, New List(Of Tuple(Of Double, Double, Double)))
                    dataY1.Add(Temp_fdhu_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 3
                    dataX1.Add(Temp_I_sol_H, New List(Of Double))
                    dataY1.Add(Temp_I_sol_H, New List(Of Tuple(Of Double, Double, Double)))
            End Select


            ' Axis 2 uses the same mapping in separate dictionaries. It can pick the same group as
            ' axis 1 without key clashes.
            Select Case cmbAsse2
                Case 0 'obbligatorio: quattro asseY per l'asse 2
                    dataX2.Add(Temp_T_Esterna, New List(Of Double))
                    dataX2.Add(Temp_T_Interna_oper, New List(Of Double))
                    dataX2.Add(Temp_T_Interna_radianti, New List(Of Double))
                    dataX2.Add(Temp_T_Interna_Aria, New List(Of Double))

                    dataY2.Add(Temp_T_Esterna, New List(Of Tuple(Of Double, Double, Double)))
                    dataY2.Add(Temp_T_Interna_oper, New List(Of Tuple(Of Double, Double, Double)))
                    dataY2.Add(Temp_T_Interna_radianti, New List(Of Tuple(Of Double, Double, Double)))
                    dataY2.Add(Temp_T_Interna_Aria, New List(Of Tuple(Of Double, Double, Double)))

                Case 1
                    dataX2.Add(Temp_Fabbisogno_olraio, New List(Of Double))
                    dataY2.Add(Temp_Fabbisogno_olraio, New List(Of Tuple(Of Double, Double, Double)))
                Case 2
                    dataX2.Add(Temp_FiHUM_nd, New List(Of Double))
                    dataX2.Add(Temp_fdhu_nd, New List(Of Double))

                    dataY2.Add(Temp_FiHUM_nd, New List(Of Tuple(Of Double, Double, Double)))
                    dataY2.Add(Temp_fdhu_nd, New List(Of Tuple(Of Double, Double, Double)))
                Case 3
                    dataX2.Add(Temp_I_sol_H, New List(Of Double))
                    dataY2.Add(Temp_I_sol_H, New List(Of Tuple(Of Double, Double, Double)))
            End Select


            ' The daily loop assumes MediaGiornaliera.Data is in ascending order. Days before
            ' dataInizio are skipped, and the first day after dataFine ends the loop.
            If Million Then

                Dim giorno As Date

                For indiceGiorno As Int32 = 0 To Me.MotoreOrario.MediaGiornaliera.Count - 1

                    giorno = Me.MotoreOrario.MediaGiornaliera.Data(indiceGiorno)

                    If giorno < dataInizio Then Continue For
                    If giorno > dataFine Then Exit For

                    With Me.MotoreOrario.MediaGiornaliera

                        'quattro asseY per l'asse 1
                        Select Case cmbAsse1
                            Case 0
                                ' Each tuple is built in the order Min, Max, Avg from that day's
                                ' statistics for the series.
                                dataY1(Temp_T_Esterna).Add(New Tuple(Of Double, Double, Double)(.tetae_air(indiceGiorno).Min, .tetae_air(indiceGiorno).Max, .tetae_air(indiceGiorno).Avg))
                                dataY1(Temp_T_Interna_oper).Add(New Tuple(Of Double, Double, Double)(.tetaint_op(indiceGiorno).Min, .tetaint_op(indiceGiorno).Max, .tetaint_op(indiceGiorno).Avg))
                                dataY1(Temp_T_Interna_radianti).Add(New Tuple(Of Double, Double, Double)(.tetaint_rm(indiceGiorno).Min, .tetaint_rm(indiceGiorno).Max, .tetaint_rm(indiceGiorno).Avg))
                                dataY1(Temp_T_Interna_Aria).Add(New Tuple(Of Double, Double, Double)(.tetaint_a(indiceGiorno).Min, .tetaint_a(indiceGiorno).Max, .tetaint_a(indiceGiorno).Avg))
                            Case 1
                                dataY1(Temp_Fabbisogno_olraio).Add(New Tuple(Of Double, Double, Double)(.FiHC_nd(indiceGiorno).Min, .FiHC_nd(indiceGiorno).Max, .FiHC_nd(indiceGiorno).Avg))
                            Case 2
                                dataY1(Temp_FiHUM_nd).Add(New Tuple(Of Double, Double, Double)(.FiHUM_nd(indiceGiorno).Min, .FiHUM_nd(indiceGiorno).Max, .FiHUM_nd(indiceGiorno).Avg))
                                dataY1(Temp_fdhu_nd).Add(New Tuple(Of Double, Double, Double)(.FiDHU_nd(indiceGiorno).Min, .FiDHU_nd(indiceGiorno).Max, .FiDHU_nd(indiceGiorno).Avg))
                            Case 3
                                dataY1(Temp_I_sol_H).Add(New Tuple(Of Double, Double, Double)(.I_sol_H(indiceGiorno).Min, .I_sol_H(indiceGiorno).Max, .I_sol_H(indiceGiorno).Avg))
                        End Select

                        'obbligatorio: quattro asseY per l'asse 2
                        Select Case cmbAsse2
                            Case 0
                                dataY2(Temp_T_Esterna).Add(New Tuple(Of Double, Double, Double)(.tetae_air(indiceGiorno).Min, .tetae_air(indiceGiorno).Max, .tetae_air(indiceGiorno).Avg))
                                dataY2(Temp_T_Interna_oper).Add(New Tuple(Of Double, Double, Double)(.tetaint_op(indiceGiorno).Min, .tetaint_op(indiceGiorno).Max, .tetaint_op(indiceGiorno).Avg))
                                dataY2(Temp_T_Interna_radianti).Add(New Tuple(Of Double, Double, Double)(.tetaint_rm(indiceGiorno).Min, .tetaint_rm(indiceGiorno).Max, .tetaint_rm(indiceGiorno).Avg))
                                dataY2(Temp_T_Interna_Aria).Add(New Tuple(Of Double, Double, Double)(.tetaint_a(indiceGiorno).Min, .tetaint_a(indiceGiorno).Max, .tetaint_a(indiceGiorno).Avg))
                            Case 1
                                dataY2(Temp_Fabbisogno_olraio).Add(New Tuple(Of Double, Double, Double)(.FiHC_nd(indiceGiorno).Min, .FiHC_nd(indiceGiorno).Max, .FiHC_nd(indiceGiorno).Avg))
                            Case 2
                                dataY2(Temp_FiHUM_nd).Add(New Tuple(Of Double, Double, Double)(.FiHUM_nd(indiceGiorno).Min, .FiHUM_nd(indiceGiorno).Max, .FiHUM_nd(indiceGiorno).Avg))
                                dataY2(Temp_fdhu_nd).Add(New Tuple(Of Double, Double, Double)(.FiDHU_nd(indiceGiorno).Min, .FiDHU_nd(indiceGiorno).Max, .FiDHU_nd(indiceGiorno).Avg))
                            Case 3
                                dataY2(Temp_I_sol_H).Add(New Tuple(Of Double, Double, Double)(.I_sol_H(indiceGiorno).Min, .I_sol_H(indiceGiorno).Max, .I_sol_H(indiceGiorno).Avg))
                        End Select

                    End With
                Next
            Else

                ' The bounds are inclusive, so a full day adds 24 points. Outdoor temperature and
                ' solar radiation come from climate(i). Internal temperatures and fluxes come from
                ' output_t(i) at the same index.
                For i = indiceDa To indiceA

                    'quattro asseY per l'asse 1
                    Select Case cmbAsse1
                        Case 0
                            dataX1(Temp_T_Esterna).Add(Me.MotoreOrario.climate(i).tetae_air)
                            dataX1(Temp_T_Interna_oper).Add(Me.MotoreOrario.output_t(i).tetaint_op)
                            dataX1(Temp_T_Interna_radianti).Add(Me.MotoreOrario.output_t(i).tetaint_rm)
                            dataX1(Temp_T_Interna_Aria).Add(Me.MotoreOrario.output_t(i).tetaint_a)
                        Case 1
                            dataX1(Temp_Fabbisogno_olraio).Add(Me.MotoreOrario.output_t(i).FiHC_nd)
                        Case 2
                            dataX1(Temp_FiHUM_nd).Add(Me.MotoreOrario.output_t(i).FiHUM_nd)
                            dataX1(Temp_fdhu_nd).Add(Me.MotoreOrario.output_t(i).FiDHU_nd)
                        Case 3
                            dataX1(Temp_I_sol_H).Add(Me.MotoreOrario.climate(i).I_sol_H)
                    End Select

                    'obbligatorio: quattro asseY per l'asse 2
                    Select Case cmbAsse2
                        Case 0
                            dataX2(Temp_T_Esterna).Add(Me.MotoreOrario.climate(i).tetae_air)
                            dataX2(Temp_T_Interna_oper).Add(Me.MotoreOrario.output_t(i).tetaint_op)
                            dataX2(Temp_T_Interna_radianti).Add(Me.MotoreOrario.output_t(i).tetaint_rm)
                            dataX2(Temp_T_Interna_Aria).Add(Me.MotoreOrario.output_t(i).tetaint_a)
                        Case 1
                            dataX2(Temp_Fabbisogno_olraio).Add(Me.MotoreOrario.output_t(i).FiHC_nd)
                        Case 2
                            dataX2(Temp_FiHUM_nd).Add(Me.MotoreOrario.output_t(i).FiHUM_nd)
                            dataX2(Temp_fdhu_nd).Add(Me.MotoreOrario.output_t(i).FiDHU_nd)
                        Case 3
                            dataX2(Temp_I_sol_H).Add(Me.MotoreOrario.climate(i).I_sol_H)
                    End Select

                Next

            End If
        End If

        ' The title joins the second axis text with " e " only when axis 2 differs from axis 1 and
        ' is not 5. For example, axes 0 and 1 give "<axis1 text> e <axis2 text>".
        Dim TestoAsse1 As String = cmbAsse1Text
        If cmbAsse2 <> cmbAsse1 AndAlso cmbAsse2 <> 5 Then TestoAsse1 &= " e " & cmbAsse2Text

        ' The daily path passes the tuple dictionaries to the simplified chart. The hourly path
        ' passes the raw lists.
        If Million Then
            chart.SetGrafico_OrarioSemplificato(TestoAsse1, dataInizio, dataFine, dataY1, cmbAsse1, dataY2, cmbAsse2, lblList, visibility, True)
        Else
            chart.SetGrafico_Orario(TestoAsse1, dataInizio, dataFine, dataX1, cmbAsse1, dataX2, cmbAsse2, lblList, visibility, True)
        End If

        ' The chart is loaded first and then exported at width 1600.
        chart.CaricaGrafico(False, "", 0.0F)
        chart.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

        ' The local dictionaries are cleared and released once the chart has been exported.
        lblList.Clear()
        lblList = Nothing
        visibility.Clear()
        visibility = Nothing

        dataX1.Clear()
        dataX1 = Nothing
        dataX2.Clear()
        dataX2 = Nothing

        dataY1.Clear()
        dataY1 = Nothing
        dataY2.Clear()
        dataY2 = Nothing


    End Sub

    ''' <summary>
    ''' Returns the hour index of a date counted from the first climate record's day. The time of
    ''' day is dropped, and fineGiorno moves the result to hour 23 of that day. Example: climate
    ''' starts 1 Jan 2010 and data is 31 Dec 2010, giving 364 days × 24 = 8736, plus 23 = 8759.
    ''' Dates before the start give negative values, which the caller's bounds check rejects.
    ''' </summary>
    Private Function gotoChart(ByVal data As Date, ByVal fineGiorno As Boolean) As Int32

        On Error Resume Next

        Dim dataInizioAnno As New Date(Me.MotoreOrario.climate(0).year, Me.MotoreOrario.climate(0).month, Me.MotoreOrario.climate(0).monthday)

        data = data.Date

        gotoChart = DateAndTime.DateDiff(DateInterval.Day, dataInizioAnno, data)

        gotoChart *= 24

        If fineGiorno Then gotoChart += 23

    End Function

    ''' <summary>
    ''' Plots twelve monthly values from QH_nd (red) and QC_nd (blue). Index 0 is January, so each
    ''' array needs at least twelve elements. Month labels are abbreviated names from MonthName in
    ''' the current culture.
    ''' </summary>
    Private Sub esportaGraficoEnergie(ByVal QH_nd() As Double, ByVal QC_nd() As Double)

        On Error Resume Next

        Dim chart As New Termolog.Strumenti.Chart.ctrChartJS
        chart.NomeFile = Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_ENERGIE_ORARIO.html")
        ' The height is fixed at 400 before emptying the chart. The output file name is separate
        ' from the hourly diagram's, so both exports can coexist in the temp folder.
        chart.Height = 400
        chart.SvuotaGrafico()

        Dim ChartName_Qhnd As String = "Qhnd"
        Dim ChartName_Qcnd As String = "Qcnd"

        Dim lblList As New Dictionary(Of String, String)
        lblList.Add(ChartName_Qhnd, "'rgb(251, 0, 0)'")
        lblList.Add(ChartName_Qcnd, "'rgb(0, 0, 251)'")

        Dim data As New Dictionary(Of String, List(Of Double))
        data.Add(ChartName_Qhnd, New List(Of Double))
        data.Add(ChartName_Qcnd, New List(Of Double))

        Dim meseString As New List(Of String)


        For mese As Int16 = 0 To 11

            meseString.Add(MonthName(mese + 1, True))

            data(ChartName_Qhnd).Add(QH_nd(mese))
            data(ChartName_Qcnd).Add(QC_nd(mese))

        Next

        ' This passes the resource title, the "KWh" unit text, the twelve month labels and the two
        ' series with their colours.
        chart.SetGrafico_Line(My.Resources.Fabbisogno_di_involucro_KWh, "", "KWh", meseString.ToArray, data, lblList, Nothing)

        chart.CaricaGrafico(False, "", 0.0F)
        chart.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)
        meseString.Clear()
        meseString = Nothing
        lblList.Clear()
        lblList = Nothing
        data.Clear()
        data = Nothing

    End Sub


    ''' <summary>
    ''' Writes the rounded difference statoFatto − scenario and its percentage of statoFatto into
    ''' the two ByRef strings. They stay "0" and "-" when the rounded values are equal. Example:
    ''' 120.04 vs 100.06 with one decimal gives 120.0 − 100.1 = "19.9" and 19.9×100/120 = "16.6 %".
    ''' With limite = 10, these become "&gt;10" and "&gt;10 %".
    ''' </summary>
    Private Sub Calcola_Variazione(ByVal statoFatto As Double, ByVal scenario As Double, ByRef variazione As String, ByRef percentuale As String, Optional ByVal nrDecimali As Integer = 1, Optional ByVal invertiDiff As Boolean = False, Optional ByVal limite As Nullable(Of Integer) = Nothing)

        On Error Resume Next

        variazione = "0"
        percentuale = "-"

        ' The format builds as "#,##0" plus a point and one zero per decimal. For example,
        ' nrDecimali = 2 gives "#,##0.00", and 0 gives an integer with group separators.
        Dim Formato As Object = "#,##0"

        If nrDecimali > 0 Then
            Formato &= "."
            For ii As Integer = 1 To nrDecimali
                Formato &= "0"
            Next
        End If

        ' Both values are rounded to nrDecimali before subtracting. Differences smaller than the
        ' shown precision therefore count as zero. Math.Round uses banker's rounding by default.
        Dim statoFattoTemp As Double = Math.Round(statoFatto, nrDecimali)
        Dim DifferenzaTemp As Double = statoFattoTemp - Math.Round(scenario, nrDecimali)

        ' invertiDiff flips the sign, turning the result into scenario − statoFatto.
        If invertiDiff Then
            DifferenzaTemp *= -1
        End If

        If DifferenzaTemp <> 0 Then

            variazione = DifferenzaTemp.ToString(Formato)

            If limite IsNot Nothing Then
                ' The limit caps the displayed value in both directions. Anything beyond ±limite
                ' is shown as ">limite" or "<−limite" instead of the number.
                If DifferenzaTemp > limite.Value Then variazione = ">" & limite.Value
                If DifferenzaTemp < limite.Value * -1 Then variazione = "<" & (limite.Value * -1)
            End If

            ' A zero baseline has no meaningful percentage, so "-" is kept and the division is
            ' avoided.
            If statoFattoTemp = 0 Then
                percentuale = "-"
            Else
                Dim perc As Double = Math.Round(DifferenzaTemp * 100 / statoFattoTemp, 1)
                percentuale = perc.ToString("#,##0.0") & " %"
                If limite IsNot Nothing Then
                    If perc > limite.Value Then percentuale = ">" & limite.Value & " %"
                    If perc < limite.Value * -1 Then percentuale = "<" & (limite.Value * -1) & " %"
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills the two ByRef strings with Italian labels for the shading type and position. Type
    ''' values with no matching case leave tiposchermatura unchanged, so the caller's previous value
    ''' remains.
    ''' </summary>
    Private Sub settaSchermature(ByRef tiposchermatura As String, ByRef posizioneSchermatura As String, ByVal sostituzione As TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura)

        Select Case sostituzione.TipoSchermatura
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA
                tiposchermatura = "Tenda"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_AVVOLGIBILE
                tiposchermatura = "Tenda avvolgibile"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_VENEZIANA
                tiposchermatura = "Tenda veneziana"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_PERSIANE
                tiposchermatura = "Persiane"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_FRANGISOLE_A_LAMELLE_ORIZZONTALI_O_VERTICALI
                tiposchermatura = "Frangisole a lamelle orizzontali o verticali"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TAPPARELE
                tiposchermatura = "Tapparelle"
        End Select

        ' A plain curtain uses PosizioneTenda, where 0 means interna and 1 means esterna. Every
        ' other type uses the PosizioneSchermatura enum, which has five listed positions. An
        ' unmatched value leaves posizioneSchermatura unchanged.
        If sostituzione.TipoSchermatura = TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA Then
            Select Case sostituzione.PosizioneTenda
                Case 0 'interna
                    posizioneSchermatura = "Interna"
                Case 1 'esterna
                    posizioneSchermatura = "Esterna"
            End Select
        Else
            Select Case sostituzione.PosizioneSchermatura
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_ESTERNA 'esterna
                    posizioneSchermatura = "Schermatura esterna"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTERNA 'interna
                    posizioneSchermatura = "Schermatura interna"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_NON_VENTILATA
                    posizioneSchermatura = "Schermatura integrata con intercapedine non ventilata"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLESTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLINTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno"
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Maps lamp indices 0–8 to fixed Italian labels. Any other index returns an empty string.
    ''' </summary>
    Private Function tipoLampadaDaIndiceAString(indice As Int32) As String
        Select Case indice
            Case 0 : Return "Incandescenza"
            Case 1 : Return "Alogene"
            Case 2 : Return "Fluorescenti lineari"
            Case 3 : Return "Mercurio ad alta pressione"
            Case 4 : Return "Ioduri metallici"
            Case 5 : Return "Sodio a bassa pressione"
            Case 6 : Return "Sodio ad alta pressione"
            Case 7 : Return "Induzione"
            Case 8 : Return "LED"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Indices 0–6 map to resource strings, with 6 giving the no-shading text. Out-of-range indices
    ''' return an empty string.
    ''' </summary>
    Private Function SchermaturaDaIndiceAStringa(ByVal i As Int32) As String
        Select Case i
            Case 0
                Return My.Resources.serr_Tenda

            Case 1
                Return My.Resources.serr_Tenda_avvolgibile

            Case 2
                Return My.Resources.serr_Tenda_veneziana

            Case 3
                Return My.Resources.serr_Persiane

            Case 4
                Return My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali

            Case 5
                Return My.Resources.serr_Tapparelle

            Case 6
                Return My.Resources.serr_Nessuna_schermatura

            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Index 0 is water or direct expansion and 1 is electric. Any other value falls through to the
    ''' empty string.
    ''' </summary>
    Private Function tipoPreriscUTAdaIndiceAStringa(i As Int32) As String
        Select Case i
            Case 0 : Return "Ad acqua o espansione diretta"
            Case 1 : Return "Elettrica"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same scheme as the pre-heating labels, with 0 for water and 1 for electric. Other values
    ''' give an empty string.
    ''' </summary>
    Private Function tipoPreraffUTAdaIndiceAStringa(i As Int32) As String
        Select Case i
            Case 0 : Return "Ad acqua"
            Case 1 : Return "Elettrica"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Sums delivered energy of one fuel category over the six services H, W, C, L, V and T,
    ''' skipping each service flagged as having no system. The flags come from the pDiagnosi
    ''' argument when given, otherwise from ClGlobal.prog. The inner calls pass an
    ''' E_SINGOLO_SERVIZIO, so they resolve to the per-service overload rather than to this method.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal pDiagnosi As clDiagnosi) As Double

        On Error Resume Next

        ' The function name serves as the accumulator. Under On Error Resume Next, a failing
        ' service call skips only that service's addition.
        GetQdel_Combustibile = 0

        If pDiagnosi IsNot Nothing Then

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.H)
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.W)
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.C)
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.L)
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.V)
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.T)

        Else

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.H)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.W)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.C)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.L)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.V)
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then GetQdel_Combustibile += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.T)

        End If

    End Function

    ''' <summary>
    ''' The per-service source is chosen by the class's own pDiagnosi, not by any argument: dynamic
    ''' values when it is Nothing, monthly values otherwise.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double

        If pDiagnosi Is Nothing Then
            Return GetQdel_CombustibileDyn(cosa, singoloServizio)
        Else
            Return GetQdel_CombustibileMensile(cosa, singoloServizio)
        End If

    End Function
End Class
