''' <summary>
''' Builds the winter heating-load report as a Word document by mail-merging project results into
''' .doc templates and joining the pieces. The constructor starts the project calculation on a
''' background thread, and the IstanzaProgetto property joins that thread when it is read, so
''' readers of zone and room data wait for finished results. stampaTutto starts one chart thread per
''' heated zone and then calls the four chapter builders in a fixed order. Each builder fills copies
''' of its templates from DataSets, queues the resulting files and concatenates them into one
''' chapter file. stampaTutto joins the chapters into the final document, adds page numbers through
''' a text control, and returns its path.
''' </summary>
Public Class clStampaCarichiInvernali
    ''' <summary>
    ''' Building and project are taken from the globals once, when the instance is created, because
    ''' field initializers run before the constructor body; a later reassignment of the globals does
    ''' not reach this instance.
    ''' </summary>
    Private p_ed As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
    Private p_prog As Archivi.clProgetto = Archivi.ClGlobal.prog
    ''' <summary>
    ''' Created by the constructor and calculated on ThreadIstanzaProgetto. Read it through
    ''' IstanzaProgetto, which waits for that calculation, rather than through this field.
    ''' </summary>
    Private _istanzaProgetto As clCalcoloProgetto

    ''' <summary>
    ''' Temp folder captured from the globals. Merged pieces, chart images and chapter files are
    ''' written here.
    ''' </summary>
    Private foldertemp As String = Archivi.ClGlobal.folderTemp

    ''' <summary>
    ''' Optional progress window. Every progress update in the class is guarded, so when this is
    ''' Nothing all updates are skipped.
    ''' </summary>
    Private frmStatus As frmStatus

    Private ThreadIstanzaProgetto As System.Threading.Thread

    ''' <summary>
    ''' Set to True by the calculation thread after Calcola returns. While it is False,
    ''' IstanzaProgetto blocks on Join.
    ''' </summary>
    Private istanzaProgetto_Calcolate As Boolean = False

    ''' <summary>
    ''' Fixed to TUTTO and passed only to Calcola_VolumeNetto in stampaCapitolo4.
    ''' </summary>
    Private Cosa_S_V As Archivi.clProprietaProgetto.E_COSA_S_V = Archivi.clProprietaProgetto.E_COSA_S_V.TUTTO

    ''' <summary>
    ''' Holds one chart thread per heated zone, keyed by zone GUID. GeneraTuttiIGrafici fills it,
    ''' and stampaCapitolo1_2 joins each entry before it reads that zone's chart image.
    ''' </summary>
    Private dictThread As Dictionary(Of String, System.Threading.Thread)

    ''' <summary>
    ''' Starts Calcola on a background thread so the report can be prepared while it runs. When a
    ''' progress form is given, sizing its Maximum reads the zone count through IstanzaProgetto,
    ''' which waits for the calculation. In that case the constructor returns only after Calcola has
    ''' finished.
    ''' </summary>
    Public Sub New(ByVal GUID As String, Optional ByVal frmStatus As frmStatus = Nothing)
        _istanzaProgetto = New clCalcoloProgetto(GUID, p_ed, p_prog, foldertemp, Nothing, Nothing, Nothing)

        If ThreadIstanzaProgetto IsNot Nothing Then
            ThreadIstanzaProgetto.Abort()
        End If
        ' The thread runs Calcola_istanzaProgetto_Thread, which calculates on _istanzaProgetto and
        ' then sets istanzaProgetto_Calcolate.
        ThreadIstanzaProgetto = New System.Threading.Thread(AddressOf Calcola_istanzaProgetto_Thread)
        ThreadIstanzaProgetto.Start()

        If Not IsNothing(frmStatus) Then

            Me.frmStatus = frmStatus
            ' Worked example: with 2 heated zones and 10 rooms in total, Maximum = 7 + (2 − 1) × 8
            ' + 10 × 3 = 45. The Avanza calls in the chapter builders move the bar toward this
            ' value.
            Me.frmStatus.Maximum = 7 + (IstanzaProgetto.ZoneRiscaldate.Count - 1) * 8 + (p_prog.IstanzaProprieta.NTotLocaliEdificio * 3)
            Me.frmStatus.Show()
            ' DoEvents lets the form paint before the constructor carries on with the UI thread.
            Application.DoEvents()
        End If

        ' Must exist before stampaTutto calls GeneraTuttiIGrafici, which adds one entry per zone.
        dictThread = New Dictionary(Of String, Threading.Thread)
    End Sub

    ''' <summary>
    ''' Gives the calculated project. While the flag is False it joins the calculation thread, so
    ''' callers see finished results; once the flag is set, no wait occurs. It returns Nothing only
    ''' when the calculation object was never created.
    ''' </summary>
    Private ReadOnly Property IstanzaProgetto() As clCalcoloProgetto
        Get
            If _istanzaProgetto Is Nothing Then Return Nothing

            If Not istanzaProgetto_Calcolate Then
                ThreadIstanzaProgetto.Join()
            End If

            Return _istanzaProgetto
        End Get
    End Property


    ''' <summary>
    ''' Entry point for the full report. It launches the chart threads first, so charts render while
    ''' the first chapter is being built. It then collects the four chapter files in a fixed order
    ''' and joins them into one document, returning that path, or an empty string when nothing was
    ''' assembled. Under On Error Resume Next, a failing statement is skipped and execution
    ''' continues with the next one.
    ''' </summary>
    Public Function stampaTutto() As String
        On Error Resume Next

        ' The final path comes from NomeProgressivo for this base name in the temp folder. The
        ' chapter builders use fixed names instead.
        Dim pathRelazioneCaricoInvCap1_2 As String = TERMOLOG.Strumenti.Programma.NomeProgressivo(foldertemp, "Calcolo di progetto.doc")
        ' Starts as Nothing and is handed to AccodaFile for each chapter. The report is written
        ' only if it is no longer Nothing after that loop.
        Dim Relazione As Syncfusion.DocIO.DLS.WordDocument = Nothing

        Dim listaFiles As New List(Of String)

        If Not IsNothing(frmStatus) Then
            frmStatus.Text = "Stampa relazione carico invernale"
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If



        ' Must run before stampaCapitolo1_2, which joins each zone's thread from dictThread and
        ' then loads the PNG that thread produced. Earlier PNGs are deleted first, so a missing
        ' chart yields an empty image rather than a stale one.
        GeneraTuttiIGrafici()


        ' The order of these calls sets the chapter order in the report. A builder may return an
        ' empty string; the File.Exists check below skips such paths.
        listaFiles.Add(stampaCapitolo1_2())
        listaFiles.Add(stampaCapitolo3())
        listaFiles.Add(stampaCapitolo4())
        listaFiles.Add(stampaCapitolo5())




        ' Each chapter file is deleted right after it is passed to AccodaFile, which frees the
        ' fixed chapter names for the next run.
        For Each file As String In listaFiles
            If IO.File.Exists(file) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(Relazione, file, False)

                ' alla fine di tutto elimino il file appena accodato
                IO.File.Delete(file)
            End If
        Next

        ' The document is saved and closed, then reopened in a text control. Page numbers are
        ' added there and saved back to the same path, so the returned file has gone through both
        ' ApplicaStile and aggiungiNumeroDiPagina.
        If Not IsNothing(Relazione) Then
            TERMOLOG.Strumenti.GestoreSyncfusion.ApplicaStile(Relazione)
            Relazione.Save(pathRelazioneCaricoInvCap1_2)
            Relazione.Close()

            Dim Relazione_tx As New TXTextControl.TextControl
            ' CreateControl forces creation of the control and its handle without showing it on
            ' any form.
            Relazione_tx.CreateControl()

            TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(Relazione_tx, pathRelazioneCaricoInvCap1_2, True)
            TERMOLOG.Strumenti.GestoreTxtControl.aggiungiNumeroDiPagina(Relazione_tx)

            ' come ultima cosa salvo le modifiche
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(Relazione_tx, pathRelazioneCaricoInvCap1_2)

            ' Disposed here because the control was never placed on a form that would dispose it.
            Relazione_tx.Dispose()

            Return pathRelazioneCaricoInvCap1_2

        End If

        ' Reached only when no document was assembled. The progress bar is filled before the empty
        ' string is returned.
        If Not IsNothing(frmStatus) Then
            frmStatus.Value = frmStatus.Maximum
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Builds the chapter 1–2 file as a sequence of filled templates. First comes one summary
    ''' document for all units, then, for each unit, a zone summary followed by one room document
    ''' per zone of that unit. Each piece is opened from a copy of its template, merged, saved, and
    ''' its path queued in listaDaAccodare. At the end the queue is concatenated into
    ''' RelCaricoInvCap1_2.doc. Load figures are sums of room outPRO_H values, so they need the
    ''' finished calculation.
    ''' </summary>
    Public Function stampaCapitolo1_2() As String
        On Error Resume Next
        Dim listaDaAccodare As New List(Of String)

        ' The template is copied over any earlier copy, and the copy is what gets opened, merged
        ' and saved.
        Dim pathSegnaposti As String = IO.Path.Combine(foldertemp, "CarichiInvernali12831_1_2.doc")
        Dim pathDoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap1_2.doc")

        IO.File.Copy(pathDoc, pathSegnaposti, True)

        Dim Relazione As New Syncfusion.DocIO.DLS.WordDocument

        Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

        ' Setting the option to remove the group when there is no data
        Relazione.MailMerge.RemoveEmptyGroup = True
        'Setting the option to remove all the empty parapraphs in the document.
        Relazione.MailMerge.RemoveEmptyParagraphs = True
        'Setting the option to clear the fields when there is no data
        Relazione.MailMerge.ClearFields = True
        ' Clears any field mappings, so merge fields are matched against the DataSet column names
        ' as they stand.
        Relazione.MailMerge.MappedFields.Clear()

        ' Reused for every merge in this method: cleared and refilled with one entry whose key is
        ' the DataSet table name. That name must match a group of the same name in the template.
        Dim listDictionaryEntry As New ArrayList

        If Not IsNothing(Me.frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        '=intestazione progetto=========================================================
        Dim DatasetIntestazioneConDescr As New DataSet

        DatasetIntestazioneConDescr.Tables.Add("copertina")

        DatasetIntestazioneConDescr.Tables("copertina").Columns.Add("Comune", GetType(String))
        DatasetIntestazioneConDescr.Tables("copertina").Columns.Add("Provincia", GetType(String))

        listDictionaryEntry.Clear()
        Dim objDict As New DictionaryEntry("copertina", String.Empty)
        listDictionaryEntry.Add(objDict)

        ' One cover row, from p_prog.Comune and the Provincia of istanzaComune.
        DatasetIntestazioneConDescr.Tables("copertina").Rows.Add(p_prog.Comune, p_prog.istanzaComune.Provincia)

        Relazione.MailMerge.ExecuteNestedGroup(DatasetIntestazioneConDescr, listDictionaryEntry)

        If Not IsNothing(Me.frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If

        '=carichi aggregati UI=========================================================
        Dim DatasetCaricoTermico_UI As New DataSet

        DatasetCaricoTermico_UI.Tables.Add("Carico_UI")

        DatasetCaricoTermico_UI.Tables("Carico_UI").Columns.Add("Nome_UI", GetType(String))
        DatasetCaricoTermico_UI.Tables("Carico_UI").Columns.Add("Sup_utile", GetType(String))
        DatasetCaricoTermico_UI.Tables("Carico_UI").Columns.Add("Carico_totale_UI", GetType(String))
        DatasetCaricoTermico_UI.Tables("Carico_UI").Columns.Add("Carico_termico_specifico_UI", GetType(String))


        listDictionaryEntry.Clear()
        objDict = New DictionaryEntry("Carico_UI", String.Empty)
        listDictionaryEntry.Add(objDict)

        ' Per-unit totals are kept to fill the detail table later. ElementoCaricoTermico is a
        ' structure, so Add stores a copy and elemento can be reused for the next unit.
        Dim ListaCarichiUI As New List(Of ElementoCaricoTermico)
        Dim elemento As ElementoCaricoTermico
        Dim sup As Double
        Dim nomefile As String

        For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
            ' Resetting the structure to Nothing for each unit keeps the previous unit's sums from
            ' carrying into this one.
            elemento = Nothing
            elemento.scope = "UI"
            elemento.nome = UI.Nome
            sup = 0

            ' A unit's zones are found by matching ZR.GUID_UI against UI.GUID across all zones,
            ' and zones of other units are skipped. Fiw, Fi_v and Fi_rh are summed over every room
            ' of the matching zones, and the surface is summed from ZR.SupUtile.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For

                For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    elemento.Fi += loc.outPRO_H.Fiw
                    elemento.Fi_v += loc.outPRO_H.Fi_v
                    elemento.Fi_rh += loc.outPRO_H.Fi_rh
                Next
                sup = sup + ZR.SupUtile

            Next

            ListaCarichiUI.Add(elemento)
            ' Specific load is total load divided by surface. Example: rooms summing to Fi 1800,
            ' Fi_v 500 and Fi_rh 200 over a surface of 80.0 give Carico_totale_UI "2,500.0" and a
            ' specific value of "31.250". The separators follow the current culture.
            DatasetCaricoTermico_UI.Tables("Carico_UI").Rows.Add(elemento.nome, Format(sup, "#,##0.0"), Format(elemento.Fi_tot, "#,##0.0"), Format(elemento.Fi_tot / sup, "#,##0.000"))
        Next

        Relazione.MailMerge.ExecuteNestedGroup(DatasetCaricoTermico_UI, listDictionaryEntry)

        If Not IsNothing(Me.frmStatus) Then
            frmStatus.Avanza(1)
            Application.DoEvents()
        End If


        '=dettaglio fabbisogni UI=========================================================
        Dim DatasetDettaglioCaricoTermico_UI As New DataSet

        DatasetDettaglioCaricoTermico_UI.Tables.Add("Componenti_UI")

        DatasetDettaglioCaricoTermico_UI.Tables("Componenti_UI").Columns.Add("Nome_UI", GetType(String))
        DatasetDettaglioCaricoTermico_UI.Tables("Componenti_UI").Columns.Add("FI_trasm", GetType(String))
        DatasetDettaglioCaricoTermico_UI.Tables("Componenti_UI").Columns.Add("FI_Vent", GetType(String))
        DatasetDettaglioCaricoTermico_UI.Tables("Componenti_UI").Columns.Add("Fi_rh", GetType(String))

        listDictionaryEntry.Clear()
        objDict = New DictionaryEntry("Componenti_UI", String.Empty)
        listDictionaryEntry.Add(objDict)

        ' The detail table reuses the sums computed above instead of walking the rooms again.
        For Each ZR As ElementoCaricoTermico In ListaCarichiUI
            DatasetDettaglioCaricoTermico_UI.Tables("Componenti_UI").Rows.Add(ZR.nome,
                                                                                        Format(ZR.Fi, "#,##0.0"), Format(ZR.Fi_v, "#,##0.0"), Format(ZR.Fi_rh, "#,##0.0"))
        Next

        Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglioCaricoTermico_UI, listDictionaryEntry)

        ' The merged document is saved over the copied template, and its path is queued first, so
        ' the summary opens the chapter.
        Relazione.Save(pathSegnaposti)
        Relazione.Close()
        ListaCarichiUI = Nothing
        listaDaAccodare.Add(pathSegnaposti)


        ' Per-unit section. Temp names embed UI.GUID, and ZR.GUID for room documents, so each
        ' piece gets its own file and none overwrites another.
        For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
            pathSegnaposti = IO.Path.Combine(foldertemp, "CarichiInvernali12831_1_2_UI_" & UI.GUID & ".doc")
            pathDoc = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap2_Zona.doc")

            IO.File.Copy(pathDoc, pathSegnaposti, True)

            Relazione = New Syncfusion.DocIO.DLS.WordDocument

            Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

            ' Setting the option to remove the group when there is no data
            Relazione.MailMerge.RemoveEmptyGroup = True
            'Setting the option to remove all the empty parapraphs in the document.
            Relazione.MailMerge.RemoveEmptyParagraphs = True
            'Setting the option to clear the fields when there is no data
            Relazione.MailMerge.ClearFields = True
            Relazione.MailMerge.MappedFields.Clear()


            If Not IsNothing(Me.frmStatus) Then
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If

            '=UI=========================================================
            DatasetIntestazioneConDescr = New DataSet

            DatasetIntestazioneConDescr.Tables.Add("Carico_Unita")

            DatasetIntestazioneConDescr.Tables("Carico_Unita").Columns.Add("Nome_UI", GetType(String))

            listDictionaryEntry.Clear()
            objDict = New DictionaryEntry("Carico_Unita", String.Empty)
            listDictionaryEntry.Add(objDict)

            DatasetIntestazioneConDescr.Tables("Carico_Unita").Rows.Add(UI.Nome)

            Relazione.MailMerge.ExecuteNestedGroup(DatasetIntestazioneConDescr, listDictionaryEntry)

            If Not IsNothing(Me.frmStatus) Then
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If

            '=TAB zone riscaldate  =========================================================
            DatasetCaricoTermico_UI = New DataSet

            DatasetCaricoTermico_UI.Tables.Add("Carico_Zone")

            DatasetCaricoTermico_UI.Tables("Carico_Zone").Columns.Add("Nome_Zona", GetType(String))
            DatasetCaricoTermico_UI.Tables("Carico_Zone").Columns.Add("Sup_utile_Zona", GetType(String))
            DatasetCaricoTermico_UI.Tables("Carico_Zone").Columns.Add("Carico_totale_Zona", GetType(String))
            DatasetCaricoTermico_UI.Tables("Carico_Zone").Columns.Add("Carico_termico_specifico_Zona", GetType(String))

            listDictionaryEntry.Clear()
            objDict = New DictionaryEntry("Carico_Zone", String.Empty)
            listDictionaryEntry.Add(objDict)

            Dim ListaCarichiZone As New List(Of ElementoCaricoTermico)

            ' Same room sums as in the unit loop, but per zone, with ZR.SupUtile as the surface.
            ' Example: a zone of 40.0 whose rooms total 1250 shows "1,250.0" and "31.250".
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For
                elemento = Nothing
                elemento.scope = "ZR"
                elemento.nome = ZR.Descrizione

                For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    elemento.Fi += loc.outPRO_H.Fiw
                    elemento.Fi_v += loc.outPRO_H.Fi_v
                    elemento.Fi_rh += loc.outPRO_H.Fi_rh
                Next

                ListaCarichiZone.Add(elemento)
                DatasetCaricoTermico_UI.Tables("Carico_Zone").Rows.Add(ZR.Descrizione, Format(ZR.SupUtile, "#,##0.0"), Format(elemento.Fi_tot, "#,##0.0"), Format(elemento.Fi_tot / ZR.SupUtile, "#,##0.000"))
            Next

            Relazione.MailMerge.ExecuteNestedGroup(DatasetCaricoTermico_UI, listDictionaryEntry)

            If Not IsNothing(Me.frmStatus) Then
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If


            '=dettaglio fabbisogni Zone riscaldate=========================================================
            DatasetDettaglioCaricoTermico_UI = New DataSet

            DatasetDettaglioCaricoTermico_UI.Tables.Add("Componenti_Zone")

            DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Zone").Columns.Add("Nome_Zona", GetType(String))
            DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Zone").Columns.Add("FI_trasm", GetType(String))
            DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Zone").Columns.Add("FI_Vent", GetType(String))
            DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Zone").Columns.Add("Fi_rh", GetType(String))

            listDictionaryEntry.Clear()
            objDict = New DictionaryEntry("Componenti_Zone", String.Empty)
            listDictionaryEntry.Add(objDict)

            For Each ZR As ElementoCaricoTermico In ListaCarichiZone
                DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Zone").Rows.Add(ZR.nome,
                                                                                            Format(ZR.Fi, "#,##0.0"), Format(ZR.Fi_v, "#,##0.0"), Format(ZR.Fi_rh, "#,##0.0"))
            Next

            Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglioCaricoTermico_UI, listDictionaryEntry)

            Relazione.Save(pathSegnaposti)
            Relazione.Close()
            ListaCarichiZone = Nothing


            listaDaAccodare.Add(pathSegnaposti)

            ' Room documents follow this unit's zone summary in the queue, one per zone of the
            ' unit, in ZoneRiscaldate order.
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For

                '=====================================================================CARICHI PER LOCALE
                pathSegnaposti = IO.Path.Combine(foldertemp, "CarichiInvernali12831_1_2_" & ZR.GUID & ".doc")
                pathDoc = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap2_Locale.doc")

                IO.File.Copy(pathDoc, pathSegnaposti, True)

                Relazione = New Syncfusion.DocIO.DLS.WordDocument

                Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

                ' Setting the option to remove the group when there is no data
                Relazione.MailMerge.RemoveEmptyGroup = True
                'Setting the option to remove all the empty parapraphs in the document.
                Relazione.MailMerge.RemoveEmptyParagraphs = True
                'Setting the option to clear the fields when there is no data
                Relazione.MailMerge.ClearFields = True
                Relazione.MailMerge.MappedFields.Clear()

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                '=========================================================INTESTAZIONE GRAFICO
                DatasetIntestazioneConDescr = New DataSet

                DatasetIntestazioneConDescr.Tables.Add("Carico_intro")

                DatasetIntestazioneConDescr.Tables("Carico_intro").Columns.Add("Nome_Zona", GetType(String))
                DatasetIntestazioneConDescr.Tables("Carico_intro").Columns.Add("Grafico_zona", GetType(Image))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("Carico_intro", String.Empty)
                listDictionaryEntry.Add(objDict)

                ' Waits for this zone's chart thread before its PNG is read; a zone with no entry
                ' in dictThread is not waited for. If the PNG is absent, the row carries Nothing
                ' in the Grafico_zona column.
                If dictThread.ContainsKey(ZR.GUID) Then dictThread(ZR.GUID).Join()
                nomefile = IO.Path.Combine(foldertemp, "CHART_FABBISOGNO_INVERNALE_" & ZR.GUID & ".png")
                Dim immagineGrafico As Image = Nothing
                If IO.File.Exists(nomefile) Then
                    ' The image is loaded and passed through Ridimensiona with 600 before it goes
                    ' into the image column of the merge.
                    immagineGrafico = TERMOLOG.Strumenti.Immagini.Ridimensiona(TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomefile), 600)
                End If


                DatasetIntestazioneConDescr.Tables("Carico_intro").Rows.Add(ZR.Descrizione, immagineGrafico)
                Relazione.MailMerge.ExecuteNestedGroup(DatasetIntestazioneConDescr, listDictionaryEntry)

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                '========================================================CARICO COMPLESSIVO
                DatasetCaricoTermico_UI = New DataSet
                DatasetCaricoTermico_UI.Tables.Add("Carico_Locale")
                DatasetCaricoTermico_UI.Tables("Carico_Locale").Columns.Add("Nome_Locale", GetType(String))
                DatasetCaricoTermico_UI.Tables("Carico_Locale").Columns.Add("Sup_utile_Locale", GetType(String))
                DatasetCaricoTermico_UI.Tables("Carico_Locale").Columns.Add("Carico_totale_Locale", GetType(String))
                DatasetCaricoTermico_UI.Tables("Carico_Locale").Columns.Add("Carico_termico_specifico_Locale", GetType(String))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("Carico_Locale", String.Empty)
                listDictionaryEntry.Add(objDict)

                Dim ListaCarichiLoc As New List(Of ElementoCaricoTermico)
                ' One reset before the loop is enough here, because each field is assigned, not
                ' accumulated, for every room.
                elemento = Nothing

                For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    elemento.nome = loc.Descrizione
                    elemento.scope = "Loc"
                    elemento.Fi = loc.outPRO_H.Fiw
                    elemento.Fi_v = loc.outPRO_H.Fi_v
                    elemento.Fi_rh = loc.outPRO_H.Fi_rh
                    ListaCarichiLoc.Add(elemento)
                    ' Room specific load, for example Fi_tot 900.0 over SUtile 20.0, gives
                    ' "45.000".
                    DatasetCaricoTermico_UI.Tables("Carico_Locale").Rows.Add(loc.Descrizione, Format(loc.SUtile, "#,##0.0"), Format(elemento.Fi_tot, "#,##0.0"), Format(elemento.Fi_tot / loc.SUtile, "#,##0.000"))
                Next

                Relazione.MailMerge.ExecuteNestedGroup(DatasetCaricoTermico_UI, listDictionaryEntry)

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                '========================================================DETTAGLIO
                DatasetDettaglioCaricoTermico_UI = New DataSet

                DatasetDettaglioCaricoTermico_UI.Tables.Add("Componenti_Locale")

                DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Locale").Columns.Add("Nome_Locale", GetType(String))
                DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Locale").Columns.Add("FI_trasm", GetType(String))
                DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Locale").Columns.Add("FI_Vent", GetType(String))
                DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Locale").Columns.Add("Fi_rh", GetType(String))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("Componenti_Locale", String.Empty)
                listDictionaryEntry.Add(objDict)

                For Each car As ElementoCaricoTermico In ListaCarichiLoc
                    DatasetDettaglioCaricoTermico_UI.Tables("Componenti_Locale").Rows.Add(car.nome,
                                                                                                        Format(car.Fi, "#,##0.0"), Format(car.Fi_v, "#,##0.0"), Format(car.Fi_rh, "#,##0.0"))
                Next

                Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglioCaricoTermico_UI, listDictionaryEntry)

                Relazione.Save(pathSegnaposti)
                Relazione.Close()

                listaDaAccodare.Add(pathSegnaposti)

            Next
        Next

        ' The room documents are filled by now, so the chart PNGs are deleted and a later run
        ' cannot merge stale images.
        TERMOLOG.Strumenti.Programma.EliminaFiles("CHART_FABBISOGNO_INVERNALE_*.png", foldertemp)

        ' Concatenates the queue in insertion order: the summary, then each unit's zone document
        ' followed by that unit's room documents. Each piece is deleted once it has been handed to
        ' AccodaFile.
        Dim pathRelazioneCaricoInvCap1_2 As String = IO.Path.Combine(foldertemp, "RelCaricoInvCap1_2.doc")
        Relazione = New Syncfusion.DocIO.DLS.WordDocument
        For Each file As String In listaDaAccodare
            If IO.File.Exists(file) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(Relazione, file, False)
                ' alla fine di tutto elimino il file appena accodato
                IO.File.Delete(file)
            End If
        Next

        If Not IsNothing(Relazione) Then
            Relazione.Save(pathRelazioneCaricoInvCap1_2)
            Relazione.Close()

            Return pathRelazioneCaricoInvCap1_2
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Builds the per-room transmission chapter. The chapter's intro template comes first in the
    ''' queue, followed by one filled Cap3_Dispersioni copy per room, walked unit by unit and zone
    ''' by zone. Each room document has a header row with names, deltaTeta and the room's Fiw, plus
    ''' one row per dispersion of the room. The queued files are then concatenated into
    ''' RelCaricoInvCap3.doc.
    ''' </summary>
    Public Function stampaCapitolo3() As String
        On Error Resume Next
        Dim listaDaAccodare As New List(Of String)

        Dim pathDoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap3.doc")
        ' The intro is queued as the template path itself, with no copy and no merge, so it is
        ' appended ahead of the room documents as it stands.
        listaDaAccodare.Add(pathDoc)

        Dim Relazione As Syncfusion.DocIO.DLS.WordDocument

        Dim pathSegnaposti As String
        For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For

                For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    ' The temp name embeds loc.GUID, giving one file per room.
                    pathSegnaposti = IO.Path.Combine(foldertemp, "CarichiInvernali12831_3_" & loc.GUID & ".doc")
                    pathDoc = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap3_Dispersioni.doc")

                    IO.File.Copy(pathDoc, pathSegnaposti, True)

                    Relazione = New Syncfusion.DocIO.DLS.WordDocument

                    Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

                    ' Setting the option to remove the group when there is no data
                    Relazione.MailMerge.RemoveEmptyGroup = True
                    'Setting the option to remove all the empty parapraphs in the document.
                    Relazione.MailMerge.RemoveEmptyParagraphs = True
                    'Setting the option to clear the fields when there is no data
                    Relazione.MailMerge.ClearFields = True
                    Relazione.MailMerge.MappedFields.Clear()

                    ' Declared inside the loop, so each room starts with a fresh list.
                    Dim listDictionaryEntry As New ArrayList
                    Dim objDict As DictionaryEntry

                    If Not IsNothing(Me.frmStatus) Then
                        frmStatus.Avanza(1)
                        Application.DoEvents()
                    End If

                    '=DATI GENERALI================================================================================
                    Dim DatasetDettaglio As New DataSet

                    DatasetDettaglio.Tables.Add("DettagliCarico")

                    DatasetDettaglio.Tables("DettagliCarico").Columns.Add("NomeUI", GetType(String))
                    DatasetDettaglio.Tables("DettagliCarico").Columns.Add("NomeZona", GetType(String))
                    DatasetDettaglio.Tables("DettagliCarico").Columns.Add("Nome_Locale", GetType(String))
                    DatasetDettaglio.Tables("DettagliCarico").Columns.Add("DTprogetto", GetType(String))
                    DatasetDettaglio.Tables("DettagliCarico").Columns.Add("FITLocale", GetType(String))

                    listDictionaryEntry.Clear()
                    objDict = New DictionaryEntry("DettagliCarico", String.Empty)
                    listDictionaryEntry.Add(objDict)

                    ' deltaTeta gets one decimal and Fiw three: 20 and 845.2 render as "20.0" and
                    ' "845.200".
                    DatasetDettaglio.Tables("DettagliCarico").Rows.Add(UI.Nome, ZR.Descrizione, loc.Descrizione,
                                                                           Format(loc.outPRO_H.deltaTeta, "#,##0.0"), Format(loc.outPRO_H.Fiw, "#,##0.000"))
                    Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

                    If Not IsNothing(Me.frmStatus) Then
                        frmStatus.Avanza(1)
                        Application.DoEvents()
                    End If


                    '=einamico=========================================================
                    DatasetDettaglio = New DataSet

                    DatasetDettaglio.Tables.Add("FI_dispersione")

                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Dispersione", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Verso", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Or", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("e", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Area", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Trasm", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("Hix", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("btrx", GetType(String))
                    DatasetDettaglio.Tables("FI_dispersione").Columns.Add("FIT", GetType(String))

                    listDictionaryEntry.Clear()
                    objDict = New DictionaryEntry("FI_dispersione", String.Empty)
                    listDictionaryEntry.Add(objDict)

                    For Each disp As Archivi.Edificio.clDispersione_11300 In loc.collDispersioni
                        ' A window takes its U from the stored structure (strut.Uw), looked up by
                        ' type and IDStruttura, and reports outPRO_H.Fiw. Other elements use
                        ' disp.U and outPRO_H.Fi. Hix is evaluated with the same U that the row
                        ' shows, so the Trasm and Hix columns agree.
                        If disp.tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                            Dim strut As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = p_prog.IstanzaProprieta.RecuperaStruttura(disp.tipoStrutt, disp.IDStruttura, False)
                            DatasetDettaglio.Tables("FI_dispersione").Rows.Add(disp.Elemento_Disperdente, disp.Verso, disp.Direzione, Format(disp.e, "#,##0.00"), Format(disp.AreaNetta, "#,##0.00"), Format(strut.Uw, "#,##0.000"), Format(disp.Hix(strut.Uw), "#,##0.000"), Format(disp.outPRO_H.btrx, "#,##0.00"), Format(disp.outPRO_H.Fiw, "#,##0.000"))
                        Else
                            DatasetDettaglio.Tables("FI_dispersione").Rows.Add(disp.Elemento_Disperdente, disp.Verso, disp.Direzione, Format(disp.e, "#,##0.00"), Format(disp.AreaNetta, "#,##0.00"), Format(disp.U, "#,##0.000"), Format(disp.Hix(disp.U), "#,##0.000"), Format(disp.outPRO_H.btrx, "#,##0.00"), Format(disp.outPRO_H.Fi, "#,##0.000"))
                        End If

                    Next

                    Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

                    Relazione.Save(pathSegnaposti)
                    Relazione.Close()

                    listaDaAccodare.Add(pathSegnaposti)
                Next
            Next
        Next

        ' Concatenated as in the other chapters: the intro first, then the room documents in queue
        ' order.
        Dim pathRelazioneCaricoInvCap3 As String = IO.Path.Combine(foldertemp, "RelCaricoInvCap3.doc")
        Relazione = New Syncfusion.DocIO.DLS.WordDocument
        For Each file As String In listaDaAccodare
            If IO.File.Exists(file) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(Relazione, file, False)
                ' alla fine di tutto elimino il file appena accodato
                IO.File.Delete(file)
            End If
        Next

        If Not IsNothing(Relazione) Then
            Relazione.Save(pathRelazioneCaricoInvCap3)
            Relazione.Close()

            Return pathRelazioneCaricoInvCap3
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Builds the ventilation chapter. The intro template comes first, then one Cap4_Ventilazione
    ''' document per zone, grouped by unit. Each zone document has a header with a net volume, one
    ''' row per room (volume, Vprimo, Hv, deltaTeta, Fi_v) and a totals row. The Vprimo, Hv and Fi_v
    ''' totals are sums over the rooms, while the zone volume is ZR.VolumeNetto.
    ''' </summary>
    Public Function stampaCapitolo4() As String
        On Error Resume Next
        Dim listaDaAccodare As New List(Of String)

        Dim pathDoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap4.doc")
        listaDaAccodare.Add(pathDoc)


        Dim Relazione As Syncfusion.DocIO.DLS.WordDocument

        Dim pathSegnaposti As String
        For Each UI As Archivi.Edificio.UnitàImmobiliare In p_ed.UnitàImmobiliari
            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
                If ZR.GUID_UI <> UI.GUID Then Continue For

                pathSegnaposti = IO.Path.Combine(foldertemp, "CarichiInvernali12831_4_" & ZR.GUID & ".doc")
                pathDoc = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap4_Ventilazione.doc")

                IO.File.Copy(pathDoc, pathSegnaposti, True)

                Relazione = New Syncfusion.DocIO.DLS.WordDocument

                Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

                ' Setting the option to remove the group when there is no data
                Relazione.MailMerge.RemoveEmptyGroup = True
                'Setting the option to remove all the empty parapraphs in the document.
                Relazione.MailMerge.RemoveEmptyParagraphs = True
                'Setting the option to clear the fields when there is no data
                Relazione.MailMerge.ClearFields = True
                Relazione.MailMerge.MappedFields.Clear()

                Dim listDictionaryEntry As New ArrayList
                Dim objDict As DictionaryEntry

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                '=volume netto========================================================
                Dim DatasetDettaglio As New DataSet

                DatasetDettaglio.Tables.Add("DettagliCarico")

                DatasetDettaglio.Tables("DettagliCarico").Columns.Add("NomeUI", GetType(String))
                DatasetDettaglio.Tables("DettagliCarico").Columns.Add("NomeZona", GetType(String))
                DatasetDettaglio.Tables("DettagliCarico").Columns.Add("EdVnetto", GetType(String))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("DettagliCarico", String.Empty)
                listDictionaryEntry.Add(objDict)

                ' The net volume comes from Calcola_VolumeNetto with Cosa_S_V, the project GUID
                ' and the building. None of these arguments is the zone.
                DatasetDettaglio.Tables("DettagliCarico").Rows.Add(UI.Nome, ZR.Descrizione, Format(p_prog.IstanzaProprieta.Calcola_VolumeNetto(Cosa_S_V, IstanzaProgetto.GUID, p_ed), "#,##0.0"))
                Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If

                '=volume netto ventilato========================================================
                DatasetDettaglio = New DataSet

                DatasetDettaglio.Tables.Add("Ventilazione_Locale")

                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("Nome_Locale", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("Volumenetto", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("Ricambio_Vprimo", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("Hv_locale", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("DeltaP", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Locale").Columns.Add("Fi_v_locale", GetType(String))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("Ventilazione_Locale", String.Empty)
                listDictionaryEntry.Add(objDict)
                ' Running totals for the zone row. They are declared inside the zone loop, so each
                ' zone starts at zero. Example: rooms with Fi_v 120.0 and 80.0 give Fi_V_Zona
                ' "200.0".
                Dim cum_PrimoTot As Double = 0
                Dim cum_HV As Double = 0
                Dim cum_Fiv As Double = 0
                For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                    cum_PrimoTot += loc.outPRO_H.Vprimo
                    cum_HV += loc.outPRO_H.Hv
                    cum_Fiv += loc.outPRO_H.Fi_v
                    ' The DeltaP column is filled from outPRO_H.deltaTeta.
                    DatasetDettaglio.Tables("Ventilazione_Locale").Rows.Add(loc.Descrizione, Format(loc.VolumeNetto, "#,##0.0"),
                                                                            Format(loc.outPRO_H.Vprimo, "#,##0.0"), Format(loc.outPRO_H.Hv, "#,##0.0"),
                                                                            Format(loc.outPRO_H.deltaTeta, "#,##0.0"), Format(loc.outPRO_H.Fi_v, "#,##0.0"))
                Next

                Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

                If Not IsNothing(Me.frmStatus) Then
                    frmStatus.Avanza(1)
                    Application.DoEvents()
                End If


                '=volume netto ventilato TOTE========================================================
                DatasetDettaglio = New DataSet

                DatasetDettaglio.Tables.Add("Ventilazione_Tot")
                DatasetDettaglio.Tables("Ventilazione_Tot").Columns.Add("NomeZona", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Tot").Columns.Add("Volume_Zona", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Tot").Columns.Add("Vprimo_Zona", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Tot").Columns.Add("HV_Zona", GetType(String))
                DatasetDettaglio.Tables("Ventilazione_Tot").Columns.Add("Fi_V_Zona", GetType(String))

                listDictionaryEntry.Clear()
                objDict = New DictionaryEntry("Ventilazione_Tot", String.Empty)
                listDictionaryEntry.Add(objDict)

                DatasetDettaglio.Tables("Ventilazione_Tot").Rows.Add(ZR.Descrizione, Format(ZR.VolumeNetto, "#,##0.0"),
                                                                     Format(cum_PrimoTot, "#,##0.0"), Format(cum_HV, "#,##0.0"),
                                                                     Format(cum_Fiv, "#,##0.0"))

                Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)


                Relazione.Save(pathSegnaposti)
                Relazione.Close()

                listaDaAccodare.Add(pathSegnaposti)
            Next
        Next

        Dim pathRelazioneCaricoInvCap4 As String = IO.Path.Combine(foldertemp, "RelCaricoInvCap4.doc")
        Relazione = New Syncfusion.DocIO.DLS.WordDocument
        For Each file As String In listaDaAccodare
            If IO.File.Exists(file) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(Relazione, file, False)
                ' alla fine di tutto elimino il file appena accodato
                IO.File.Delete(file)
            End If
        Next

        If Not IsNothing(Relazione) Then
            Relazione.Save(pathRelazioneCaricoInvCap4)
            Relazione.Close()


            Return pathRelazioneCaricoInvCap4
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Builds the chapter on fRH and room Fi_rh. The intro template comes first, then one
    ''' Cap5_RipresaLocale document per zone. Unlike the other chapters, it walks ZoneRiscaldate
    ''' directly, so zones appear in that order and are not grouped by unit. Each document has one
    ''' row with the zone's fRH and one row per room with SUtile and Fi_rh.
    ''' </summary>
    Public Function stampaCapitolo5() As String
        On Error Resume Next
        Dim listaDaAccodare As New List(Of String)

        Dim pathDoc As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap5.doc")
        listaDaAccodare.Add(pathDoc)

        Dim Relazione As Syncfusion.DocIO.DLS.WordDocument

        Dim pathSegnaposti As String
        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate

            pathSegnaposti = IO.Path.Combine(foldertemp, "CarichiInvernali12831_5_" & ZR.GUID & ".doc")
            pathDoc = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates(), "Relazione_CInvernale_Cap5_RipresaLocale.doc")

            IO.File.Copy(pathDoc, pathSegnaposti, True)

            Relazione = New Syncfusion.DocIO.DLS.WordDocument

            Relazione.Open(pathSegnaposti, Syncfusion.DocIO.FormatType.Doc)

            ' Setting the option to remove the group when there is no data
            Relazione.MailMerge.RemoveEmptyGroup = True
            'Setting the option to remove all the empty parapraphs in the document.
            Relazione.MailMerge.RemoveEmptyParagraphs = True
            'Setting the option to clear the fields when there is no data
            Relazione.MailMerge.ClearFields = True
            Relazione.MailMerge.MappedFields.Clear()

            Dim listDictionaryEntry As New ArrayList
            Dim objDict As DictionaryEntry

            If Not IsNothing(Me.frmStatus) Then
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If

            '=tab frh========================================================
            Dim DatasetDettaglio As New DataSet

            DatasetDettaglio.Tables.Add("Ripresa_Locale")

            DatasetDettaglio.Tables("Ripresa_Locale").Columns.Add("NomeZona", GetType(String))
            DatasetDettaglio.Tables("Ripresa_Locale").Columns.Add("Frh", GetType(String))

            listDictionaryEntry.Clear()
            objDict = New DictionaryEntry("Ripresa_Locale", String.Empty)
            listDictionaryEntry.Add(objDict)

            ' fRH is shown with one decimal, so 11 renders as "11.0".
            DatasetDettaglio.Tables("Ripresa_Locale").Rows.Add(ZR.Descrizione, Format(ZR.fRH, "#,##0.0"))
            Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

            If Not IsNothing(Me.frmStatus) Then
                frmStatus.Avanza(1)
                Application.DoEvents()
            End If


            '=tab frh locale========================================================
            DatasetDettaglio = New DataSet

            DatasetDettaglio.Tables.Add("Ripresa")

            DatasetDettaglio.Tables("Ripresa").Columns.Add("Nome_Locale", GetType(String))
            DatasetDettaglio.Tables("Ripresa").Columns.Add("Sutile", GetType(String))
            DatasetDettaglio.Tables("Ripresa").Columns.Add("Fi_RH_Locale", GetType(String))

            listDictionaryEntry.Clear()
            objDict = New DictionaryEntry("Ripresa", String.Empty)
            listDictionaryEntry.Add(objDict)

            For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
                DatasetDettaglio.Tables("Ripresa").Rows.Add(loc.Descrizione, Format(loc.SUtile, "#,##0.0"),
                                                            Format(loc.outPRO_H.Fi_rh, "#,##0.0"))
            Next

            Relazione.MailMerge.ExecuteNestedGroup(DatasetDettaglio, listDictionaryEntry)

            Relazione.Save(pathSegnaposti)
            Relazione.Close()

            listaDaAccodare.Add(pathSegnaposti)
        Next

        Dim pathRelazioneCaricoInvCap5 As String = IO.Path.Combine(foldertemp, "RelCaricoInvCap5.doc")
        Relazione = New Syncfusion.DocIO.DLS.WordDocument
        For Each file As String In listaDaAccodare
            If IO.File.Exists(file) Then
                TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFile(Relazione, file, False)
                ' alla fine di tutto elimino il file appena accodato
                IO.File.Delete(file)
            End If
        Next

        If Not IsNothing(Relazione) Then
            Relazione.Save(pathRelazioneCaricoInvCap5)
            Relazione.Close()

            Return pathRelazioneCaricoInvCap5
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Renders one zone's chart to a PNG on a chart thread. It copies the shared HTML chart file to
    ''' a per-zone name, so threads for different zones write different files. It fills three series
    ''' with one value per room and calls EsportaPhantom with the per-zone PNG path that
    ''' stampaCapitolo1_2 later loads.
    ''' </summary>
    Private Sub Grafici_Invernale(ByVal ZR As Archivi.Edificio.clZonaRiscaldata_11300, ByVal folderTemp As String)
        On Error Resume Next
        Dim Istogramma As New TERMOLOG.Strumenti.Chart.ctrChartJS

        Istogramma.Height = 300
        ' HTML files come from the global temp folder, while the PNG goes to the folderTemp
        ' argument. GeneraTuttiIGrafici passes the folder captured when this instance was created.
        Dim nomefileSorgente = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_FABBISOGNO_INVERNALE.html")

        Dim nomefile As String = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_FABBISOGNO_INVERNALE_" & ZR.GUID & ".html")
        IO.File.Copy(nomefileSorgente, nomefile, True)

        Istogramma.NomeFile = nomefile

        Istogramma.SvuotaGrafico()
        ' Reading IstanzaProgetto here joins the calculation thread if it has not finished.
        If IstanzaProgetto.ZoneRiscaldate Is Nothing Then Exit Sub

        Dim StrLabel As String = ""
        Dim ArrayLabel As New List(Of String)


        ' Series keyed by legend text. Each list receives one value per labelled room and lines up
        ' by index with ArrayLabel.
        Dim overlaterLegenda As New Dictionary(Of String, List(Of Double))
        overlaterLegenda.Add("Trasmissione Фr", New List(Of Double))
        overlaterLegenda.Add("Ventilazione Фv", New List(Of Double))
        overlaterLegenda.Add("Ripresa Фrh", New List(Of Double))


        For Each loc As Archivi.Edificio.clLocale_11300 In ZR.collLocali
            ' Rooms without dispersions are left out, so the labels and all three series keep the
            ' same length.
            If loc.collDispersioni.Count > 0 Then
                ArrayLabel.Add(loc.Descrizione)
                overlaterLegenda.Item("Trasmissione Фr").Add(loc.outPRO_H.Fi)
                overlaterLegenda.Item("Ventilazione Фv").Add(loc.outPRO_H.Fi_v)
                overlaterLegenda.Item("Ripresa Фrh").Add(loc.outPRO_H.Fi_rh)
            End If
        Next

        StrLabel = ZR.Descrizione
        ' The title is the resource text followed by the zone description.
        Dim titolo As String = My.Resources.Dispersioni_per_trasmissione_v & StrLabel
        Dim sottotitolo As String = ""
        Dim UdM = "W"
        Istogramma.SetGrafico_FabbisognoInvernale(titolo, sottotitolo, UdM, ArrayLabel.ToArray, overlaterLegenda)



        Istogramma.CaricaGrafico(False, "", 0)
        Istogramma.EsportaPhantom(1600, 300, 0, 0, IO.Path.Combine(folderTemp, "CHART_FABBISOGNO_INVERNALE_" & ZR.GUID & ".png"), False, False)

        ArrayLabel = Nothing
        overlaterLegenda.Clear()
        overlaterLegenda = Nothing
    End Sub


    ''' <summary>
    ''' One load row for a unit, zone or room: Fi, Fi_v and Fi_rh, with a display name and a scope
    ''' tag ("UI", "ZR" or "Loc"). Being a structure, it is copied on assignment and on List.Add.
    ''' </summary>
    Private Structure ElementoCaricoTermico
        Public nome As String
        Public Fi As Object
        Public Fi_v As Object
        Public Fi_rh As Object
        Public scope As String

        ''' <summary>
        ''' Sum of the three components, evaluated late-bound because the fields are Object; for
        ''' example 1200 + 300 + 150 = 1650.
        ''' </summary>
        Public ReadOnly Property Fi_tot() As Double
            Get
                Return Fi + Fi_v + Fi_rh
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Deletes earlier chart PNGs, then starts one thread per heated zone. Each thread is stored in
    ''' dictThread under the zone GUID before it starts, so stampaCapitolo1_2 can join it. Zone
    ''' GUIDs must be distinct, since Dictionary.Add throws on a repeated key and this method has no
    ''' error handler.
    ''' </summary>
    Private Sub GeneraTuttiIGrafici()

        TERMOLOG.Strumenti.Programma.EliminaFiles("CHART_FABBISOGNO_INVERNALE_*.png", foldertemp)

        For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In IstanzaProgetto.ZoneRiscaldate
            Dim T As New Threading.Thread(Sub() GeneraTuttiIGrafici_Thread(ZR, foldertemp))
            dictThread.Add(ZR.GUID, T)
            T.Start()
        Next
    End Sub

    ''' <summary>
    ''' Runs on ThreadIstanzaProgetto. Because of On Error Resume Next, the flag is set even if
    ''' Calcola raised an error, so IstanzaProgetto stops waiting in either case.
    ''' </summary>
    Private Sub Calcola_istanzaProgetto_Thread()
        On Error Resume Next
        _istanzaProgetto.mostraStato = False
        _istanzaProgetto.Calcola()
        istanzaProgetto_Calcolate = True
    End Sub

    ''' <summary>
    ''' Thread entry point that forwards to Grafici_Invernale. Errors inside that method are resumed
    ''' by its own On Error Resume Next.
    ''' </summary>
    Private Sub GeneraTuttiIGrafici_Thread(ZR As Archivi.Edificio.clZonaRiscaldata_11300, folderTemp As String)
        Grafici_Invernale(ZR, folderTemp)
    End Sub

End Class
