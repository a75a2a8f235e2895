' Builds the extended usage-profile chapter of the printout by filling Word templates with
' Syncfusion DocIO mail merge, one set per heated zone, and joining the results into the Template
' file. For each zone it fills a summary page with zone data and a month-by-day calendar of the
' schedules in use. It then fills one detail page for each of those schedules, with hour-by-hour
' winter and summer setpoints, ventilation and internal loads for seven days. Every saved page
' path goes into a list that starts with Template. A TX Text Control instance loads the first
' existing file and appends the rest in list order, and the joined document replaces Template only
' when its save succeeded.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Archivi
Imports System.IO
Imports System.Windows.Forms
Imports Syncfusion.Drawing
Imports RensaTra.FileText
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.ArchiviUI
Imports System.Runtime.Versioning

Partial Public Class clProgettoDinamicoPerStampa

    ''' <summary>
    ''' Template is both the first document of the merge and the destination of the final result, so
    ''' its old content ends up at the head of the new file. The routine returns nothing. Under On
    ''' Error Resume Next a failing statement is skipped and execution continues with the next one.
    ''' Whether a page is kept is decided only by the Err.Number and File.Exists checks made around
    ''' each save.
    ''' </summary>
    Private Sub stampaProfiliUso(ByVal Template As String)
        'stampa IN MANIERA ESTESA
        'GESTIONE CHE NON METTE PIù ASPETTARE IL CICLO LAVORATIVO DI MOTORE ORARIO PER RIVALUTAZIONE ARCHIVI
        On Error Resume Next
        '----------------------------------------------------------------------
        Dim TxtControl As New TXTextControl.TextControl
        ' CreateControl forces the control and its handle to be created even though it is never
        ' placed on a form, so the load, append and save helpers further down can work on it.
        Call TxtControl.CreateControl()
        ' Tells the join loop whether the next existing file is the first one found. That file is
        ' loaded as the base document and every later one is appended. The flag stays True past
        ' any list entry that does not exist on disk.
        Dim EseguiPrimo As Boolean = True

        ' Holds the Template path at index 0, followed by every page file that was saved without
        ' error, in creation order. The join loop relies on this order, and the final RemoveAt(0)
        ' relies on Template being the first entry.
        Dim ListaRiferimenti As New List(Of String) 'lista di file usati sono quelli creati da pagine solo 1a ... world doc
        ListaRiferimenti.Add(Template)




        ' Reused for every generated page: first the zone's summary page, then each schedule
        ' detail page, and at the end the path of the joined document.
        Dim strFiletempPagina As String
        'OPZIONE 1
        'STAMPA IN MANIERA ANNUALE

        For Each ZonaRI As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaInvolucro.ZoneRiscaldate_INV
            ' The zone GUID in the file name gives each zone its own summary page in the temp
            ' folder, so pages of different zones never overwrite one another before they are
            ' joined.
            strFiletempPagina = Path.Combine(Me.pFoldertemp, "Dinamico_Cap05_2a_" & ZonaRI.GUID & ".doc")
            ' Overwrite is True, so a page left over from an earlier run with the same zone GUID
            ' is replaced by a fresh copy of the template. The copy is the file that is opened,
            ' filled and saved in place below. If the copy fails, Open and Save still run on
            ' whatever exists at that path.
            System.IO.File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Dinamico_Cap05_2a.doc"), strFiletempPagina, True)
            'copio il risultato sintetico
            MotoreOrario.CaricaRisultatiZona(ZonaRI.GUID)
            '***************************************************************************
            Dim oDoc As New Syncfusion.DocIO.DLS.WordDocument
            ' Each page gets its own WordDocument, which is closed after saving. The object is
            ' assigned again for each detail page further down.
            oDoc.Open(strFiletempPagina, FormatType.Doc)
            ' Together with RemoveEmptyParagraphs, this lets a merge region whose table has no
            ' rows be dropped from the page instead of being left as an empty block. This matters
            ' for gDatiClimatici, which gets no row when the certification GUID matches neither
            ' the building nor the zone's unit.
            oDoc.MailMerge.RemoveEmptyGroup = True
            oDoc.MailMerge.RemoveEmptyParagraphs = True
            oDoc.MailMerge.ClearFields = True
            ' Mapped fields are cleared, so merge fields are matched to the DataTable columns by
            ' their names. Renaming a column here or a field in the template breaks that match
            ' silently.
            oDoc.MailMerge.MappedFields.Clear()
            'per accodare pagine devono essere uguali gli ALTRI dataset strutturalmente cambiano quelli delle ZONE
            Dim Parameters As New System.Collections.ArrayList()
            'DATASET principale
            Dim ds As New DataSet()

            ' The column names must match the merge fields inside the gDatiClimatici group of the
            ' template. Every value is stored as an already formatted string, so the template only
            ' places text.
            ds.Tables.Add("gDatiClimatici")

            ds.Tables("gDatiClimatici").Columns.Add("nomeUI", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("nomezona", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("Sutile", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("Capacitamobili", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("fcint", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("fcsol", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("fh", GetType(String))
            ds.Tables("gDatiClimatici").Columns.Add("fc", GetType(String))


            ' Parameters holds one DictionaryEntry per group to run, keyed by table name with an
            ' empty value. It is cleared before each ExecuteNestedGroup call, so each call merges
            ' only the table prepared just before it. A row is added only when
            ' pGUID_CERTIFICAZIONE equals the building GUID or the zone's unit GUID. If the unit
            ' lookup fails, the error is skipped and the table stays empty.
            Parameters.Clear()
            Dim entry As New System.Collections.DictionaryEntry("gDatiClimatici", String.Empty)
            Parameters.Add(entry)
            '-----------------

            If pGUID_CERTIFICAZIONE = Archivi.clglobal.edificio.GUID OrElse pGUID_CERTIFICAZIONE = ZonaRI.GUID_UI Then
                'costruisco i campi Dataset
                ds.Tables("gDatiClimatici").Rows.Add(Archivi.clglobal.edificio.UnitàImmobiliari.Find(ZonaRI.GUID_UI).Nome, ZonaRI.Descrizione, ZonaRI.SupUtile.ToString("N2"), ZonaRI.capacita_termica_areica_kJ_m2K.ToString("N2"), ZonaRI.inEN_ISO_DIS_52016.f_int_c.ToString("N2"), ZonaRI.inEN_ISO_DIS_52016.f_sol_c.ToString("N2"), ZonaRI.inEN_ISO_DIS_52016.f_H_c.ToString("N2"), ZonaRI.inEN_ISO_DIS_52016.f_C_c.ToString("N2"))
            End If

            'ESEGUO
            oDoc.MailMerge.ExecuteNestedGroup(ds, Parameters)
            '--------------------------------------------------
            '--------------------------------------------------
            '--------------------------------------------------
            '----------TABELLA SCHEDULING SINTETICA------------
            '--------------------------------------------------
            ' tabella 1 andamento scheduling annuale
            ds = New DataSet()
            ' The month-by-day calendar table gets one row per month: a "mese" column and one
            ' column per day named "1" to "31", matching the merge fields of the calendar group.
            ds.Tables.Add("MeseSchedule")

            ds.Tables("MeseSchedule").Columns.Add("mese", GetType(String))

            ds.Tables("MeseSchedule").Columns.Add("1", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("2", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("3", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("4", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("5", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("6", GetType(String))

            ds.Tables("MeseSchedule").Columns.Add("7", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("8", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("9", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("10", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("11", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("12", GetType(String))

            ds.Tables("MeseSchedule").Columns.Add("13", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("14", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("15", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("16", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("17", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("18", GetType(String))

            ds.Tables("MeseSchedule").Columns.Add("19", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("20", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("21", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("22", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("23", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("24", GetType(String))

            ds.Tables("MeseSchedule").Columns.Add("25", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("26", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("27", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("28", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("29", GetType(String))
            ds.Tables("MeseSchedule").Columns.Add("30", GetType(String))


            ds.Tables("MeseSchedule").Columns.Add("31", GetType(String))

            ' Parameters is emptied again so this ExecuteNestedGroup call runs only the
            ' MeseSchedule group. gDatiClimatici has already been merged into the same document.
            Parameters.Clear()
            entry = New System.Collections.DictionaryEntry("MeseSchedule", String.Empty)
            Parameters.Add(entry)

            'SONO PER MESI DI QUESTO ANNO tutti schedule disponibili e da usare li controllo

            Dim _Schedules As Archivi.DIAGNOSI.clSchedulings = ClGlobal.getScheduling

            'la lista di quelli usati per questa zona di TEST clone per svuotare
            Dim _SchedulesusatiZonaRisultato As Archivi.DIAGNOSI.clSchedulings = _Schedules.Clone
            ' The clone is emptied so it starts with no schedules and then collects only the used
            ' ones for this zone. It keeps the collection type, so ScheduleAttivo can be called on
            ' it further down.
            _SchedulesusatiZonaRisultato.Clear()
            'voglio ordinati per zona e ordinato per codice
            For Each _scheduleTest As Archivi.DIAGNOSI.clScheduling In _Schedules.FindZona(ZonaRI.GUID)
                ' Schedules not marked Usato are skipped before a code is assigned, so they do not
                ' use up a position in the numbering and get no detail page.
                If _scheduleTest.Usato = False Then Continue For

                ' The code comes from the 1-based position the schedule will take in the result
                ' list: the first used schedule gets GetColumnName(1), the second
                ' GetColumnName(2), and so on. It is written onto the schedule object returned by
                ' FindZona. The detail page's file name and heading read it back from there.
                _scheduleTest.Codice = RensaTra.Excel.CSVReader.GetColumnName(_SchedulesusatiZonaRisultato.Count + 1)
                _SchedulesusatiZonaRisultato.Add(_scheduleTest)


            Next

            'qui in _SchedulesusatiZonaRisultato ho all'interno della zona di test solo quelli che vengono usati settimana finesettimana e giorno type per cui
            'EVITIAMO di stampare cose non necessarie a meno non ci sia Attivazione
            Dim disp_Giorno(30) As String
            ' Reset by every ScheduleAttivo call. It only decides whether the day cell keeps the
            ' text from the call or becomes "-".
            Dim usato As Boolean = False
            Dim strgiorno As String = String.Empty
            ' The calendar is built for the 2010 calendar year, whatever the dates of the project.
            ' Each month fills disp_Giorno and then adds one table row.
            For m As Short = 1 To 12
                ' 2010 is not a leap year, so February always has 28 days here and never gets a
                ' value for day 29.
                Dim ngiorniMese As Short = DateTime.DaysInMonth(2010, m)
                For g As Short = 1 To ngiorniMese
                    ' Each day is tested as a real 2010 date, so a schedule's activity depends on
                    ' how ScheduleAttivo treats that date and its weekday.
                    Dim data As New Date(2010, m, g)
                    ' Only schedules already found used for this zone are asked, so the calendar
                    ' shows only codes that also get a detail page. strgiorno is passed along with
                    ' the date, and when the call returns True the cell shows strgiorno as it
                    ' stands after the call.
                    usato = _SchedulesusatiZonaRisultato.ScheduleAttivo(data, strgiorno)
                    ' Days for which no used schedule is active show "-", so cells are never left
                    ' blank.
                    If usato = False Then strgiorno = "-"
                    ' Day g goes to index g - 1. The array has 31 slots (0 to 30), enough for the
                    ' longest month.
                    disp_Giorno(g - 1) = strgiorno
                Next
                ' Days 1 to 28 always come from the array. Columns 29 to 31 are filled only when
                ' the month has that many days, otherwise "-" is shown. For February, ngiorniMese
                ' is 28, so columns 29, 30 and 31 all get "-", even though the array still holds
                ' January's values for those slots. For April, only column 31 gets "-".
                ds.Tables("MeseSchedule").Rows.Add(MonthName(m, False), disp_Giorno(0), disp_Giorno(1), disp_Giorno(2), disp_Giorno(3), disp_Giorno(4), disp_Giorno(5), disp_Giorno(6), disp_Giorno(7), disp_Giorno(8), disp_Giorno(9), disp_Giorno(10), disp_Giorno(11), disp_Giorno(12), disp_Giorno(13), disp_Giorno(14), disp_Giorno(15), disp_Giorno(16), disp_Giorno(17), disp_Giorno(18), disp_Giorno(19), disp_Giorno(20), disp_Giorno(21), disp_Giorno(22), disp_Giorno(23), disp_Giorno(24), disp_Giorno(25), disp_Giorno(26), disp_Giorno(27), IIf(ngiorniMese >= 29, disp_Giorno(28), "-"), IIf(ngiorniMese >= 30, disp_Giorno(29), "-"), IIf(ngiorniMese = 31, disp_Giorno(30), "-"))
            Next

            disp_Giorno = Nothing

            '***************

            oDoc.MailMerge.ExecuteNestedGroup(ds, Parameters)

            '--------------------------------------------------

            Err.Clear()
            ' Err was cleared just before, so the check below reflects only errors raised while
            ' saving and closing this page.
            oDoc.Save(strFiletempPagina)
            ' Closing releases the document before the file is read again by the join loop or
            ' overwritten by a later run.
            oDoc.Close()

            ' Adds the page to the merge only if it was saved. A copy or save that failed under On
            ' Error Resume Next is skipped.
            If (Err.Number = 0 AndAlso System.IO.File.Exists(strFiletempPagina) = True) Then
                ListaRiferimenti.Add(strFiletempPagina)
            End If

            '----------TABELLE SCHEDULING DETTAGLIO DERIVATO-----
            '--------------------------------------------------
            For Each _schedule As Archivi.DIAGNOSI.clScheduling In _SchedulesusatiZonaRisultato
                'ripetere template settaggio schedule
                strFiletempPagina = Path.Combine(Me.pFoldertemp, "Dinamico_Cap05_2b_" & ZonaRI.GUID & "_" & _schedule.Codice & ".doc")
                ' The file name adds the schedule code to the zone GUID. Each used schedule of a
                ' zone therefore gets its own copy of the detail template, filled and saved in
                ' place.
                System.IO.File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Dinamico_Cap05_2b.doc"), strFiletempPagina, True)
                '***************************************************************************
                '***************************************************************************
                oDoc = New Syncfusion.DocIO.DLS.WordDocument
                ' The new WordDocument replaces the one used for the summary page. That one was
                ' already closed, so nothing is left open.
                oDoc.Open(strFiletempPagina, FormatType.Doc)
                oDoc.MailMerge.RemoveEmptyGroup = True
                oDoc.MailMerge.RemoveEmptyParagraphs = True
                oDoc.MailMerge.ClearFields = True
                oDoc.MailMerge.MappedFields.Clear()

                '------------------------------
                'PRIMO DATASET  OBBLIGATORIO intestazione schedule********************************************************
                ds = New DataSet()
                ' This group is the heading of the detail page. It holds a single column and a
                ' single row describing the schedule.
                ds.Tables.Add("gSchedule")
                ds.Tables("gSchedule").Columns.Add("CodiceSchedule", GetType(String))

                Parameters.Clear()
                entry = New System.Collections.DictionaryEntry("gSchedule", String.Empty)
                Parameters.Add(entry)

                ' For example, code X with Dal and Al in May and September gives "X Periodo: "
                ' followed by the two short dates joined by "-". The date text follows the current
                ' culture's short date format.
                ds.Tables("gSchedule").Rows.Add(_schedule.Codice & " Periodo: " & _schedule.Dal.ToShortDateString & "-" & _schedule.Al.ToShortDateString)
                '--------------------------------------------------
                oDoc.MailMerge.ExecuteNestedGroup(ds, Parameters)


                '-----------------TABELLA DATI SCHEDULING PER GIORNO

                ds = New DataSet()
                ' Holds the hour-by-hour table of the detail page: a "titolo" column and seven
                ' blocks of 24 columns, one block per day.
                ds.Tables.Add("tabella2")

                ds.Tables("tabella2").Columns.Add("titolo", GetType(String))

                ' The column order matters. Rows.Add fills columns by position, and the values are
                ' passed day block by day block, with hours 0 to 23 inside each block.
                ds.Tables("tabella2").Columns.Add("l0", GetType(String))
                ds.Tables("tabella2").Columns.Add("l1", GetType(String))
                ds.Tables("tabella2").Columns.Add("l2", GetType(String))
                ds.Tables("tabella2").Columns.Add("l3", GetType(String))
                ds.Tables("tabella2").Columns.Add("l4", GetType(String))
                ds.Tables("tabella2").Columns.Add("l5", GetType(String))
                ds.Tables("tabella2").Columns.Add("l6", GetType(String))
                ds.Tables("tabella2").Columns.Add("l7", GetType(String))
                ds.Tables("tabella2").Columns.Add("l8", GetType(String))
                ds.Tables("tabella2").Columns.Add("l9", GetType(String))
                ds.Tables("tabella2").Columns.Add("l10", GetType(String))
                ds.Tables("tabella2").Columns.Add("l11", GetType(String))
                ds.Tables("tabella2").Columns.Add("l12", GetType(String))
                ds.Tables("tabella2").Columns.Add("l13", GetType(String))
                ds.Tables("tabella2").Columns.Add("l14", GetType(String))
                ds.Tables("tabella2").Columns.Add("l15", GetType(String))
                ds.Tables("tabella2").Columns.Add("l16", GetType(String))
                ds.Tables("tabella2").Columns.Add("l17", GetType(String))
                ds.Tables("tabella2").Columns.Add("l18", GetType(String))
                ds.Tables("tabella2").Columns.Add("l19", GetType(String))
                ds.Tables("tabella2").Columns.Add("l20", GetType(String))
                ds.Tables("tabella2").Columns.Add("l21", GetType(String))
                ds.Tables("tabella2").Columns.Add("l22", GetType(String))
                ds.Tables("tabella2").Columns.Add("l23", GetType(String))

                ' Second day block. It receives the values stored at day index 1 of each array.
                ds.Tables("tabella2").Columns.Add("m0", GetType(String))
                ds.Tables("tabella2").Columns.Add("m1", GetType(String))
                ds.Tables("tabella2").Columns.Add("m2", GetType(String))
                ds.Tables("tabella2").Columns.Add("m3", GetType(String))
                ds.Tables("tabella2").Columns.Add("m4", GetType(String))
                ds.Tables("tabella2").Columns.Add("m5", GetType(String))
                ds.Tables("tabella2").Columns.Add("m6", GetType(String))
                ds.Tables("tabella2").Columns.Add("m7", GetType(String))
                ds.Tables("tabella2").Columns.Add("m8", GetType(String))
                ds.Tables("tabella2").Columns.Add("m9", GetType(String))
                ds.Tables("tabella2").Columns.Add("m10", GetType(String))
                ds.Tables("tabella2").Columns.Add("m11", GetType(String))
                ds.Tables("tabella2").Columns.Add("m12", GetType(String))
                ds.Tables("tabella2").Columns.Add("m13", GetType(String))
                ds.Tables("tabella2").Columns.Add("m14", GetType(String))
                ds.Tables("tabella2").Columns.Add("m15", GetType(String))
                ds.Tables("tabella2").Columns.Add("m16", GetType(String))
                ds.Tables("tabella2").Columns.Add("m17", GetType(String))
                ds.Tables("tabella2").Columns.Add("m18", GetType(String))
                ds.Tables("tabella2").Columns.Add("m19", GetType(String))
                ds.Tables("tabella2").Columns.Add("m20", GetType(String))
                ds.Tables("tabella2").Columns.Add("m21", GetType(String))
                ds.Tables("tabella2").Columns.Add("m22", GetType(String))
                ds.Tables("tabella2").Columns.Add("m23", GetType(String))


                ' Third day block, at day index 2. Str_Temp(2, 5) lands in column me5.
                ds.Tables("tabella2").Columns.Add("me0", GetType(String))
                ds.Tables("tabella2").Columns.Add("me1", GetType(String))
                ds.Tables("tabella2").Columns.Add("me2", GetType(String))
                ds.Tables("tabella2").Columns.Add("me3", GetType(String))
                ds.Tables("tabella2").Columns.Add("me4", GetType(String))
                ds.Tables("tabella2").Columns.Add("me5", GetType(String))
                ds.Tables("tabella2").Columns.Add("me6", GetType(String))
                ds.Tables("tabella2").Columns.Add("me7", GetType(String))
                ds.Tables("tabella2").Columns.Add("me8", GetType(String))
                ds.Tables("tabella2").Columns.Add("me9", GetType(String))
                ds.Tables("tabella2").Columns.Add("me10", GetType(String))
                ds.Tables("tabella2").Columns.Add("me11", GetType(String))
                ds.Tables("tabella2").Columns.Add("me12", GetType(String))
                ds.Tables("tabella2").Columns.Add("me13", GetType(String))
                ds.Tables("tabella2").Columns.Add("me14", GetType(String))
                ds.Tables("tabella2").Columns.Add("me15", GetType(String))
                ds.Tables("tabella2").Columns.Add("me16", GetType(String))
                ds.Tables("tabella2").Columns.Add("me17", GetType(String))
                ds.Tables("tabella2").Columns.Add("me18", GetType(String))
                ds.Tables("tabella2").Columns.Add("me19", GetType(String))
                ds.Tables("tabella2").Columns.Add("me20", GetType(String))
                ds.Tables("tabella2").Columns.Add("me21", GetType(String))
                ds.Tables("tabella2").Columns.Add("me22", GetType(String))
                ds.Tables("tabella2").Columns.Add("me23", GetType(String))

                ' Fourth day block, at day index 3. Column names starting with g here are
                ' unrelated to the Str_Temp_g array, which holds the internal loads row.
                ds.Tables("tabella2").Columns.Add("g0", GetType(String))
                ds.Tables("tabella2").Columns.Add("g1", GetType(String))
                ds.Tables("tabella2").Columns.Add("g2", GetType(String))
                ds.Tables("tabella2").Columns.Add("g3", GetType(String))
                ds.Tables("tabella2").Columns.Add("g4", GetType(String))
                ds.Tables("tabella2").Columns.Add("g5", GetType(String))
                ds.Tables("tabella2").Columns.Add("g6", GetType(String))
                ds.Tables("tabella2").Columns.Add("g7", GetType(String))
                ds.Tables("tabella2").Columns.Add("g8", GetType(String))
                ds.Tables("tabella2").Columns.Add("g9", GetType(String))
                ds.Tables("tabella2").Columns.Add("g10", GetType(String))
                ds.Tables("tabella2").Columns.Add("g11", GetType(String))
                ds.Tables("tabella2").Columns.Add("g12", GetType(String))
                ds.Tables("tabella2").Columns.Add("g13", GetType(String))
                ds.Tables("tabella2").Columns.Add("g14", GetType(String))
                ds.Tables("tabella2").Columns.Add("g15", GetType(String))
                ds.Tables("tabella2").Columns.Add("g16", GetType(String))
                ds.Tables("tabella2").Columns.Add("g17", GetType(String))
                ds.Tables("tabella2").Columns.Add("g18", GetType(String))
                ds.Tables("tabella2").Columns.Add("g19", GetType(String))
                ds.Tables("tabella2").Columns.Add("g20", GetType(String))
                ds.Tables("tabella2").Columns.Add("g21", GetType(String))
                ds.Tables("tabella2").Columns.Add("g22", GetType(String))
                ds.Tables("tabella2").Columns.Add("g23", GetType(String))

                ' Fifth day block, at day index 4. Column names starting with v here are unrelated
                ' to the Str_Temp_v array, which holds ventilation values.
                ds.Tables("tabella2").Columns.Add("v0", GetType(String))
                ds.Tables("tabella2").Columns.Add("v1", GetType(String))
                ds.Tables("tabella2").Columns.Add("v2", GetType(String))
                ds.Tables("tabella2").Columns.Add("v3", GetType(String))
                ds.Tables("tabella2").Columns.Add("v4", GetType(String))
                ds.Tables("tabella2").Columns.Add("v5", GetType(String))
                ds.Tables("tabella2").Columns.Add("v6", GetType(String))
                ds.Tables("tabella2").Columns.Add("v7", GetType(String))
                ds.Tables("tabella2").Columns.Add("v8", GetType(String))
                ds.Tables("tabella2").Columns.Add("v9", GetType(String))
                ds.Tables("tabella2").Columns.Add("v10", GetType(String))
                ds.Tables("tabella2").Columns.Add("v11", GetType(String))
                ds.Tables("tabella2").Columns.Add("v12", GetType(String))
                ds.Tables("tabella2").Columns.Add("v13", GetType(String))
                ds.Tables("tabella2").Columns.Add("v14", GetType(String))
                ds.Tables("tabella2").Columns.Add("v15", GetType(String))
                ds.Tables("tabella2").Columns.Add("v16", GetType(String))
                ds.Tables("tabella2").Columns.Add("v17", GetType(String))
                ds.Tables("tabella2").Columns.Add("v18", GetType(String))
                ds.Tables("tabella2").Columns.Add("v19", GetType(String))
                ds.Tables("tabella2").Columns.Add("v20", GetType(String))
                ds.Tables("tabella2").Columns.Add("v21", GetType(String))
                ds.Tables("tabella2").Columns.Add("v22", GetType(String))
                ds.Tables("tabella2").Columns.Add("v23", GetType(String))

                ' Sixth day block, at day index 5.
                ds.Tables("tabella2").Columns.Add("s0", GetType(String))
                ds.Tables("tabella2").Columns.Add("s1", GetType(String))
                ds.Tables("tabella2").Columns.Add("s2", GetType(String))
                ds.Tables("tabella2").Columns.Add("s3", GetType(String))
                ds.Tables("tabella2").Columns.Add("s4", GetType(String))
                ds.Tables("tabella2").Columns.Add("s5", GetType(String))
                ds.Tables("tabella2").Columns.Add("s6", GetType(String))
                ds.Tables("tabella2").Columns.Add("s7", GetType(String))
                ds.Tables("tabella2").Columns.Add("s8", GetType(String))
                ds.Tables("tabella2").Columns.Add("s9", GetType(String))
                ds.Tables("tabella2").Columns.Add("s10", GetType(String))
                ds.Tables("tabella2").Columns.Add("s11", GetType(String))
                ds.Tables("tabella2").Columns.Add("s12", GetType(String))
                ds.Tables("tabella2").Columns.Add("s13", GetType(String))
                ds.Tables("tabella2").Columns.Add("s14", GetType(String))
                ds.Tables("tabella2").Columns.Add("s15", GetType(String))
                ds.Tables("tabella2").Columns.Add("s16", GetType(String))
                ds.Tables("tabella2").Columns.Add("s17", GetType(String))
                ds.Tables("tabella2").Columns.Add("s18", GetType(String))
                ds.Tables("tabella2").Columns.Add("s19", GetType(String))
                ds.Tables("tabella2").Columns.Add("s20", GetType(String))
                ds.Tables("tabella2").Columns.Add("s21", GetType(String))
                ds.Tables("tabella2").Columns.Add("s22", GetType(String))
                ds.Tables("tabella2").Columns.Add("s23", GetType(String))

                ' Seventh and last day block, at day index 6. With the titolo column this makes
                ' 169 columns, and each Rows.Add below passes exactly 169 values.
                ds.Tables("tabella2").Columns.Add("d0", GetType(String))
                ds.Tables("tabella2").Columns.Add("d1", GetType(String))
                ds.Tables("tabella2").Columns.Add("d2", GetType(String))
                ds.Tables("tabella2").Columns.Add("d3", GetType(String))
                ds.Tables("tabella2").Columns.Add("d4", GetType(String))
                ds.Tables("tabella2").Columns.Add("d5", GetType(String))
                ds.Tables("tabella2").Columns.Add("d6", GetType(String))
                ds.Tables("tabella2").Columns.Add("d7", GetType(String))
                ds.Tables("tabella2").Columns.Add("d8", GetType(String))
                ds.Tables("tabella2").Columns.Add("d9", GetType(String))
                ds.Tables("tabella2").Columns.Add("d10", GetType(String))
                ds.Tables("tabella2").Columns.Add("d11", GetType(String))
                ds.Tables("tabella2").Columns.Add("d12", GetType(String))
                ds.Tables("tabella2").Columns.Add("d13", GetType(String))
                ds.Tables("tabella2").Columns.Add("d14", GetType(String))
                ds.Tables("tabella2").Columns.Add("d15", GetType(String))
                ds.Tables("tabella2").Columns.Add("d16", GetType(String))
                ds.Tables("tabella2").Columns.Add("d17", GetType(String))
                ds.Tables("tabella2").Columns.Add("d18", GetType(String))
                ds.Tables("tabella2").Columns.Add("d19", GetType(String))
                ds.Tables("tabella2").Columns.Add("d20", GetType(String))
                ds.Tables("tabella2").Columns.Add("d21", GetType(String))
                ds.Tables("tabella2").Columns.Add("d22", GetType(String))
                ds.Tables("tabella2").Columns.Add("d23", GetType(String))


                ' Parameters now names only tabella2, so the gSchedule heading already merged
                ' above is not run again.
                Parameters.Clear()
                entry = New System.Collections.DictionaryEntry("tabella2", String.Empty)
                Parameters.Add(entry)


                ' VB array bounds are inclusive, so (6, 23) gives 7 days by 24 hours. The arrays
                ' are declared inside the schedule loop and start fresh for every schedule.
                Dim Str_Temp(6, 23) As String
                Dim Str_Temp_ME(6, 23) As String
                Dim Str_Temp_g(6, 23) As String
                Dim Str_Temp_v(6, 23) As String

                ' Days 1 to 7 and hours 1 to 24 are read 1-based from ListaCalcolo and stored at g
                ' - 1 and h - 1 in the arrays.
                For g As Short = 1 To 7
                    For h As Short = 1 To 24
                        ' Both +999 and -999 pass the Math.Abs test and print as "OFF" instead of
                        ' a number. Only the two setpoint series get this treatment; ventilation
                        ' and loads are printed as they are.
                        If Math.Abs(_schedule.ListaCalcolo(0).Value(CInt(g), CInt(h))) = 999 Then
                            Str_Temp(g - 1, h - 1) = "OFF"
                        Else
                            ' N1 gives one decimal in the current culture's format, so 20 prints
                            ' as 20 with one zero decimal, using that culture's separator.
                            Str_Temp(g - 1, h - 1) = _schedule.ListaCalcolo(0).Value(CInt(g), CInt(h)).ToString("N1")
                        End If

                        ' ListaCalcolo(1) feeds the summer setpoint row and gets the same "OFF"
                        ' rule as the winter series in ListaCalcolo(0).
                        If Math.Abs(_schedule.ListaCalcolo(1).Value(CInt(g), CInt(h))) = 999 Then
                            Str_Temp_ME(g - 1, h - 1) = "OFF"
                        Else
                            Str_Temp_ME(g - 1, h - 1) = _schedule.ListaCalcolo(1).Value(CInt(g), CInt(h)).ToString("N1")
                        End If

                        ' ListaCalcolo(3) feeds the ventilation row. N0 rounds to a whole number
                        ' and the Replace removes a "." group separator: 1234 formatted as 1.234
                        ' becomes 1234. A separator other than "." is left in place.
                        Str_Temp_v(g - 1, h - 1) = _schedule.ListaCalcolo(3).Value(CInt(g), CInt(h)).ToString("N0").Replace(".", "")

                        ' ListaCalcolo(2) feeds the internal loads row and is formatted the same
                        ' way as ventilation.
                        Str_Temp_g(g - 1, h - 1) = _schedule.ListaCalcolo(2).Value(CInt(g), CInt(h)).ToString("N0").Replace(".", "")


                    Next
                Next
                ' Row order in the table is winter setpoint, summer setpoint, ventilation,
                ' internal loads. The last two come from ListaCalcolo(3) and ListaCalcolo(2) in
                ' that order, not in index order.
                ds.Tables("tabella2").Rows.Add("Set point temperatura – servizio climatizzazione invernale [°C]", Str_Temp(0, 0), Str_Temp(0, 1), Str_Temp(0, 2), Str_Temp(0, 3), Str_Temp(0, 4), Str_Temp(0, 5), Str_Temp(0, 6), Str_Temp(0, 7), Str_Temp(0, 8), Str_Temp(0, 9), Str_Temp(0, 10), Str_Temp(0, 11), Str_Temp(0, 12), Str_Temp(0, 13), Str_Temp(0, 14), Str_Temp(0, 15), Str_Temp(0, 16), Str_Temp(0, 17), Str_Temp(0, 18), Str_Temp(0, 19), Str_Temp(0, 20), Str_Temp(0, 21), Str_Temp(0, 22), Str_Temp(0, 23), Str_Temp(1, 0), Str_Temp(1, 1), Str_Temp(1, 2), Str_Temp(1, 3), Str_Temp(1, 4), Str_Temp(1, 5), Str_Temp(1, 6), Str_Temp(1, 7), Str_Temp(1, 8), Str_Temp(1, 9), Str_Temp(1, 10), Str_Temp(1, 11), Str_Temp(1, 12), Str_Temp(1, 13), Str_Temp(1, 14), Str_Temp(1, 15), Str_Temp(1, 16), Str_Temp(1, 17), Str_Temp(1, 18), Str_Temp(1, 19), Str_Temp(1, 20), Str_Temp(1, 21), Str_Temp(1, 22), Str_Temp(1, 23), Str_Temp(2, 0), Str_Temp(2, 1), Str_Temp(2, 2), Str_Temp(2, 3), Str_Temp(2, 4), Str_Temp(2, 5), Str_Temp(2, 6), Str_Temp(2, 7), Str_Temp(2, 8), Str_Temp(2, 9), Str_Temp(2, 10), Str_Temp(2, 11), Str_Temp(2, 12), Str_Temp(2, 13), Str_Temp(2, 14), Str_Temp(2, 15), Str_Temp(2, 16), Str_Temp(2, 17), Str_Temp(2, 18), Str_Temp(2, 19), Str_Temp(2, 20), Str_Temp(2, 21), Str_Temp(2, 22), Str_Temp(2, 23), Str_Temp(3, 0), Str_Temp(3, 1), Str_Temp(3, 2), Str_Temp(3, 3), Str_Temp(3, 4), Str_Temp(3, 5), Str_Temp(3, 6), Str_Temp(3, 7), Str_Temp(3, 8), Str_Temp(3, 9), Str_Temp(3, 10), Str_Temp(3, 11), Str_Temp(3, 12), Str_Temp(3, 13), Str_Temp(3, 14), Str_Temp(3, 15), Str_Temp(3, 16), Str_Temp(3, 17), Str_Temp(3, 18), Str_Temp(3, 19), Str_Temp(3, 20), Str_Temp(3, 21), Str_Temp(3, 22), Str_Temp(3, 23), Str_Temp(4, 0), Str_Temp(4, 1), Str_Temp(4, 2), Str_Temp(4, 3), Str_Temp(4, 4), Str_Temp(4, 5), Str_Temp(4, 6), Str_Temp(4, 7), Str_Temp(4, 8), Str_Temp(4, 9), Str_Temp(4, 10), Str_Temp(4, 11), Str_Temp(4, 12), Str_Temp(4, 13), Str_Temp(4, 14), Str_Temp(4, 15), Str_Temp(4, 16), Str_Temp(4, 17), Str_Temp(4, 18), Str_Temp(4, 19), Str_Temp(4, 20), Str_Temp(4, 21), Str_Temp(4, 22), Str_Temp(4, 23), Str_Temp(5, 0), Str_Temp(5, 1), Str_Temp(5, 2), Str_Temp(5, 3), Str_Temp(5, 4), Str_Temp(5, 5), Str_Temp(5, 6), Str_Temp(5, 7), Str_Temp(5, 8), Str_Temp(5, 9), Str_Temp(5, 10), Str_Temp(5, 11), Str_Temp(5, 12), Str_Temp(5, 13), Str_Temp(5, 14), Str_Temp(5, 15), Str_Temp(5, 16), Str_Temp(5, 17), Str_Temp(5, 18), Str_Temp(5, 19), Str_Temp(5, 20), Str_Temp(5, 21), Str_Temp(5, 22), Str_Temp(5, 23), Str_Temp(6, 0), Str_Temp(6, 1), Str_Temp(6, 2), Str_Temp(6, 3), Str_Temp(6, 4), Str_Temp(6, 5), Str_Temp(6, 6), Str_Temp(6, 7), Str_Temp(6, 8), Str_Temp(6, 9), Str_Temp(6, 10), Str_Temp(6, 11), Str_Temp(6, 12), Str_Temp(6, 13), Str_Temp(6, 14), Str_Temp(6, 15), Str_Temp(6, 16), Str_Temp(6, 17), Str_Temp(6, 18), Str_Temp(6, 19), Str_Temp(6, 20), Str_Temp(6, 21), Str_Temp(6, 22), Str_Temp(6, 23))
                ' Built like the winter row, from Str_Temp_ME. Str_Temp_ME(d, h) lands in the
                ' column of day block d at hour h.
                ds.Tables("tabella2").Rows.Add("Set point temperatura – servizio climatizzazione estiva [°C]", Str_Temp_ME(0, 0), Str_Temp_ME(0, 1), Str_Temp_ME(0, 2), Str_Temp_ME(0, 3), Str_Temp_ME(0, 4), Str_Temp_ME(0, 5), Str_Temp_ME(0, 6), Str_Temp_ME(0, 7), Str_Temp_ME(0, 8), Str_Temp_ME(0, 9), Str_Temp_ME(0, 10), Str_Temp_ME(0, 11), Str_Temp_ME(0, 12), Str_Temp_ME(0, 13), Str_Temp_ME(0, 14), Str_Temp_ME(0, 15), Str_Temp_ME(0, 16), Str_Temp_ME(0, 17), Str_Temp_ME(0, 18), Str_Temp_ME(0, 19), Str_Temp_ME(0, 20), Str_Temp_ME(0, 21), Str_Temp_ME(0, 22), Str_Temp_ME(0, 23), Str_Temp_ME(1, 0), Str_Temp_ME(1, 1), Str_Temp_ME(1, 2), Str_Temp_ME(1, 3), Str_Temp_ME(1, 4), Str_Temp_ME(1, 5), Str_Temp_ME(1, 6), Str_Temp_ME(1, 7), Str_Temp_ME(1, 8), Str_Temp_ME(1, 9), Str_Temp_ME(1, 10), Str_Temp_ME(1, 11), Str_Temp_ME(1, 12), Str_Temp_ME(1, 13), Str_Temp_ME(1, 14), Str_Temp_ME(1, 15), Str_Temp_ME(1, 16), Str_Temp_ME(1, 17), Str_Temp_ME(1, 18), Str_Temp_ME(1, 19), Str_Temp_ME(1, 20), Str_Temp_ME(1, 21), Str_Temp_ME(1, 22), Str_Temp_ME(1, 23), Str_Temp_ME(2, 0), Str_Temp_ME(2, 1), Str_Temp_ME(2, 2), Str_Temp_ME(2, 3), Str_Temp_ME(2, 4), Str_Temp_ME(2, 5), Str_Temp_ME(2, 6), Str_Temp_ME(2, 7), Str_Temp_ME(2, 8), Str_Temp_ME(2, 9), Str_Temp_ME(2, 10), Str_Temp_ME(2, 11), Str_Temp_ME(2, 12), Str_Temp_ME(2, 13), Str_Temp_ME(2, 14), Str_Temp_ME(2, 15), Str_Temp_ME(2, 16), Str_Temp_ME(2, 17), Str_Temp_ME(2, 18), Str_Temp_ME(2, 19), Str_Temp_ME(2, 20), Str_Temp_ME(2, 21), Str_Temp_ME(2, 22), Str_Temp_ME(2, 23), Str_Temp_ME(3, 0), Str_Temp_ME(3, 1), Str_Temp_ME(3, 2), Str_Temp_ME(3, 3), Str_Temp_ME(3, 4), Str_Temp_ME(3, 5), Str_Temp_ME(3, 6), Str_Temp_ME(3, 7), Str_Temp_ME(3, 8), Str_Temp_ME(3, 9), Str_Temp_ME(3, 10), Str_Temp_ME(3, 11), Str_Temp_ME(3, 12), Str_Temp_ME(3, 13), Str_Temp_ME(3, 14), Str_Temp_ME(3, 15), Str_Temp_ME(3, 16), Str_Temp_ME(3, 17), Str_Temp_ME(3, 18), Str_Temp_ME(3, 19), Str_Temp_ME(3, 20), Str_Temp_ME(3, 21), Str_Temp_ME(3, 22), Str_Temp_ME(3, 23), Str_Temp_ME(4, 0), Str_Temp_ME(4, 1), Str_Temp_ME(4, 2), Str_Temp_ME(4, 3), Str_Temp_ME(4, 4), Str_Temp_ME(4, 5), Str_Temp_ME(4, 6), Str_Temp_ME(4, 7), Str_Temp_ME(4, 8), Str_Temp_ME(4, 9), Str_Temp_ME(4, 10), Str_Temp_ME(4, 11), Str_Temp_ME(4, 12), Str_Temp_ME(4, 13), Str_Temp_ME(4, 14), Str_Temp_ME(4, 15), Str_Temp_ME(4, 16), Str_Temp_ME(4, 17), Str_Temp_ME(4, 18), Str_Temp_ME(4, 19), Str_Temp_ME(4, 20), Str_Temp_ME(4, 21), Str_Temp_ME(4, 22), Str_Temp_ME(4, 23), Str_Temp_ME(5, 0), Str_Temp_ME(5, 1), Str_Temp_ME(5, 2), Str_Temp_ME(5, 3), Str_Temp_ME(5, 4), Str_Temp_ME(5, 5), Str_Temp_ME(5, 6), Str_Temp_ME(5, 7), Str_Temp_ME(5, 8), Str_Temp_ME(5, 9), Str_Temp_ME(5, 10), Str_Temp_ME(5, 11), Str_Temp_ME(5, 12), Str_Temp_ME(5, 13), Str_Temp_ME(5, 14), Str_Temp_ME(5, 15), Str_Temp_ME(5, 16), Str_Temp_ME(5, 17), Str_Temp_ME(5, 18), Str_Temp_ME(5, 19), Str_Temp_ME(5, 20), Str_Temp_ME(5, 21), Str_Temp_ME(5, 22), Str_Temp_ME(5, 23), Str_Temp_ME(6, 0), Str_Temp_ME(6, 1), Str_Temp_ME(6, 2), Str_Temp_ME(6, 3), Str_Temp_ME(6, 4), Str_Temp_ME(6, 5), Str_Temp_ME(6, 6), Str_Temp_ME(6, 7), Str_Temp_ME(6, 8), Str_Temp_ME(6, 9), Str_Temp_ME(6, 10), Str_Temp_ME(6, 11), Str_Temp_ME(6, 12), Str_Temp_ME(6, 13), Str_Temp_ME(6, 14), Str_Temp_ME(6, 15), Str_Temp_ME(6, 16), Str_Temp_ME(6, 17), Str_Temp_ME(6, 18), Str_Temp_ME(6, 19), Str_Temp_ME(6, 20), Str_Temp_ME(6, 21), Str_Temp_ME(6, 22), Str_Temp_ME(6, 23))
                ' Built from ListaCalcolo(3) through Str_Temp_v, in the same 7-by-24 layout as the
                ' setpoint rows.
                ds.Tables("tabella2").Rows.Add("Ventilazione: portate d’aria [m3/h]", Str_Temp_v(0, 0), Str_Temp_v(0, 1), Str_Temp_v(0, 2), Str_Temp_v(0, 3), Str_Temp_v(0, 4), Str_Temp_v(0, 5), Str_Temp_v(0, 6), Str_Temp_v(0, 7), Str_Temp_v(0, 8), Str_Temp_v(0, 9), Str_Temp_v(0, 10), Str_Temp_v(0, 11), Str_Temp_v(0, 12), Str_Temp_v(0, 13), Str_Temp_v(0, 14), Str_Temp_v(0, 15), Str_Temp_v(0, 16), Str_Temp_v(0, 17), Str_Temp_v(0, 18), Str_Temp_v(0, 19), Str_Temp_v(0, 20), Str_Temp_v(0, 21), Str_Temp_v(0, 22), Str_Temp_v(0, 23), Str_Temp_v(1, 0), Str_Temp_v(1, 1), Str_Temp_v(1, 2), Str_Temp_v(1, 3), Str_Temp_v(1, 4), Str_Temp_v(1, 5), Str_Temp_v(1, 6), Str_Temp_v(1, 7), Str_Temp_v(1, 8), Str_Temp_v(1, 9), Str_Temp_v(1, 10), Str_Temp_v(1, 11), Str_Temp_v(1, 12), Str_Temp_v(1, 13), Str_Temp_v(1, 14), Str_Temp_v(1, 15), Str_Temp_v(1, 16), Str_Temp_v(1, 17), Str_Temp_v(1, 18), Str_Temp_v(1, 19), Str_Temp_v(1, 20), Str_Temp_v(1, 21), Str_Temp_v(1, 22), Str_Temp_v(1, 23), Str_Temp_v(2, 0), Str_Temp_v(2, 1), Str_Temp_v(2, 2), Str_Temp_v(2, 3), Str_Temp_v(2, 4), Str_Temp_v(2, 5), Str_Temp_v(2, 6), Str_Temp_v(2, 7), Str_Temp_v(2, 8), Str_Temp_v(2, 9), Str_Temp_v(2, 10), Str_Temp_v(2, 11), Str_Temp_v(2, 12), Str_Temp_v(2, 13), Str_Temp_v(2, 14), Str_Temp_v(2, 15), Str_Temp_v(2, 16), Str_Temp_v(2, 17), Str_Temp_v(2, 18), Str_Temp_v(2, 19), Str_Temp_v(2, 20), Str_Temp_v(2, 21), Str_Temp_v(2, 22), Str_Temp_v(2, 23), Str_Temp_v(3, 0), Str_Temp_v(3, 1), Str_Temp_v(3, 2), Str_Temp_v(3, 3), Str_Temp_v(3, 4), Str_Temp_v(3, 5), Str_Temp_v(3, 6), Str_Temp_v(3, 7), Str_Temp_v(3, 8), Str_Temp_v(3, 9), Str_Temp_v(3, 10), Str_Temp_v(3, 11), Str_Temp_v(3, 12), Str_Temp_v(3, 13), Str_Temp_v(3, 14), Str_Temp_v(3, 15), Str_Temp_v(3, 16), Str_Temp_v(3, 17), Str_Temp_v(3, 18), Str_Temp_v(3, 19), Str_Temp_v(3, 20), Str_Temp_v(3, 21), Str_Temp_v(3, 22), Str_Temp_v(3, 23), Str_Temp_v(4, 0), Str_Temp_v(4, 1), Str_Temp_v(4, 2), Str_Temp_v(4, 3), Str_Temp_v(4, 4), Str_Temp_v(4, 5), Str_Temp_v(4, 6), Str_Temp_v(4, 7), Str_Temp_v(4, 8), Str_Temp_v(4, 9), Str_Temp_v(4, 10), Str_Temp_v(4, 11), Str_Temp_v(4, 12), Str_Temp_v(4, 13), Str_Temp_v(4, 14), Str_Temp_v(4, 15), Str_Temp_v(4, 16), Str_Temp_v(4, 17), Str_Temp_v(4, 18), Str_Temp_v(4, 19), Str_Temp_v(4, 20), Str_Temp_v(4, 21), Str_Temp_v(4, 22), Str_Temp_v(4, 23), Str_Temp_v(5, 0), Str_Temp_v(5, 1), Str_Temp_v(5, 2), Str_Temp_v(5, 3), Str_Temp_v(5, 4), Str_Temp_v(5, 5), Str_Temp_v(5, 6), Str_Temp_v(5, 7), Str_Temp_v(5, 8), Str_Temp_v(5, 9), Str_Temp_v(5, 10), Str_Temp_v(5, 11), Str_Temp_v(5, 12), Str_Temp_v(5, 13), Str_Temp_v(5, 14), Str_Temp_v(5, 15), Str_Temp_v(5, 16), Str_Temp_v(5, 17), Str_Temp_v(5, 18), Str_Temp_v(5, 19), Str_Temp_v(5, 20), Str_Temp_v(5, 21), Str_Temp_v(5, 22), Str_Temp_v(5, 23), Str_Temp_v(6, 0), Str_Temp_v(6, 1), Str_Temp_v(6, 2), Str_Temp_v(6, 3), Str_Temp_v(6, 4), Str_Temp_v(6, 5), Str_Temp_v(6, 6), Str_Temp_v(6, 7), Str_Temp_v(6, 8), Str_Temp_v(6, 9), Str_Temp_v(6, 10), Str_Temp_v(6, 11), Str_Temp_v(6, 12), Str_Temp_v(6, 13), Str_Temp_v(6, 14), Str_Temp_v(6, 15), Str_Temp_v(6, 16), Str_Temp_v(6, 17), Str_Temp_v(6, 18), Str_Temp_v(6, 19), Str_Temp_v(6, 20), Str_Temp_v(6, 21), Str_Temp_v(6, 22), Str_Temp_v(6, 23))
                ' Built from ListaCalcolo(2) through Str_Temp_g. This is the last row before the
                ' tabella2 group is merged.
                ds.Tables("tabella2").Rows.Add("Carichi interni [W]", Str_Temp_g(0, 0), Str_Temp_g(0, 1), Str_Temp_g(0, 2), Str_Temp_g(0, 3), Str_Temp_g(0, 4), Str_Temp_g(0, 5), Str_Temp_g(0, 6), Str_Temp_g(0, 7), Str_Temp_g(0, 8), Str_Temp_g(0, 9), Str_Temp_g(0, 10), Str_Temp_g(0, 11), Str_Temp_g(0, 12), Str_Temp_g(0, 13), Str_Temp_g(0, 14), Str_Temp_g(0, 15), Str_Temp_g(0, 16), Str_Temp_g(0, 17), Str_Temp_g(0, 18), Str_Temp_g(0, 19), Str_Temp_g(0, 20), Str_Temp_g(0, 21), Str_Temp_g(0, 22), Str_Temp_g(0, 23), Str_Temp_g(1, 0), Str_Temp_g(1, 1), Str_Temp_g(1, 2), Str_Temp_g(1, 3), Str_Temp_g(1, 4), Str_Temp_g(1, 5), Str_Temp_g(1, 6), Str_Temp_g(1, 7), Str_Temp_g(1, 8), Str_Temp_g(1, 9), Str_Temp_g(1, 10), Str_Temp_g(1, 11), Str_Temp_g(1, 12), Str_Temp_g(1, 13), Str_Temp_g(1, 14), Str_Temp_g(1, 15), Str_Temp_g(1, 16), Str_Temp_g(1, 17), Str_Temp_g(1, 18), Str_Temp_g(1, 19), Str_Temp_g(1, 20), Str_Temp_g(1, 21), Str_Temp_g(1, 22), Str_Temp_g(1, 23), Str_Temp_g(2, 0), Str_Temp_g(2, 1), Str_Temp_g(2, 2), Str_Temp_g(2, 3), Str_Temp_g(2, 4), Str_Temp_g(2, 5), Str_Temp_g(2, 6), Str_Temp_g(2, 7), Str_Temp_g(2, 8), Str_Temp_g(2, 9), Str_Temp_g(2, 10), Str_Temp_g(2, 11), Str_Temp_g(2, 12), Str_Temp_g(2, 13), Str_Temp_g(2, 14), Str_Temp_g(2, 15), Str_Temp_g(2, 16), Str_Temp_g(2, 17), Str_Temp_g(2, 18), Str_Temp_g(2, 19), Str_Temp_g(2, 20), Str_Temp_g(2, 21), Str_Temp_g(2, 22), Str_Temp_g(2, 23), Str_Temp_g(3, 0), Str_Temp_g(3, 1), Str_Temp_g(3, 2), Str_Temp_g(3, 3), Str_Temp_g(3, 4), Str_Temp_g(3, 5), Str_Temp_g(3, 6), Str_Temp_g(3, 7), Str_Temp_g(3, 8), Str_Temp_g(3, 9), Str_Temp_g(3, 10), Str_Temp_g(3, 11), Str_Temp_g(3, 12), Str_Temp_g(3, 13), Str_Temp_g(3, 14), Str_Temp_g(3, 15), Str_Temp_g(3, 16), Str_Temp_g(3, 17), Str_Temp_g(3, 18), Str_Temp_g(3, 19), Str_Temp_g(3, 20), Str_Temp_g(3, 21), Str_Temp_g(3, 22), Str_Temp_g(3, 23), Str_Temp_g(4, 0), Str_Temp_g(4, 1), Str_Temp_g(4, 2), Str_Temp_g(4, 3), Str_Temp_g(4, 4), Str_Temp_g(4, 5), Str_Temp_g(4, 6), Str_Temp_g(4, 7), Str_Temp_g(4, 8), Str_Temp_g(4, 9), Str_Temp_g(4, 10), Str_Temp_g(4, 11), Str_Temp_g(4, 12), Str_Temp_g(4, 13), Str_Temp_g(4, 14), Str_Temp_g(4, 15), Str_Temp_g(4, 16), Str_Temp_g(4, 17), Str_Temp_g(4, 18), Str_Temp_g(4, 19), Str_Temp_g(4, 20), Str_Temp_g(4, 21), Str_Temp_g(4, 22), Str_Temp_g(4, 23), Str_Temp_g(5, 0), Str_Temp_g(5, 1), Str_Temp_g(5, 2), Str_Temp_g(5, 3), Str_Temp_g(5, 4), Str_Temp_g(5, 5), Str_Temp_g(5, 6), Str_Temp_g(5, 7), Str_Temp_g(5, 8), Str_Temp_g(5, 9), Str_Temp_g(5, 10), Str_Temp_g(5, 11), Str_Temp_g(5, 12), Str_Temp_g(5, 13), Str_Temp_g(5, 14), Str_Temp_g(5, 15), Str_Temp_g(5, 16), Str_Temp_g(5, 17), Str_Temp_g(5, 18), Str_Temp_g(5, 19), Str_Temp_g(5, 20), Str_Temp_g(5, 21), Str_Temp_g(5, 22), Str_Temp_g(5, 23), Str_Temp_g(6, 0), Str_Temp_g(6, 1), Str_Temp_g(6, 2), Str_Temp_g(6, 3), Str_Temp_g(6, 4), Str_Temp_g(6, 5), Str_Temp_g(6, 6), Str_Temp_g(6, 7), Str_Temp_g(6, 8), Str_Temp_g(6, 9), Str_Temp_g(6, 10), Str_Temp_g(6, 11), Str_Temp_g(6, 12), Str_Temp_g(6, 13), Str_Temp_g(6, 14), Str_Temp_g(6, 15), Str_Temp_g(6, 16), Str_Temp_g(6, 17), Str_Temp_g(6, 18), Str_Temp_g(6, 19), Str_Temp_g(6, 20), Str_Temp_g(6, 21), Str_Temp_g(6, 22), Str_Temp_g(6, 23))

                ' Releases the four arrays once their values have been copied into the DataTable
                ' rows.
                Erase Str_Temp
                Erase Str_Temp_ME
                Erase Str_Temp_v
                Erase Str_Temp_g
                '--------------------------------------------------
                oDoc.MailMerge.ExecuteNestedGroup(ds, Parameters)
                ' Clears earlier errors on this page, such as a failed copy or merge, so that only
                ' an error from Save or Close can keep the page out of the join.
                Err.Clear()
                oDoc.Save(strFiletempPagina)
                oDoc.Close()
                ' A page is joined only when the save raised no error and the file exists.
                ' Otherwise ListaRiferimenti skips it and it is left out of both the final
                ' document and the cleanup list.
                If (Err.Number = 0 AndAlso System.IO.File.Exists(strFiletempPagina) = True) Then
                    ListaRiferimenti.Add(strFiletempPagina)
                End If

            Next
        Next

        '-------------------------------------------------
        'Controllo File listaRiferimenti
        '-------------------------------------------------
        For Each _CAP1_file As String In ListaRiferimenti
            ' Entries are checked again here, so a missing Template just means the first existing
            ' page becomes the base document and the chapter starts with that page.
            If (System.IO.File.Exists(_CAP1_file) = False) Then Continue For
            ' The first existing file is loaded and every later one is appended, so the order of
            ' ListaRiferimenti is the page order of the chapter: Template, then for each zone its
            ' summary page followed by its schedule detail pages.
            If EseguiPrimo Then
                ' The list holds full paths built with Path.Combine. When such a path is rooted,
                ' combining it with folderTemp returns it unchanged.
                Strumenti.GestoreTxtControl.CaricaFile(TxtControl, System.IO.Path.Combine(Archivi.ClGlobal.folderTemp, _CAP1_file), False)
                EseguiPrimo = False
            Else
                ' Appends in list order. The boolean passed here differs from the one given to
                ' CaricaFile.
                Strumenti.GestoreTxtControl.AccodaFile(TxtControl, Path.Combine(Archivi.ClGlobal.folderTemp, _CAP1_file), True)
            End If
        Next




        '------------------------------------------


        ' The merged document is saved to a separate file first, and Template is replaced only when
        ' the save succeeded.
        strFiletempPagina = Path.Combine(Me.pFoldertemp, "Dinamico_Cap05_2_unito" & Path.GetExtension(Template))
        ' Any joined file from an earlier run is deleted first, so the File.Exists test below can
        ' only succeed if this save wrote the file.
        If System.IO.File.Exists(strFiletempPagina) Then System.IO.File.Delete(strFiletempPagina)
        ' Clears errors left over from loading and appending, so the check below reflects only
        ' SalvaFile.
        Err.Clear()
        ' The extension is taken from Template, so the joined file is written in the same format
        ' Template will be replaced with.
        Strumenti.GestoreTxtControl.SalvaFile(TxtControl, strFiletempPagina)
        ' Template is touched only after a clean save, so a failed save leaves the old Template in
        ' place.
        If Err.Number = 0 AndAlso System.IO.File.Exists(strFiletempPagina) Then
            ' File.Move fails when the destination already exists, so the old Template has to be
            ' deleted first.
            If System.IO.File.Exists(Template) Then System.IO.File.Delete(Template)
            ' After the move the joined file exists only under the Template path, and the temp
            ' name is free for the next run.
            System.IO.File.Move(strFiletempPagina, Template)
        End If
        ' Disposed only after the save, since SalvaFile reads the document from this control.
        TxtControl.Dispose()

        'Elimino il primo file che punta al file salvato  
        ListaRiferimenti.RemoveAt(0)

        ' With Template removed at index 0, only the page files that were saved and joined are
        ' passed to pulisciTemp, so the finished chapter is not included with them.
        Call pulisciTemp(ListaRiferimenti)

    End Sub

End Class
