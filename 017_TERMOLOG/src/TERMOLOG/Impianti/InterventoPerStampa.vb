' Builds a Word report of a heating-system retrofit by filling .docx templates with Syncfusion
' DocIO mail merge and joining the results into one file. stampa is the entry point: it has
' stampaCopertina and stampaIntervento each copy a template to its own temp file, merge data into
' it and save it, then appends those files in order into one document saved at the requested path.
' stampaIntervento runs one ExecuteNestedGroup per template section, each with a new DataSet whose
' table and column names must match the group and field names in the template. Data comes from the
' pImpianto argument and also from the shared ClGlobal.impi and ClGlobal.edificio, so these
' globals must describe the same system when printing starts. The three Subs run under On Error
' Resume Next, so a failing statement is skipped and the rest of the report is still built.
Imports System.Data.SqlServerCe
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma

Namespace TERMOLOG.Impianti
''' <summary>
''' Stateless printer: it keeps no fields, and each call builds its documents from scratch.
''' </summary>
Public Class InterventoPerStampa

    ''' <summary>
    ''' Writes the full report to nomeFileFinale and replaces any file already there. Temp files are
    ''' always removed at the end, even when a part failed. A failed save is reported to the user in
    ''' a message box rather than thrown.
    ''' </summary>
    Public Sub stampa(ByVal nomeFileFinale As String, ByVal pImpianto As clImpianto2)

        ' Any statement that throws is skipped and execution goes on with the next one. This lets
        ' the temp-file cleanup below run even after a failure.
        On Error Resume Next

        ' The order of this list is the page order of the final report: cover first, then the
        ' intervention pages.
        Dim listaDocumenti As Generic.List(Of String) = New Generic.List(Of String)

        'copertina
        Dim nomeCopertina As String = IO.Path.Combine(IO.Path.GetTempPath, "Impianti_retrofit_copertina" & Guid.NewGuid.ToString & ".docx")
        ' The GUID in the temp name keeps two prints, or leftovers from an earlier run, from
        ' writing to the same file.
        stampaCopertina(nomeCopertina)
        listaDocumenti.Add(nomeCopertina)


        'pagine di intervento
        Dim nomeGeneratore As String = IO.Path.Combine(IO.Path.GetTempPath, "Impianti_Retrofit" & Guid.NewGuid.ToString & ".docx")
        ' pImpianto is passed on unchanged. The cover reads the shared ClGlobal.impi instead.
        stampaIntervento(nomeGeneratore, pImpianto)
        listaDocumenti.Add(nomeGeneratore)


        'unisce i testi e salva il file
        Dim wd As New Syncfusion.DocIO.DLS.WordDocument
        ' Appends the parts in list order to one empty document, so the cover ends up before the
        ' body.
        For Each f In listaDocumenti
            ' A part whose generation failed before its file was written has no file on disk. It
            ' is skipped, and the report is built from whatever parts exist.
            If IO.File.Exists(f) = False Then Continue For

            ' Copies the contents of temp file f onto the end of wd. The temp files themselves are
            ' deleted further down, not here.
            Strumenti.GestoreSyncfusion.AccodaFile(wd, f, True)
        Next

        ' Removes an older report at the target path before saving. If the file is open elsewhere,
        ' the delete fails and is skipped, and the save below then reports the error.
        If (IO.File.Exists(nomeFileFinale)) Then IO.File.Delete(nomeFileFinale)
        ' Clears any error left by earlier skipped statements, so that the check below reflects
        ' the save alone.
        Err.Clear()
        wd.Save(nomeFileFinale)
        Dim erroreSalvataggio As Exception = Nothing
        ' Keeps the save error for later, because Err is overwritten by any failure in the cleanup
        ' steps that follow.
        If Err.Number <> 0 Then erroreSalvataggio = Err.GetException()
        ' Runs whether the save worked or not, so the merged document is always released.
        wd.Close()
        wd.Dispose()

        ' Deletes both temp parts. Each file is checked for existence first, because a part may
        ' never have been created.
        For Each f In listaDocumenti
            If IO.File.Exists(f) = True Then
                IO.File.Delete(f)
            End If
        Next

        ' The caller has no handler: a failed save is told here, and no file is left to open.
        If erroreSalvataggio IsNot Nothing Then MsgBox(erroreSalvataggio.Message, MsgBoxStyle.Exclamation)

    End Sub

    ''' <summary>
    ''' Builds the cover page at nomeFileFinale: it copies the cover template there, fills the
    ''' single "copertina" group and saves over the same path. The argument is ByRef, but the path
    ''' is never reassigned.
    ''' </summary>
    Private Sub stampaCopertina(ByRef nomeFileFinale As String)

        On Error Resume Next

        ' Folder_Templates() locates the template. If the template is missing, the copy fails and
        ' is skipped, and every later step on this document fails in turn, so no cover file ends
        ' up in the report.
        Dim nomeTemplate As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Impianti retrofit copertina.docx")

        'crea il documento
        If System.IO.File.Exists(nomeFileFinale) Then System.IO.File.Delete(nomeFileFinale)
        ' The third argument allows overwrite, so the copy still succeeds if the temp file was
        ' created in the meantime.
        IO.File.Copy(nomeTemplate, nomeFileFinale, True)

        Dim word As New Syncfusion.DocIO.DLS.WordDocument
        word.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        ' With RemoveEmptyGroup set, a template group whose table has no rows is deleted from the
        ' document. The Cancella* tables in stampaIntervento rely on this setting.
        word.MailMerge.RemoveEmptyGroup = True
        word.MailMerge.RemoveEmptyParagraphs = True
        ' ClearFields removes merge fields that receive no value, so unfilled placeholders do not
        ' show in the printout.
        word.MailMerge.ClearFields = True
        ' No mapping is registered, so template fields are matched directly to DataTable column
        ' names.
        word.MailMerge.MappedFields.Clear()

        'crea le istruzioni per gestire le tabelle necessarie
        'elenco delle tabelle da riempire --> verranno poi distrutte quelle vuote
        Dim tables As ArrayList = New ArrayList()
        Dim dataTables As DictionaryEntry

        Dim dataSet As New DataSet

        ' The table name "copertina" must match the group name in the cover template. Each column
        ' name must match a field inside that group.
        dataSet.Tables.Add("copertina")
        dataSet.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Comune", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Provincia", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Progettista", GetType(String))
        dataSet.Tables("copertina").Columns.Add("Data", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("copertina", String.Empty)
        tables.Add(dataTables)

        Dim sProgettista As String = ""
        Dim progettista As New Archivi.Elementi.clAnagrafica
        ' Looks up the designer's record by the designer ID stored on the shared ClGlobal.impi,
        ' not on a parameter.
        progettista.RetrieveFromDbSqlce(ClGlobal.impi.ID_ProgImp, False)
        If IsNothing(progettista) = False Then
            ' Joins title, first name and surname with single spaces. For example, "Ing.",
            ' "Mario", "Rossi" becomes "Ing. Mario Rossi".
            sProgettista = String.Concat(progettista.titolo, " ", progettista.Nome, " ", progettista.Cognome)
        End If


        ' Values fill the columns by position: street and house number joined by a space,
        ' municipality, province, designer, and today's date in the short format of the current
        ' culture.
        dataSet.Tables("copertina").Rows.Add(String.Concat(ClGlobal.impi.Impianto_Indirizzo, " ", ClGlobal.impi.Impianto_NumeroCivico), ClGlobal.impi.Impianto_Comune, ClGlobal.impi.Impianto_Provincia, sProgettista, Date.Now.ToShortDateString)

        'esegue il mail merge
        word.MailMerge.ExecuteNestedGroup(dataSet, tables)

        ' Deletes the copied template before saving the merged result to the same path, so the
        ' file on disk holds the filled cover.
        If (IO.File.Exists(nomeFileFinale)) Then IO.File.Delete(nomeFileFinale)
        word.Save(nomeFileFinale)
        word.Close()
        word.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the intervention pages at nomeFileFinale from pImpianto. It copies the "Impianti
    ''' Retrofit" template, runs one mail merge per section in template order, and saves over the
    ''' same path. Sections for emitter types that are absent are removed from the document.
    ''' </summary>
    Public Sub stampaIntervento(ByRef nomeFileFinale As String, ByVal pImpianto As clImpianto2)

        On Error Resume Next

        Dim nomeTemplate As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Impianti Retrofit.docx")

        'crea il documento
        If System.IO.File.Exists(nomeFileFinale) Then System.IO.File.Delete(nomeFileFinale)
        ' The copy is made before the data is collected, so if the computations below fail
        ' silently, the template file still exists and the rest of the merge still runs on it.
        IO.File.Copy(nomeTemplate, nomeFileFinale, True)

        Dim listaGruppiRadiatori As List(Of Gruppo_Radiatore) = New List(Of Gruppo_Radiatore)
        ' The three lists are passed in empty, and afterwards they are read as the grouped
        ' results: radiators, fan coils and radiant panels.
        clComputo.Risultati_Gruppi_Radiatori(pImpianto, listaGruppiRadiatori)

        Dim listaGruppiVentilconvettori As List(Of Gruppo_VentilConvettore) = New List(Of Gruppo_VentilConvettore)
        clComputo.Risultati_Gruppi_VentilConvettori(pImpianto, listaGruppiVentilconvettori)

        Dim listaGruppiPannelli As List(Of Gruppo_Pannello) = New List(Of Gruppo_Pannello)
        clComputo.Risultati_Gruppi_Pannelli(pImpianto, listaGruppiPannelli)

        'raggruppa gli elementi emissivi per locale
        Dim numeroRadiatori As Integer = listaGruppiRadiatori.Count

        ' Maps each room GUID to the emitters of one type in that room, sorted by GUID. Later code
        ' reads only the counts of these maps, to decide whether the per-emitter sections are
        ' printed.
        Dim listaRadiatori As SortedList(Of String, List(Of clRadiatore)) = New SortedList(Of String, List(Of clRadiatore))
        Dim listaVent As SortedList(Of String, List(Of clVentilconvettore)) = New SortedList(Of String, List(Of clVentilconvettore))
        Dim listaPann As SortedList(Of String, List(Of clPannello)) = New SortedList(Of String, List(Of clPannello))

        Dim numeroOggetti As Integer = pImpianto.collOggetti.Count

        ' collOggetti is zero-based, so i runs from 1 to Count and each index is i - 1. An empty
        ' collection skips the loop.
        For i = 1 To numeroOggetti
            ' All three checks use the E_TIPO_OGGETTO enum declared on clRadiatore. The cast that
            ' follows is valid only because the type tag has been matched first.
            If pImpianto.collOggetti.Item(i - 1).TipoOggetto = clRadiatore.E_TIPO_OGGETTO.Radiatore Then
                Dim guid = CType(pImpianto.collOggetti.Item(i - 1), clRadiatore).GUID_Locale
                If listaRadiatori.ContainsKey(guid) = False Then
                    Dim l As List(Of clRadiatore) = New List(Of clRadiatore)
                    ' Creates the list for a room the first time one of its emitters is seen.
                    ' Later emitters of the same room are added to that list.
                    listaRadiatori.Add(guid, l)
                End If
                listaRadiatori.Item(guid).Add(pImpianto.collOggetti.Item(i - 1))
            End If

            ' An object whose type tag is none of the three values is not put in any map.
            If pImpianto.collOggetti.Item(i - 1).TipoOggetto = clRadiatore.E_TIPO_OGGETTO.VentilConvettore Then
                Dim guid = CType(pImpianto.collOggetti.Item(i - 1), clVentilconvettore).GUID_Locale
                If listaVent.ContainsKey(guid) = False Then
                    Dim l As List(Of clVentilconvettore) = New List(Of clVentilconvettore)
                    listaVent.Add(guid, l)
                End If
                listaVent.Item(guid).Add(pImpianto.collOggetti.Item(i - 1))
            End If

            If pImpianto.collOggetti.Item(i - 1).TipoOggetto = clRadiatore.E_TIPO_OGGETTO.PannelloRadiante Then
                Dim guid = CType(pImpianto.collOggetti.Item(i - 1), clPannello).GUID_Locale
                If listaPann.ContainsKey(guid) = False Then
                    Dim l As List(Of clPannello) = New List(Of clPannello)
                    listaPann.Add(guid, l)
                End If
                listaPann.Item(guid).Add(pImpianto.collOggetti.Item(i - 1))
            End If

        Next

        'popola il documento

        Dim word As New Syncfusion.DocIO.DLS.WordDocument
        word.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)
        ' Same merge options as the cover: empty groups are deleted and unfilled fields are
        ' cleared.
        word.MailMerge.RemoveEmptyGroup = True
        word.MailMerge.RemoveEmptyParagraphs = True
        word.MailMerge.ClearFields = True
        word.MailMerge.MappedFields.Clear()

        'crea le istruzioni per gestire le tabelle necessarie
        'elenco delle tabelle da riempire --> verranno poi distrutte quelle vuote
        Dim tables As ArrayList = New ArrayList()
        Dim dataTables As DictionaryEntry

        ' Each section below replaces dataSet and clears tables, so every ExecuteNestedGroup call
        ' sees only the one group it is meant to fill.
        Dim dataSet As DataSet

        dataSet = New DataSet

        '1.1
        '2.2
        dataSet.Tables.Add("Carico_Locale")
        dataSet.Tables("Carico_Locale").Columns.Add("Zona", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Locale", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Livello", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Ti", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Sup", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Vol", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Carico", GetType(String))
        dataSet.Tables("Carico_Locale").Columns.Add("Caricospecifico", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("Carico_Locale", String.Empty)
        tables.Add(dataTables)

        ' Running total of the room loads. Each load is rounded to whole watts before it is added:
        ' for example, 1234.6 W and 800.4 W add up to 1235 + 800 = 2035.
        Dim carico As Double = 0
        For Each locale As clLocaleImpianti In pImpianto.collLocali
            carico += Math.Round(locale.Watt, 0)
            ' For a room with zero Area, Watt / Area is not a finite number, and bonificaNumero
            ' prints it as "-".
            dataSet.Tables("Carico_Locale").Rows.Add(IIf(locale.NomeZona IsNot Nothing, locale.NomeZona, ""), IIf(locale.NomeLocale IsNot Nothing, locale.NomeLocale, ""), ClGlobal.edificio.GetLivello(locale.GUIDLivello).Nome, Format(locale.TempInterna, "N1"), Format(locale.Area, "N2"), Format(locale.Volume, "N2"), Format(locale.Watt, "N0"), bonificaNumero(locale.Watt / locale.Area, 0))
        Next

        ' An extra total row with only the load column filled. It is appended after all the room
        ' rows, so it prints last.
        dataSet.Tables("Carico_Locale").Rows.Add("", "", "", "", "", "", Format(carico, "N0"), "")
        word.MailMerge.ExecuteNestedGroup(dataSet, tables)

        'gruppi elementi emissivi
        If listaGruppiRadiatori.Count > 0 OrElse listaGruppiVentilconvettori.Count > 0 Then
            ' Column names are the template field names. Values fill them by position, not by
            ' name.
            dataSet = New DataSet
            dataSet.Tables.Add("Emissione")
            dataSet.Tables("Emissione").Columns.Add("Radiatore", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Produttore", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Modello", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Nome", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Tipo", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Qn", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("n", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("V", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("Gh20", GetType(String))
            dataSet.Tables("Emissione").Columns.Add("DeltaP", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("Emissione", String.Empty)
            tables.Add(dataTables)


            ' The radiator groups are added first, so in the table they come before the fan coils.
            If numeroRadiatori > 0 Then
                For Each elemento As Gruppo_Radiatore In listaGruppiRadiatori
                    ' By position, "Radiatore" receives the element count, "Nome" receives Tipo,
                    ' and "Tipo" receives the fixed label "Radiatore". The numbers use
                    ' invariant-style patterns such as "0.0" and "0.00".
                    dataSet.Tables("Emissione").Rows.Add(elemento.QuantiElementi.ToString, elemento.Produttore, elemento.Modello, elemento.Tipo, "Radiatore", elemento.Qn.ToString("0.0"), elemento.n.ToString("0.00"), elemento.VolumeAcqua.ToString("0.0"), elemento.portata.ToString("0.0"), elemento.perditaUnitaria.ToString("0.0"))
                Next
            End If

            For Each elemento As Gruppo_VentilConvettore In listaGruppiVentilconvettori
                ' Fan-coil rows use the same layout, with the fixed label "VentilConvettore" in
                ' the Tipo column.
                dataSet.Tables("Emissione").Rows.Add(elemento.QuantiElementi.ToString, elemento.Produttore, elemento.Modello, elemento.Tipo, "VentilConvettore", elemento.Qn.ToString("0.0"), elemento.n.ToString("0.00"), elemento.VolumeAcqua.ToString("0.0"), elemento.portata.ToString("0.0"), elemento.perditaUnitaria.ToString("0.0"))
            Next

            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            ' CancellaRad acts as a switch: one empty row keeps the template block with that name,
            ' so the emitter section stays in the report.
            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad")
            dataSet.Tables("CancellaRad").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad", String.Empty)
            tables.Add(dataTables)
            ' A row is needed. Without it the group would be empty, and RemoveEmptyGroup would
            ' delete the block.
            dataSet.Tables("CancellaRad").Rows.Add("")
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            ' With no radiators and no fan coils, the table stays empty, so the merge deletes the
            ' CancellaRad block from the document.
            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad")
            dataSet.Tables("CancellaRad").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad", String.Empty)
            tables.Add(dataTables)
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If

        'gruppi pannelli
        If listaGruppiPannelli.Count > 0 Then

            dataSet = New DataSet
            dataSet.Tables.Add("Pannelli")
            dataSet.Tables("Pannelli").Columns.Add("ProdPannelli", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Modello", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Nome", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Materiale", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Dint", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Dest", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Lambda", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Passo", GetType(String))
            dataSet.Tables("Pannelli").Columns.Add("Lunghezza", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("Pannelli", String.Empty)
            tables.Add(dataTables)

            For Each elemento As Gruppo_Pannello In listaGruppiPannelli
                ' Inner and outer diameters and pitch use one decimal, lambda uses two, and the
                ' length uses thousands grouping without decimals. For example, 1234.6 prints as
                ' "1,235" in an English-style culture.
                dataSet.Tables("Pannelli").Rows.Add(elemento.Produttore, elemento.Modello, elemento.Tipo, elemento.materiale, elemento.fiint.ToString("0.0"), elemento.fiest.ToString("0.0"), elemento.lambda.ToString("0.00"), elemento.passo.ToString("0.0"), elemento.l.ToString("#,##0"))
            Next

            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann")
            dataSet.Tables("CancellaPann").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann", String.Empty)
            tables.Add(dataTables)
            dataSet.Tables("CancellaPann").Rows.Add("")
            ' One empty row keeps the CancellaPann block when panel groups exist.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann")
            dataSet.Tables("CancellaPann").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann", String.Empty)
            tables.Add(dataTables)
            ' No rows, so the CancellaPann block is removed.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If


        'radiatori
        If listaRadiatori.Count > 0 OrElse listaVent.Count > 0 Then
            ' Ratio of generated power to required power for the current emitter. It is reused for
            ' each row and set again before each use.
            Dim potenzaEfficiente As Single
            dataSet = New DataSet
            dataSet.Tables.Add("RadiatoriGeom")
            dataSet.Tables("RadiatoriGeom").Columns.Add("Radiatore", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Locale", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Rad", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Nel", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Carico", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("CaricoM", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Copertura", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Portata", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Efficienza", GetType(String))
            dataSet.Tables("RadiatoriGeom").Columns.Add("Lunghezza", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("RadiatoriGeom", String.Empty)
            tables.Add(dataTables)

            ' For each level, the radiators are listed first and then the fan coils, so rows are
            ' ordered by level first and type second.
            For i As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1

                ' The level is identified by its name, so two levels with the same name would get
                ' the same emitters listed under both.
                Dim listaRadiatori2 As List(Of clRadiatore) = pImpianto.collOggetti.GetRadiatori(False, ClGlobal.edificio.Livelli(i).Nome)
                For Each radiatore As clRadiatore In listaRadiatori2
                    If radiatore.Watt <> 0 Then
                        ' For example, WattGenerati 900 and Watt 1000 give 0.9, which is printed
                        ' as 100 × 0.9 = "90" in the Copertura column. A zero requirement prints
                        ' as "0" to avoid dividing by zero.
                        potenzaEfficiente = radiatore.WattGenerati / radiatore.Watt
                    Else
                        potenzaEfficiente = 0
                    End If
                    ' An emitter with no room GUID is shown as "non assegnato". Otherwise the room
                    ' name is looked up in pImpianto.collLocali. Nel, Carico and CaricoM receive
                    ' the element count, the percentage and the surcharge.
                    dataSet.Tables("RadiatoriGeom").Rows.Add(ClGlobal.edificio.Livelli(i).Nome, If(radiatore.GUID_Locale = "", "non assegnato", pImpianto.collLocali.Find(radiatore.GUID_Locale).NomeLocale), radiatore.codice, radiatore.numElementi, radiatore.Percentuale, radiatore.Maggiorazione, (100 * potenzaEfficiente).ToString("N0"), radiatore.istanzaCalcolo.Portata.ToString("N2"), radiatore.Efficienza.ToString("N0"), radiatore.Larghezza.ToString("#,##0"))
                Next

                Dim listaVent2 As List(Of clVentilconvettore) = pImpianto.collOggetti.GetVentilConvettori(False, ClGlobal.edificio.Livelli(i).Nome)
                For Each vent As clVentilconvettore In listaVent2
                    If vent.Watt <> 0 Then
                        potenzaEfficiente = vent.WattGenerati / vent.Watt
                    Else
                        potenzaEfficiente = 0
                    End If
                    ' Fan coils reuse the radiator columns: the nominal power QNom goes into
                    ' Efficienza, and Lunghezza is filled with "-".
                    dataSet.Tables("RadiatoriGeom").Rows.Add(ClGlobal.edificio.Livelli(i).Nome, If(vent.GUID_Locale = "", "non assegnato", pImpianto.collLocali.Find(vent.GUID_Locale).NomeLocale), vent.codice, vent.numElementi, vent.Percentuale, vent.Maggiorazione, (100 * potenzaEfficiente).ToString("N0"), vent.istanzaCalcolo.Portata.ToString("N2"), vent.QNom.ToString("N0"), "-")
                Next

            Next i

            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad2")
            dataSet.Tables("CancellaRad2").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad2", String.Empty)
            tables.Add(dataTables)
            dataSet.Tables("CancellaRad2").Rows.Add("")
            ' Keeps the CancellaRad2 block, since emitter rows exist.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad2")
            dataSet.Tables("CancellaRad2").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad2", String.Empty)
            tables.Add(dataTables)
            ' No rows, so the CancellaRad2 block is removed from the template.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If

        'pannelli
        If listaPann.Count > 0 Then

            Dim potenzaEfficiente As Single
            dataSet = New DataSet
            dataSet.Tables.Add("PannelliGeom")
            dataSet.Tables("PannelliGeom").Columns.Add("Pannello", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Locale", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Pan", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Area", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Carico", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("CaricoM", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Copertura", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Portata", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Passo", GetType(String))
            dataSet.Tables("PannelliGeom").Columns.Add("Lunghezza", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("PannelliGeom", String.Empty)
            tables.Add(dataTables)

            For i As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1

                Dim listaPannelli2 As List(Of clPannello) = pImpianto.collOggetti.GetPannelli(False, ClGlobal.edificio.Livelli(i).Nome)
                For Each pan As clPannello In listaPannelli2
                    If pan.Watt <> 0 Then
                        ' The same coverage ratio as for radiators, with 0 when the required power
                        ' is zero.
                        potenzaEfficiente = pan.WattGenerati / pan.Watt
                    Else
                        potenzaEfficiente = 0
                    End If
                    ' LunghezzaDiCalcolo is printed with no decimals, and PassoDiCalcolo with one.
                    dataSet.Tables("PannelliGeom").Rows.Add(ClGlobal.edificio.Livelli(i).Nome, If(pan.GUID_Locale = "", "non assegnato", pImpianto.collLocali.Find(pan.GUID_Locale).NomeLocale), pan.codice, pan.AreaPannello, pan.Percentuale, pan.Maggiorazione, (100 * potenzaEfficiente).ToString("N0"), pan.istanzaCalcolo.Portata.ToString("N2"), pan.PassoDiCalcolo.ToString("0.0"), pan.istanzaCalcolo.LunghezzaDiCalcolo.ToString("0"))
                Next

            Next i

            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann2")
            dataSet.Tables("CancellaPann2").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann2", String.Empty)
            tables.Add(dataTables)
            dataSet.Tables("CancellaPann2").Rows.Add("")
            ' One empty row keeps the CancellaPann2 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann2")
            dataSet.Tables("CancellaPann2").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann2", String.Empty)
            tables.Add(dataTables)
            ' An empty table removes the CancellaPann2 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If


        '2.3
        dataSet = New DataSet
        ' Single row of site and design data. It reads the municipality, address and altitude from
        ' the shared ClGlobal.impi, and only the supply temperatures from pImpianto.
        dataSet.Tables.Add("Cap02")
        dataSet.Tables("Cap02").Columns.Add("Comune", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Provincia", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Indirizzoedificio", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Altitudine", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Latitudine", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Longitudine", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("ZonaClimatica", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("TMinProgetto_K", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("GradiGiorno", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("durataRisc", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("Generatore", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("PotenzaGenAnte", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("TempMandata", GetType(String))
        dataSet.Tables("Cap02").Columns.Add("DT", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("Cap02", String.Empty)
        tables.Add(dataTables)

        Dim comuneImpianto As New Archivi.Elementi.Comune
        ' Loads the municipality record by name from the program database. This record supplies
        ' the coordinates, climate zone, degree days and heating-season length.
        comuneImpianto.RetrieveFromDb(ClGlobal.impi.Impianto_Comune, Programma.Nome_db, Nothing)

        ' Generatore and PotenzaGenAnte receive empty strings, so their fields print blank.
        ' DaIndexAZona turns the stored zone index into the zone shown in the report.
        dataSet.Tables("Cap02").Rows.Add(ClGlobal.impi.Impianto_Comune, ClGlobal.impi.Impianto_Provincia, String.Concat(ClGlobal.impi.Impianto_Indirizzo, " ", ClGlobal.impi.Impianto_NumeroCivico), ClGlobal.impi.Altezza, comuneImpianto.Latitudine_StringaPerStampa, comuneImpianto.Longitudine_StringaPerStampa, Archivi.Elementi.Comune.DaIndexAZona(comuneImpianto.ZonaClimatica_INDICE), ClGlobal.impi.TempEsternaProgetto.ToString("N1"), comuneImpianto.GradiGiorno, comuneImpianto.N_GG_Riscaldamento, "", "", pImpianto.TMandata, pImpianto.DeltaT)

        word.MailMerge.ExecuteNestedGroup(dataSet, tables)

        '2.4
        dataSet = New DataSet
        ' Lists the planned interventions, one row per active scenario. If neither scenario is
        ' set, the table is empty and the group is removed.
        dataSet.Tables.Add("Intervento")
        ' This column holds Image objects rather than text, so each row carries a picture for the
        ' icona field.
        dataSet.Tables("Intervento").Columns.Add("icona", GetType(Image))
        dataSet.Tables("Intervento").Columns.Add("TipoIntervento", GetType(String))
        dataSet.Tables("Intervento").Columns.Add("Caratteristiche", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("Intervento", String.Empty)
        tables.Add(dataTables)

        If pImpianto.Scenario_SostGen Then
            Dim immagineRisorsa As Image = My.Resources.ristrutturazione_impianto
            ' Scales the resource image with 50 as the size argument before it is placed in the
            ' report.
            Dim immagineIcona As Image = Strumenti.Immagini.Ridimensiona(immagineRisorsa, 50)
            ' The original is disposed only when Ridimensiona returned a different object. If the
            ' same object came back, disposing it would destroy the icon still needed by the
            ' merge.
            If immagineIcona IsNot immagineRisorsa Then immagineRisorsa.Dispose()
            ' For example, TMandata 70, DeltaT 20, Scenario_TMandata 55 and Scenario_DeltaT 10
            ' produce "Temperatura di mandata 70° con ∆T=20 → 55° con ∆T=10".
            dataSet.Tables("Intervento").Rows.Add(immagineIcona, "Intervento sul generatore", String.Concat("Temperatura di mandata ", String.Format("{0}° con ∆T={1} →", pImpianto.TMandata.ToString("N0"), pImpianto.DeltaT.ToString("N0")), String.Format(" {0}° con ∆T={1}", pImpianto.Scenario_TMandata.ToString("N0"), pImpianto.Scenario_DeltaT.ToString("N0"))))
        End If

        If pImpianto.Scenario_Isolamento Then
            Dim immagineRisorsa As Image = My.Resources.riqualificazione_involucro
            Dim immagineIcona As Image = Strumenti.Immagini.Ridimensiona(immagineRisorsa, 50)
            If immagineIcona IsNot immagineRisorsa Then immagineRisorsa.Dispose()
            ' For example, Scenario_IsolamentoGrado 30 produces "Riduzione della potenza dispersa
            ' del 30%".
            dataSet.Tables("Intervento").Rows.Add(immagineIcona, "Intervento sull'involucro", String.Format("Riduzione della potenza dispersa del {0}%", pImpianto.Scenario_IsolamentoGrado.ToString("N0")))
        End If

        word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        ' The icons are disposed only after the merge, because ExecuteNestedGroup reads them from
        ' the rows.
        For Each rigaIcona As DataRow In dataSet.Tables("Intervento").Rows
            CType(rigaIcona("icona"), Image).Dispose()
        Next

        '3.3
        dataSet = New DataSet
        ' Room loads after the intervention. It has the same layout as Carico_Locale, with each
        ' load scaled by the insulation factor.
        dataSet.Tables.Add("Carico_LocalePost")
        dataSet.Tables("Carico_LocalePost").Columns.Add("Zona", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Locale", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Livello", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Ti", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Sup", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Vol", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Carico", GetType(String))
        dataSet.Tables("Carico_LocalePost").Columns.Add("Caricospecifico", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("Carico_LocalePost", String.Empty)
        tables.Add(dataTables)

        Dim isolamento As Single
        ' The total is reset because it still holds the pre-intervention sum from the
        ' Carico_Locale section.
        carico = 0
        If pImpianto.Scenario_Isolamento Then
            ' The insulation grade is a percentage: grade 30 gives a factor of 1 - 30/100 = 0.7.
            ' Without the insulation scenario the factor is 1, and the loads repeat the
            ' pre-intervention values.
            isolamento = 1 - pImpianto.Scenario_IsolamentoGrado / 100
        Else
            isolamento = 1
        End If
        For Each locale As clLocaleImpianti In pImpianto.collLocali
            ' For example, with factor 0.7, a 1000 W room adds 700 to the total. With an area of
            ' 20 m², its specific load prints as 700 / 20 = "35".
            carico += Math.Round(locale.Watt * isolamento, 0)
            dataSet.Tables("Carico_LocalePost").Rows.Add(IIf(locale.NomeZona IsNot Nothing, locale.NomeZona, ""), IIf(locale.NomeLocale IsNot Nothing, locale.NomeLocale, ""), ClGlobal.edificio.GetLivello(locale.GUIDLivello).Nome, Format(locale.TempInterna, "N1"), Format(locale.Area, "N2"), Format(locale.Volume, "N2"), Format(locale.Watt * isolamento, "N0"), bonificaNumero(locale.Watt * isolamento / locale.Area, 0))
        Next

        ' Total row for the post-intervention loads, in the same place as the first total row.
        dataSet.Tables("Carico_LocalePost").Rows.Add("", "", "", "", "", "", Format(carico, "N0"), "")
        word.MailMerge.ExecuteNestedGroup(dataSet, tables)


        '4.1
        dataSet = New DataSet
        ' The group named "32" holds one sentence that states whether the room loads change
        ' compared with chapter 2.2.
        dataSet.Tables.Add("32")
        dataSet.Tables("32").Columns.Add("NonModifica", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("32", String.Empty)
        tables.Add(dataTables)

        Dim stringa As String
        If pImpianto.Scenario_Isolamento Then
            stringa = "Si prevede di isolare maggiormente l'involucro dell'edificio. I carichi termici in condizioni post-intervento si riducono rispetto ai precedenti valori riportati al capitolo 2.2"
        Else
            stringa = "L'intervento non riguarda l'isolamento dell'involucro. Non si prevedono modifiche ai carichi termici nei singoli ambienti rispetto a quanto riportato nel capitolo 2.2"
        End If

        dataSet.Tables("32").Rows.Add(stringa)

        word.MailMerge.ExecuteNestedGroup(dataSet, tables)


        ' Compares the current and scenario operation of each radiator and fan coil. It is gated
        ' by the room maps built at the start of this Sub.
        If listaRadiatori.Count > 0 OrElse listaVent.Count > 0 Then
            Dim stringaLocale As String
            dataSet = New DataSet
            dataSet.Tables.Add("Scenario")
            dataSet.Tables("Scenario").Columns.Add("Locale", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Radiatore", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Elementi", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Copertura", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Gante", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Qante", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("CoperturaPost", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Gpost", GetType(String))
            dataSet.Tables("Scenario").Columns.Add("Qpost", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("Scenario", String.Empty)
            tables.Add(dataTables)

            ' The current coverage ratio and the scenario coverage ratio of the same emitter. Both
            ' fall back to 0 when their required power is zero.
            Dim potenzaEfficiente, potenzaEfficienteScenario As Single
            Dim fr As String

            For i As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1

                Dim listaRadiatori2 As List(Of clRadiatore) = pImpianto.collOggetti.GetRadiatori(False, ClGlobal.edificio.Livelli(i).Nome)
                Dim listaVent2 As List(Of clVentilconvettore) = pImpianto.collOggetti.GetVentilConvettori(False, ClGlobal.edificio.Livelli(i).Nome)

                For Each radiatore As clRadiatore In listaRadiatori2

                    ' The room label is worked out first, so a missing room GUID prints as "non
                    ' assegnato" instead of being looked up.
                    If radiatore.GUID_Locale = "" Then
                        stringaLocale = "non assegnato"
                    Else
                        stringaLocale = pImpianto.collLocali.Find(radiatore.GUID_Locale).NomeLocale
                    End If

                    If radiatore.Watt <> 0 Then
                        potenzaEfficiente = radiatore.WattGenerati / radiatore.Watt
                    Else
                        potenzaEfficiente = 0
                    End If

                    If radiatore.WattScenario <> 0 Then
                        potenzaEfficienteScenario = radiatore.WattGeneratiScenario / radiatore.WattScenario
                    Else
                        potenzaEfficienteScenario = 0
                    End If
                    ' Adds an arrow to the scenario coverage: for example, 0.85 after against 0.90
                    ' before prints "85 ↓". Equal ratios get no arrow.
                    If potenzaEfficienteScenario > potenzaEfficiente Then
                        fr = " ↑"
                    ElseIf potenzaEfficienteScenario < potenzaEfficiente Then
                        fr = " ↓"
                    Else
                        fr = ""
                    End If

                    ' Gante and Qante receive the current flow and efficiency. CoperturaPost,
                    ' Gpost and Qpost receive the scenario coverage with its arrow, the scenario
                    ' flow and the scenario efficiency.
                    dataSet.Tables("Scenario").Rows.Add(stringaLocale, radiatore.codice, radiatore.numElementi, (100 * potenzaEfficiente).ToString("N0"), radiatore.istanzaCalcolo.Portata.ToString("N2"), radiatore.Efficienza.ToString("N0"), (100 * potenzaEfficienteScenario).ToString("N0") & fr, radiatore.PortataScenario.ToString("N2"), radiatore.EfficienzaScenario.ToString("N0"))
                Next


                For Each vent As clVentilconvettore In listaVent2

                    If vent.GUID_Locale = "" Then
                        stringaLocale = "non assegnato"
                    Else
                        stringaLocale = pImpianto.collLocali.Find(vent.GUID_Locale).NomeLocale
                    End If

                    If vent.Watt <> 0 Then
                        potenzaEfficiente = vent.WattGenerati / vent.Watt
                    Else
                        potenzaEfficiente = 0
                    End If

                    If vent.WattScenario <> 0 Then
                        potenzaEfficienteScenario = vent.WattGeneratiScenario / vent.WattScenario
                    Else
                        potenzaEfficienteScenario = 0
                    End If
                    If potenzaEfficienteScenario > potenzaEfficiente Then
                        fr = " ↑"
                    ElseIf potenzaEfficienteScenario < potenzaEfficiente Then
                        fr = " ↓"
                    Else
                        fr = ""
                    End If

                    ' For fan coils, the nominal power QNom and QNomScenario fill the Qante and
                    ' Qpost columns instead of efficiency.
                    dataSet.Tables("Scenario").Rows.Add(stringaLocale, vent.codice, vent.numElementi, (100 * potenzaEfficiente).ToString("N0"), vent.istanzaCalcolo.Portata.ToString("N2"), vent.QNom.ToString("N0"), (100 * potenzaEfficienteScenario).ToString("N0") & fr, vent.PortataScenario.ToString("N2"), vent.QNomScenario.ToString("N0"))
                Next

            Next i


            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad3")
            dataSet.Tables("CancellaRad3").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad3", String.Empty)
            tables.Add(dataTables)
            dataSet.Tables("CancellaRad3").Rows.Add("")
            ' One empty row keeps the CancellaRad3 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaRad3")
            dataSet.Tables("CancellaRad3").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaRad3", String.Empty)
            tables.Add(dataTables)
            ' An empty table removes the CancellaRad3 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If

        'pannelli
        If listaPann.Count > 0 Then

            Dim stringaLocale As String

            dataSet = New DataSet
            dataSet.Tables.Add("Scenario2")
            dataSet.Tables("Scenario2").Columns.Add("Locale", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Pannelli", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Elementi", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Copertura", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Gante", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Qante", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("CoperturaPost", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Gpost", GetType(String))
            dataSet.Tables("Scenario2").Columns.Add("Qpost", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("Scenario2", String.Empty)
            tables.Add(dataTables)

            Dim potenzaEfficiente, potenzaEfficienteScenario As Single
            Dim fr As String

            For i As Integer = 0 To ClGlobal.edificio.Livelli.Count - 1

                Dim listaPann2 As List(Of clPannello) = pImpianto.collOggetti.GetPannelli(False, ClGlobal.edificio.Livelli(i).Nome)
                For Each pan As clPannello In listaPann2

                    If pan.GUID_Locale = "" Then
                        stringaLocale = "non assegnato"
                    Else
                        stringaLocale = pImpianto.collLocali.Find(pan.GUID_Locale).NomeLocale
                    End If

                    If pan.Watt <> 0 Then
                        potenzaEfficiente = pan.WattGenerati / pan.Watt
                    Else
                        potenzaEfficiente = 0
                    End If

                    If pan.WattScenario <> 0 Then
                        potenzaEfficienteScenario = pan.WattGeneratiScenario / pan.WattScenario
                    Else
                        potenzaEfficienteScenario = 0
                    End If

                    ' Same arrow rule as for radiators: it compares the scenario coverage ratio
                    ' with the current coverage ratio.
                    If potenzaEfficienteScenario > potenzaEfficiente Then
                        fr = " ↑"
                    ElseIf potenzaEfficienteScenario < potenzaEfficiente Then
                        fr = " ↓"
                    Else
                        fr = ""
                    End If

                    ' The Elementi column receives the panel pitch PassoDiCalcolo, and the Q
                    ' columns receive qPannello before and after.
                    dataSet.Tables("Scenario2").Rows.Add(stringaLocale, pan.codice, pan.PassoDiCalcolo, (100 * potenzaEfficiente).ToString("N0"), pan.istanzaCalcolo.Portata.ToString("N2"), pan.qPannello.ToString("N0"), (100 * potenzaEfficienteScenario).ToString("N0") & fr, pan.PortataScenario.ToString("N2"), pan.qPannelloScenario.ToString("N0"))
                Next
            Next i

            word.MailMerge.ExecuteNestedGroup(dataSet, tables)

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann3")
            dataSet.Tables("CancellaPann3").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann3", String.Empty)
            tables.Add(dataTables)
            dataSet.Tables("CancellaPann3").Rows.Add("")
            ' One empty row keeps the CancellaPann3 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        Else

            dataSet = New DataSet
            dataSet.Tables.Add("CancellaPann3")
            dataSet.Tables("CancellaPann3").Columns.Add("Nullo", GetType(String))

            tables.Clear()
            dataTables = New DictionaryEntry("CancellaPann3", String.Empty)
            tables.Add(dataTables)
            ' An empty table removes the CancellaPann3 block.
            word.MailMerge.ExecuteNestedGroup(dataSet, tables)
        End If


        '5.1
        dataSet = New DataSet
        ' Single row with the post-intervention generator type and supply conditions. The current
        ' generator column is left blank.
        dataSet.Tables.Add("Cap03")
        dataSet.Tables("Cap03").Columns.Add("Generatore", GetType(String))
        dataSet.Tables("Cap03").Columns.Add("GeneratorePost", GetType(String))
        dataSet.Tables("Cap03").Columns.Add("TempMandataPost", GetType(String))
        dataSet.Tables("Cap03").Columns.Add("DTPost", GetType(String))

        tables.Clear()
        dataTables = New DictionaryEntry("Cap03", String.Empty)
        tables.Add(dataTables)

        dataSet.Tables("Cap03").Rows.Add("", pImpianto.Scenario_TipoGeneratore, pImpianto.Scenario_TMandata.ToString("N0"), pImpianto.Scenario_DeltaT.ToString("N0"))
        word.MailMerge.ExecuteNestedGroup(dataSet, tables)


        ' Saves over the same temp path that was opened. stampa then appends this file after the
        ' cover.
        word.Save(nomeFileFinale)
        word.Close()
        word.Dispose()

    End Sub


    ''' <summary>
    ''' Formats a number for a table cell with the given number of decimals, and returns "-" when
    ''' the value cannot be shown. This covers the result of a division by zero, as in the per-area
    ''' loads.
    ''' </summary>
    Private Function bonificaNumero(ByVal numero As Double, numeroDecimali As Byte) As String
        Try
            ' NaN and infinities are caught before formatting. Otherwise they would print as a
            ' symbol rather than the report's "-".
            If Double.IsNaN(numero) OrElse Double.IsInfinity(numero) Then
                Return "-"
            Else
                ' The standard "N" format with the decimal count: 52.345 with 0 decimals becomes
                ' "52", with grouping and separators taken from the current culture.
                Return numero.ToString("N" & numeroDecimali)
            End If
        Catch ex As Exception
            ' Any formatting failure also falls back to "-", so the cell is never left without a
            ' value.
            Return "-"
        End Try
    End Function

End Class
End Namespace
