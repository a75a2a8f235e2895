' Builds chapter 4 of a report, on the building envelope and its plant, by mail-merging project
' data into Word templates and joining the results into one document. The chapter template at the
' given path gets descriptions, per-unit surfaces and volumes, and tables of opaque structures and
' windows. Separate templates for heating and cooling generators, air handling units and
' mechanical ventilation are copied to the temporary folder, merged and saved. Each produced file
' goes into a list, normally headed by the chapter template, and TX Text Control joins them in
' list order and saves the result over the template. An envelope heat-loss chart is then exported
' to images, and a last pass over the document's application fields inserts survey photos and
' chart images and clears leftover group markers.
Imports System.IO
Imports System.Web.UI.Design
Imports Syncfusion.Chart
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.XlsIO.Parser.Biff_Records

Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Data.SqlServerCe
Imports System.Web.UI.WebControls
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.TabStrip.ItemContainer
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class clProgettoDinamicoPerStampa

    ''' <summary>
    ''' template is the path of the chapter's Word file. It is merged in place, overwritten with the
    ''' joined chapter, and reopened for the field pass, so it must be writable. Data comes from
    ''' shared state: ClGlobal.edificio, pProgettoCorrente, pFoldertemp, dictDatiForm and the two
    ''' photo dictionaries.
    ''' </summary>
    Private Sub stampaCap04(template As String)
        ' With this in force, a statement that throws is skipped and execution resumes at the next
        ' one. A missing template or a failing lookup therefore does not abort the chapter, and
        ' later steps run on whatever state the failed statement left behind.
        On Error Resume Next
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'CAPITOLO 04 -  DESCRIZIONE GRAFICA E IMPIANTISTICA DELL’EDIFICIO
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim txtdocument As New TXTextControl.TextControl

        ' Creates the control's window without placing it on a form. The loading, appending and
        ' saving below all work on this instance.
        txtdocument.CreateControl()
        ' Selects the operation for each listed file in the join loop. The first existing file is
        ' loaded into the control and every later one is appended to it.
        Dim primadocumento As Boolean = True
        ' Collects the paths of the merged documents in the order they must appear in the chapter.
        ' The join loop reads it, and after removing the first entry it is passed to pulisciTemp.
        Dim listdocum As New List(Of String)

        Dim wdoc As New WordDocument
        ' The chapter template is opened as a binary .doc and merged in place. Its saved result
        ' becomes the first part of the joined chapter.
        wdoc.Open(template, FormatType.Doc)
        ' RemoveEmptyGroup deletes a group region whose table has no rows, and the canc* groups
        ' below depend on it. RemoveEmptyParagraphs and ClearFields blank what stays unmerged.
        ' Clearing MappedFields makes template field names bind to DataTable column names as they
        ' are.
        wdoc.MailMerge.RemoveEmptyGroup = True
        wdoc.MailMerge.RemoveEmptyParagraphs = True
        wdoc.MailMerge.ClearFields = True
        wdoc.MailMerge.MappedFields.Clear()

        ' Each entry's key names both the template group and the DataTable that fills it, and the
        ' empty value means no extra command. The list is cleared before every merge so each
        ' ExecuteNestedGroup call processes one group only.
        Dim einclGroups As New ArrayList
        Dim dataset As DataSet
        Dim ndictentry As DictionaryEntry

        dataset = New DataSet

        ' gDesc is a one-row table holding the two free-text descriptions of envelope and plant.
        dataset.Tables.Add("gDesc")
        dataset.Tables("gDesc").Columns.Add("Desc_involucro", GetType(String))
        dataset.Tables("gDesc").Columns.Add("Desc_impianto", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("gDesc", String.Empty)
        einclGroups.Add(ndictentry)
        ' Values are taken by key from dictDatiForm and must follow the column order declared
        ' above, because Rows.Add fills columns positionally.
        dataset.Tables("gDesc").Rows.Add(dictDatiForm("DescrizioneInvolucro"), dictDatiForm("DescrizioneImpianto"))

        ' Fills the gDesc region of the template with the single row built above.
        wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

        ' A fresh DataSet per group keeps tables of earlier groups out of later merges.
        dataset = New DataSet
        dataset.Tables.Add("UISeV")
        ' Every column is a string, so numbers are formatted before insertion. "N2" uses the
        ' current culture's separators and two decimals, so 1234.567 shows as 1,234.57 in an
        ' English culture.
        dataset.Tables("UISeV").Columns.Add("UISeV", GetType(String))
        dataset.Tables("UISeV").Columns.Add("S", GetType(String))
        dataset.Tables("UISeV").Columns.Add("V", GetType(String))
        dataset.Tables("UISeV").Columns.Add("SeV", GetType(String))
        dataset.Tables("UISeV").Columns.Add("Su", GetType(String))
        dataset.Tables("UISeV").Columns.Add("Su_C", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("UISeV", String.Empty)
        einclGroups.Add(ndictentry)


        ' One row per real estate unit. The last two columns come from Calcola_SuperficieNetta_H
        ' and Calcola_SuperficieNetta_C, called with the UI selector and the unit's GUID so they
        ' compute that unit alone.
        For Each uiv As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            dataset.Tables("UISeV").Rows.Add(uiv.Nome,
                                      uiv.Superficie_2013.ToString("N2"),
                                     uiv.VolumeLordo_H_2013.ToString("N2"),
                                     uiv.SsuV_2013.ToString("N2"),
                                     pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_H(clProprietaProgetto.E_COSA_S_V.UI, uiv.GUID, ClGlobal.edificio).ToString("N2"),
                                     pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_C(clProprietaProgetto.E_COSA_S_V.UI, uiv.GUID, ClGlobal.edificio).ToString("N2"))
        Next

        ' The whole-building summary row comes after all unit rows. It uses the TUTTO selector
        ' with an empty GUID, so the net surfaces cover the entire building.
        dataset.Tables("UISeV").Rows.Add("Intero edificio",
                                     ClGlobal.edificio.Superficie_2013.ToString("N2"),
                                     ClGlobal.edificio.VolumeLordo_H_2013.ToString("N2"),
                                     ClGlobal.edificio.SsuV_2013.ToString("N2"),
                                     pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_H(clProprietaProgetto.E_COSA_S_V.TUTTO, "", ClGlobal.edificio).ToString("N2"),
                                     pProgettoCorrente.IstanzaProprieta.Calcola_SuperficieNetta_C(clProprietaProgetto.E_COSA_S_V.TUTTO, "", ClGlobal.edificio).ToString("N2"))

        wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

        'CARICO TUTTE LE STRUTTURE OPACHE
        Dim listaOpache As New Archivi.Elementi.clCollezioneOpache()
        ' The three collections loaded here, opaque, precalculated and windows, all come from the
        ' report database found through pFoldertemp. They feed every structure and window table
        ' that follows, and each collection is read more than once.
        listaOpache.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(pFoldertemp), pProgettoCorrente, False, False)

        'CARICO TUTTE LE STRUTTURE PRECALCOLATE
        Dim listaprecalc As New Archivi.Elementi.clCollezionePrecalcolate()

        ' Precalculated structures are read in natural order with an empty filter string. Their
        ' rows go after the opaque ones in each table.
        listaprecalc.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(pFoldertemp), pProgettoCorrente, pFoldertemp, Archivi.Elementi.clCollezionePrecalcolate.E_ORDINA_PRECAL.naturale, "", False, False)


        'CARICO TUTTE LE SERRAMENTI
        Dim listaSerr As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
        ' The window collection feeds both the serr and serrchiusure tables. Both loops iterate it
        ' in the same order, so row n of each table describes the same window.
        listaSerr.RetrieveFromDB(Programma.Nome_dbRelazioneCorrente(pFoldertemp), pProgettoCorrente, Archivi.Elementi.clCollezioneFinestre.E_ORDINA.naturale, "", False, False)


        '''''''''''''''''''''''''''''''''''''
        'PARETI
        ''''''''''''''''''''''''''''''''''''''
        dataset = New DataSet

        ' pareti, coperture, solai and portecassonetti share these six columns, so their template
        ' rows use the same field names.
        dataset.Tables.Add("pareti")
        dataset.Tables("pareti").Columns.Add("NomeStruttura", GetType(String))
        dataset.Tables("pareti").Columns.Add("DirezStrutt", GetType(String))
        dataset.Tables("pareti").Columns.Add("ClasseStrutt", GetType(String))
        dataset.Tables("pareti").Columns.Add("SpStrutt", GetType(String))
        dataset.Tables("pareti").Columns.Add("TrasmStrutt", GetType(String))
        dataset.Tables("pareti").Columns.Add("CStrutt", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("pareti", String.Empty)
        einclGroups.Add(ndictentry)

        ' Records whether any row was added. That decides between merging the real group and
        ' merging its canc* twin, which deletes the section.
        Dim almenounelem As Boolean = False

        For Each op As Archivi.Elementi.Opaca In listaOpache

            ' Opaque "Parete" elements are split by Disposizione: "Verticale" ones are walls here,
            ' and "Orizzontale" ones go to the coperture table. VB's And evaluates both
            ' comparisons.
            If op.Tipo = "Parete" And op.Disposizione = "Verticale" Then
                ' A value ending in " riscaldato" loses that suffix before printing. Thickness is
                ' printed with no decimals, U and areal heat capacity with two.
                dataset.Tables("pareti").Rows.Add(op.Nome,
                                             op.DisperdeVerso.Replace(" riscaldato", ""),
                                             op.ClasseStringa,
                                             op.Spessore.ToString("N0"),
                                             op.U.ToString("N2"),
                                             op.CapacitàTermicaAreica.ToString("N2"))
                almenounelem = True

            End If

        Next


        ' Precalculated items are chosen by their enum type instead of strings. Their heat
        ' capacity comes from Capacita instead of CapacitàTermicaAreica.
        For Each pr As Archivi.Elementi.Precalcolata In listaprecalc

            If pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE Then
                dataset.Tables("pareti").Rows.Add(pr.Nome,
                                         pr.DisperdeVerso.Replace(" riscaldato", ""),
                                         pr.ClasseStringa,
                                         pr.Spessore.ToString("N0"),
                                         pr.U.ToString("N2"),
                                         pr.Capacita.ToString("N2"))
                almenounelem = True
            End If
        Next

        ' With rows, the pareti region is filled. Otherwise a zero-row cancPareti table is merged,
        ' and RemoveEmptyGroup deletes the whole cancPareti region of the template. When rows
        ' exist, the cancPareti markers stay unmerged and are blanked in the field pass at the
        ' end.
        If almenounelem Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        Else
            ' The "nullo" column only gives the table a schema. No row is ever added, which is
            ' what makes the group empty.
            dataset = New DataSet

            dataset.Tables.Add("cancPareti")
            dataset.Tables("cancPareti").Columns.Add("nullo", GetType(String))


            einclGroups.Clear()
            ndictentry = New DictionaryEntry("cancPareti", String.Empty)
            einclGroups.Add(ndictentry)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        'COPERTURE
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        dataset = New DataSet

        ' Roof table with the same layout as pareti.
        dataset.Tables.Add("coperture")
        dataset.Tables("coperture").Columns.Add("NomeStruttura", GetType(String))
        dataset.Tables("coperture").Columns.Add("DirezStrutt", GetType(String))
        dataset.Tables("coperture").Columns.Add("ClasseStrutt", GetType(String))
        dataset.Tables("coperture").Columns.Add("SpStrutt", GetType(String))
        dataset.Tables("coperture").Columns.Add("TrasmStrutt", GetType(String))
        dataset.Tables("coperture").Columns.Add("CStrutt", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("coperture", String.Empty)
        einclGroups.Add(ndictentry)

        ' Reset so the roof decision does not inherit the wall result.
        almenounelem = False

        For Each op As Archivi.Elementi.Opaca In listaOpache

            ' Horizontal "Parete" elements count as roofs. Elements of Tipo "Copertura" are not
            ' matched by this opaque filter.
            If op.Tipo = "Parete" And op.Disposizione = "Orizzontale" Then
                dataset.Tables("coperture").Rows.Add(op.Nome,
                                             op.DisperdeVerso.Replace(" riscaldato", ""),
                                             op.ClasseStringa,
                                             op.Spessore.ToString("N0"),
                                             op.U.ToString("N2"),
                                             op.CapacitàTermicaAreica.ToString("N2"))
                almenounelem = True
            End If
        Next

        For Each pr As Archivi.Elementi.Precalcolata In listaprecalc
            ' Precalculated roofs are matched by the COPERTURA enum value.
            If pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA Then
                dataset.Tables("coperture").Rows.Add(pr.Nome,
                                        pr.DisperdeVerso.Replace(" riscaldato", ""),
                                        pr.ClasseStringa,
                                        pr.Spessore.ToString("N0"),
                                        pr.U.ToString("N2"),
                                        pr.Capacita.ToString("N2"))
                almenounelem = True
            End If
        Next

        ' Same merge-or-delete choice as for walls, using the cancCoperture region.
        If almenounelem Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        Else
            dataset = New DataSet

            dataset.Tables.Add("cancCoperture")
            dataset.Tables("cancCoperture").Columns.Add("nullo", GetType(String))


            einclGroups.Clear()
            ndictentry = New DictionaryEntry("cancCoperture", String.Empty)
            einclGroups.Add(ndictentry)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)


        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        'SOLAI
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        dataset = New DataSet

        ' Floor and ceiling table with the same layout as pareti.
        dataset.Tables.Add("solai")
        dataset.Tables("solai").Columns.Add("NomeStruttura", GetType(String))
        dataset.Tables("solai").Columns.Add("DirezStrutt", GetType(String))
        dataset.Tables("solai").Columns.Add("ClasseStrutt", GetType(String))
        dataset.Tables("solai").Columns.Add("SpStrutt", GetType(String))
        dataset.Tables("solai").Columns.Add("TrasmStrutt", GetType(String))
        dataset.Tables("solai").Columns.Add("CStrutt", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("solai", String.Empty)
        einclGroups.Add(ndictentry)


        ' Reset so floors and ceilings are judged on their own rows.
        almenounelem = False

        For Each op As Archivi.Elementi.Opaca In listaOpache

            ' Floors and ceilings share one table. Or evaluates both tests, which is harmless on
            ' two string comparisons.
            If op.Tipo = "Pavimento" Or op.Tipo = "Soffitto" Then

                dataset.Tables("solai").Rows.Add(op.Nome,
                                             op.DisperdeVerso.Replace(" riscaldato", ""),
                                             op.ClasseStringa,
                                           op.Spessore.ToString("N0"),
                                             op.U.ToString("N2"),
                                             op.CapacitàTermicaAreica.ToString("N2"))

                almenounelem = True
            End If
        Next


        For Each pr As Archivi.Elementi.Precalcolata In listaprecalc

            ' Both PAVIMENTO and SOFFITTO precalculated types land in the same table. OrElse skips
            ' the second test when the first matches.
            If pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO OrElse
                pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO Then

                dataset.Tables("solai").Rows.Add(pr.Nome,
                                            pr.DisperdeVerso.Replace(" riscaldato", ""),
                                            pr.ClasseStringa,
                                            pr.Spessore.ToString("N0"),
                                            pr.U.ToString("N2"),
                                            pr.Capacita.ToString("N2"))
                almenounelem = True
            End If
        Next

        ' Same merge-or-delete choice for floors and ceilings, using cancSolai.
        If almenounelem Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        Else
            dataset = New DataSet

            dataset.Tables.Add("cancSolai")
            dataset.Tables("cancSolai").Columns.Add("nullo", GetType(String))


            einclGroups.Clear()
            ndictentry = New DictionaryEntry("cancSolai", String.Empty)
            einclGroups.Add(ndictentry)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)


        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        'PORTECASSONETTI
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        dataset.Tables.Add("portecassonetti")
        ' Door and roller-box table with the same six columns as the other structure tables.
        dataset.Tables("portecassonetti").Columns.Add("NomeStruttura", GetType(String))
        dataset.Tables("portecassonetti").Columns.Add("DirezStrutt", GetType(String))
        dataset.Tables("portecassonetti").Columns.Add("ClasseStrutt", GetType(String))
        dataset.Tables("portecassonetti").Columns.Add("SpStrutt", GetType(String))
        dataset.Tables("portecassonetti").Columns.Add("TrasmStrutt", GetType(String))
        dataset.Tables("portecassonetti").Columns.Add("CStrutt", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("portecassonetti", String.Empty)
        einclGroups.Add(ndictentry)

        ' Reset so doors and boxes are judged on their own rows.
        almenounelem = False

        For Each op As Archivi.Elementi.Opaca In listaOpache

            ' Opaque elements with Tipo "Porta" or "Cassonetto" share this table.
            If op.Tipo = "Porta" Or op.Tipo = "Cassonetto" Then
                dataset.Tables("portecassonetti").Rows.Add(op.Nome,
                                             op.DisperdeVerso.Replace(" riscaldato", ""),
                                             op.ClasseStringa,
                                             op.Spessore.ToString("N0"),
                                             op.U.ToString("N2"),
                                             op.CapacitàTermicaAreica.ToString("N2"))
                almenounelem = True

            End If

        Next


        For Each pr As Archivi.Elementi.Precalcolata In listaprecalc

            ' Precalculated PORTA and CASSONETTO types go to the same table.
            If pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA OrElse
               pr.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO Then

                dataset.Tables("portecassonetti").Rows.Add(pr.Nome,
                                         pr.DisperdeVerso.Replace(" riscaldato", ""),
                                         pr.ClasseStringa,
                                         pr.Spessore.ToString("N0"),
                                         pr.U.ToString("N2"),
                                         pr.Capacita.ToString("N2"))
                almenounelem = True
            End If
        Next

        ' The lowercase group name cancportecassonetti must match the template and the field-pass
        ' case below exactly, apart from letter case there.
        If almenounelem Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        Else
            dataset = New DataSet

            dataset.Tables.Add("cancportecassonetti")
            dataset.Tables("cancportecassonetti").Columns.Add("nullo", GetType(String))


            einclGroups.Clear()
            ndictentry = New DictionaryEntry("cancportecassonetti", String.Empty)
            einclGroups.Add(ndictentry)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)


        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''
        'SERR
        ''''''''''''''''''''''''''''''''''''''''''''''''''
        dataset = New DataSet


        ' Window table: name, orientation, size of the first geometry, Uw, and g_gl_n of the first
        ' solar transmission coefficient.
        dataset.Tables.Add("serr")
        dataset.Tables("serr").Columns.Add("NomeSerr", GetType(String))
        dataset.Tables("serr").Columns.Add("VersoSerr", GetType(String))
        dataset.Tables("serr").Columns.Add("LargFin1", GetType(String))
        dataset.Tables("serr").Columns.Add("AltFin1", GetType(String))
        dataset.Tables("serr").Columns.Add("TrasmStrutt", GetType(String))
        dataset.Tables("serr").Columns.Add("gglStrutt", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("serr", String.Empty)
        einclGroups.Add(ndictentry)

        ' Reset here; the serrchiusure step below reuses this value without resetting it.
        almenounelem = False

        For Each serr As Archivi.Elementi.Finestra In listaSerr

            ' Width and height are added without a format string, so the string column holds their
            ' default conversion instead of a fixed number of decimals.
            dataset.Tables("serr").Rows.Add(serr.Nome,
                                             serr.DisperdeVerso,
                                             serr.primoGeometria.Larghezza,
                                             serr.primoGeometria.Altezza,
                                             serr.Uw.ToString("N2"),
                                            serr.primoCoeffTrasmSolare.g_gl_n.ToString("N2"))
            almenounelem = True


        Next

        ' Merged even when there are no windows. With no rows, RemoveEmptyGroup removes the empty
        ' serr region.
        wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SERR CHIUSURE
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''

        dataset = New DataSet


        ' Second window table: closure type, corrected U'w with three decimals, shading type, and
        ' the shaded transmission value from getTauOn.
        dataset.Tables.Add("serrchiusure")
        dataset.Tables("serrchiusure").Columns.Add("NomeSerr", GetType(String))
        dataset.Tables("serrchiusure").Columns.Add("ChiusuraSerr", GetType(String))
        dataset.Tables("serrchiusure").Columns.Add("UwcorSerr", GetType(String))
        dataset.Tables("serrchiusure").Columns.Add("SchermaturaSerr", GetType(String))
        dataset.Tables("serrchiusure").Columns.Add("TrasmgglshSerr", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("serrchiusure", String.Empty)
        einclGroups.Add(ndictentry)

        ' almenounelem is not reset before this loop. It still holds the serr loop's result, and
        ' both loops walk listaSerr, so the flag is True exactly when at least one window exists.
        For Each serr As Archivi.Elementi.Finestra In listaSerr

            ' The shading description drops " orizzontali o verticali" before printing, just as
            ' structure orientations drop " riscaldato".
            dataset.Tables("serrchiusure").Rows.Add(serr.Nome,
                                             serr.TipoChiusuraStringa,
                                             serr.UprimoW.ToString("N3"),
                                             serr.TipoSchermaturaStringa.Replace(" orizzontali o verticali", ""),
                                             serr.getTauOn.ToString("N2"))
            almenounelem = True


        Next

        ' Only this window group has a canc twin; cancSerr is removed when there are no windows.
        If almenounelem Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
        Else

            dataset = New DataSet

            dataset.Tables.Add("cancSerr")
            dataset.Tables("cancSerr").Columns.Add("nullo", GetType(String))


            einclGroups.Clear()
            ndictentry = New DictionaryEntry("cancSerr", String.Empty)
            einclGroups.Add(ndictentry)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

        End If

        ' Saving over the template means the list's first entry is normally the chapter template.
        ' The cleanup step removes index 0 on that assumption.
        wdoc.Save(template)
        wdoc.Close()
        If File.Exists(template) Then listdocum.Add(template)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'GENERATORE RISCALDAMENTO
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim nome_template As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_gen_risc.doc")
        ' Each subdocument template is copied fresh from Programma.Folder_Templates into
        ' ClGlobal.folderTemp, replacing any leftover copy. Merging therefore never changes the
        ' master template.
        If IO.File.Exists(nome_template) Then File.Delete(nome_template)
        File.Copy(Path.Combine(Programma.Folder_Templates, "Diagnosi_gen_risc.doc"), nome_template, True)


        wdoc = New WordDocument
        ' Each subdocument reuses the wdoc variable. The previous document was closed before this
        ' assignment.
        wdoc.Open(nome_template, FormatType.Doc)

        ' Same merge options as the chapter template, so empty groups vanish and unmerged fields
        ' are blanked.
        wdoc.MailMerge.RemoveEmptyGroup = True
        wdoc.MailMerge.RemoveEmptyParagraphs = True
        wdoc.MailMerge.ClearFields = True
        wdoc.MailMerge.MappedFields.Clear()

        dataset = New DataSet
        ' Heating generator table: name, make, model, fuel, carrier fluid, nominal power and
        ' full-load efficiency.
        dataset.Tables.Add("gen_risc1")
        dataset.Tables("gen_risc1").Columns.Add("Nomegeneratore", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("MarcaCaldaia", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("ModelloCaldaia", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("CombustGen", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("FluidoGen", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("PnGen", GetType(String))
        dataset.Tables("gen_risc1").Columns.Add("Rend100", GetType(String))


        einclGroups.Clear()
        ndictentry = New DictionaryEntry("gen_risc1", String.Empty)
        einclGroups.Add(ndictentry)
        ' fluidogen is declared outside the loops and not reset per generator. When no owning
        ' centrale or heating system matches, a row repeats the previous generator's fluid, or ""
        ' for the first.
        Dim fluidogen = ""
        ' Only as-built centrali (Stato "STATODIFATTO") that serve heating and have a generator
        ' list are listed.
        For Each cts As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
            If cts.Serve_H AndAlso cts.Stato = "STATODIFATTO" AndAlso Not IsNothing(cts.generatori_XML) Then
                For Each gn As clGeneratoreBase_XML In cts.generatori_XML
                    ' The owning centrale is looked up again by the generator's GUID_appartenenza,
                    ' and its heating system by GUID_SI_H. Each Exit For stops at the first match.
                    For Each ctt As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                        If ctt.GUID = gn.GUID_appartenenza Then
                            For Each sis As cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                                If sis.GUID = ctt.GUID_SI_H Then
                                    ' Aeraulico maps to "Aria", Idronico to "Acqua" and Diretto to
                                    ' "Diretto". Any other Tipologia leaves fluidogen unchanged.
                                    Select Case sis.Tipologia
                                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : fluidogen = "Aria"
                                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : fluidogen = "Acqua"
                                        Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : fluidogen = "Diretto"
                                    End Select
                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next

                    ' Pn is called with both flags False and printed with two decimals, like the
                    ' efficiency at 100% load.
                    dataset.Tables("gen_risc1").Rows.Add(gn.NomeGeneratore,
                                             gn.Marca,
                                             gn.Modello,
                                            gn.Combustibile,
                                             fluidogen,
                                             gn.Pn(False, False).ToString("N2"),
                                             gn.Eta100.ToString("N2"))
                Next
            End If
        Next

        ' Fills the gen_risc1 region with one row per listed generator.
        wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

        wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

        ' The merged copy is saved under its temporary name and joined into the chapter later.
        wdoc.Save(nome_template)
        wdoc.Close()

        ' Listed only when the save produced a file, so the join loop never receives a path that
        ' was never written.
        If File.Exists(nome_template) Then listdocum.Add(nome_template)


        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'GENERATORE RAFFRESCAMENTO
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'la condizione che ne determina l'esistenza è che ci sia un generatore in una centrale che serve C

            Dim esisteGenRaff = False
            ' The cooling generator document is produced when any centrale serving cooling has at
            ' least one generator. This test ignores Stato, while the row filter below requires
            ' STATODIFATTO, so the gen_raff1 group can end up with no rows.
            For Each ctt As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                If ctt.Serve_C AndAlso Not IsNothing(ctt.generatori_XML) AndAlso ctt.generatori_XML.Count > 0 Then
                    esisteGenRaff = True
                End If
            Next

            If esisteGenRaff = True Then
                ' Cooling template copied into the temporary folder the same way as the heating
                ' one.
                Dim nome_templateGenRaff As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_gen_raff.doc")

                If IO.File.Exists(nome_templateGenRaff) Then File.Delete(nome_templateGenRaff)

                File.Copy(Path.Combine(Programma.Folder_Templates, "Diagnosi_gen_raff.doc"), nome_templateGenRaff, True)


                wdoc = New WordDocument
                wdoc.Open(nome_templateGenRaff, FormatType.Doc)

                wdoc.MailMerge.RemoveEmptyGroup = True
                wdoc.MailMerge.RemoveEmptyParagraphs = True
                wdoc.MailMerge.ClearFields = True
                wdoc.MailMerge.MappedFields.Clear()

                dataset = New DataSet
                ' Column names match the heating table, including MarcaCaldaia and ModelloCaldaia,
                ' so the cooling template uses the same merge field names.
                dataset.Tables.Add("gen_raff1")
                dataset.Tables("gen_raff1").Columns.Add("Nomegeneratore", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("MarcaCaldaia", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("ModelloCaldaia", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("CombustGen", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("FluidoGen", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("PnGen", GetType(String))
                dataset.Tables("gen_raff1").Columns.Add("Rend100", GetType(String))

                einclGroups.Clear()
                ndictentry = New DictionaryEntry("gen_raff1", String.Empty)
                einclGroups.Add(ndictentry)

                ' Reset before the cooling rows so the last heating fluid cannot carry into the
                ' first cooling row.
                fluidogen = ""
                For Each cts As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                    ' Only as-built centrali serving cooling, with a generator list, contribute
                    ' rows.
                    If cts.Serve_C AndAlso cts.Stato = "STATODIFATTO" AndAlso Not IsNothing(cts.generatori_XML) Then
                        For Each gn As clGeneratoreBase_XML In cts.generatori_XML
                            For Each ctt As cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If ctt.GUID = gn.GUID_appartenenza Then
                                    ' The carrier fluid comes from the cooling system referenced
                                    ' by GUID_SI_C, with the same three-way mapping as for
                                    ' heating.
                                    For Each sis As cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                                        If sis.GUID = ctt.GUID_SI_C Then
                                            Select Case sis.Tipologia
                                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : fluidogen = "Aria"
                                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : fluidogen = "Acqua"
                                                Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : fluidogen = "Diretto"
                                            End Select
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next

                            dataset.Tables("gen_raff1").Rows.Add(gn.NomeGeneratore,
                                             gn.Marca,
                                             gn.Modello,
                                            gn.Combustibile,
                                             fluidogen,
                                             gn.Pn(False, False).ToString("N2"),
                                             gn.Eta100.ToString("N2"))
                        Next
                    End If
                Next


                ' Fills gen_raff1. The document is saved and listed only inside this branch, so it
                ' is absent from the chapter when no cooling generator exists.
                wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

                wdoc.Save(nome_templateGenRaff)
                wdoc.Close()

                If File.Exists(nome_templateGenRaff) Then listdocum.Add(nome_templateGenRaff)

            End If

        End If

        'END raff

        ''''''''''''''''''''''''''''''''''''''''''''''
        'UTA RISCALDAMENTO
        ''''''''''''''''''''''''''''''''''''''''''''''
        Dim utarisc = False
        Dim utaraff = False

        ' Scans the as-built air handling units once to decide which UTA documents to build. The
        ' loop stops as soon as both heating and cooling service have been seen.
        For Each cutaa As cl_UTA In ClGlobal.edificio.UTA
            If cutaa.Stato = "STATODIFATTO" Then
                If cutaa.Serve_H Then utarisc = True
                If cutaa.Serve_C Then utaraff = True
            End If
            If utaraff And utarisc Then Exit For
        Next

        ' The heating UTA document is built only when some as-built unit serves heating.
        If utarisc Then
            Dim nome_templateUTArisc As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_UTA_risc.doc")

            If IO.File.Exists(nome_templateUTArisc) Then File.Delete(nome_templateUTArisc)
            ' Template copied fresh into the temporary folder as for the generator documents.
            File.Copy(Path.Combine(Programma.Folder_Templates, "Diagnosi_UTA_risc.doc"), nome_templateUTArisc, True)


            wdoc = New WordDocument

            wdoc.Open(nome_templateUTArisc, FormatType.Doc)

            wdoc.MailMerge.RemoveEmptyGroup = True
            wdoc.MailMerge.RemoveEmptyParagraphs = True
            wdoc.MailMerge.ClearFields = True

            wdoc.MailMerge.MappedFields.Clear()

            dataset = New DataSet
            ' UTA_risc and UTA_raff share these eight columns, so both templates use the same
            ' field names.
            dataset.Tables.Add("UTA_risc")
            dataset.Tables("UTA_risc").Columns.Add("UTAname", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("portataUTA", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Sirecupero", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Etarecup", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Auxmand", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Auxrit", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Tipobattrisc", GetType(String))
            dataset.Tables("UTA_risc").Columns.Add("Tipobattraff", GetType(String))

            einclGroups.Clear()
            ndictentry = New DictionaryEntry("UTA_risc", String.Empty)
            einclGroups.Add(ndictentry)

            For Each cutaa As cl_UTA In ClGlobal.edificio.UTA
                ' Applies the same as-built, heating-service filter that set utarisc.
                If cutaa.Serve_H And cutaa.Stato = "STATODIFATTO" Then
                    ' IIf evaluates both branches, so the efficiency string is computed even
                    ' without heat recovery. The row shows "NO" and "-" in that case. With
                    ' recovery and an efficiency of 72.5 it shows "SI" and "72.50".
                    dataset.Tables("UTA_risc").Rows.Add(cutaa.Nome,
                                             cutaa.VentilatoreMandata_PortataNom.ToString("N2"),
                                               IIf(cutaa.boolRecuperoCalore = True, ("SI"), ("NO")),
                                               IIf(cutaa.boolRecuperoCalore = True, (cutaa.RecuperoCalore_PercEfficienzaNom.ToString("N2")), ("-")),
                                               cutaa.VentilatoreMandata_AssEle.ToString("N2"),
                                               cutaa.VentilatoreRipresa_AssEle.ToString("N2"),
                                            cutaa.TipoPreriscStringa,
                                           cutaa.TipoPreraffStringa)
                End If
            Next

            ' Fills the UTA_risc region with one row per matching unit.
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)


            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
            wdoc.Save(nome_templateUTArisc)
            wdoc.Close()

            ' Listed only when the saved file exists.
            If File.Exists(nome_templateUTArisc) Then listdocum.Add(nome_templateUTArisc)

        End If
        ''''''''''''''''''END uta risc


        ''''''''''''''''''''''''''''''''''
        'UTA RAFFRESCAMENTO
        If utaraff And Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            ' Cooling UTAs are printed only when some as-built unit serves cooling and the
            ' building is not flagged as having no cooling plant.
            Dim nome_templateUTAraff As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_UTA_raff.doc")

            If IO.File.Exists(nome_templateUTAraff) Then File.Delete(nome_templateUTAraff)
            File.Copy(Path.Combine(Programma.Folder_Templates, "Diagnosi_UTA_raff.doc"), nome_templateUTAraff, True)


            wdoc = New WordDocument

            wdoc.Open(nome_templateUTAraff, FormatType.Doc)

            wdoc.MailMerge.RemoveEmptyGroup = True
            wdoc.MailMerge.RemoveEmptyParagraphs = True
            wdoc.MailMerge.ClearFields = True

            wdoc.MailMerge.MappedFields.Clear()

            dataset = New DataSet
            ' Same columns as UTA_risc; only the table and group name differ.
            dataset.Tables.Add("UTA_raff")
            dataset.Tables("UTA_raff").Columns.Add("UTAname", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("portataUTA", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Sirecupero", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Etarecup", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Auxmand", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Auxrit", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Tipobattrisc", GetType(String))
            dataset.Tables("UTA_raff").Columns.Add("Tipobattraff", GetType(String))

            einclGroups.Clear()
            ndictentry = New DictionaryEntry("UTA_raff", String.Empty)
            einclGroups.Add(ndictentry)

            For Each cutaa As cl_UTA In ClGlobal.edificio.UTA
                ' Rows are limited to as-built units serving cooling.
                If cutaa.Serve_C And cutaa.Stato = "STATODIFATTO" Then
                    dataset.Tables("UTA_raff").Rows.Add(cutaa.Nome,
                                             cutaa.VentilatoreMandata_PortataNom.ToString("N2"),
                                            IIf(cutaa.boolRecuperoCalore = True, ("SI"), ("NO")),
                                               IIf(cutaa.boolRecuperoCalore = True, (cutaa.RecuperoCalore_PercEfficienzaNom.ToString("N2")), ("-")),
                                             cutaa.VentilatoreMandata_AssEle.ToString("N2"),
                                            cutaa.VentilatoreRipresa_AssEle.ToString("N2"),
                                            cutaa.TipoPreriscStringa,
                                           cutaa.TipoPreraffStringa)
                End If
            Next

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)
            wdoc.Save(nome_templateUTAraff)
            wdoc.Close()


            ' Listed after the heating UTA document, which fixes their order in the chapter.
            If File.Exists(nome_templateUTAraff) Then listdocum.Add(nome_templateUTAraff)

        End If

        ''''''''''''''''''''END uta raf

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'VMC
        'VENTILAZIONE MECCANICA
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 = True Then GoTo dopo_vmc


        ' Reached only when the building has a ventilation plant. Otherwise the GoTo above jumps
        ' straight to the join loop.
        Dim nome_templateVMC As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_VMC.doc")

        If IO.File.Exists(nome_templateVMC) Then File.Delete(nome_templateVMC)
        File.Copy(Path.Combine(Programma.Folder_Templates, "Diagnosi_VMC.doc"), nome_templateVMC, True)


        wdoc = New WordDocument

        wdoc.Open(nome_templateVMC, FormatType.Doc)

        wdoc.MailMerge.RemoveEmptyGroup = True
        wdoc.MailMerge.RemoveEmptyParagraphs = True
        wdoc.MailMerge.ClearFields = True

        wdoc.MailMerge.MappedFields.Clear()


        dataset = New DataSet

        ' One row per ventilated room: zone, room, fan electric power, flow unit, supply and
        ' extract flows, service period and recovery efficiency.
        dataset.Tables.Add("gVMC")
        dataset.Tables("gVMC").Columns.Add("zona", GetType(String))
        dataset.Tables("gVMC").Columns.Add("locale", GetType(String))
        dataset.Tables("gVMC").Columns.Add("Pot_el_ventilatori", GetType(String))
        dataset.Tables("gVMC").Columns.Add("u.m.", GetType(String))
        dataset.Tables("gVMC").Columns.Add("portata_in", GetType(String))
        dataset.Tables("gVMC").Columns.Add("portata_ext", GetType(String))
        dataset.Tables("gVMC").Columns.Add("periodo", GetType(String))
        dataset.Tables("gVMC").Columns.Add("etaV", GetType(String))

        einclGroups.Clear()
        ndictentry = New DictionaryEntry("gVMC", String.Empty)
        einclGroups.Add(ndictentry)


        'CARICO TUTTE LE ZONE RISCALDATE PER TUTTI I SERVIZI DA USARE
        Dim listaZonerisc As New Archivi.Edificio.clCollezione_ZoneRiscaldate(pProgettoCorrente, pFoldertemp, False)
        ' Heated zones are loaded unfiltered for the current building. Their rooms and per-service
        ' ventilation entries drive the gVMC rows.
        listaZonerisc.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, False, False)
        ' Counts the rows added. Zero means the VMC document is neither saved nor listed.
        Dim currLocaleVMC = 0


        For Each tmpZona As Archivi.Edificio.clZonaRiscaldata_11300 In listaZonerisc

            For Each tmpLoc As Archivi.Edificio.clLocale_11300 In tmpZona.collLocali
                For Each tmpVMC As Archivi.Edificio.clLocale_Ventilazione_Servizio In tmpLoc.collVentilazione_Servizi
                    ' The mechanical-flow object is read for every entry. It is used only when
                    ' mechanical ventilation is flagged on.
                    Dim PortataMec = tmpVMC.PortataDiretta.PortataMeccanica
                    If tmpVMC.boolVentilazioneMeccanica = True Then
                        ' Only entries typed as controlled mechanical ventilation produce rows;
                        ' other mechanical types are ignored.
                        If PortataMec.cmbTipologiaVentilazione = Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata Then
                            ' When mch is True, flows are multiplied by 3600 and labelled m³/h, so
                            ' 0.05 becomes 180. Otherwise they are printed as stored, with the
                            ' label m³/s. Flows are not formatted. Choose maps QualeServizio 0, 1
                            ' and 2 to "H", "C" and "V"; other values give Nothing.
                            dataset.Tables("gVMC").Rows.Add(tmpZona.Descrizione, 'zona
                                                    tmpLoc.Descrizione, 'locale
                                                    tmpVMC.Waux.ToString("N2"), 'pot el
                                                    IIf(PortataMec.mch = True, "m³/h", "m³/s"), 'umisura portate
                                                    PortataMec.qve_sup * IIf(PortataMec.mch = True, 3600, 1), 'portata in
                                                    PortataMec.qve_ext * IIf(PortataMec.mch = True, 3600, 1), 'portata ext
                                                    Choose(1 + tmpVMC.QualeServizio, "H", "C", "V"), 'periodo
                                                    PortataMec.Eta_hru_eff.ToString("N2")) 'eta vmc
                            currLocaleVMC += 1

                        End If
                    End If

                Next
            Next

        Next


        ' Without VMC rows the copied template is neither saved nor added to listdocum. It is
        ' therefore left out of the chapter and of the cleanup.
        If currLocaleVMC > 0 Then
            wdoc.MailMerge.ExecuteNestedGroup(dataset, einclGroups)

            wdoc.Save(nome_templateVMC)
            wdoc.Close()
            If File.Exists(nome_templateVMC) Then listdocum.Add(nome_templateVMC)

        End If
        'MERGIO TXTEXTCONTROL


dopo_vmc:
        ' Joins every listed document into one control in list order. Path.Combine returns nfil
        ' unchanged when it is already a rooted path, which holds for paths built on a rooted
        ' folder.
        For Each nfil As String In listdocum
            If IO.File.Exists(nfil) Then
                ' The first existing file replaces the control's empty content; each later file is
                ' appended after it.
                If primadocumento = True Then

                    Strumenti.GestoreTxtControl.CaricaFile(txtdocument, Path.Combine(ClGlobal.folderTemp, nfil), False)
                    primadocumento = False
                Else
                    Strumenti.GestoreTxtControl.AccodaFile(txtdocument, Path.Combine(ClGlobal.folderTemp, nfil), True)

                End If

            End If
        Next

        ' The old merged template is deleted so the save writes the joined chapter to the same
        ' path.
        If File.Exists(template) Then

            File.Delete(template)

        End If
        ' From here on, template holds the whole chapter: the chapter body followed by the
        ' generator, UTA and VMC parts.
        GestoreTxtControl.SalvaFile(txtdocument, template)

        'pulisco i generatori temporanei

        txtdocument.Dispose()
        ' Index 0 is the chapter template when its save succeeded. Removing it keeps the final
        ' output out of pulisciTemp, which receives only the temporary subdocuments.
        listdocum.RemoveAt(0)
        pulisciTemp(listdocum)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'CHART PRIMO GRAFICO 
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim tmpStruttura As String = ""
        Dim strGlimtescritto As String

        Dim listaQrif As List(Of Double) = New List(Of Double)(New Double(1) {})
        Dim listaQcont As List(Of Double) = New List(Of Double)(New Double(1) {})
        Dim listaQtrasm As List(Of Double) = New List(Of Double)(New Double(1) {})
        Dim listaQventTot As List(Of Double) = New List(Of Double)(New Double(1) {})
        Dim listaQVent As List(Of Double) = New List(Of Double)(New Double(1) {})
        ' The chart is configured through NomeFile and emptied before new series are set. Its
        ' exports are inserted later in the field pass.
        Dim chart As New Strumenti.Chart.ctrChartJS
        chart.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_FABBISOGNO_INVOLUCRO.html")
        chart.SvuotaGrafico()


        ' The chart is built only when the envelope instance exposes heated zones; otherwise no
        ' chart images are exported.
        Dim irr1 As Archivi.Edificio.clCollezione_ZoneRiscaldate = IstanzaInvolucro.ZoneRiscaldate_INV


        If Not irr1 Is Nothing Then

            tmpStruttura = ""
            Dim dictFabbisognoChart1 As New Dictionary(Of String, List(Of Double?))

            ' Each series has seven slots by category: 0 Parete, 1 Pavimento, 2 Soffitto and
            ' Copertura, 3 Porta, 4 Serramento, 5 unassociated Ponte termico, 6 Stru. vs terreno.
            ' Slot 5 of this series starts as Nothing because bridges are counted here only
            ' through their structure.
            dictFabbisognoChart1.Add("Ponti termici associati", New List(Of Double?) From {New Double?(0), New Double?(0), New Double?(0), New Double?(0), New Double?(0), New Double?(), New Double?(0)})
            dictFabbisognoChart1.Add("Coefficiente H", New List(Of Double?) From {New Double?(0), New Double?(0), New Double?(0), New Double?(0), New Double?(0), New Double?(0), New Double?(0)})
            ' Limit slots start as Nothing and become 0 only at the first contribution. A category
            ' with no qualifying dispersion therefore stays Nothing instead of showing a zero.
            dictFabbisognoChart1.Add("Limite", New List(Of Double?) From {New Double?(), New Double?(), New Double?(), New Double?(), New Double?(), New Double?(), New Double?()})

            ' Pairs each zone's description with the sum of its rooms' heating H coefficients.
            Dim listVaria As New List(Of KeyValuePair(Of String, Double))
            Dim DictEnergie As New Dictionary(Of String, List(Of Double))
            ' Each list has eight slots by orientation: N=0, NE=1, E=2, SE=3, S=4, SW=5, W=6,
            ' NW=7, filled from the dispersion's Direzione.
            DictEnergie.Add("Pareti", New List(Of Double)(New Double(7) {}))
            DictEnergie.Add("Serramenti", New List(Of Double)(New Double(7) {}))

            DictEnergie.Add("Porte e cassonetti", New List(Of Double)(New Double(7) {}))
            DictEnergie.Add("Ponti termici", New List(Of Double)(New Double(7) {}))


            'Calcolo i coeff HT e H generale distinto per zona e tipo di chiusura confrontato col limite
            For Each zri_INV As Archivi.Edificio.clZonaRiscaldata_11300 In irr1
                ' Restarts at zero for each zone and adds every room's H_Risc(0).
                Dim zri_Sumdisp As Double = 0
                For Each loc As Archivi.Edificio.clLocale_11300 In zri_INV.collLocali
                    zri_Sumdisp = zri_Sumdisp + loc.outINV.H_Risc(0)

                    For Each DisperDiZonaImm As clDispersione_11300 In loc.collDispersioni

                        ' Any Direzione outside the eight codes, including an empty one, gives -1.
                        ' Every per-orientation sum checks for that and skips it.
                        Dim indexVERSO As Int16 = 0

                        Select Case DisperDiZonaImm.Direzione
                            Case "N"
                                indexVERSO = 0
                            Case "NE"
                                indexVERSO = 1
                            Case "E"
                                indexVERSO = 2
                            Case "SE"
                                indexVERSO = 3
                            Case "S"
                                indexVERSO = 4
                            Case "SW"
                                indexVERSO = 5
                            Case "W"
                                indexVERSO = 6
                            Case "NW"
                                indexVERSO = 7
                            Case Else
                                indexVERSO = -1
                        End Select

                        Dim trovato As Boolean = False

                        ' The structure is resolved from its type and ID, then turned into a
                        ' category name by Stringa_TipologiaStruttura. That name selects the
                        ' Select Case branch below, and any unlisted name contributes nothing.
                        Dim TipoStruttura As Object = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(
                                    DisperDiZonaImm.tipoStrutt, DisperDiZonaImm.IDStruttura, trovato)

                        Dim strnome As String = clProprietaProgetto.Stringa_TipologiaStruttura(TipoStruttura)
                        ' btrx_Risc_2013 serves only as a gate: a dispersion adds to the limit
                        ' series only when this value is positive.
                        Dim dbl_Uld As Double = DisperDiZonaImm.OutINV.btrx_Risc_2013

                        Dim ulimite As ULimiteStruttura

                        ' A new limit calculator per dispersion receives the orientation and the
                        ' project context before each case sets its category, so no setting
                        ' carries over from the previous dispersion.
                        ulimite = New ULimiteStruttura(pFoldertemp)

                        ulimite.Verso = ClGlobal.VERSO_DaStringaAEnum(DisperDiZonaImm.Verso)
                        ulimite.E_UnaStruttura_Relazione(pProgettoCorrente, pProgettoCorrente.DataDIA, "")

                        Select Case strnome
                            Case "Parete"

                                ' Only walls feed the per-orientation "Pareti" sums; floors,
                                ' ceilings and roofs count only through their bridges.
                                If Not indexVERSO < 0 Then DictEnergie("Pareti")(indexVERSO) += DisperDiZonaImm.OutINV.H_Risc(0)

                                dictFabbisognoChart1("Coefficiente H")(0) += DisperDiZonaImm.OutINV.H_Risc(0)
                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(0) Is Nothing Then dictFabbisognoChart1("Limite")(0) = 0
                                    ' The reference value is net area times the as-built limit
                                    ' transmittance for this category. For example, 12.5 m² with a
                                    ' limit of 0.34 adds 4.25 to slot 0, set beside the actual H
                                    ' in the same slot.
                                    dictFabbisognoChart1("Limite")(0) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                ' When the structure has an associated GUID, every dispersion of
                                ' the same room is tested with PonteDellaStruttura. Each matching
                                ' bridge adds its H to this category's slot and to the structure's
                                ' orientation in "Ponti termici".
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(0) += ponte.OutINV.H_Risc(0)
                                        End If
                                    Next
                                End If

                            ' Floors fill slot 1 and use the PAVIMENTO limit category; the floor
                            ' itself has no per-orientation entry.
                            Case "Pavimento"

                                dictFabbisognoChart1("Coefficiente H")(1) += DisperDiZonaImm.OutINV.H_Risc(0)
                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.PAVIMENTO
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(1) Is Nothing Then dictFabbisognoChart1("Limite")(1) = 0
                                    dictFabbisognoChart1("Limite")(1) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(1) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If

                            ' Ceilings fill slot 2 with their own limit category.
                            Case "Soffitto"

                                dictFabbisognoChart1("Coefficiente H")(2) += DisperDiZonaImm.OutINV.H_Risc(0)
                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(2) Is Nothing Then dictFabbisognoChart1("Limite")(2) = 0
                                    dictFabbisognoChart1("Limite")(2) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If

                            ' Roofs share slot 2 with ceilings, so the chart shows them together
                            ' while each keeps its own limit category.
                            Case "Copertura"

                                dictFabbisognoChart1("Coefficiente H")(2) += DisperDiZonaImm.OutINV.H_Risc(0)
                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(2) Is Nothing Then dictFabbisognoChart1("Limite")(2) = 0
                                    dictFabbisognoChart1("Limite")(2) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(2) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If
                                'DEVONO DISTIGUERSI PER DIREZIONE
                            Case "Porta"

                                ' Doors fill slot 3 and the "Porte e cassonetti" orientation sums.
                                If Not indexVERSO < 0 Then DictEnergie("Porte e cassonetti")(indexVERSO) += DisperDiZonaImm.OutINV.H_Risc(0)

                                dictFabbisognoChart1("Coefficiente H")(3) += DisperDiZonaImm.OutINV.H_Risc(0)
                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(3) Is Nothing Then dictFabbisognoChart1("Limite")(3) = 0
                                    dictFabbisognoChart1("Limite")(3) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(3) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If

                            ' Windows fill slot 4 and the "Serramenti" orientation sums. No
                            ' structure category is set, because their limit comes from
                            ' CalcolaULimite_Finestra.
                            Case "Serramento"

                                If Not indexVERSO < 0 Then DictEnergie("Serramenti")(indexVERSO) += DisperDiZonaImm.OutINV.H_Risc(0)

                                dictFabbisognoChart1("Coefficiente H")(4) += DisperDiZonaImm.OutINV.H_Risc(0)
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(4) Is Nothing Then dictFabbisognoChart1("Limite")(4) = 0
                                    dictFabbisognoChart1("Limite")(4) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Finestra(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(4) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If


                            Case "Ponte termico"

                                ' Only bridges with no associated structure go to slot 5. A bridge
                                ' tied to a structure enters the chart only through that
                                ' structure's PonteDellaStruttura scan.
                                If String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then dictFabbisognoChart1("Coefficiente H")(5) += DisperDiZonaImm.OutINV.H_Risc(0)


                            ' Ground-contact structures fill slot 6 but take their limit from the
                            ' PAVIMENTO category, like floors.
                            Case "Stru. vs terreno"

                                dictFabbisognoChart1("Coefficiente H")(6) += DisperDiZonaImm.OutINV.H_Risc(0)

                                ulimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.PAVIMENTO
                                If dbl_Uld > 0 Then
                                    If dictFabbisognoChart1("Limite")(6) Is Nothing Then dictFabbisognoChart1("Limite")(6) = 0
                                    dictFabbisognoChart1("Limite")(6) += DisperDiZonaImm.AreaNetta * ulimite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

                                End If
                                If Not String.IsNullOrEmpty(DisperDiZonaImm.GUIDStrutturaAssociata) Then
                                    For Each ponte As clDispersione_11300 In loc.collDispersioni
                                        If clDispersione_11300.PonteDellaStruttura(DisperDiZonaImm, ponte) = True Then
                                            If Not indexVERSO < 0 Then DictEnergie("Ponti termici")(indexVERSO) += ponte.OutINV.H_Risc(0)

                                            dictFabbisognoChart1("Ponti termici associati")(6) += ponte.OutINV.H_Risc(0)

                                        End If
                                    Next
                                End If

                        End Select

                        ' Drops the per-dispersion calculator before the next dispersion creates a
                        ' new one.
                        ulimite = Nothing
                    Next
                Next

                ' One entry per zone, in the zone collection's order.
                listVaria.Add(New KeyValuePair(Of String, Double)(zri_INV.Descrizione, zri_Sumdisp))


            Next
            ' The chart is titled for the whole building because the sums above span every zone.
            tmpStruttura = "Intero edificio"


            ' The limits text is looked up from the project's limits name and passed through
            ' controlloStringaDaRegistrare before it is shown on the chart.
            strGlimtescritto = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(pProgettoCorrente.Limiti), False)
            chart.SetGrafico_FabbisognoInvolucro(tmpStruttura, strGlimtescritto, dictFabbisognoChart1, listVaria, DictEnergie, True)

            chart.CaricaGrafico(False, "", 0.0F)

            ' Three exports at width 1600 with indexes 1 to 3. The field pass below looks for
            ' CHART_FABBISOGNO_INVOLUCRO1, 2 and 3.png in pFoldertemp and only clears the field
            ' when a file is missing.
            chart.EsportaPhantom(1600, 0, 0.0F, 1, "", False, False)
            chart.EsportaPhantom(1600, 0, 0.0F, 2, "", False, False)
            chart.EsportaPhantom(1600, 0, 0.0F, 3, "", False, False)
            ' Each collection is emptied and released once the chart has been exported.
            dictFabbisognoChart1.Clear() : dictFabbisognoChart1 = Nothing
            listVaria.Clear() : listVaria = Nothing
            DictEnergie.Clear() : DictEnergie = Nothing

        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''
        'FINE FABBISOGNO
        '''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim list_Verticali As New List(Of Boolean)


        ' The first control was disposed after the join, so a new one is created to reopen the
        ' saved chapter for the field pass.
        txtdocument = New TXTextControl.TextControl

        txtdocument.CreateControl()

        Strumenti.GestoreTxtControl.CaricaFile(txtdocument, template, False)


        ' Walks the application fields left in the joined document. The first parameter names each
        ' field, and both sides are upper-cased so the match ignores case.
        For Each afld As TXTextControl.ApplicationField In txtdocument.ApplicationFields


            Select Case afld.Parameters(0).ToUpper()


                Case "fotoInv1".ToUpper

                    ' With no envelope photos, the placeholder text is blanked and nothing is
                    ' inserted.
                    If dictRilievoFotoInv.Count = 0 Then afld.Text = "" 'caratteri restanti

                    For Ifoto = 1 To dictRilievoFotoInv.Count
                        ' For each photo the selection is moved to the field and the field text
                        ' cleared. A Chr(11) line break, the image, another break, the caption and
                        ' a final break are then typed at the selection.
                        txtdocument.Selection.Start = afld.Start
                        afld.Text = ""
                        txtdocument.Selection.Text = Chr(11)
                        ' Keys are image paths and values are captions. A missing file leaves only
                        ' the leading line break.
                        If File.Exists(dictRilievoFotoInv.Keys(Ifoto - 1)) Then

                            Dim imToinst = Strumenti.Immagini.CaricaImmagine(dictRilievoFotoInv.Keys(Ifoto - 1))

                            ' Targets 85% of the page width: the page width times 0.0254 is
                            ' compared with the image width at 0.026458 cm per pixel, then
                            ' multiplied by 100. A page width of 827 gives 21.0 cm and a target of
                            ' 17.86 cm; a 1600-pixel image is 42.33 cm, so the scale is about 42
                            ' after rounding to Integer.
                            Dim RapportoImmag As Integer =
                                100 * ((0.85 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458))
                            ' The image is opened only to measure it. InserisciImmagine reloads it
                            ' from its path using the same percentage for width and height.
                            imToinst.Dispose()
                            Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, dictRilievoFotoInv.Keys(Ifoto - 1), True, (RapportoImmag), (RapportoImmag))
                            txtdocument.Selection.Text = Chr(11)
                            ' The caption is read by the same index as the key, so paths and
                            ' captions stay paired.
                            txtdocument.Selection.Text = dictRilievoFotoInv.Values(Ifoto - 1)
                            txtdocument.Selection.Text = Chr(11)
                        End If
                    Next
                Case "fotoImp1".ToUpper

                    If dictRilievoFotoImp.Count = 0 Then afld.Text = "" 'caratteri restanti

                    ' Plant photos are inserted with the same steps, break layout and 85% width
                    ' rule as envelope photos.
                    For Ifoto = 1 To dictRilievoFotoImp.Count
                        txtdocument.Selection.Start = afld.Start
                        afld.Text = ""
                        txtdocument.Selection.Text = Chr(11)
                        If File.Exists(dictRilievoFotoImp.Keys(Ifoto - 1)) Then

                            Dim imToinst = Strumenti.Immagini.CaricaImmagine(dictRilievoFotoImp.Keys(Ifoto - 1))
                            Dim RapportoImmag As Integer =
                                100 * ((0.85 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458))
                            imToinst.Dispose()

                            Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, dictRilievoFotoImp.Keys(Ifoto - 1), True, (RapportoImmag), (RapportoImmag))
                            txtdocument.Selection.Text = Chr(11)
                            txtdocument.Selection.Text = dictRilievoFotoImp.Values(Ifoto - 1)
                            txtdocument.Selection.Text = Chr(11)
                        End If
                    Next

                    'fine fotoImp1
                Case "grafico_bilancio".ToUpper

                Case "grafico_Hstru".ToUpper
                    ' Inserts the first chart export at the field's position, then deletes the
                    ' file.
                    Dim nfil As String = Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO1.png")
                    If File.Exists(nfil) Then
                        txtdocument.Selection.Start = afld.Start
                        Dim imToinst = Strumenti.Immagini.CaricaImmagine(nfil)
                        ' Same 85% width rule, further scaled by MaggiorazioneCaratteri.
                        Dim RapportoImmag As Integer =
                            100 * ((0.85 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458)) *
                            Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                        imToinst.Dispose()

                        Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, nfil, True, (RapportoImmag), (RapportoImmag))
                        eliminaFile(nfil)
                    End If
                    ' Blanked whether or not the image existed, so no field text is left in the
                    ' printed chapter.
                    afld.Text = ""

                Case "grafico_Htot".ToUpper
                    ' The second chart export is sized to 40% of the page width instead of 85%.
                    Dim nfil As String = Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO2.png")
                    If File.Exists(nfil) Then
                        txtdocument.Selection.Start = afld.Start
                        Dim imToinst = Strumenti.Immagini.CaricaImmagine(nfil)
                        Dim RapportoImmag As Integer =
                            100 * ((0.4 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458)) *
                            Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                        imToinst.Dispose()

                        Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, nfil, True, (RapportoImmag), (RapportoImmag))
                        eliminaFile(nfil)
                    End If
                    afld.Text = ""

                Case "grafico_Hor".ToUpper
                    ' The third chart export is also sized to 40% of the page width.
                    Dim nfil As String = Path.Combine(pFoldertemp, "CHART_FABBISOGNO_INVOLUCRO3.png")
                    If File.Exists(nfil) Then
                        txtdocument.Selection.Start = afld.Start
                        Dim imToinst = Strumenti.Immagini.CaricaImmagine(nfil)
                        Dim RapportoImmag As Integer =
                            100 * ((0.4 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458)) *
                            Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                        imToinst.Dispose()

                        Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, nfil, True, (RapportoImmag), (RapportoImmag))
                        eliminaFile(nfil)
                    End If
                    afld.Text = ""

                Case "grafico_energia".ToUpper

                Case "grafico_temp".ToUpper

                Case "grafico_qnd".ToUpper
                    ' Hourly energy chart read from pFoldertemp; this method does not create it.
                    ' When present it is inserted at 85% width, then deleted.
                    Dim nfil As String = Path.Combine(pFoldertemp, "RISULTATI_CHART_ENERGIE_ORARIO.png")
                    If File.Exists(nfil) Then
                        txtdocument.Selection.Start = afld.Start
                        Dim imToinst = Strumenti.Immagini.CaricaImmagine(nfil)
                        Dim RapportoImmag As Integer =
                            100 * ((0.85 * ((txtdocument.Sections.GetItem().Format.PageSize.Width * 0.0254))) / (imToinst.Width * 0.026458)) *
                            Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                        imToinst.Dispose()

                        Strumenti.GestoreTxtControl.InserisciImmagine(txtdocument, nfil, True, (RapportoImmag), (RapportoImmag))
                        eliminaFile(nfil)
                    End If
                    afld.Text = ""

                ' These begin/end markers remain only when the matching group had rows, because
                ' then the canc group was never merged. Blanking their text keeps the markers out
                ' of the printed chapter.
                Case "BeginGroup:cancPareti".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "EndGroup:cancPareti".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "BeginGroup:cancCoperture".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "EndGroup:cancCoperture".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "BeginGroup:cancSolai".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "EndGroup:cancSolai".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "BeginGroup:cancSerr".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "EndGroup:cancSerr".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "BeginGroup:cancportecassonetti".ToUpper
                    afld.Text = "" 'caratteri restanti

                Case "EndGroup:cancportecassonetti".ToUpper
                    afld.Text = "" 'caratteri restanti

            End Select

        Next

        ' Saves the finished chapter back to the template path, the same file the caller passed
        ' in.
        Strumenti.GestoreTxtControl.SalvaFile(txtdocument, template)

        ' Releases the second control; no control created by this method outlives the call.
        txtdocument.Dispose()

    End Sub

End Class
