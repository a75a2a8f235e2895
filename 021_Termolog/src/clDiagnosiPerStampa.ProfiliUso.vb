' Produces one Word chapter of zone usage profiles by filling several .doc templates through
' Syncfusion DocIO mail merge and then joining them with a TX Text Control. It first merges the
' reference year into the Template file itself. Then, for each heated zone from the envelope
' calculation, it fills a copy of DiagnosiDin_Cap06_2a.doc with zone data and a month-by-day grid
' of active schedules, and fills one copy of DiagnosiDin_Cap06_2b.doc per used schedule with four
' hourly tables. Every saved path goes into one list whose order is the order of the final
' chapter. The joined result replaces Template, and the other list entries are passed to
' pulisciTemp.
Imports System.IO
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Solare
Imports TERMOLOG.Archivi
Imports ArCH1 = TERMOLOG.Archivi


Partial Public Class clDiagnosiPerStampa


  ''' <summary>
  ''' Template must be a .doc file path. It is opened, merged and saved in place, and later
  ''' overwritten again by the joined chapter, so on return it holds the whole chapter rather than
  ''' the template. Every merge below follows the same order: open, set the MailMerge options, build
  ''' a one-table DataSet whose table name equals the group name in the document, run
  ''' ExecuteNestedGroup, save, close.
  ''' </summary>
  Private Sub stampaProfiliUso(Template As String)
    ' With On Error Resume Next a failing statement is skipped and execution goes on with the next
    ' one. The Err.Number and File.Exists checks are what keep a document whose save failed out of
    ' the joined chapter.
    On Error Resume Next
    ' Paths of the documents to join, in output order: Template first, then for each zone its 2a
    ' document followed by one 2b document per used schedule. Entry 0 is always Template, and the
    ' removal near the end relies on that.
    Dim files As New List(Of String)
    ' Temporary path of the joined chapter. It sits in pFoldertemp next to the zone documents and
    ' takes Template's extension.
    Dim fileDest As String

    ' EQUI is never assigned here, so CalcolaInvolucro receives the enum's default value.
    Dim EQUI As ArCH1.ClGlobal.E_QUANTO_CALCOLO
    ' inv supplies ZoneRiscaldate_INV, the zones that drive the per-zone loop below. The global
    ' building, project and temp folder are passed along with the building GUID.
    Dim inv As clInvolucro = mdRisultati11300.CalcolaInvolucro(ArCH1.ClGlobal.edificio.GUID, EQUI, ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp)
    Dim document As New Syncfusion.DocIO.DLS.WordDocument()
    document.Open(Template, Syncfusion.DocIO.FormatType.Doc)
    ' These three options and the cleared MappedFields are set on every document this method
    ' opens. Groups without rows and paragraphs emptied by the merge are removed, and unmerged
    ' fields are cleared rather than left visible. With no mappings, each merge field must match a
    ' DataTable column name exactly.
    document.MailMerge.RemoveEmptyGroup = True
    document.MailMerge.RemoveEmptyParagraphs = True
    document.MailMerge.ClearFields = True
    document.MailMerge.MappedFields.Clear()


    ' Each entry is a DictionaryEntry whose key is a table name and whose value is a command
    ' expression. String.Empty is used throughout, so every row of the table feeds the group. The
    ' list is cleared before each new group, so ExecuteNestedGroup only sees the current table.
    Dim fieldNames As New ArrayList()

    Dim nestedDatasetGroup1 As DictionaryEntry
    ' A fresh DataSet is built before every merge, so each ExecuteNestedGroup call works on
    ' exactly one table.
    Dim datasetProva As New System.Data.DataSet()

    ' gProfiliUso gets a single row, so the group prints once, with the AnnoTipo field set to
    ' MotoreOrario.AnnoRiferimento.
    datasetProva.Tables.Add("gProfiliUso")
    datasetProva.Tables("gProfiliUso").Columns.Add("AnnoTipo", GetType(String))
    fieldNames.Clear()
    nestedDatasetGroup1 = New DictionaryEntry("gProfiliUso", String.Empty)
    fieldNames.Add(nestedDatasetGroup1)
    datasetProva.Tables("gProfiliUso").Rows.Add(New Object() {
                                                MotoreOrario.AnnoRiferimento})
    document.MailMerge.ExecuteNestedGroup(datasetProva, fieldNames)
    ' The merged template is saved over the input file, which is why Template itself, not a copy,
    ' becomes the first part of the chapter.
    document.Save(Template)
    document.Close()

    ' This path is added without the Err.Number and File.Exists gate used for every other file, so
    ' files(0) is Template even when this save failed.
    files.Add(Template)

    ' nF holds the path of the document being built, and it is reused as the loop variable of the
    ' joining loop further down.
    Dim nF As String

    ' For example, with zone Z1 having two used schedules and zone Z2 having one, files ends as
    ' Template, Z1 2a, Z1 2b first, Z1 2b second, Z2 2a, Z2 2b, provided every save succeeds.
    For Each Z As Archivi.Edificio.clZonaRiscaldata_11300 In inv.ZoneRiscaldate_INV
      ' The zone GUID keeps each zone's file name distinct in pFoldertemp. Copying with overwrite
      ' True replaces a file left by an earlier run instead of failing.
      nF = Path.Combine(pFoldertemp, "DiagnosiDin_Cap06_2a_" & Z.GUID & ".doc")
      System.IO.File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "DiagnosiDin_Cap06_2a.doc"), nF, True)
      ' A new WordDocument is needed for every file, because the previous one was closed after
      ' saving.
      document = New Syncfusion.DocIO.DLS.WordDocument()
      document.Open(nF, Syncfusion.DocIO.FormatType.Doc)
      document.MailMerge.RemoveEmptyGroup = True
      document.MailMerge.RemoveEmptyParagraphs = True
      document.MailMerge.ClearFields = True
      document.MailMerge.MappedFields.Clear()

      'gDatiClimatici
      datasetProva = New System.Data.DataSet()

      ' One row describes the zone: owning unit name, zone description, useful area, areal heat
      ' capacity and the four factors from inEN_ISO_DIS_52016, all stored as strings.
      datasetProva.Tables.Add("gDatiClimatici")
      datasetProva.Tables("gDatiClimatici").Columns.Add("nomeUI", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("nomezona", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("Sutile", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("Capacitamobili", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("fcint", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("fcsol", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("fh", GetType(String))
      datasetProva.Tables("gDatiClimatici").Columns.Add("fc", GetType(String))
      fieldNames.Clear()
      nestedDatasetGroup1 = New DictionaryEntry("gDatiClimatici", String.Empty)
      fieldNames.Add(nestedDatasetGroup1)
      ' The unit name is looked up by the zone's GUID_UI. Numbers use N2 in the current culture,
      ' so 1234.5 prints as 1,234.50 under en-US or 1.234,50 under it-IT.
      datasetProva.Tables("gDatiClimatici").Rows.Add(New Object() {
                                                  ClGlobal.edificio.UnitàImmobiliari.Find(Z.GUID_UI).Nome,
                                                  Z.Descrizione,
                                                  Z.SupUtile.ToString("N2"),
                                                  Z.capacita_termica_areica_kJ_m2K.ToString("N2"),
                                                  Z.inEN_ISO_DIS_52016.f_int_c.ToString("N2"),
                                                  Z.inEN_ISO_DIS_52016.f_sol_c.ToString("N2"),
                                                  Z.inEN_ISO_DIS_52016.f_H_c.ToString("N2"),
                                                  Z.inEN_ISO_DIS_52016.f_C_c.ToString("N2")
                                                   })
      ' The document stays open after this merge, so the MeseSchedule group can be filled in the
      ' same file before the single save.
      document.MailMerge.ExecuteNestedGroup(datasetProva, fieldNames)

      ' MeseSchedule has a mese column plus 31 day columns named 1 to 31, and it gets one row per
      ' month, twelve in all.
      datasetProva = New System.Data.DataSet()
      datasetProva.Tables.Add("MeseSchedule")
      datasetProva.Tables("MeseSchedule").Columns.Add("mese", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("1", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("2", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("3", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("4", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("5", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("6", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("7", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("8", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("9", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("10", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("11", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("12", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("13", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("14", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("15", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("16", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("17", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("18", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("19", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("20", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("21", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("22", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("23", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("24", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("25", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("26", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("27", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("28", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("29", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("30", GetType(String))
      datasetProva.Tables("MeseSchedule").Columns.Add("31", GetType(String))
      fieldNames.Clear()
      nestedDatasetGroup1 = New DictionaryEntry("MeseSchedule", String.Empty)
      fieldNames.Add(nestedDatasetGroup1)

      ' Cloning and then clearing gives an empty collection of the same type. It collects only
      ' this zone's used schedules and is rebuilt for every zone, so positions restart from 1 in
      ' each zone.
      Dim Sch As ArCH1.DIAGNOSI.clSchedulings = ArCH1.ClGlobal.getScheduling
      Dim Sch_Ril As ArCH1.DIAGNOSI.clSchedulings = Sch.Clone
      Sch_Ril.Clear()
      ' Schedules with Usato False are skipped. They get no Codice here, play no part in the day
      ' grid, and get no 2b document.
      For Each sche As Archivi.DIAGNOSI.clScheduling In Sch.FindZona(Z.GUID)
        If sche.Usato = False Then Continue For
        ' Codice comes from the schedule's 1-based position in Sch_Ril, taken just before it is
        ' added. It later names the 2b file and heads its table. It is assigned on the schedule
        ' object returned by FindZona.
        sche.Codice = RensaTra.Excel.CSVReader.GetColumnName(CUInt(Sch_Ril.Count + 1))
        Sch_Ril.Add(sche)
      Next
      ' The array has 31 slots, indexes 0 to 30, one per day of the month. It is not reset between
      ' months, so slots past a short month still hold the previous month's values. The IIf calls
      ' in the row below replace days 29 to 31 with - when the month is shorter.
      Dim VAL_USO(30) As String
      ' Attivo and AttivoText are reused for every day, and AttivoText is rewritten for each date
      ' before it is stored.
      Dim Attivo As Boolean = False
      Dim AttivoText As String = String.Empty
      For mese As Int16 = 1 To 12
        ' Day counts and the dates below use a fixed non-leap year, so February always has 28 days
        ' and its day 29 column always shows -. The value is at most 31, so the cast to Int16 for
        ' the Short loop bound cannot overflow.
        Dim ggmese As Integer = DateTime.DaysInMonth(2010, mese)
        Dim IIggmese As Int16 = CType(ggmese, Int16)

        For Mi As Short = 1 To IIggmese
          Dim uu As New Date(2010, mese, Mi)
          ' ScheduleAttivo decides, for the given date, whether Sch_Ril is active. The code reads
          ' AttivoText afterwards as the text to show. When the result is False the text is forced
          ' to -, so an inactive day always prints - whatever the call left in AttivoText.
          Attivo = Sch_Ril.ScheduleAttivo(uu, AttivoText)
          If Attivo = False Then AttivoText = "-"
          VAL_USO(Mi - 1) = AttivoText
        Next
        ' Worked case: for April ggmese is 30, so slots 28 and 29 are printed and the 31st column
        ' gets -, even though VAL_USO(30) still holds March 31's text. MonthName gives the month
        ' name in the current culture. IIf evaluates both branches, but every index used is within
        ' 0 to 30, so the evaluation stays inside the array.
        datasetProva.Tables("MeseSchedule").Rows.Add(
      New Object() {MonthName(CInt(mese)), VAL_USO(0), VAL_USO(1), VAL_USO(2), VAL_USO(3), VAL_USO(4), VAL_USO(5), VAL_USO(6), VAL_USO(7), VAL_USO(8), VAL_USO(9), VAL_USO(10), VAL_USO(11), VAL_USO(12), VAL_USO(13), VAL_USO(14), VAL_USO(15), VAL_USO(16), VAL_USO(17), VAL_USO(18), VAL_USO(19), VAL_USO(20), VAL_USO(21), VAL_USO(22), VAL_USO(23), VAL_USO(24), VAL_USO(25), VAL_USO(26), VAL_USO(27), IIf(ggmese >= 29, VAL_USO(28), "-"), IIf(ggmese >= 30, VAL_USO(29), "-"), IIf(ggmese = 31, VAL_USO(30), "-")
                   })

      Next
      ' The grid is complete once all twelve rows are added, and VAL_USO is not used again for
      ' this zone.
      VAL_USO = Nothing


      document.MailMerge.ExecuteNestedGroup(datasetProva, fieldNames)
      ' Clearing Err here means that only a failure in Save or Close keeps this file out of the
      ' list, not an error suppressed earlier while the data was filled. The File.Exists check
      ' also requires the file to be on disk.
      Err.Clear()
      document.Save(nF)
      document.Close()
      If Err.Number = 0 AndAlso IO.File.Exists(nF) Then files.Add(nF)

      ' One 2b document is built per used schedule of this zone, in the order they were added to
      ' Sch_Ril.
      For Each Sche As Archivi.DIAGNOSI.clScheduling In Sch_Ril

        ' Zone GUID plus Codice keeps the name distinct: codes repeat across zones, but the GUID
        ' differs.
        nF = Path.Combine(pFoldertemp, "DiagnosiDin_Cap06_2b_" & Z.GUID & "_" & Sche.Codice & ".doc")
        System.IO.File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "DiagnosiDin_Cap06_2b.doc"), nF, True)
        document = New Syncfusion.DocIO.DLS.WordDocument()
        document.Open(nF, Syncfusion.DocIO.FormatType.Doc)
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        'gDatiSchedule
        datasetProva = New System.Data.DataSet()

        ' Heading row: the code, then Periodo, then the Dal and Al dates in the current culture's
        ' short date format.
        datasetProva.Tables.Add("gSchedule")
        datasetProva.Tables("gSchedule").Columns.Add("CodiceSchedule", GetType(String))
        fieldNames.Clear()
        nestedDatasetGroup1 = New DictionaryEntry("gSchedule", String.Empty)
        fieldNames.Add(nestedDatasetGroup1)
        datasetProva.Tables("gSchedule").Rows.Add(New Object() {
                                                     Sche.Codice & " Periodo: " & Sche.Dal.ToShortDateString & "-" & Sche.Al.ToShortDateString
                                                     })
        ' gSchedule is merged first, then tabella2 goes into the same open document before the
        ' single save.
        document.MailMerge.ExecuteNestedGroup(datasetProva, fieldNames)

        ''tabella2
        datasetProva = New System.Data.DataSet()

        ' tabella2 has a titolo column plus seven blocks of 24 columns with prefixes l, m, me, g,
        ' v, s and d, each suffixed 0 to 23, so 1 + 7 × 24 = 169 columns. Block k receives row k
        ' of the arrays below. For example, column me5 is array index (2, 5), which is g = 3, h =
        ' 6 of ListaCalcolo.
        datasetProva.Tables.Add("tabella2")
        datasetProva.Tables("tabella2").Columns.Add("titolo", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("l23", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("m23", GetType(String))

        datasetProva.Tables("tabella2").Columns.Add("me0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("me23", GetType(String))

        datasetProva.Tables("tabella2").Columns.Add("g0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("g23", GetType(String))


        datasetProva.Tables("tabella2").Columns.Add("v0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("v23", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("s23", GetType(String))

        datasetProva.Tables("tabella2").Columns.Add("d0", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d1", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d2", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d3", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d4", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d5", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d6", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d7", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d8", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d9", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d10", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d11", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d12", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d13", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d14", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d15", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d16", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d17", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d18", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d19", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d20", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d21", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d22", GetType(String))
        datasetProva.Tables("tabella2").Columns.Add("d23", GetType(String))

        ' Each of the four rows added below must match the 169 columns in order: the title first,
        ' then 24 values for each of the seven blocks.
        fieldNames.Clear()
        nestedDatasetGroup1 = New DictionaryEntry("tabella2", String.Empty)
        fieldNames.Add(nestedDatasetGroup1)

        ' Each array holds 7 × 24 strings indexed (g - 1, h - 1). V_T_in comes from
        ' ListaCalcolo(0), V_T_inV from ListaCalcolo(1), V_Cint from ListaCalcolo(2) and V_PATM
        ' from ListaCalcolo(3), so the last two are read out of index order.
        Dim V_T_in(6, 23), V_T_inV(6, 23), V_PATM(6, 23), V_Cint(6, 23) As String
        ' ListaCalcolo(n).Value is read 1-based, with g from 1 to 7 and h from 1 to 24.
        ' Subtracting 1 maps these onto the 0-based arrays.
        For g As Int16 = 1 To 7
          For h As Int16 = 1 To 24
            ' A value whose magnitude is exactly 999, positive or negative, prints as OFF. Any
            ' other value prints with one decimal, so 20 shows as 20.0 under en-US, while -999
            ' shows as OFF.
            If Math.Abs(Sche.ListaCalcolo(0).Value(g, h)) = 999 Then
              V_T_in(g - 1, h - 1) = "OFF"
            Else
              V_T_in(g - 1, h - 1) = Sche.ListaCalcolo(0).Value(g, h).ToString("N1")

            End If
            If Math.Abs(Sche.ListaCalcolo(1).Value(g, h)) = 999 Then
              V_T_inV(g - 1, h - 1) = "OFF"
            Else
              V_T_inV(g - 1, h - 1) = Sche.ListaCalcolo(1).Value(g, h).ToString("N1")
            End If
            ' N0 rounds to no decimals, so the only dots left are group separators. Removing them
            ' turns 1234.4 into 1.234 and then 1234 under it-IT, while under en-US the comma
            ' separator stays, giving 1,234. These two series have no OFF check, so 999 prints as
            ' 999.
            V_PATM(g - 1, h - 1) = Sche.ListaCalcolo(3).Value(g, h).ToString("N0").Replace(".", "")
            V_Cint(g - 1, h - 1) = Sche.ListaCalcolo(2).Value(g, h).ToString("N0").Replace(".", "")

          Next
        Next
        'Set point temperatura – servizio climatizzazione invernale [°C]
        datasetProva.Tables("tabella2").Rows.Add(New Object() {"Set point temperatura – servizio climatizzazione invernale [°C]",
                                                                                 V_T_in(0, 0), V_T_in(0, 1), V_T_in(0, 2), V_T_in(0, 3), V_T_in(0, 4), V_T_in(0, 5), V_T_in(0, 6), V_T_in(0, 7), V_T_in(0, 8), V_T_in(0, 9), V_T_in(0, 10), V_T_in(0, 11), V_T_in(0, 12), V_T_in(0, 13), V_T_in(0, 14), V_T_in(0, 15), V_T_in(0, 16), V_T_in(0, 17), V_T_in(0, 18), V_T_in(0, 19), V_T_in(0, 20), V_T_in(0, 21), V_T_in(0, 22), V_T_in(0, 23),
                                                                                 V_T_in(1, 0), V_T_in(1, 1), V_T_in(1, 2), V_T_in(1, 3), V_T_in(1, 4), V_T_in(1, 5), V_T_in(1, 6), V_T_in(1, 7), V_T_in(1, 8), V_T_in(1, 9), V_T_in(1, 10), V_T_in(1, 11), V_T_in(1, 12), V_T_in(1, 13), V_T_in(1, 14), V_T_in(1, 15), V_T_in(1, 16), V_T_in(1, 17), V_T_in(1, 18), V_T_in(1, 19), V_T_in(1, 20), V_T_in(1, 21), V_T_in(1, 22), V_T_in(1, 23),
                                                                                 V_T_in(2, 0), V_T_in(2, 1), V_T_in(2, 2), V_T_in(2, 3), V_T_in(2, 4), V_T_in(2, 5), V_T_in(2, 6), V_T_in(2, 7), V_T_in(2, 8), V_T_in(2, 9), V_T_in(2, 10), V_T_in(2, 11), V_T_in(2, 12), V_T_in(2, 13), V_T_in(2, 14), V_T_in(2, 15), V_T_in(2, 16), V_T_in(2, 17), V_T_in(2, 18), V_T_in(2, 19), V_T_in(2, 20), V_T_in(2, 21), V_T_in(2, 22), V_T_in(2, 23),
                                                                                 V_T_in(3, 0), V_T_in(3, 1), V_T_in(3, 2), V_T_in(3, 3), V_T_in(3, 4), V_T_in(3, 5), V_T_in(3, 6), V_T_in(3, 7), V_T_in(3, 8), V_T_in(3, 9), V_T_in(3, 10), V_T_in(3, 11), V_T_in(3, 12), V_T_in(3, 13), V_T_in(3, 14), V_T_in(3, 15), V_T_in(3, 16), V_T_in(3, 17), V_T_in(3, 18), V_T_in(3, 19), V_T_in(3, 20), V_T_in(3, 21), V_T_in(3, 22), V_T_in(3, 23),
                                                                                 V_T_in(4, 0), V_T_in(4, 1), V_T_in(4, 2), V_T_in(4, 3), V_T_in(4, 4), V_T_in(4, 5), V_T_in(4, 6), V_T_in(4, 7), V_T_in(4, 8), V_T_in(4, 9), V_T_in(4, 10), V_T_in(4, 11), V_T_in(4, 12), V_T_in(4, 13), V_T_in(4, 14), V_T_in(4, 15), V_T_in(4, 16), V_T_in(4, 17), V_T_in(4, 18), V_T_in(4, 19), V_T_in(4, 20), V_T_in(4, 21), V_T_in(4, 22), V_T_in(4, 23),
                                                                                 V_T_in(5, 0), V_T_in(5, 1), V_T_in(5, 2), V_T_in(5, 3), V_T_in(5, 4), V_T_in(5, 5), V_T_in(5, 6), V_T_in(5, 7), V_T_in(5, 8), V_T_in(5, 9), V_T_in(5, 10), V_T_in(5, 11), V_T_in(5, 12), V_T_in(5, 13), V_T_in(5, 14), V_T_in(5, 15), V_T_in(5, 16), V_T_in(5, 17), V_T_in(5, 18), V_T_in(5, 19), V_T_in(5, 20), V_T_in(5, 21), V_T_in(5, 22), V_T_in(5, 23),
                                                                                 V_T_in(6, 0), V_T_in(6, 1), V_T_in(6, 2), V_T_in(6, 3), V_T_in(6, 4), V_T_in(6, 5), V_T_in(6, 6), V_T_in(6, 7), V_T_in(6, 8), V_T_in(6, 9), V_T_in(6, 10), V_T_in(6, 11), V_T_in(6, 12), V_T_in(6, 13), V_T_in(6, 14), V_T_in(6, 15), V_T_in(6, 16), V_T_in(6, 17), V_T_in(6, 18), V_T_in(6, 19), V_T_in(6, 20), V_T_in(6, 21), V_T_in(6, 22), V_T_in(6, 23)
                                                                                   })
        'Set point temperatura – servizio climatizzazione estiva [°C]
        datasetProva.Tables("tabella2").Rows.Add(New Object() {"Set point temperatura – servizio climatizzazione estiva [°C]",
                                                                                 V_T_inV(0, 0), V_T_inV(0, 1), V_T_inV(0, 2), V_T_inV(0, 3), V_T_inV(0, 4), V_T_inV(0, 5), V_T_inV(0, 6), V_T_inV(0, 7), V_T_inV(0, 8), V_T_inV(0, 9), V_T_inV(0, 10), V_T_inV(0, 11), V_T_inV(0, 12), V_T_inV(0, 13), V_T_inV(0, 14), V_T_inV(0, 15), V_T_inV(0, 16), V_T_inV(0, 17), V_T_inV(0, 18), V_T_inV(0, 19), V_T_inV(0, 20), V_T_inV(0, 21), V_T_inV(0, 22), V_T_inV(0, 23),
                                                                                 V_T_inV(1, 0), V_T_inV(1, 1), V_T_inV(1, 2), V_T_inV(1, 3), V_T_inV(1, 4), V_T_inV(1, 5), V_T_inV(1, 6), V_T_inV(1, 7), V_T_inV(1, 8), V_T_inV(1, 9), V_T_inV(1, 10), V_T_inV(1, 11), V_T_inV(1, 12), V_T_inV(1, 13), V_T_inV(1, 14), V_T_inV(1, 15), V_T_inV(1, 16), V_T_inV(1, 17), V_T_inV(1, 18), V_T_inV(1, 19), V_T_inV(1, 20), V_T_inV(1, 21), V_T_inV(1, 22), V_T_inV(1, 23),
                                                                                 V_T_inV(2, 0), V_T_inV(2, 1), V_T_inV(2, 2), V_T_inV(2, 3), V_T_inV(2, 4), V_T_inV(2, 5), V_T_inV(2, 6), V_T_inV(2, 7), V_T_inV(2, 8), V_T_inV(2, 9), V_T_inV(2, 10), V_T_inV(2, 11), V_T_inV(2, 12), V_T_inV(2, 13), V_T_inV(2, 14), V_T_inV(2, 15), V_T_inV(2, 16), V_T_inV(2, 17), V_T_inV(2, 18), V_T_inV(2, 19), V_T_inV(2, 20), V_T_inV(2, 21), V_T_inV(2, 22), V_T_inV(2, 23),
                                                                                 V_T_inV(3, 0), V_T_inV(3, 1), V_T_inV(3, 2), V_T_inV(3, 3), V_T_inV(3, 4), V_T_inV(3, 5), V_T_inV(3, 6), V_T_inV(3, 7), V_T_inV(3, 8), V_T_inV(3, 9), V_T_inV(3, 10), V_T_inV(3, 11), V_T_inV(3, 12), V_T_inV(3, 13), V_T_inV(3, 14), V_T_inV(3, 15), V_T_inV(3, 16), V_T_inV(3, 17), V_T_inV(3, 18), V_T_inV(3, 19), V_T_inV(3, 20), V_T_inV(3, 21), V_T_inV(3, 22), V_T_inV(3, 23),
                                                                                 V_T_inV(4, 0), V_T_inV(4, 1), V_T_inV(4, 2), V_T_inV(4, 3), V_T_inV(4, 4), V_T_inV(4, 5), V_T_inV(4, 6), V_T_inV(4, 7), V_T_inV(4, 8), V_T_inV(4, 9), V_T_inV(4, 10), V_T_inV(4, 11), V_T_inV(4, 12), V_T_inV(4, 13), V_T_inV(4, 14), V_T_inV(4, 15), V_T_inV(4, 16), V_T_inV(4, 17), V_T_inV(4, 18), V_T_inV(4, 19), V_T_inV(4, 20), V_T_inV(4, 21), V_T_inV(4, 22), V_T_inV(4, 23),
                                                                                 V_T_inV(5, 0), V_T_inV(5, 1), V_T_inV(5, 2), V_T_inV(5, 3), V_T_inV(5, 4), V_T_inV(5, 5), V_T_inV(5, 6), V_T_inV(5, 7), V_T_inV(5, 8), V_T_inV(5, 9), V_T_inV(5, 10), V_T_inV(5, 11), V_T_inV(5, 12), V_T_inV(5, 13), V_T_inV(5, 14), V_T_inV(5, 15), V_T_inV(5, 16), V_T_inV(5, 17), V_T_inV(5, 18), V_T_inV(5, 19), V_T_inV(5, 20), V_T_inV(5, 21), V_T_inV(5, 22), V_T_inV(5, 23),
                                                                                 V_T_inV(6, 0), V_T_inV(6, 1), V_T_inV(6, 2), V_T_inV(6, 3), V_T_inV(6, 4), V_T_inV(6, 5), V_T_inV(6, 6), V_T_inV(6, 7), V_T_inV(6, 8), V_T_inV(6, 9), V_T_inV(6, 10), V_T_inV(6, 11), V_T_inV(6, 12), V_T_inV(6, 13), V_T_inV(6, 14), V_T_inV(6, 15), V_T_inV(6, 16), V_T_inV(6, 17), V_T_inV(6, 18), V_T_inV(6, 19), V_T_inV(6, 20), V_T_inV(6, 21), V_T_inV(6, 22), V_T_inV(6, 23)
                                                                                   })
        'Ventilazione: portate d’aria [m3/h]
        datasetProva.Tables("tabella2").Rows.Add(New Object() {"Ventilazione: portate d’aria [m3/h]",
                                                                                 V_PATM(0, 0), V_PATM(0, 1), V_PATM(0, 2), V_PATM(0, 3), V_PATM(0, 4), V_PATM(0, 5), V_PATM(0, 6), V_PATM(0, 7), V_PATM(0, 8), V_PATM(0, 9), V_PATM(0, 10), V_PATM(0, 11), V_PATM(0, 12), V_PATM(0, 13), V_PATM(0, 14), V_PATM(0, 15), V_PATM(0, 16), V_PATM(0, 17), V_PATM(0, 18), V_PATM(0, 19), V_PATM(0, 20), V_PATM(0, 21), V_PATM(0, 22), V_PATM(0, 23),
                                                                                 V_PATM(1, 0), V_PATM(1, 1), V_PATM(1, 2), V_PATM(1, 3), V_PATM(1, 4), V_PATM(1, 5), V_PATM(1, 6), V_PATM(1, 7), V_PATM(1, 8), V_PATM(1, 9), V_PATM(1, 10), V_PATM(1, 11), V_PATM(1, 12), V_PATM(1, 13), V_PATM(1, 14), V_PATM(1, 15), V_PATM(1, 16), V_PATM(1, 17), V_PATM(1, 18), V_PATM(1, 19), V_PATM(1, 20), V_PATM(1, 21), V_PATM(1, 22), V_PATM(1, 23),
                                                                                 V_PATM(2, 0), V_PATM(2, 1), V_PATM(2, 2), V_PATM(2, 3), V_PATM(2, 4), V_PATM(2, 5), V_PATM(2, 6), V_PATM(2, 7), V_PATM(2, 8), V_PATM(2, 9), V_PATM(2, 10), V_PATM(2, 11), V_PATM(2, 12), V_PATM(2, 13), V_PATM(2, 14), V_PATM(2, 15), V_PATM(2, 16), V_PATM(2, 17), V_PATM(2, 18), V_PATM(2, 19), V_PATM(2, 20), V_PATM(2, 21), V_PATM(2, 22), V_PATM(2, 23),
                                                                                 V_PATM(3, 0), V_PATM(3, 1), V_PATM(3, 2), V_PATM(3, 3), V_PATM(3, 4), V_PATM(3, 5), V_PATM(3, 6), V_PATM(3, 7), V_PATM(3, 8), V_PATM(3, 9), V_PATM(3, 10), V_PATM(3, 11), V_PATM(3, 12), V_PATM(3, 13), V_PATM(3, 14), V_PATM(3, 15), V_PATM(3, 16), V_PATM(3, 17), V_PATM(3, 18), V_PATM(3, 19), V_PATM(3, 20), V_PATM(3, 21), V_PATM(3, 22), V_PATM(3, 23),
                                                                                 V_PATM(4, 0), V_PATM(4, 1), V_PATM(4, 2), V_PATM(4, 3), V_PATM(4, 4), V_PATM(4, 5), V_PATM(4, 6), V_PATM(4, 7), V_PATM(4, 8), V_PATM(4, 9), V_PATM(4, 10), V_PATM(4, 11), V_PATM(4, 12), V_PATM(4, 13), V_PATM(4, 14), V_PATM(4, 15), V_PATM(4, 16), V_PATM(4, 17), V_PATM(4, 18), V_PATM(4, 19), V_PATM(4, 20), V_PATM(4, 21), V_PATM(4, 22), V_PATM(4, 23),
                                                                                 V_PATM(5, 0), V_PATM(5, 1), V_PATM(5, 2), V_PATM(5, 3), V_PATM(5, 4), V_PATM(5, 5), V_PATM(5, 6), V_PATM(5, 7), V_PATM(5, 8), V_PATM(5, 9), V_PATM(5, 10), V_PATM(5, 11), V_PATM(5, 12), V_PATM(5, 13), V_PATM(5, 14), V_PATM(5, 15), V_PATM(5, 16), V_PATM(5, 17), V_PATM(5, 18), V_PATM(5, 19), V_PATM(5, 20), V_PATM(5, 21), V_PATM(5, 22), V_PATM(5, 23),
                                                                                 V_PATM(6, 0), V_PATM(6, 1), V_PATM(6, 2), V_PATM(6, 3), V_PATM(6, 4), V_PATM(6, 5), V_PATM(6, 6), V_PATM(6, 7), V_PATM(6, 8), V_PATM(6, 9), V_PATM(6, 10), V_PATM(6, 11), V_PATM(6, 12), V_PATM(6, 13), V_PATM(6, 14), V_PATM(6, 15), V_PATM(6, 16), V_PATM(6, 17), V_PATM(6, 18), V_PATM(6, 19), V_PATM(6, 20), V_PATM(6, 21), V_PATM(6, 22), V_PATM(6, 23)
                                                                                   })
        'Carichi interni [W]
        datasetProva.Tables("tabella2").Rows.Add(New Object() {"Carichi interni [W]",
                                                                                 V_Cint(0, 0), V_Cint(0, 1), V_Cint(0, 2), V_Cint(0, 3), V_Cint(0, 4), V_Cint(0, 5), V_Cint(0, 6), V_Cint(0, 7), V_Cint(0, 8), V_Cint(0, 9), V_Cint(0, 10), V_Cint(0, 11), V_Cint(0, 12), V_Cint(0, 13), V_Cint(0, 14), V_Cint(0, 15), V_Cint(0, 16), V_Cint(0, 17), V_Cint(0, 18), V_Cint(0, 19), V_Cint(0, 20), V_Cint(0, 21), V_Cint(0, 22), V_Cint(0, 23),
                                                                                 V_Cint(1, 0), V_Cint(1, 1), V_Cint(1, 2), V_Cint(1, 3), V_Cint(1, 4), V_Cint(1, 5), V_Cint(1, 6), V_Cint(1, 7), V_Cint(1, 8), V_Cint(1, 9), V_Cint(1, 10), V_Cint(1, 11), V_Cint(1, 12), V_Cint(1, 13), V_Cint(1, 14), V_Cint(1, 15), V_Cint(1, 16), V_Cint(1, 17), V_Cint(1, 18), V_Cint(1, 19), V_Cint(1, 20), V_Cint(1, 21), V_Cint(1, 22), V_Cint(1, 23),
                                                                                 V_Cint(2, 0), V_Cint(2, 1), V_Cint(2, 2), V_Cint(2, 3), V_Cint(2, 4), V_Cint(2, 5), V_Cint(2, 6), V_Cint(2, 7), V_Cint(2, 8), V_Cint(2, 9), V_Cint(2, 10), V_Cint(2, 11), V_Cint(2, 12), V_Cint(2, 13), V_Cint(2, 14), V_Cint(2, 15), V_Cint(2, 16), V_Cint(2, 17), V_Cint(2, 18), V_Cint(2, 19), V_Cint(2, 20), V_Cint(2, 21), V_Cint(2, 22), V_Cint(2, 23),
                                                                                 V_Cint(3, 0), V_Cint(3, 1), V_Cint(3, 2), V_Cint(3, 3), V_Cint(3, 4), V_Cint(3, 5), V_Cint(3, 6), V_Cint(3, 7), V_Cint(3, 8), V_Cint(3, 9), V_Cint(3, 10), V_Cint(3, 11), V_Cint(3, 12), V_Cint(3, 13), V_Cint(3, 14), V_Cint(3, 15), V_Cint(3, 16), V_Cint(3, 17), V_Cint(3, 18), V_Cint(3, 19), V_Cint(3, 20), V_Cint(3, 21), V_Cint(3, 22), V_Cint(3, 23),
                                                                                 V_Cint(4, 0), V_Cint(4, 1), V_Cint(4, 2), V_Cint(4, 3), V_Cint(4, 4), V_Cint(4, 5), V_Cint(4, 6), V_Cint(4, 7), V_Cint(4, 8), V_Cint(4, 9), V_Cint(4, 10), V_Cint(4, 11), V_Cint(4, 12), V_Cint(4, 13), V_Cint(4, 14), V_Cint(4, 15), V_Cint(4, 16), V_Cint(4, 17), V_Cint(4, 18), V_Cint(4, 19), V_Cint(4, 20), V_Cint(4, 21), V_Cint(4, 22), V_Cint(4, 23),
                                                                                 V_Cint(5, 0), V_Cint(5, 1), V_Cint(5, 2), V_Cint(5, 3), V_Cint(5, 4), V_Cint(5, 5), V_Cint(5, 6), V_Cint(5, 7), V_Cint(5, 8), V_Cint(5, 9), V_Cint(5, 10), V_Cint(5, 11), V_Cint(5, 12), V_Cint(5, 13), V_Cint(5, 14), V_Cint(5, 15), V_Cint(5, 16), V_Cint(5, 17), V_Cint(5, 18), V_Cint(5, 19), V_Cint(5, 20), V_Cint(5, 21), V_Cint(5, 22), V_Cint(5, 23),
                                                                                 V_Cint(6, 0), V_Cint(6, 1), V_Cint(6, 2), V_Cint(6, 3), V_Cint(6, 4), V_Cint(6, 5), V_Cint(6, 6), V_Cint(6, 7), V_Cint(6, 8), V_Cint(6, 9), V_Cint(6, 10), V_Cint(6, 11), V_Cint(6, 12), V_Cint(6, 13), V_Cint(6, 14), V_Cint(6, 15), V_Cint(6, 16), V_Cint(6, 17), V_Cint(6, 18), V_Cint(6, 19), V_Cint(6, 20), V_Cint(6, 21), V_Cint(6, 22), V_Cint(6, 23)
                                                                                   })
        ' The arrays are released once their values are copied into the rows. The Dim inside the
        ' loop creates new arrays for the next schedule.
        V_T_in = Nothing
        V_PATM = Nothing
        V_Cint = Nothing
        V_T_inV = Nothing

        ' The four rows fill the group in the order they were added: winter set point, summer set
        ' point, ventilation air flow, internal loads.
        document.MailMerge.ExecuteNestedGroup(datasetProva, fieldNames)

        ' This is the same gate as for the 2a document: Err is cleared, so only a Save or Close
        ' failure keeps the file out of the list.
        Err.Clear()
        document.Save(nF)
        document.Close()
        If Err.Number = 0 AndAlso IO.File.Exists(nF) Then files.Add(nF)

      Next

    Next

    ' CreateControl forces the control's handle to be created. The TextControl is never placed on
    ' a form here and is only used to load, append and save files.
    Dim TXC As New TXTextControl.TextControl()
    TXC.CreateControl()
    ' first decides which file starts the chapter. The first existing path is loaded with
    ' CaricaFile, and each later one is appended with AccodaFile. If Template is missing, the
    ' first existing zone document starts the chapter instead.
    Dim first As Boolean = True
    For Each nF In files
      If System.IO.File.Exists(nF) Then
        If first = True Then
          ' Path.Combine returns nF unchanged when nF is rooted. Paths built from a rooted
          ' pFoldertemp, or a rooted Template, therefore pass through as they are; only a relative
          ' path is resolved against ClGlobal.folderTemp.
          Strumenti.GestoreTxtControl.CaricaFile(TXC, Path.Combine(ClGlobal.folderTemp, nF), False)
          first = False
        Else
          Strumenti.GestoreTxtControl.AccodaFile(TXC, Path.Combine(ClGlobal.folderTemp, nF), True)

        End If
      End If
    Next

    ' The joined document is saved to a separate file first, and Template is replaced only when
    ' the save succeeded.
    fileDest = Path.Combine(pFoldertemp, "DiagnosiDin_Cap06_joined" & Path.GetExtension(Template))
    ' A joined file left from an earlier run is deleted first, so the File.Exists check below can
    ' only pass for the file written by this SalvaFile call.
    If IO.File.Exists(fileDest) Then IO.File.Delete(fileDest)
    Err.Clear()
    Strumenti.GestoreTxtControl.SalvaFile(TXC, fileDest)
    If Err.Number = 0 AndAlso IO.File.Exists(fileDest) Then
      ' Template is deleted before the move, because File.Move throws when the destination already
      ' exists. If SalvaFile failed, Template keeps the merged first part and the joined file is
      ' not moved.
      If IO.File.Exists(Template) Then IO.File.Delete(Template)
      IO.File.Move(fileDest, Template)
    End If
    ' The control is disposed after the save attempt, whether or not that save succeeded.
    TXC.Dispose()
    ' This removes Template, which is always at index 0, so the finished chapter is not among the
    ' paths passed to pulisciTemp; only the zone documents that were saved are passed.
    files.RemoveAt(0)
    pulisciTemp(files)


  End Sub


End Class
