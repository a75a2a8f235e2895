' Builds one printable section per heated zone and joins them into a single document saved over
' the given template path. For each zone it copies a Word template, loads that zone's hourly
' results into MotoreOrario and fills the template's group regions through DocIO mail merges. It
' then reopens the file in TX Text Control, swaps chart placeholder fields for PNG images exported
' for that zone, and saves it. The zone files are collected in a list that starts with the
' template, then loaded and appended in order into one aggregate control. The aggregate is saved
' to the template path and the zone files are removed from the temporary folder.
Imports TXTextControl
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports System.IO
Imports System.Drawing
Imports RensaTra
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class clProgettoDinamicoPerStampa


#Region "Capitolo 06 (paragrafo2)"

    ''' <summary>
    ''' template is the path of an existing document: it becomes the first part of the aggregate and
    ''' is later deleted and overwritten by it, so the caller gets the result back at the same path.
    ''' </summary>
    Private Sub stampaCap06(ByVal template As String)

        ' The aggregate control is created here, without a form, and used only after the zone loop
        ' has produced every zone file.
        Dim strAggregato As New TextControl
        strAggregato.CreateControl()
        ' Tells the joining loop whether the next existing file must be loaded as the start of the
        ' aggregate (True) or appended to it (False).
        Dim ApriNuovo As Boolean = True
        ' The template is the list's first entry, so it heads the aggregate; it is removed from
        ' the list before cleanup so it is not deleted with the zone files.
        Dim listaFiles As New List(Of String)
        listaFiles.Add(template)
        Dim strRis As String

        ' The zone collection is cast to List(Of clZonaRiscaldata_11300); each zone yields one
        ' file, and with no zones the aggregate holds only the template.
        For Each zonaT As Archivi.Edificio.clZonaRiscaldata_11300 In CType(IstanzaInvolucro.ZoneRiscaldate_INV, List(Of Archivi.Edificio.clZonaRiscaldata_11300))

            ' The zone GUID in the file name gives each zone its own working copy in the temporary
            ' folder.
            strRis = IO.Path.Combine(pFoldertemp, "Dinamico_Cap06_2_" & zonaT.GUID & ".doc")
            ' Overwrite is True, so a copy left from an earlier run with the same zone GUID is
            ' replaced. The zone results are then loaded into MotoreOrario, and every statistic
            ' read below refers to this zone, so that load must come before the merges.
            File.Copy(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Dinamico_Cap06_2.doc"), strRis, True)

            'carico i risultati della zona
            MotoreOrario.CaricaRisultatiZona(zonaT.GUID)



            '----------------------------------------------------------------
            Dim doc As New WordDocument
            ' The copy is opened as a binary .doc with DocIO; all merges below work on this
            ' in-memory document until it is saved.
            doc.Open(strRis, FormatType.Doc)

            ' Group regions merged with no rows are dropped, empty paragraphs are removed, and
            ' merge fields left without data are cleared, so sections with no data leave no gaps
            ' or leftover field codes.
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True

            ' With no mappings, each DataTable column name must equal the merge field name in the
            ' template, e.g. "TintariaMax", or that field gets no value.
            doc.MailMerge.MappedFields.Clear()
            ' One list is reused for every merge; it is cleared before each table, so each
            ' ExecuteNestedGroup call sees only one group.
            Dim groupNames As ArrayList = New ArrayList

            Dim db_ef As DataSet

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Header group: a single row with the unit name, the zone description and the
            ' simulation type and set-point strings. Every column is String, so values are
            ' formatted before they are added.
            db_ef.Tables.Add("gRisultati")
            db_ef.Tables("gRisultati").Columns.Add("nomeUI", GetType(String))
            db_ef.Tables("gRisultati").Columns.Add("nomezona", GetType(String))
            db_ef.Tables("gRisultati").Columns.Add("TipoSimulazioneDinamica", GetType(String))
            db_ef.Tables("gRisultati").Columns.Add("SetPoint", GetType(String))

            groupNames.Clear()
            ' The key names the table and the group region in the template; the empty value adds
            ' no filter expression for that group.
            Dim _entry0 As DictionaryEntry = New DictionaryEntry("gRisultati", String.Empty)

            groupNames.Add(_entry0)

            ' The unit is looked up by the zone's GUID_UI; its Nome goes in the first column. The
            ' other two strings come from helper methods of this class.
            db_ef.Tables("gRisultati").Rows.Add(ClGlobal.edificio.UnitàImmobiliari.Find(zonaT.GUID_UI).Nome, zonaT.Descrizione, StringaTipoSimulazioneDinamica(), StringaSetPoint())

            ' Fills the gRisultati region; the same DataSet/groupNames pattern is repeated for
            ' every table below with a fresh DataSet.
            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Monthly internal air temperature table: max, min and mean to one decimal, plus the
            ' dates of the max and min.
            db_ef.Tables.Add("tabellaTintariamese")
            db_ef.Tables("tabellaTintariamese").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaTintariamese").Columns.Add("TintariaMax", GetType(String))
            db_ef.Tables("tabellaTintariamese").Columns.Add("TintariaMIN", GetType(String))
            db_ef.Tables("tabellaTintariamese").Columns.Add("TintariaAVG", GetType(String))
            db_ef.Tables("tabellaTintariamese").Columns.Add("GTintariaMax", GetType(String))
            db_ef.Tables("tabellaTintariamese").Columns.Add("GTintariaMin", GetType(String))

            groupNames.Clear()
            Dim _entry As DictionaryEntry = New DictionaryEntry("tabellaTintariamese", String.Empty)

            groupNames.Add(_entry)

            Dim statisticaTint As clEN_ISO_DIS_52016_StatTemperatura

            ' StatisticheTemperatura is read in triples: only when k+1 is a multiple of 3 (k = 2,
            ' 5, 8, ...) is a row written. With 36 entries this gives 12 rows, and a count that is
            ' not a multiple of 3 leaves the last partial triple unused.
            For k As Integer = 0 To MotoreOrario.StatisticheTemperatura.Count - 1
                Dim v_capTabella As Integer = k + 1

                If (v_capTabella Mod 3) = 0 Then
                    ' Takes the middle entry of each triple: at k = 2 it reads index 1, at k = 5
                    ' index 4. The operative table below takes index k and the radiant table k-2,
                    ' so each triple feeds one row in each of the three tables.
                    statisticaTint = MotoreOrario.StatisticheTemperatura(k - 1)
                    ' A zero mean writes "-" in both date columns instead of looking up the
                    ' climate timestamps of the max and min.
                    If statisticaTint.Avg = 0 Then
                        db_ef.Tables("tabellaTintariamese").Rows.Add(MonthName(statisticaTint.Mese, False), statisticaTint.Max.ToString("N1"), statisticaTint.Min.ToString("N1"), statisticaTint.Avg.ToString("N1"), "-", "-")
                    Else
                        ' idMax and idMin index MotoreOrario.climate, whose Data is printed as
                        ' day/month hour:minute, e.g. "15/07 14:00".
                        db_ef.Tables("tabellaTintariamese").Rows.Add(MonthName(statisticaTint.Mese, False), statisticaTint.Max.ToString("N1"), statisticaTint.Min.ToString("N1"), statisticaTint.Avg.ToString("N1"), MotoreOrario.climate(statisticaTint.idMax).Data.ToString("dd/MM HH:mm"), MotoreOrario.climate(statisticaTint.idMin).Data.ToString("dd/MM HH:mm"))
                    End If
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Operative temperature table, same columns and formatting as the air table.
            db_ef.Tables.Add("tabellaToperantemese")
            db_ef.Tables("tabellaToperantemese").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaToperantemese").Columns.Add("ToperanteMax", GetType(String))
            db_ef.Tables("tabellaToperantemese").Columns.Add("ToperanteMIN", GetType(String))
            db_ef.Tables("tabellaToperantemese").Columns.Add("ToperanteAVG", GetType(String))
            db_ef.Tables("tabellaToperantemese").Columns.Add("GToperanteMax", GetType(String))
            db_ef.Tables("tabellaToperantemese").Columns.Add("GToperanteMin", GetType(String))

            groupNames.Clear()
            Dim _entry8 As DictionaryEntry = New DictionaryEntry("tabellaToperantemese", String.Empty)

            groupNames.Add(_entry8)

            Dim statisticaToper As clEN_ISO_DIS_52016_StatTemperatura

            For k As Integer = 0 To MotoreOrario.StatisticheTemperatura.Count - 1
                Dim v_capTabella As Integer = k + 1

                If (v_capTabella Mod 3) = 0 Then
                    ' Last entry of each triple: k = 2 reads index 2, k = 5 index 5.
                    statisticaToper = MotoreOrario.StatisticheTemperatura(k)
                    If statisticaToper.Avg = 0 Then
                        db_ef.Tables("tabellaToperantemese").Rows.Add(MonthName(statisticaToper.Mese, False), statisticaToper.Max.ToString("N1"), statisticaToper.Min.ToString("N1"), statisticaToper.Avg.ToString("N1"), "-", "-")
                    Else
                        db_ef.Tables("tabellaToperantemese").Rows.Add(MonthName(statisticaToper.Mese, False), statisticaToper.Max.ToString("N1"), statisticaToper.Min.ToString("N1"), statisticaToper.Avg.ToString("N1"), MotoreOrario.climate(statisticaToper.idMax).Data.ToString("dd/MM HH:mm"), MotoreOrario.climate(statisticaToper.idMin).Data.ToString("dd/MM HH:mm"))
                    End If
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Radiant temperature table, built the same way.
            db_ef.Tables.Add("tabellaTRadiantemese")
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("TRadianteMax", GetType(String))
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("TRadianteMIN", GetType(String))
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("TRadianteAVG", GetType(String))
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("GTRadianteMax", GetType(String))
            db_ef.Tables("tabellaTRadiantemese").Columns.Add("GTRadianteMin", GetType(String))

            groupNames.Clear()
            Dim _entry7 As DictionaryEntry = New DictionaryEntry("tabellaTRadiantemese", String.Empty)

            groupNames.Add(_entry7)

            Dim statisticaTRadiante As clEN_ISO_DIS_52016_StatTemperatura

            For k As Integer = 0 To MotoreOrario.StatisticheTemperatura.Count - 1
                Dim v_capTabella As Integer = k + 1

                If (v_capTabella Mod 3) = 0 Then
                    ' First entry of each triple: k = 2 reads index 0, k = 5 index 3. Because rows
                    ' start at k = 2, k-2 never goes below zero.
                    statisticaTRadiante = MotoreOrario.StatisticheTemperatura(k - 2)
                    If statisticaTRadiante.Avg = 0 Then
                        db_ef.Tables("tabellaTRadiantemese").Rows.Add(MonthName(statisticaTRadiante.Mese, False), statisticaTRadiante.Max.ToString("N1"), statisticaTRadiante.Min.ToString("N1"), statisticaTRadiante.Avg.ToString("N1"), "-", "-")
                    Else
                        db_ef.Tables("tabellaTRadiantemese").Rows.Add(MonthName(statisticaTRadiante.Mese, False), statisticaTRadiante.Max.ToString("N1"), statisticaTRadiante.Min.ToString("N1"), statisticaTRadiante.Avg.ToString("N1"), MotoreOrario.climate(statisticaTRadiante.idMax).Data.ToString("dd/MM HH:mm"), MotoreOrario.climate(statisticaTRadiante.idMin).Data.ToString("dd/MM HH:mm"))
                    End If
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Monthly under/overheating table built from the occupancy statistics, one row per
            ' entry with no filtering.
            db_ef.Tables.Add("tabellaOverheating")
            db_ef.Tables("tabellaOverheating").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaOverheating").Columns.Add("TUH", GetType(String))
            db_ef.Tables("tabellaOverheating").Columns.Add("OreUH", GetType(String))
            db_ef.Tables("tabellaOverheating").Columns.Add("TOH", GetType(String))
            db_ef.Tables("tabellaOverheating").Columns.Add("OreOH", GetType(String))

            groupNames.Clear()
            Dim _entry1 As DictionaryEntry = New DictionaryEntry("tabellaOverheating", String.Empty)

            groupNames.Add(_entry1)

            Dim statistica As clEN_ISO_DIS_52016_StatUnderOverHeating

            ' Decides below whether the overheating table is merged or its region is removed
            ' through the cancUHOH group.
            Dim senzaRisultatiUHOH As Boolean = False

            For k As Integer = 0 To MotoreOrario.StatisticheUnderOverHeatingOccupancy.Count - 1

                ' A month with zero underheating hours shows "0" for the value and "-" for the
                ' hours; the same applies to overheating. IIf evaluates both branches, so the
                ' formatted values are computed even when not used. Non-zero hour counts are
                ' passed unformatted.
                statistica = MotoreOrario.StatisticheUnderOverHeatingOccupancy(k)

                db_ef.Tables("tabellaOverheating").Rows.Add(MonthName(statistica.Mese, False), _
                                                            IIf(statistica.hourUnderH = 0, "0", statistica.UnderHeating.ToString("N1")), _
                                                            IIf(statistica.hourUnderH = 0, "-", statistica.hourUnderH), _
                                                            IIf(statistica.hourOverH = 0, "0", statistica.OverHeating.ToString("N1")), _
                                                            IIf(statistica.hourOverH = 0, "-", statistica.hourOverH))
            Next

            ' The flag is set only for the two IDEALE_POTENZA_INFINITA calculation types (schedule
            ' reale and 24H).
            If MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE Or MotoreOrario.TipoDiCalcolo = clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H Then
                senzaRisultatiUHOH = True
            End If

            ' When set, the overheating rows are merged. Otherwise the overheating data built
            ' above is not merged, and the cancUHOH group is merged instead.
            If senzaRisultatiUHOH Then
                doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)
            Else
                ' The cancUHOH table has one column and no rows, so with RemoveEmptyGroup set the
                ' cancUHOH region is removed from the document.
                db_ef = New DataSet
                db_ef.Tables.Add("cancUHOH")
                db_ef.Tables("cancUHOH").Columns.Add("nullo", GetType(String))

                groupNames.Clear()
                Dim _entry1A As DictionaryEntry = New DictionaryEntry("cancUHOH", String.Empty)


                groupNames.Add(_entry1A)

                ' When this branch is not taken, any cancUHOH group markers still in the file are
                ' blanked later in the TX field loop.
                doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)
            End If

            '------------TABELLA POT RISC-----------------------------------------------------------------
            db_ef = New DataSet
            ' Monthly heating power table: only statistics whose tipo is heating produce rows,
            ' with the same max/min/mean and date columns as the temperature tables.
            db_ef.Tables.Add("tabellaPotenzameseH")
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("FIHMax", GetType(String))
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("FIHMIN", GetType(String))
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("FIHAVG", GetType(String))
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("GFIHMax", GetType(String))
            db_ef.Tables("tabellaPotenzameseH").Columns.Add("GFIHMin", GetType(String))

            groupNames.Clear()
            Dim _entry2 As DictionaryEntry = New DictionaryEntry("tabellaPotenzameseH", String.Empty)

            groupNames.Add(_entry2)

            ' Declared Nothing and reused by both heating loops; each iteration reassigns it
            ' before use.
            Dim statisticaH As clEN_ISO_DIS_52016_Stat = Nothing

            For k As Integer = 0 To MotoreOrario.Statistiche.Count - 1

                statisticaH = MotoreOrario.Statistiche(k)

                If statisticaH.tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating Then
                    ' As with temperatures, a zero mean prints dashes instead of the timestamps.
                    If statisticaH.Avg = 0 Then
                        db_ef.Tables("tabellaPotenzameseH").Rows.Add(MonthName(statisticaH.Mese, False), statisticaH.Max.ToString("N1"), statisticaH.Min.ToString("N1"), statisticaH.Avg.ToString("N1"), "-", "-")
                    Else
                        db_ef.Tables("tabellaPotenzameseH").Rows.Add(MonthName(statisticaH.Mese, False), statisticaH.Max.ToString("N1"), statisticaH.Min.ToString("N1"), statisticaH.Avg.ToString("N1"), MotoreOrario.climate(statisticaH.idMax).Data.ToString("dd/MM HH:mm"), MotoreOrario.climate(statisticaH.idMin).Data.ToString("dd/MM HH:mm"))
                    End If
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Heating table of the four Hour_25/50/75/100 values per heating statistic, each
            ' formatted to one decimal.
            db_ef.Tables.Add("tabellaModuliPotenzaH")
            db_ef.Tables("tabellaModuliPotenzaH").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaH").Columns.Add("Modulo1H", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaH").Columns.Add("Modulo2H", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaH").Columns.Add("Modulo3H", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaH").Columns.Add("Modulo4H", GetType(String))

            groupNames.Clear()
            Dim _entry2A As DictionaryEntry = New DictionaryEntry("tabellaModuliPotenzaH", String.Empty)

            groupNames.Add(_entry2A)

            For k As Integer = 0 To MotoreOrario.Statistiche.Count - 1

                statisticaH = MotoreOrario.Statistiche(k)

                If statisticaH.tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating Then
                    db_ef.Tables("tabellaModuliPotenzaH").Rows.Add(MonthName(statisticaH.Mese, False), statisticaH.Hour_25.ToString("N1"), statisticaH.Hour_50.ToString("N1"), statisticaH.Hour_75.ToString("N1"), statisticaH.Hour_100.ToString("N1"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '------------TABELLA POT RAFFR-----------------------------------------------------------------
            db_ef = New DataSet
            ' Cooling counterpart of the power table: only statistics of tipo cooling contribute
            ' rows.
            db_ef.Tables.Add("tabellaPotenzameseC")
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("FICMax", GetType(String))
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("FICMIN", GetType(String))
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("FICAVG", GetType(String))
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("GFICMax", GetType(String))
            db_ef.Tables("tabellaPotenzameseC").Columns.Add("GFICMin", GetType(String))

            groupNames.Clear()
            Dim _entry3 As DictionaryEntry = New DictionaryEntry("tabellaPotenzameseC", String.Empty)

            groupNames.Add(_entry3)

            Dim statisticaC As clEN_ISO_DIS_52016_Stat

            For k As Integer = 0 To MotoreOrario.Statistiche.Count - 1

                statisticaC = MotoreOrario.Statistiche(k)

                If statisticaC.tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling Then
                    ' A zero mean leaves the timestamps out, as in the heating table.
                    If statisticaC.Avg = 0 Then
                        db_ef.Tables("tabellaPotenzameseC").Rows.Add(MonthName(statisticaC.Mese, False), statisticaC.Max.ToString("N1"), statisticaC.Min.ToString("N1"), statisticaC.Avg.ToString("N1"), "-", "-")
                    Else
                        db_ef.Tables("tabellaPotenzameseC").Rows.Add(MonthName(statisticaC.Mese, False), statisticaC.Max.ToString("N1"), statisticaC.Min.ToString("N1"), statisticaC.Avg.ToString("N1"), MotoreOrario.climate(statisticaC.idMax).Data.ToString("dd/MM HH:mm"), MotoreOrario.climate(statisticaC.idMin).Data.ToString("dd/MM HH:mm"))
                    End If
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            '--------------------------------------------------------------------------------
            db_ef = New DataSet
            ' Cooling counterpart of the Hour_25/50/75/100 table.
            db_ef.Tables.Add("tabellaModuliPotenzaC")
            db_ef.Tables("tabellaModuliPotenzaC").Columns.Add("mese", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaC").Columns.Add("Modulo1C", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaC").Columns.Add("Modulo2C", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaC").Columns.Add("Modulo3C", GetType(String))
            db_ef.Tables("tabellaModuliPotenzaC").Columns.Add("Modulo4C", GetType(String))

            groupNames.Clear()
            Dim _entry4 As DictionaryEntry = New DictionaryEntry("tabellaModuliPotenzaC", String.Empty)

            groupNames.Add(_entry4)

            For k As Integer = 0 To MotoreOrario.Statistiche.Count - 1

                statisticaC = MotoreOrario.Statistiche(k)

                If statisticaC.tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling Then
                    db_ef.Tables("tabellaModuliPotenzaC").Rows.Add(MonthName(statisticaC.Mese, False), statisticaC.Hour_25.ToString("N1"), statisticaC.Hour_50.ToString("N1"), statisticaC.Hour_75.ToString("N1"), statisticaC.Hour_100.ToString("N1"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(db_ef, groupNames)

            ' The merged document is written back over the zone copy, which TX Text Control
            ' reopens next.
            doc.Save(strRis)

            ' The DocIO document is closed before the same file is loaded into TX. The chart
            ' images are then exported while this zone's results are still loaded.
            doc.Close()

            '-----------------Grafici Risultati
            Esporta_Grafici06_Thread()


            ''''''''''''----------------------------------------------------------------
            Dim TX As New TextControl
            ' A separate control handles each zone and is disposed after saving, so no zone's
            ' content leaks into the aggregate control.
            TX.CreateControl()

            ' Reloads the merged zone file to replace chart placeholders, which DocIO merging left
            ' as TX application fields.
            GestoreTxtControl.CaricaFile(TX, strRis, False) 'carico la zona da stampare

            Dim ls_toInser As New List(Of Boolean)

            ' Each placeholder is an application field whose first parameter names it. Matching is
            ' case-insensitive because both sides are upper-cased before comparison.
            For Each sTf11 As ApplicationField In TX.ApplicationFields
                Dim s11 As String = sTf11.Parameters(0).ToUpper

                ' Each branch maps one placeholder to one fixed PNG name in pFoldertemp; if the
                ' file is missing, the field is just blanked.
                If s11 = "graficoTIntAria".ToUpper Then 'GraficoTIntAria
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO_ta.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        ' Moving the selection to the field start makes InserisciImmagine place
                        ' the image at the placeholder.
                        TX.Selection.Start = sTf11.Start
                        Dim ima1 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        ' Page width from the current section; the factor 0.0254 below converts it
                        ' from hundredths of an inch to centimetres.
                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        ' 0.026458 is 2.54/96, the width of one pixel in centimetres at 96 DPI, so
                        ' l2 is the image width in cm. The image is disposed right after this
                        ' read, before the file is inserted and deleted.
                        Dim l2 As Object = ima1.Width * 0.026458
                        ima1.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        ' l3 sizes the image to 85% of the page width as a percentage, times
                        ' MaggiorazioneCaratteri, and is passed for both dimensions. Example: page
                        ' width 827 gives 21.0 cm, and a 1200 px image is 31.75 cm, so
                        ' 100*0.85*21.0/31.75 ≈ 56.2 before the multiplier.
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        ' Deleting the chart once used means a later zone whose export does not
                        ' produce this file will not reuse this zone's image.
                        eliminaFile(percorsoGraficoRis)

                    End If
                    ' The field text is cleared whether or not an image was inserted, so no
                    ' placeholder name is left in the printout.
                    sTf11.Text = ""

                ElseIf s11 = "graficoTIntAriaMese".ToUpper Then
                    ' Same steps for the monthly air temperature statistics chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_TEMPERATURE2.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima2 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima2.Width * 0.026458
                        ima2.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri

                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoTOperante".ToUpper Then 'GraficoTOperante
                    ' Same steps for the hourly operative temperature chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO_top.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima1 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima1.Width * 0.026458
                        ima1.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoTOperantemese".ToUpper Then
                    ' Same steps for the monthly operative temperature statistics chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_TEMPERATURE3.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima3 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima3.Width * 0.026458
                        ima3.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)
                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoTRadiante".ToUpper Then 'GraficoTRadiante
                    ' Same steps for the hourly radiant temperature chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO_trm.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima5 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima5.Width * 0.026458
                        ima5.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoTRadiantemese".ToUpper Then
                    ' Same steps for the monthly radiant temperature statistics chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_TEMPERATURE1.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima6 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima6.Width * 0.026458
                        ima6.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoUHOH".ToUpper Then 'GraficoUHOH
                    ' Same steps for the under/overheating chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_UNDEROVERH.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima7 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima7.Width * 0.026458
                        ima7.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoPotenzaOraria".ToUpper Then 'GraficoPotenzaOraria
                    ' Same steps for the hourly power chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_DIAGRAMMA_ORARIO_pot.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima1 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)

                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima1.Width * 0.026458
                        ima1.Dispose()

                        'non perfettamente largo pagina ma usato moltiplicatore l'immagine esce piccola
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)

                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoStatisticaPotenzaRisc".ToUpper Then
                    ' Same steps for the heating power statistics chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_ORARIO_H1.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima7 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)
                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima7.Width * 0.026458
                        ima7.Dispose()
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)
                    End If
                    sTf11.Text = ""

                ElseIf s11 = "ToroidePotenzaH".ToUpper Then
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_ORARIO_H2.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima11 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)
                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima11.Width * 0.026458
                        ima11.Dispose()
                        ' Here the factor is 0.2 instead of 0.85, so the image takes about a fifth
                        ' of the page width: the example above would give about 13.2 before the
                        ' multiplier.
                        Dim l3 As Object = 100 * ((0.2 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)
                    End If
                    sTf11.Text = ""

                ElseIf s11 = "graficoStatisticaPotenzaRaff".ToUpper Then
                    ' Same steps for the cooling power statistics chart.
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_ORARIO_C1.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima7 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)
                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima7.Width * 0.026458
                        ima7.Dispose()
                        Dim l3 As Object = 100 * ((0.85 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)
                    End If
                    sTf11.Text = ""

                ElseIf s11 = "ToroidePotenzaRaff".ToUpper Then
                    Dim percorsoGraficoRis As String = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_STATISTICHE_ORARIO_C3.png")
                    If IO.File.Exists(percorsoGraficoRis) Then
                        TX.Selection.Start = sTf11.Start
                        Dim ima11 As System.Drawing.Image = Immagini.CaricaImmagine(percorsoGraficoRis)
                        Dim l1 As Object = TX.Sections.GetItem.Format.PageSize.Width
                        Dim l2 As Object = ima11.Width * 0.026458
                        ima11.Dispose()
                        ' Uses the same 0.2 factor as the heating donut chart.
                        Dim l3 As Object = 100 * ((0.2 * (l1 * 0.0254)) / (l2)) * GestoreTxtControl.MaggiorazioneCaratteri
                        GestoreTxtControl.InserisciImmagine(TX, percorsoGraficoRis, True, l3, l3)
                        eliminaFile(percorsoGraficoRis)
                    End If
                    sTf11.Text = ""

                ElseIf s11 = "BeginGroup:cancUHOH".ToUpper Then
                    ' Group markers for cancUHOH that survive merging are blanked so they do not
                    ' print.
                    sTf11.Text = ""

                ElseIf s11 = "EndGroup:cancUHOH".ToUpper Then
                    sTf11.Text = ""

                End If
            Next

            ' Saves the zone file with the images in place; this is the file appended to the
            ' aggregate.
            GestoreTxtControl.SalvaFile(TX, strRis)

            TX.Dispose()

            '''''--------------------------------------------------------------------------

            listaFiles.Add(strRis) 'AGGIUNGO ZONE RISCALDATA AL RISULTATO DA UNIRE

        Next

        '-------------------------------------------------------------
        'CREO DOCUMENTO AGGREGATO:

        Dim nomeFileRis As String

        ' Files are joined in list order: the template first, then the zones in the order of
        ' ZoneRiscaldate_INV.
        For Each fileZONA As String In listaFiles
            nomeFileRis = fileZONA

            ' A missing file is skipped; if the template itself is missing, the first existing
            ' zone file becomes the start of the aggregate.
            If Not File.Exists(nomeFileRis) Then
                Continue For
            End If

            If ApriNuovo Then
                ' When nomeFileRis is already a rooted path, Path.Combine returns it unchanged and
                ' folderTemp is ignored.
                GestoreTxtControl.CaricaFile(strAggregato, IO.Path.Combine(folderTemp, nomeFileRis), False)
                ApriNuovo = False
            Else
                'Accodo
                GestoreTxtControl.AccodaFile(strAggregato, IO.Path.Combine(folderTemp, nomeFileRis), True)
            End If
        Next

        ' The template is deleted before saving, so the aggregate replaces it at the same path.
        If File.Exists(template) Then
            File.Delete(template)
        End If

        GestoreTxtControl.SalvaFile(strAggregato, template)

        strAggregato.Dispose()

        ' Removes the template entry so that only the zone files reach pulisciTemp and the saved
        ' result is kept.
        listaFiles.RemoveAt(0)

        pulisciTemp(listaFiles)

    End Sub


#End Region


End Class
