' Builds a Word report for a photovoltaic self-consumption study by mail-merging plant data into
' two templates, a cover and a body, then joining them into one file at the path given to stampa.
' stampa drives the run. It sets up units, refreshes the community results held by ctrbonus1 and
' renders a chart into folderTemp. Then stampaCopertina and stampaCorpo each copy a template into
' folderTemp, fill it and return the copy's path, and stampa loads, joins, styles and saves the
' result. The chapter methods fill the body in a fixed sequence, each adding its own named groups
' to the same open document. Values come from the plant captured at construction and from tables
' exposed by ctrbonus1, so ctrbonus1 must be set before printing.
Imports System.ComponentModel
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
    ''' <summary>
    ''' One instance prints the plant held in the global impiantoSolareF when it was constructed.
    ''' Each method builds fresh DataSets and local totals, so calling stampa again on the same
    ''' instance carries no values over inside this class.
    ''' </summary>
    Public Class clStampaAutoconsumo
        ''' <summary>
        ''' Plant that every chapter reads. It is assigned once in the constructor and never
        ''' replaced, so a later reassignment of impiantoSolareF is not seen here. stampaCopertina
        ''' reads impiantoSolareF directly, so the cover and body show the same plant only while the
        ''' global still refers to this object.
        ''' </summary>
        Dim pIstanzaSolare As clSolarePhv

        ''' <summary>
        ''' Public, and assigned by the caller. The data properties and ctr15 dereference it without
        ''' a check, so stampaCorpo needs it set. stampa only skips its own initComunità call when
        ''' it is Nothing; the chapter methods would still reach it through data5 and the other
        ''' properties.
        ''' </summary>
        Public ctrbonus1 As ctrBonusFiscaliFotovoltaico

        ''' <summary>
        ''' Community results table, read by the valoreEnergia group and the Cap7 row in
        ''' compilaCapitolo7. The getter creates the results control on first need, then returns
        ''' whatever GetDataRisultati gives. It runs again on every access, including every Item
        ''' read inside the row loops, so each reference asks the control afresh.
        ''' </summary>
        Private ReadOnly Property data1 As DataTable
            Get
                ' initComunità is the only step here that creates
                ' CtrFotovoltaico_RisultatiComunita1. If the control is still Nothing afterwards,
                ' the next line throws and the error reaches stampa's Catch.
                If IsNothing(ctrbonus1.CtrFotovoltaico_RisultatiComunita1) Then
                    ctrbonus1.initComunità()
                End If
                Return ctrbonus1.CtrFotovoltaico_RisultatiComunita1.GetDataRisultati
            End Get
        End Property

        ''' <summary>
        ''' Price table copied into the domOff group of compilaCapitolo7, with the same lazy
        ''' creation as data1. It is the only group whose cells are passed on without numeric
        ''' conversion.
        ''' </summary>
        Private ReadOnly Property data2 As DataTable
            Get
                If IsNothing(ctrbonus1.CtrFotovoltaico_RisultatiComunita1) Then
                    ctrbonus1.initComunità()
                End If
                Return ctrbonus1.CtrFotovoltaico_RisultatiComunita1.GetDataPrezzi
            End Get
        End Property

        ''' <summary>
        ''' Main community table, copied into the prodCons group. Each of its twelve month cells
        ''' goes through CDbl there, so columns 1 to 12 must hold values CDbl can convert.
        ''' </summary>
        Private ReadOnly Property data3 As DataTable
            Get
                If IsNothing(ctrbonus1.CtrFotovoltaico_RisultatiComunita1) Then
                    ctrbonus1.initComunità()
                End If
                Return ctrbonus1.CtrFotovoltaico_RisultatiComunita1.GetDataPrincipale
            End Get
        End Property

        ''' <summary>
        ''' Withdrawal table copied into the prelievo group of compilaCapitolo7. The same rule as
        ''' data3 applies: column 0 is the description and columns 1 to 12 must be convertible by
        ''' CDbl.
        ''' </summary>
        Private ReadOnly Property data4 As DataTable
            Get
                If IsNothing(ctrbonus1.CtrFotovoltaico_RisultatiComunita1) Then
                    ctrbonus1.initComunità()
                End If
                Return ctrbonus1.CtrFotovoltaico_RisultatiComunita1.GetDataPrelievi
            End Get
        End Property

        ''' <summary>
        ''' Incentive table copied into the TP group at the start of compilaCapitolo2. At least
        ''' thirteen columns are expected, because that loop reads Item(0) to Item(12) of each row.
        ''' </summary>
        Private ReadOnly Property data5 As DataTable
            Get
                If IsNothing(ctrbonus1.CtrFotovoltaico_RisultatiComunita1) Then
                    ctrbonus1.initComunità()
                End If
                Return ctrbonus1.CtrFotovoltaico_RisultatiComunita1.GetDataIncentivi
            End Get
        End Property

        ''' <summary>
        ''' Typed as Object, so the .Scenario read in stampaCorpo is resolved by late binding at run
        ''' time rather than checked at compile time. The control is created through initCtr15 only
        ''' when ctrbonus1 does not hold one yet; later calls return the same instance.
        ''' </summary>
        Private ReadOnly Property ctr15 As Object
            Get
                If ctrbonus1.ctr15 Is Nothing Then
                    ctrbonus1.initCtr15()
                End If
                Return ctrbonus1.ctr15
            End Get
        End Property

        ''' <summary>
        ''' Captures the current plant once, so printing a different plant assigned to
        ''' impiantoSolareF later needs a new instance.
        ''' </summary>
        Sub New()
            pIstanzaSolare = impiantoSolareF
        End Sub

        ''' <summary>
        ''' Returns True only when every step through Save, Close and Dispose completes. Any
        ''' exception from the steps it calls, including the chapter methods and template copies, is
        ''' caught here and turned into False, with no detail passed to the caller. fileFinale is
        ''' the full output path and is replaced if it exists.
        ''' </summary>
        Public Function stampa(ByVal fileFinale As String) As Boolean
            Dim tot As Syncfusion.DocIO.DLS.WordDocument = Nothing
            Try


                ' Runs first so that its unit setup is in place before any chapter formats values
                ' with coeff_Um and testo_Um.
                pIstanzaSolare.settaUm()

                ' The old file at the target path is removed before any work starts, so a run that
                ' fails later leaves no file there rather than the previous report. A locked file
                ' makes Delete throw, and the run returns False.
                If IO.File.Exists(fileFinale) Then
                    IO.File.Delete(fileFinale)
                End If

                ' Refreshes the community results on every print, so data1 to data5 reflect the
                ' current state rather than an earlier one. The lazy checks in those properties
                ' then only matter when a chapter method is called outside stampa.
                If Not IsNothing(ctrbonus1) Then
                    ctrbonus1.initComunità()
                End If

                ' Must run before stampaCorpo, because compilaCapitolo4 looks for the chart image
                ' in folderTemp by name. generaGrafici swallows its own errors, so a chart failure
                ' only leaves that image out.
                generaGrafici()

                ' The cover is loaded first and the body appended to it, which fixes the page
                ' order: cover, then chapters. Both helpers save their filled copies into
                ' folderTemp and return only the paths, so the joined document is read back from
                ' disk rather than handed over in memory.
                tot = GestoreSyncfusion.CaricaFile(stampaCopertina(folderTemp))
                GestoreSyncfusion.AccodaFile(tot, stampaCorpo(folderTemp), True)

                ' Styling is applied after joining so that it covers the cover and body pages
                ' together.
                GestoreSyncfusion.ApplicaStile(tot)

                ' Save is followed by Close and Dispose on success. A throw jumps to the Catch,
                ' which closes and disposes the joined document as well.
                tot.Save(fileFinale)
                tot.Close()
                tot.Dispose()

                ' Assigning to the function name sets the return value; execution then runs on to
                ' End Function.
                stampa = True
            Catch ex As Exception
                ' The exception object is not written anywhere; only this fixed text reaches the
                ' debug output, and the caller sees just False.
                Debug.WriteLine("Errore di stampa")
                ' tot is still Nothing when the failure happens before CaricaFile returns, for
                ' example while copying a template or filling a chapter. Close and Dispose
                ' therefore run only on a document that was actually loaded.
                If tot IsNot Nothing Then
                    tot.Close()
                    tot.Dispose()
                End If
                stampa = False
            End Try

        End Function

        ''' <summary>
        ''' Fills the cover. It copies the cover template into folderTemp, replacing any earlier
        ''' copy, merges a single "copertina" row into it, saves over the copy and returns that
        ''' path. The template itself is only read, never written, and exceptions are not caught
        ''' here, so they reach stampa.
        ''' </summary>
        Public Function stampaCopertina(folderTemp As String) As String
            Dim pathTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Fotovoltaico_Autoconsumo_copertina_sf.docx")

            Dim pathNewFile As String = IO.Path.Combine(folderTemp, "Fotovoltaico_Autoconsumo_copertina_sf.docx")
            ' Overwrite is True, so a repeated run replaces the previous temporary copy instead of
            ' failing. A missing template makes Copy throw.
            IO.File.Copy(pathTemplate, pathNewFile, True)

            ' The document is opened from the temporary copy, so the merge and the Save below act
            ' on that copy.
            Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()
            document.Open(pathNewFile, Syncfusion.DocIO.FormatType.Doc)
            ' These three settings make the merge drop group regions that receive no rows, remove
            ' paragraphs left empty after merging, and clear merge fields that get no value.
            ' Unmatched placeholders therefore do not show in the output.
            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True
            ' With no mapping, each merge field is matched to a column of the same name. The
            ' column names added below must equal the field names in the template.
            document.MailMerge.MappedFields.Clear()


            ' Each DictionaryEntry names a DataSet table whose rows fill the group region of the
            ' same name. The empty value passes no selection expression, so every row of that
            ' table is used.
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            ' The table name and column names form the contract with the cover template. Renaming
            ' either side breaks the match without an error: the field is just left empty or
            ' removed.
            Dim data20 As DataSet = New DataSet()
            data20.Tables.Add("copertina")
            data20.Tables("copertina").Columns.Add("Comune", GetType(String))
            data20.Tables("copertina").Columns.Add("Provincia", GetType(String))
            data20.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
            data20.Tables("copertina").Columns.Add("Progettista", GetType(String))
            data20.Tables("copertina").Columns.Add("Data", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("copertina", String.Empty)
            FieldNames.Add(item)

            ' Values are positional and follow the column order above. The address joins Indirizzo
            ' and Civico with one space, so an empty Civico leaves a trailing space. The date is
            ' today's date in the short format of the current culture, not a date stored with the
            ' plant.
            data20.Tables("copertina").Rows.Add(impiantoSolareF.Comune, impiantoSolareF.Provincia, impiantoSolareF.Indirizzo & " " & impiantoSolareF.Civico,
                                              impiantoSolareF.Progettista, Date.Now.ToShortDateString)

            ' Runs the merge for the single "copertina" group only; any other group in the cover
            ' template gets no data from this call.
            document.MailMerge.ExecuteNestedGroup(data20, FieldNames)


            ' Closed but kept on disk, because stampa reloads this file through the returned path.
            document.Save(pathNewFile)
            document.Close()


            Return pathNewFile
        End Function


        ''' <summary>
        ''' Fills the body template. It uses the same copy, open and merge settings as the cover,
        ''' then makes one call per chapter on the same open document and saves over the temporary
        ''' copy, whose path is returned. Each chapter runs its own merges and fills only the groups
        ''' whose tables it builds.
        ''' </summary>
        Public Function stampaCorpo(folderTemp As String) As String
            Dim pathTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Fotovoltaico_Autoconsumo.docx")


            Dim pathNewFile As String = IO.Path.Combine(folderTemp, "Fotovoltaico_Autoconsumo.docx")
            IO.File.Copy(pathTemplate, pathNewFile, True)

            Dim document As Syncfusion.DocIO.DLS.WordDocument = New Syncfusion.DocIO.DLS.WordDocument()
            document.Open(pathNewFile, Syncfusion.DocIO.FormatType.Doc)
            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True
            document.MailMerge.MappedFields.Clear()

            ' Chapters are filled in template order, each adding values for its own group names.
            ' The last step hands the document to clStampa15459 together with the scenario taken
            ' from ctr15.
            compilaCapitolo2(document)
            compilaCapitolo3(document)
            compilaCapitolo4(document)
            compilaCapitolo5(document)
            compilaCapitolo6(document)
            compilaCapitolo7(document)
            ' ctr15 is created on demand by the property above. Scenario is reached by late
            ' binding, and an empty string is passed as the second argument.
            clStampa15459.stampa15459(ctr15.Scenario, "", document)


            ' Saved over the temporary copy; stampa appends this file to the cover through the
            ' path returned below.
            document.Save(pathNewFile)
            document.Close()


            Return pathNewFile
        End Function


        ''' <summary>
        ''' Fills chapter 2 with two merges. The TP group gets one row per row of the incentive
        ''' table data5. The Cap2 group gets a single row with the power band, the regional zone and
        ''' its price adjustment text. ByRef is not needed to change the document's content, since
        ''' the object is shared either way; it would only let the callee replace the caller's
        ''' variable, which none of these methods do.
        ''' </summary>
        Public Sub compilaCapitolo2(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet


            'Energia prodotta
            FieldNames.Clear()
            ' TP has a description column and twelve month columns, and the names must match the
            ' TP group fields in the template.
            data20 = New DataSet()
            data20.Tables.Add("TP")
            data20.Tables("TP").Columns.Add("Desc", GetType(String))
            data20.Tables("TP").Columns.Add("gen", GetType(String))
            data20.Tables("TP").Columns.Add("feb", GetType(String))
            data20.Tables("TP").Columns.Add("mar", GetType(String))
            data20.Tables("TP").Columns.Add("apr", GetType(String))
            data20.Tables("TP").Columns.Add("mag", GetType(String))
            data20.Tables("TP").Columns.Add("giu", GetType(String))
            data20.Tables("TP").Columns.Add("lug", GetType(String))
            data20.Tables("TP").Columns.Add("ago", GetType(String))
            data20.Tables("TP").Columns.Add("set", GetType(String))
            data20.Tables("TP").Columns.Add("ott", GetType(String))
            data20.Tables("TP").Columns.Add("nov", GetType(String))
            data20.Tables("TP").Columns.Add("dic", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("TP", String.Empty)
            FieldNames.Add(item)

            ' Copies each row of data5 cell by cell into TP, and the DataTable converts the object
            ' values into the String columns. Every data5 reference calls the property getter
            ' again, thirteen times per row here.
            For w As Integer = 0 To data5.Rows.Count - 1
                data20.Tables("TP").Rows.Add(data5.Rows(w).Item(0), data5.Rows(w).Item(1), data5.Rows(w).Item(2), data5.Rows(w).Item(3), data5.Rows(w).Item(4), data5.Rows(w).Item(5), data5.Rows(w).Item(6), data5.Rows(w).Item(7), data5.Rows(w).Item(8), data5.Rows(w).Item(9), data5.Rows(w).Item(10), data5.Rows(w).Item(11), data5.Rows(w).Item(12))
            Next
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)

            'Dati progettuali
            data20 = New DataSet()
            data20.Tables.Add("Cap2")
            data20.Tables("Cap2").Columns.Add("range", GetType(String))
            data20.Tables("Cap2").Columns.Add("zona", GetType(String))
            data20.Tables("Cap2").Columns.Add("fattore", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("Cap2", String.Empty)
            FieldNames.Add(item)

            Dim range As String
            Dim zona As String
            Dim fattore As String
            ' The banded power starts from the plant's peak power. Under NORMA_199 with a
            ' SOSTITUZIONE intervention, LimitePHV_199 is subtracted first, so only the part above
            ' that limit is banded. Any other norm or intervention uses the full value.
            Dim potTot As Single = pIstanzaSolare.WPicco
            If pIstanzaSolare.Normativa = clSolarePhv.E_NORMA.NORMA_199 Then
                If pIstanzaSolare.InterventoPerNorma = clSolarePhv.E_INTERVENTO.SOSTITUZIONE Then
                    potTot = potTot - pIstanzaSolare.LimitePHV_199
                End If
            End If
            ' Bands are tested in order: above 600, then up to and including 200, else the middle
            ' band. For example, 250 minus a LimitePHV_199 of 100 under the rule above gives 150,
            ' which reads "≤ 200 KW". Exactly 600 is neither above 600 nor at most 200, so it
            ' reads "> 200 KW e ≤ 600 kW". Exactly 200 reads "≤ 200 KW".
            Select Case potTot
                Case Is > 600
                    range = "> 600 KW"
                Case Is <= 200
                    range = "≤ 200 KW"
                Case Else
                    range = "> 200 KW e ≤ 600 kW"
            End Select

            ' provincia starts at 0 and is passed to the lookup along with the plant's Comune. The
            ' value it holds afterwards is used as a code by the Select below.
            Dim provincia As Integer = 0
            TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Programma.Nome_db, pIstanzaSolare.Comune, provincia, "")
            ' Codes 1 to 8 map to the northern band with +10 €/MWh and 9 to 13 to the central band
            ' with +4. Everything else maps to the southern band with +0, including 0 when the
            ' lookup leaves the starting value unchanged.
            Select Case provincia
                Case 1 To 8
                    zona = "Regioni del Nord"
                    fattore = "+ 10 €/MWh"
                Case 9 To 13
                    zona = "Regioni del Centro"
                    fattore = "+ 4 €/MWh"
                Case Else
                    zona = "Regioni del Sud"
                    fattore = "+ 0 €/MWh"
            End Select
            ' Cap2 always gets exactly one row, so its group appears once in the document.
            data20.Tables("Cap2").Rows.Add(range, zona, fattore)
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)
        End Sub

        ''' <summary>
        ''' Fills chapter 3 with two groups. File gets one row per panel group of the plant. Cap3
        ''' gets a single row with location, panel data, an optional photo and efficiency figures.
        ''' An empty Pannelli list leaves File without rows, and RemoveEmptyGroup then drops that
        ''' region.
        ''' </summary>
        Public Sub compilaCapitolo3(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet


            'File pannelli
            data20 = New DataSet()
            data20.Tables.Add("File")
            data20.Tables("File").Columns.Add("Progress", GetType(String))
            data20.Tables("File").Columns.Add("NumPan", GetType(String))
            data20.Tables("File").Columns.Add("SupAss", GetType(String))
            data20.Tables("File").Columns.Add("gamma", GetType(String))
            data20.Tables("File").Columns.Add("beta", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("File", String.Empty)
            FieldNames.Add(item)

            ' Progress number shown in the table; it starts at 1 and always equals z + 1.
            Dim Prog As Integer = 1

            For z = 0 To pIstanzaSolare.Pannelli.Count - 1
                ' Surface is count times unit area, so 10 panels of 1.7 give "17.00". Numero is
                ' printed with format "0", so any fraction is rounded away. Azimuth and tilt use
                ' one decimal with the group separators of the current culture.
                data20.Tables("File").Rows.Add(Prog.ToString,
                                 pIstanzaSolare.Pannelli(z).Numero.ToString("0"),
                                 (pIstanzaSolare.Pannelli(z).Numero * pIstanzaSolare.Pannelli(z).Area).ToString("0.00"),
                                 Format(pIstanzaSolare.Pannelli(z).Azimut, "#,##0.0"),
                                 Format(pIstanzaSolare.Pannelli(z).Inclinazione, "#,##0.0"))
                Prog = Prog + 1
            Next
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)

            'Caratteristiche tecniche
            data20 = New DataSet()
            data20.Tables.Add("Cap3")
            data20.Tables("Cap3").Columns.Add("NomeEdificio", GetType(String))
            data20.Tables("Cap3").Columns.Add("indirizzoEdificio", GetType(String))
            data20.Tables("Cap3").Columns.Add("Comune", GetType(String))
            data20.Tables("Cap3").Columns.Add("Provincia", GetType(String))
            data20.Tables("Cap3").Columns.Add("MarcaPannFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("ModelloPannFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("TipoPannFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("DescPannFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("PannelloPV", GetType(Image))
            data20.Tables("Cap3").Columns.Add("EffPV", GetType(String))
            data20.Tables("Cap3").Columns.Add("WpiccoFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("fFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("VentModuloFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("DeltEffT", GetType(String))
            data20.Tables("Cap3").Columns.Add("EffInverter", GetType(String))
            data20.Tables("Cap3").Columns.Add("PerdFV", GetType(String))
            data20.Tables("Cap3").Columns.Add("potenzaAusiliari", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("Cap3", String.Empty)
            FieldNames.Add(item)

            ' The photo is loaded only when the stored path exists, then resized with 300.
            ' Otherwise the Image cell receives Nothing and the image field merges empty.
            Dim foto As Image = Nothing
            If IO.File.Exists(pIstanzaSolare.FotoImpiantoFotovoltaico) Then
                foto = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(pIstanzaSolare.FotoImpiantoFotovoltaico)
                foto = Immagini.Ridimensiona(foto, 300)
            End If

            ' NomeEdificio is always an empty string. The efficiency columns depend on
            ' boolCalcoloAutomaticoEfficienza. When True, fFV shows fpv and the three manual
            ' figures show "-". When False, fFV shows "variabile" and the three manual figures
            ' show dblVarEffTemp, dblEffInverter and AltrePerdite. IIf evaluates both branches, so
            ' every Format call runs either way.
            data20.Tables("Cap3").Rows.Add("", pIstanzaSolare.Indirizzo & " " & pIstanzaSolare.Civico, pIstanzaSolare.Comune,
                                           pIstanzaSolare.Provincia, pIstanzaSolare.Marca, pIstanzaSolare.Modello,
                                           pIstanzaSolare.TipoPannello_PerStampa, pIstanzaSolare.Descrizione, foto,
                                           Format(pIstanzaSolare.dblEffPannello, "#,##0.000"), Format(pIstanzaSolare.WPicco, "#,##0.00"),
                                           IIf(pIstanzaSolare.boolCalcoloAutomaticoEfficienza, Format(pIstanzaSolare.fpv, "#,##0.00"), "variabile"),
                                           pIstanzaSolare.gradoVentilazionePerStampa,
                                           IIf(pIstanzaSolare.boolCalcoloAutomaticoEfficienza = False, Format(pIstanzaSolare.dblVarEffTemp, "#,##0.00"), "-"),
                                           IIf(pIstanzaSolare.boolCalcoloAutomaticoEfficienza = False, Format(pIstanzaSolare.dblEffInverter, "#,##0.00"), "-"),
                                           IIf(pIstanzaSolare.boolCalcoloAutomaticoEfficienza = False, Format(pIstanzaSolare.AltrePerdite, "#,##0.00"), "-"),
                                           Format(pIstanzaSolare.PotenzaEl_Ausiliari, "#,##0.00"))

            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)
        End Sub

        ''' <summary>
        ''' Fills chapter 4 with one Cap4 row holding location data, three optional images, twelve
        ''' monthly values for each solar quantity and the unit text. The row is built positionally,
        ''' so the value order must match the column order declared below exactly; inserting or
        ''' removing one value shifts every later field.
        ''' </summary>
        Public Sub compilaCapitolo4(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet

            'Dati
            data20 = New DataSet()
            ' After six single fields and the three images come thirteen blocks, each January to
            ' December: Delt, _Oms, Oms, Omi, Omii, Dur, Hd, Hbh, Hh, Rb, R, H and Em. UMEner
            ' comes last.
            data20.Tables.Add("Cap4")
            data20.Tables("Cap4").Columns.Add("Comune", GetType(String))
            data20.Tables("Cap4").Columns.Add("Provincia", GetType(String))
            data20.Tables("Cap4").Columns.Add("fi", GetType(String))
            data20.Tables("Cap4").Columns.Add("teta", GetType(String))
            data20.Tables("Cap4").Columns.Add("SupTot", GetType(String))
            data20.Tables("Cap4").Columns.Add("TOTEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("DiagrammaOstruzioni", GetType(Image))
            data20.Tables("Cap4").Columns.Add("Heatmap_Pannello", GetType(Image))
            data20.Tables("Cap4").Columns.Add("CartaSolare_SenzaOmbreggiamenti", GetType(Image))
            data20.Tables("Cap4").Columns.Add("GenDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicDelt", GetType(String))
            data20.Tables("Cap4").Columns.Add("Gen_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Feb_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Mar_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Apr_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Mag_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Giu_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Lug_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Ago_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Set_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Ott_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Nov_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("Dic_Oms", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicOms", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicOmi", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicOmii", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicDur", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicHd", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicHbh", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicHh", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicRb", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenR", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebR", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarR", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprR", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagR", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuR", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugR", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoR", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetR", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttR", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovR", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicR", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenH", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebH", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarH", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprH", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagH", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuH", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugH", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoH", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetH", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttH", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovH", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicH", GetType(String))
            data20.Tables("Cap4").Columns.Add("GenEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("FebEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("MarEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("AprEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("MagEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("GiuEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("LugEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("AgoEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("SetEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("OttEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("NovEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("DicEm", GetType(String))
            data20.Tables("Cap4").Columns.Add("UMEner", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("Cap4", String.Empty)
            FieldNames.Add(item)

            ' Each image stays Nothing unless its file exists in folderTemp, in which case the
            ' matching field merges empty.
            Dim DiagrammaOstruzioni As Image = Nothing
            Dim Heatmap_Pannello As Image = Nothing
            Dim CartaSolare_SenzaOmbreggiamenti As Image = Nothing
            Dim pathimg As String

            ' These names must match files present in folderTemp. generaGrafici sets its chart
            ' file to the base name CHART_DiagrammaPHV3 with an .html extension, and this method
            ' looks for the .png of that base name. The obstruction diagram is resized with 300,
            ' the other two images with 600.
            pathimg = IO.Path.Combine(folderTemp, "CHART_DiagrammaPHV3.png")
            If IO.File.Exists(pathimg) Then
                DiagrammaOstruzioni = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(pathimg)
                DiagrammaOstruzioni = Immagini.Ridimensiona(DiagrammaOstruzioni, 300)
            End If

            pathimg = IO.Path.Combine(folderTemp, "CHART_IrradiazioneDirDifHeatMap.png")
            If IO.File.Exists(pathimg) Then
                Heatmap_Pannello = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(pathimg)
                Heatmap_Pannello = Immagini.Ridimensiona(Heatmap_Pannello, 600)
            End If

            pathimg = IO.Path.Combine(folderTemp, "cartasolare.bmp")
            If IO.File.Exists(pathimg) Then
                CartaSolare_SenzaOmbreggiamenti = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(pathimg)
                CartaSolare_SenzaOmbreggiamenti = Immagini.Ridimensiona(CartaSolare_SenzaOmbreggiamenti, 600)
            End If

            ' Energy values are multiplied by 3.6, which turns kWh into MJ, then by coeff_Um for
            ' the report unit, so 100 kWh gives 360 before coeff_Um. Index bases differ: Sole
            ' arrays, Hdiffusa_kWh and Hdiretta_kWh use 0 to 11, while Hdiffusa_piu_diretta_kWh
            ' uses 1 to 12, so January reads Hdiffusa_kWh(0) but Hdiffusa_piu_diretta_kWh(1). The
            ' _Oms block gets the negated Omega_s and the Oms block the positive value. Dur turns
            ' calcolo_D of Omega_s into hours text.
            data20.Tables("Cap4").Rows.Add(pIstanzaSolare.Comune, pIstanzaSolare.Provincia, pIstanzaSolare.LatitudineStringa,
                                                    Format(pIstanzaSolare.intRiflettivitàSuolo, "#,##0.00"), Format(pIstanzaSolare.AreaTotaleCaptazione, "#,##0.0"),
                                                    Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE * pIstanzaSolare.coeff_Um, "#,##0.0"), DiagrammaOstruzioni, Heatmap_Pannello,
                                                    CartaSolare_SenzaOmbreggiamenti, Format(pIstanzaSolare.Sole.Delta(0), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Delta(2), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Delta(4), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Delta(6), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Delta(8), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Delta(10), "#,##0.00"), Format(pIstanzaSolare.Sole.Delta(11), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(0), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(1), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(2), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(3), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(4), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(5), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(6), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(7), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(8), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(9), "#,##0.00"),
                                                    Format(-pIstanzaSolare.Sole.Omega_s(10), "#,##0.00"), Format(-pIstanzaSolare.Sole.Omega_s(11), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(0), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(2), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(4), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(6), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(8), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_s(10), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_s(11), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(0), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(2), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(4), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(6), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(8), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_primo(10), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_primo(11), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(0), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(2), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(4), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(6), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(8), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Omega_secondo(10), "#,##0.00"), Format(pIstanzaSolare.Sole.Omega_secondo(11), "#,##0.00"),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(0))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(1))),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(2))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(3))),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(4))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(5))),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(6))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(7))),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(8))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(9))),
                                                    TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(10))), TERMOLOG.Archivi.clServizio.ConvertiInOre(pIstanzaSolare.Sole.calcolo_D(pIstanzaSolare.Sole.Omega_s(11))),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(0) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_kWh(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_kWh(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(0) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiretta_kWh(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiretta_kWh(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Hdiffusa_piu_diretta_kWh(12) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(0), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(2), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(4), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(6), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(8), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(10), "#,##0.00"), Format(pIstanzaSolare.Sole.Rb_SenzaOstruzioni(11), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(0), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(1), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(2), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(3), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(4), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(5), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(6), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(7), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(8), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(9), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(10), "#,##0.00"), Format(pIstanzaSolare.Sole.R_SenzaOstruzioni(11), "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(0) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(1) * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(2) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(3) * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(4) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(5) * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(6) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(7) * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(8) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(9) * pIstanzaSolare.coeff_Um, "#,##0.00"),
                                                    Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(10) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_GG_SenzaOstruzioni(11) * pIstanzaSolare.coeff_Um, "#,##0.00"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(0) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(1) * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(2) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(3) * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(4) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(5) * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(6) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(7) * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(8) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(9) * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(10) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                                   Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(11) * pIstanzaSolare.coeff_Um, "#,##0.0"), pIstanzaSolare.testo_Um)

            ' One merge fills the whole Cap4 group from its single row.
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)
        End Sub

        ''' <summary>
        ''' Fills chapter 5 with three tables. The first lists every unit of every building in the
        ''' condominium. The second gives the loads, one row per unit plus a final common-parts row.
        ''' The third, Cap5, holds the unit counts. Unit loads come from the monthly user lists,
        ''' whose entries are matched to units by GUID.
        ''' </summary>
        Public Sub compilaCapitolo5(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet

            'Dati tabella 4
            data20 = New DataSet()
            data20.Tables.Add("UIcondominio")
            data20.Tables("UIcondominio").Columns.Add("NomeUI", GetType(String))
            data20.Tables("UIcondominio").Columns.Add("PODUI", GetType(String))
            data20.Tables("UIcondominio").Columns.Add("Proprietario", GetType(String))
            data20.Tables("UIcondominio").Columns.Add("Partecipa", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("UIcondominio", String.Empty)
            FieldNames.Add(item)

            ' Units are listed building by building in collection order. UnitaPartecipante True
            ' prints "Si" and False prints "No". Each unit needs a Proprietario, since its name is
            ' read without a check.
            For i = 0 To pIstanzaSolare.Condominio.Edifici.Count - 1
                For Z = 0 To pIstanzaSolare.Condominio.Edifici(i).Appartamenti.Count - 1
                    data20.Tables("UIcondominio").Rows.Add(pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).Nome, pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).CodicePOD,
                                                   pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).Proprietario.Titolo_Nome_e_Cognome,
                                                   IIf(pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).UnitaPartecipante = True, "Si", "No"))

                Next
            Next

            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)

            'CarichiUI
            data20 = New DataSet()
            data20.Tables.Add("CarichiUI")
            data20.Tables("CarichiUI").Columns.Add("NomeUI", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("UMEner", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("GenCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("FebCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("MarCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("AprCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("MagCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("GiuCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("LugCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("AgoCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("SetCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("OttCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("NovCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("DicCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("TotCEl", GetType(String))
            data20.Tables("CarichiUI").Columns.Add("Percentuale", GetType(String))


            FieldNames.Clear()
            item = New DictionaryEntry("CarichiUI", String.Empty)
            FieldNames.Add(item)

            ' contatore counts every unit and contatorePart only the participating ones. Both are
            ' gathered in the load loop below and written only to Cap5 at the end.
            Dim contatore As Integer = 0
            Dim contatorePart As Integer = 0

            ' Declared with upper bound 12, giving thirteen slots: 0 to 11 for the months and 12
            ' for the year.
            Dim caricoMensileUI(12) As Double '0-11 valori mensili, 12 totale annuo
            Dim caricoMensileUIcondominials(12) As Double '0-11 valori mensili, 12 totale annuo
            Dim totCaricoAnnuoEdificio As Double
            Dim totCaricoAnnuoPerc As Double

            ' Building annual load, used as the denominator of every percentage in this table. If
            ' it is 0, 100 / 0 gives infinity in Double arithmetic, and the percentage cells show
            ' a non-finite value instead of a number.
            For z = 0 To 11
                totCaricoAnnuoEdificio += pIstanzaSolare.CaricoMensile(z)
            Next

            ' Walks buildings and units in the same order as the unit list above, so the load rows
            ' line up with that list.
            For i = 0 To pIstanzaSolare.Condominio.Edifici.Count - 1 'Per ogni edificio
                For Z = 0 To pIstanzaSolare.Condominio.Edifici(i).Appartamenti.Count - 1 'Per ogni appartamento
                    contatore += 1
                    If pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).UnitaPartecipante Then
                        contatorePart += 1
                    End If

                    ' A fresh array for each unit, so one unit's totals never carry into the next.
                    caricoMensileUI = New Double(12) {}
                    ' ListaUtenzeMensile is indexed by month from 1 to 12, and each month's sum
                    ' lands in slot m - 1.
                    For m = 1 To 12 'elenco utenze mensile (1-12)
                        For k = 0 To pIstanzaSolare.ListaUtenzeMensile(m).Count - 1
                            ' An entry belongs to a unit when its GUIDUnita text contains the
                            ' unit's GUID, which lets one entry name several units. Its Energia is
                            ' divided by Numero and that share is added to each matched unit. For
                            ' example, an entry of 300 with Numero 3 adds 100 to every unit whose
                            ' GUID it contains. A Numero of 0 gives a non-finite share.
                            If pIstanzaSolare.ListaUtenzeMensile(m)(k).GUIDUnita.Contains(pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).GUID) Then
                                ' Entries flagged as common-part loads are left out here even when
                                ' they name the unit; the loop after the units adds them to the
                                ' common row.
                                If pIstanzaSolare.ListaUtenzeMensile(m)(k).CaricoPartiComuni = False Then
                                    caricoMensileUI(m - 1) += pIstanzaSolare.ListaUtenzeMensile(m)(k).Energia / pIstanzaSolare.ListaUtenzeMensile(m)(k).Numero
                                    caricoMensileUI(12) += pIstanzaSolare.ListaUtenzeMensile(m)(k).Energia / pIstanzaSolare.ListaUtenzeMensile(m)(k).Numero
                                End If
                            End If
                        Next
                    Next
                    ' Unit share of the building's annual load: a unit total of 1,200 against a
                    ' building total of 6,000 gives 20.0. The unit totals come from
                    ' ListaUtenzeMensile and the building total from CaricoMensile, and nothing
                    ' here forces the shares to add up to 100.
                    totCaricoAnnuoPerc = 100 / totCaricoAnnuoEdificio * caricoMensileUI(12)
                    ' Each monthly figure, and the annual one in slot 12, is scaled by 3.6 and
                    ' coeff_Um before formatting with one decimal. The percentage is printed as
                    ' computed.
                    data20.Tables("CarichiUI").Rows.Add(pIstanzaSolare.Condominio.Edifici(i).Appartamenti(Z).Nome, pIstanzaSolare.testo_Um,
                                           Format(caricoMensileUI(0) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUI(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUI(12) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(totCaricoAnnuoPerc, "#,##0.0"))

                Next
            Next

            ' Common-parts row: an entry counts here when its GUIDUnita is empty or it is flagged
            ' as a common-part load. Unlike the unit rows, the full Energia is added, not divided
            ' by Numero.
            For m = 1 To 12 'elenco utenze mensile (1-12)
                For k = 0 To pIstanzaSolare.ListaUtenzeMensile(m).Count - 1
                    If pIstanzaSolare.ListaUtenzeMensile(m)(k).GUIDUnita = "" OrElse pIstanzaSolare.ListaUtenzeMensile(m)(k).CaricoPartiComuni Then
                        caricoMensileUIcondominials(m - 1) += pIstanzaSolare.ListaUtenzeMensile(m)(k).Energia
                        caricoMensileUIcondominials(12) += pIstanzaSolare.ListaUtenzeMensile(m)(k).Energia
                    End If
                Next
            Next
            ' Same percentage rule as the unit rows, with the common-parts annual total as
            ' numerator.
            totCaricoAnnuoPerc = 100 / totCaricoAnnuoEdificio * caricoMensileUIcondominials(12)
            ' Added after all unit rows, so "Condominiale" is always the last line of the table.
            data20.Tables("CarichiUI").Rows.Add("Condominiale", pIstanzaSolare.testo_Um,
                                           Format(caricoMensileUIcondominials(0) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(caricoMensileUIcondominials(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(caricoMensileUIcondominials(12) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"), Format(totCaricoAnnuoPerc, "#,##0.0")) 'Condominio

            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)

            ' Cap5 carries the two counts, and the DataTable converts the integers into its String
            ' columns.
            data20 = New DataSet()
            data20.Tables.Add("Cap5")
            data20.Tables("Cap5").Columns.Add("NUnita", GetType(String))
            data20.Tables("Cap5").Columns.Add("NUnitaPartecipanti", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("Cap5", String.Empty)
            FieldNames.Add(item)

            data20.Tables("Cap5").Rows.Add(contatore, contatorePart)
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)

        End Sub


        ''' <summary>
        ''' Fills chapter 6 with one Cap6 row: peak power, annual produced energy, area and the load
        ''' chart. Then, for each month plus a total, it adds irradiation without and with
        ''' obstructions, load, produced energy, the f values and overproduction. As in chapter 4,
        ''' the row is positional and must keep the column order.
        ''' </summary>
        Public Sub compilaCapitolo6(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet

            data20 = New DataSet()
            data20.Tables.Add("Cap6")
            data20.Tables("Cap6").Columns.Add("PotTOT", GetType(String))
            data20.Tables("Cap6").Columns.Add("EnElProd", GetType(String))
            data20.Tables("Cap6").Columns.Add("SupTot", GetType(String))
            data20.Tables("Cap6").Columns.Add("DiagrCarEl", GetType(Image))
            data20.Tables("Cap6").Columns.Add("UMEner", GetType(String))
            data20.Tables("Cap6").Columns.Add("GenEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("FebEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("MarEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("AprEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("MagEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("GiuEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("LugEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("AgoEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("SetEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("OttEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("NovEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("DicEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("TOTEm", GetType(String))
            data20.Tables("Cap6").Columns.Add("GenEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("FebEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("MarEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("AprEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("MagEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("GiuEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("LugEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("AgoEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("SetEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("OttEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("NovEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("DicEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("TOTEmo", GetType(String))
            data20.Tables("Cap6").Columns.Add("GenCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("FebCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("MarCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("AprCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("MagCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("GiuCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("LugCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("AgoCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("SetCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("OttCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("NovCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("DicCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("TotCEl", GetType(String))
            data20.Tables("Cap6").Columns.Add("GenEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("FebEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("MarEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("AprEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("MagEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("GiuEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("LugEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("AgoEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("SetEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("OttEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("NovEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("DicEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("TotEelpv", GetType(String))
            data20.Tables("Cap6").Columns.Add("Genfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Febfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Marfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Aprfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Magfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Giufel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Lugfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Agofel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Setfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Ottfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Novfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("Dicfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("TOTfel", GetType(String))
            data20.Tables("Cap6").Columns.Add("GenEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("FebEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("MarEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("AprEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("MagEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("GiuEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("LugEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("AgoEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("SetEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("OttEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("NovEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("DicEelrete", GetType(String))
            data20.Tables("Cap6").Columns.Add("TotEelrete", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("Cap6", String.Empty)
            FieldNames.Add(item)

            ' Loaded only when this file is present in folderTemp, then resized with 600;
            ' otherwise DiagrCarEl merges empty.
            Dim pathImg As String = IO.Path.Combine(folderTemp, "CHART_DiagrammaPHV.png")
            Dim grafico As Image = Nothing
            If IO.File.Exists(pathImg) Then
                grafico = RensaTra.HelperImmagini.HelperImmagini.CaricaImmagine(pathImg)
                grafico = Immagini.Ridimensiona(grafico, 600)
            End If

            ' Recomputed from CaricoMensile 0 to 11 as in compilaCapitolo5, and printed as the
            ' TotCEl total.
            Dim totCaricoAnnuoEdificio As Double
            For z = 0 To 11
                totCaricoAnnuoEdificio += pIstanzaSolare.CaricoMensile(z)
            Next

            ' Index bases differ again. Sole arrays, CaricoMensile and f use 0 to 11, while
            ' EnergiaCaptataConvertita and EnergiaElSovrapproduzione use 1 to 12. PotTOT uses
            ' "N2", EnElProd has no decimals and the monthly columns use one decimal. A negative
            ' overproduction prints "-", so -5 shows "-" while 0 shows "0.0". The f values are
            ' printed without unit conversion.
            data20.Tables("Cap6").Rows.Add(pIstanzaSolare.WPicco.ToString("N2"), Format(pIstanzaSolare.EnergiaCaptataConvertitaAnnuale * 3.6 * pIstanzaSolare.coeff_Um, "#,##0"),
                                           Format(pIstanzaSolare.AreaTotaleCaptazione, "#,##0.0"), grafico, pIstanzaSolare.testo_Um,
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(0) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(1) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(2) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(3) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(4) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(5) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(6) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(7) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(8) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(9) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(10) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni(11) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(0) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(1) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(2) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(3) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(4) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(5) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(6) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(7) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(8) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(9) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(10) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni(11) * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(0) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.CaricoMensile(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(totCaricoAnnuoEdificio * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertita(12) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.EnergiaCaptataConvertitaAnnuale * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"),
                                           Format(pIstanzaSolare.f(0), "#,##0.0"),
                                           Format(pIstanzaSolare.f(1), "#,##0.0"),
                                           Format(pIstanzaSolare.f(2), "#,##0.0"),
                                           Format(pIstanzaSolare.f(3), "#,##0.0"),
                                           Format(pIstanzaSolare.f(4), "#,##0.0"),
                                           Format(pIstanzaSolare.f(5), "#,##0.0"),
                                           Format(pIstanzaSolare.f(6), "#,##0.0"),
                                           Format(pIstanzaSolare.f(7), "#,##0.0"),
                                           Format(pIstanzaSolare.f(8), "#,##0.0"),
                                           Format(pIstanzaSolare.f(9), "#,##0.0"),
                                           Format(pIstanzaSolare.f(10), "#,##0.0"),
                                           Format(pIstanzaSolare.f(11), "#,##0.0"),
                                           Format(pIstanzaSolare.ftot, "#,##0.0"),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(1) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(1) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(2) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(2) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(3) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(3) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(4) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(4) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(5) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(5) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(6) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(6) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(7) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(7) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(8) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(8) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(9) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(9) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(10) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(10) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(11) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(11) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzione(12) < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzione(12) * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0")),
                                           IIf(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale < 0, "-", Format(pIstanzaSolare.EnergiaElSovrapproduzioneAnnuale * 3.6 * pIstanzaSolare.coeff_Um, "#,##0.0"))
                                           )


            ' One merge fills the Cap6 group.
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)
        End Sub


        ''' <summary>
        ''' Fills chapter 7 from the community tables: domOff from data2, prodCons from data3,
        ''' prelievo from data4 and valoreEnergia from data1. Each has a description plus twelve
        ''' months. A single Cap7 row follows with costs, incentives, the monthly values of data1's
        ''' first row, tariff fields and the voltage level.
        ''' </summary>
        Public Sub compilaCapitolo7(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
            Dim FieldNames As ArrayList = New ArrayList()
            Dim item As DictionaryEntry

            Dim data20 As DataSet


            data20 = New DataSet()
            data20.Tables.Add("domOff")
            data20.Tables("domOff").Columns.Add("Desc", GetType(String))
            data20.Tables("domOff").Columns.Add("gen", GetType(String))
            data20.Tables("domOff").Columns.Add("feb", GetType(String))
            data20.Tables("domOff").Columns.Add("mar", GetType(String))
            data20.Tables("domOff").Columns.Add("apr", GetType(String))
            data20.Tables("domOff").Columns.Add("mag", GetType(String))
            data20.Tables("domOff").Columns.Add("giu", GetType(String))
            data20.Tables("domOff").Columns.Add("lug", GetType(String))
            data20.Tables("domOff").Columns.Add("ago", GetType(String))
            data20.Tables("domOff").Columns.Add("set", GetType(String))
            data20.Tables("domOff").Columns.Add("ott", GetType(String))
            data20.Tables("domOff").Columns.Add("nov", GetType(String))
            data20.Tables("domOff").Columns.Add("dic", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("domOff", String.Empty)
            FieldNames.Add(item)

            ' Cells are copied as they are, with no numeric conversion, so this table may hold
            ' text; the other three tables go through CDbl.
            For w As Integer = 0 To data2.Rows.Count - 1
                data20.Tables("domOff").Rows.Add(data2.Rows(w).Item(0), data2.Rows(w).Item(1), data2.Rows(w).Item(2), data2.Rows(w).Item(3), data2.Rows(w).Item(4), data2.Rows(w).Item(5), data2.Rows(w).Item(6), data2.Rows(w).Item(7), data2.Rows(w).Item(8), data2.Rows(w).Item(9), data2.Rows(w).Item(10), data2.Rows(w).Item(11), data2.Rows(w).Item(12))
            Next

            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)


            data20 = New DataSet()
            data20.Tables.Add("prodCons")
            data20.Tables("prodCons").Columns.Add("Desc", GetType(String))
            data20.Tables("prodCons").Columns.Add("gen", GetType(String))
            data20.Tables("prodCons").Columns.Add("feb", GetType(String))
            data20.Tables("prodCons").Columns.Add("mar", GetType(String))
            data20.Tables("prodCons").Columns.Add("apr", GetType(String))
            data20.Tables("prodCons").Columns.Add("mag", GetType(String))
            data20.Tables("prodCons").Columns.Add("giu", GetType(String))
            data20.Tables("prodCons").Columns.Add("lug", GetType(String))
            data20.Tables("prodCons").Columns.Add("ago", GetType(String))
            data20.Tables("prodCons").Columns.Add("set", GetType(String))
            data20.Tables("prodCons").Columns.Add("ott", GetType(String))
            data20.Tables("prodCons").Columns.Add("nov", GetType(String))
            data20.Tables("prodCons").Columns.Add("dic", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("prodCons", String.Empty)
            FieldNames.Add(item)

            ' Column 0 is copied as the description, and columns 1 to 12 pass through CDbl and
            ' "N2". A cell holding DBNull, or text CDbl cannot parse, throws, and stampa returns
            ' False. Both CDbl and "N2" follow the current culture.
            For w As Integer = 0 To data3.Rows.Count - 1
                data20.Tables("prodCons").Rows.Add(data3.Rows(w).Item(0), CDbl(data3.Rows(w).Item(1)).ToString("N2"), CDbl(data3.Rows(w).Item(2)).ToString("N2"),
                                                   CDbl(data3.Rows(w).Item(3)).ToString("N2"), CDbl(data3.Rows(w).Item(4)).ToString("N2"), CDbl(data3.Rows(w).Item(5)).ToString("N2"),
                                                   CDbl(data3.Rows(w).Item(6)).ToString("N2"), CDbl(data3.Rows(w).Item(7)).ToString("N2"), CDbl(data3.Rows(w).Item(8)).ToString("N2"),
                                                   CDbl(data3.Rows(w).Item(9)).ToString("N2"), CDbl(data3.Rows(w).Item(10)).ToString("N2"), CDbl(data3.Rows(w).Item(11)).ToString("N2"),
                                                   CDbl(data3.Rows(w).Item(12)).ToString("N2"))
            Next
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)


            data20 = New DataSet()
            data20.Tables.Add("prelievo")
            data20.Tables("prelievo").Columns.Add("Desc", GetType(String))
            data20.Tables("prelievo").Columns.Add("gen", GetType(String))
            data20.Tables("prelievo").Columns.Add("feb", GetType(String))
            data20.Tables("prelievo").Columns.Add("mar", GetType(String))
            data20.Tables("prelievo").Columns.Add("apr", GetType(String))
            data20.Tables("prelievo").Columns.Add("mag", GetType(String))
            data20.Tables("prelievo").Columns.Add("giu", GetType(String))
            data20.Tables("prelievo").Columns.Add("lug", GetType(String))
            data20.Tables("prelievo").Columns.Add("ago", GetType(String))
            data20.Tables("prelievo").Columns.Add("set", GetType(String))
            data20.Tables("prelievo").Columns.Add("ott", GetType(String))
            data20.Tables("prelievo").Columns.Add("nov", GetType(String))
            data20.Tables("prelievo").Columns.Add("dic", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("prelievo", String.Empty)
            FieldNames.Add(item)

            ' Same conversion rule as prodCons: a text description, then twelve numeric cells
            ' printed with two decimals.
            For w As Integer = 0 To data4.Rows.Count - 1
                data20.Tables("prelievo").Rows.Add(data4.Rows(w).Item(0), CDbl(data4.Rows(w).Item(1)).ToString("N2"), CDbl(data4.Rows(w).Item(2)).ToString("N2"),
                                                   CDbl(data4.Rows(w).Item(3)).ToString("N2"), CDbl(data4.Rows(w).Item(4)).ToString("N2"), CDbl(data4.Rows(w).Item(5)).ToString("N2"),
                                                   CDbl(data4.Rows(w).Item(6)).ToString("N2"), CDbl(data4.Rows(w).Item(7)).ToString("N2"), CDbl(data4.Rows(w).Item(8)).ToString("N2"),
                                                   CDbl(data4.Rows(w).Item(9)).ToString("N2"), CDbl(data4.Rows(w).Item(10)).ToString("N2"), CDbl(data4.Rows(w).Item(11)).ToString("N2"),
                                                   CDbl(data4.Rows(w).Item(12)).ToString("N2"))
            Next
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)


            data20 = New DataSet()
            data20.Tables.Add("valoreEnergia")
            data20.Tables("valoreEnergia").Columns.Add("Desc", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("gen", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("feb", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("mar", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("apr", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("mag", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("giu", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("lug", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("ago", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("set", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("ott", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("nov", GetType(String))
            data20.Tables("valoreEnergia").Columns.Add("dic", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("valoreEnergia", String.Empty)
            FieldNames.Add(item)

            ' Same rule for the results table. Its first row is also the source of the monthly
            ' values and the total in Cap7 below.
            For w As Integer = 0 To data1.Rows.Count - 1
                data20.Tables("valoreEnergia").Rows.Add(data1.Rows(w).Item(0), CDbl(data1.Rows(w).Item(1)).ToString("N2"), CDbl(data1.Rows(w).Item(2)).ToString("N2"),
                                                   CDbl(data1.Rows(w).Item(3)).ToString("N2"), CDbl(data1.Rows(w).Item(4)).ToString("N2"), CDbl(data1.Rows(w).Item(5)).ToString("N2"),
                                                   CDbl(data1.Rows(w).Item(6)).ToString("N2"), CDbl(data1.Rows(w).Item(7)).ToString("N2"), CDbl(data1.Rows(w).Item(8)).ToString("N2"),
                                                   CDbl(data1.Rows(w).Item(9)).ToString("N2"), CDbl(data1.Rows(w).Item(10)).ToString("N2"), CDbl(data1.Rows(w).Item(11)).ToString("N2"),
                                                   CDbl(data1.Rows(w).Item(12)).ToString("N2"))
            Next
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)


            'Capitolo 7=spesaEnergia
            data20 = New DataSet()
            data20.Tables.Add("Cap7")
            data20.Tables("Cap7").Columns.Add("Costo", GetType(String))
            data20.Tables("Cap7").Columns.Add("ValoreEnergia", GetType(String))
            data20.Tables("Cap7").Columns.Add("TariffaIncentivo", GetType(String))
            data20.Tables("Cap7").Columns.Add("TotaleIncentivo", GetType(String))
            data20.Tables("Cap7").Columns.Add("IncentivoPresente", GetType(String))
            data20.Tables("Cap7").Columns.Add("GenEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("FebEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("MarEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("AprEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("MagEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("GiuEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("LugEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("AgoEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("SetEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("OttEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("NovEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("DicEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("TotEC", GetType(String))
            data20.Tables("Cap7").Columns.Add("CUAF_m", GetType(String))
            data20.Tables("Cap7").Columns.Add("TRASE", GetType(String))
            data20.Tables("Cap7").Columns.Add("BTAU", GetType(String))
            data20.Tables("Cap7").Columns.Add("Tensione", GetType(String))

            FieldNames.Clear()
            item = New DictionaryEntry("Cap7", String.Empty)
            FieldNames.Add(item)

            ' Annual total of row 0 of data1, columns 1 to 12, built with Val. Cells of 10.5 and
            ' 20 add up to 30.5, printed "30.50" under a culture using the period. For text that
            ' does not start with a number, Val returns 0 instead of throwing, unlike the CDbl
            ' calls that print the monthly cells.
            Dim val1 As Double
            For w As Integer = 1 To 12
                val1 += Val(data1.Rows(0).Item(w))
            Next

            ' Deductible amount printed under Costo: the bonus plus the battery bonus from the
            ' wizard, or 0 when the plant has no wizard.
            Dim ImportoDetraibile As Double = 0
            If Not IsNothing(pIstanzaSolare.wizard) Then
                ImportoDetraibile += pIstanzaSolare.wizard.Bonus_Importo
                ImportoDetraibile += pIstanzaSolare.wizard.Bonus_Importo_Batterie
            End If

            ' TotaleIncentivo is ValoreTotale plus Incentivo, so 1,000 and 250 print "1,250.00"
            ' under a culture with comma grouping. The monthly cells and the total read row 0 of
            ' data1, so that table needs at least one row. Tensione prints "Bassa" for
            ' BASSATENSIONE and "Media" for any other value.
            data20.Tables("Cap7").Rows.Add(ImportoDetraibile.ToString("N2"), pIstanzaSolare.ComunitaEnergetica.ValoreTotale.ToString("N2"),
                                           pIstanzaSolare.ComunitaEnergetica.Incentivo.ToString("N2"),
                                           (pIstanzaSolare.ComunitaEnergetica.ValoreTotale + pIstanzaSolare.ComunitaEnergetica.Incentivo).ToString("N2"),
                                            pIstanzaSolare.ComunitaEnergetica.AltriIncentiviString,
                                           CDbl(data1.Rows(0).Item(1)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(2)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(3)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(4)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(5)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(6)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(7)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(8)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(9)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(10)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(11)).ToString("N2"),
                                           CDbl(data1.Rows(0).Item(12)).ToString("N2"), val1.ToString("N2"),
                                           pIstanzaSolare.ComunitaEnergetica.CUAfm, pIstanzaSolare.ComunitaEnergetica.Trase,
                                           pIstanzaSolare.ComunitaEnergetica.Btau,
                                           IIf(pIstanzaSolare.TensioneImpianto = clSolarePhv.ETENSIONEIMPIANTO.BASSATENSIONE, "Bassa", "Media"))

            ' One merge fills the Cap7 group.
            doc.MailMerge.ExecuteNestedGroup(data20, FieldNames)
        End Sub


        ''' <summary>
        ''' Builds a semi-pie chart of total irradiation with obstructions against the part lost to
        ''' them, with the target file named CHART_DiagrammaPHV3 in folderTemp. On Error Resume Next
        ''' makes each failing statement pass on to the next, so nothing here throws back to stampa;
        ''' a failure only affects the chart.
        ''' </summary>
        Private Sub generaGrafici()

            On Error Resume Next

            ' The control gets a fixed size and a target file in folderTemp, and is emptied before
            ' the series is set.
            Dim ctr10 As New Strumenti.Chart.ctrChartJS
            ctr10.Width = 373
            ctr10.Height = 140
            ctr10.NomeFile = IO.Path.Combine(folderTemp, "CHART_DiagrammaPHV3.html")
            ctr10.SvuotaGrafico()

            Dim labelPer As String = String.Empty
            ' Unit text shown in the chart; the tables use the same string for UMEner.
            Dim labelFis As String = pIstanzaSolare.testo_Um
            Dim dicPer As New Dictionary(Of String, String)
            Dim list2 As New List(Of KeyValuePair(Of String, Double))
            Dim percDifferenza As String

            'Definisco percentuali
            Dim val1 As Double = (pIstanzaSolare.Sole.H_MM_SenzaOstruzioni_TOTALE - pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE) * pIstanzaSolare.coeff_Um
            ' val3 is the total with obstructions and val1, computed just above, is the part lost
            ' to them, both scaled by coeff_Um.
            Dim val3 As Double = pIstanzaSolare.Sole.H_MM_ConOstruzioni_TOTALE * pIstanzaSolare.coeff_Um

            ' The with-obstructions slice is always added, keyed by its own text with one decimal;
            ' that text also serves as the colour key below.
            list2.Add(New KeyValuePair(Of String, Double)(val3.ToString("N1"), val3))

            ' The loss slice is added only when the loss is positive; a zero or negative
            ' difference leaves a single slice.
            If val1 > 0 Then
                list2.Add(New KeyValuePair(Of String, Double)(val1.ToString("N1"), val1))
            End If

            ' For example, 1,500 without obstructions and 1,350 with them gives val1 150 and val3
            ' 1,350, so 1 - 150 / 1,500 = 0.9 and the label reads "90.0 %". A total of 0 makes the
            ' ratio non-finite, and the label shows that instead of a number.
            percDifferenza = ((1 - val1 / (val1 + val3)) * 100).ToString("N1") & " %"
            ' Colours are keyed by slice text. If both values print the same, for example 675.0
            ' and 675.0, the second Add meets a duplicate key and throws. Under On Error Resume
            ' Next that statement is skipped, and the second slice gets no colour entry.
            dicPer.Add(list2(0).Key, "'#69A669'")
            If val1 > 0 Then
                dicPer.Add(list2(1).Key, "'#AA4E4E'")
            End If

            ' Receives the percentage text, the empty labelPer, the unit text, the slices and
            ' their colours.
            ctr10.SetGrafico_SemiPie(percDifferenza, labelPer, labelFis, list2, dicPer)

            ' Loading and export come after the series and colours are set. Under On Error Resume
            ' Next, a failure in either call is passed over without reaching stampa.
            ctr10.CaricaGrafico(False, "", 0)
            ctr10.EsportaPhantom(370, 0, 0, 0, "", False, True)

            ' Empties and releases the local colour map; the chart control is left to go out of
            ' scope.
            dicPer.Clear()
            dicPer = Nothing

        End Sub

    End Class
End Namespace
