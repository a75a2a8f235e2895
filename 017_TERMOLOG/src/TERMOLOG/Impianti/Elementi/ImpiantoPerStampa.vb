' Builds a heating-system report with TX Text Control. Each Stampa_* generator loads a Word
' template from the templates folder into its own off-screen TextControl, fills a table or fields
' from the plant (clImpianto2), its calculations and the building, and saves the result as a .doc
' in folderTemp. Stampa first deletes any old copy of each piece and regenerates it. It then loads
' the caller's main template into txText, walks its application fields, writes plant data, people
' records and images, and merges each saved piece at the field that names it. The pieces reach the
' main pass only through their file names, so every generator must run before the merge and must
' save under the name the merge reads; the intermediate files are deleted at the end.
Option Explicit On
Imports RensaTra
Namespace TERMOLOG.Impianti.Elementi
    ''' <summary>
    ''' The class keeps no fields. Every method works from its arguments, and the only state the
    ''' methods share is the set of .doc files they write to and read from folderTemp.
    ''' </summary>
    Public Class ImpiantoPerStampa
        ''' <summary>
        ''' Fills the caller's txText with the full report built from nomeTemplate, in three phases:
        ''' regenerate the intermediate documents, load the main template and fill each application
        ''' field, then delete the intermediates. txText is left holding the filled document, and
        ''' saving it is up to the caller. Under On Error Resume Next any failing statement is
        ''' skipped and processing goes on, so a missing template or a bad value leaves the affected
        ''' field blank instead of stopping the report.
        ''' </summary>
        Public Sub Stampa(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                          ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                          ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                          ByVal nomeTemplate As String,
                          ByVal txText As TXTextControl.TextControl, ByVal folderTemp As String)

            On Error Resume Next
            Dim i As Int32 = 1000

            ' Each piece is deleted before its generator runs because several generators return
            ' early without saving when there is nothing to list. Deleting first means a file left
            ' behind by an earlier report cannot be merged into this one.
            Kill2(IO.Path.Combine(folderTemp, "generatore.doc"))

            ' Exactly one generator selects the detailed single-generator sheet; zero or several
            ' select the summary table. Both paths write the file that the relazione_generatore
            ' field loads later, one as generatore.doc and the other as Generatore.doc, which name
            ' the same file because Windows file names ignore case.
            If Impianto.ContaElemento(Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE) = 1 Then
                Stampa_Generatore(Impianto, CalcoliImpianto, folderTemp)
            Else
                Stampa_ComputoGeneratori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            End If
            ' The remaining pieces follow the same delete-then-write pattern. Each generator reads
            ' only the plant data and writes its own file, so their relative order does not
            ' matter, but all of them must finish before the main template is filled below.
            Kill2(IO.Path.Combine(folderTemp, "Computo_Radiatori.doc"))
            Stampa_ComputoRadiatori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "Computo_Ventilconvettori.doc"))
            Stampa_ComputoVentilConvettori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "Computo_Pannelli.doc"))
            Stampa_ComputoPannelli(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "Computo_Collettori.doc"))
            Stampa_ComputoCollettori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "Computo_Tubi.doc"))
            Stampa_ComputoTubi(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "Computo_Valvole.doc"))
            Stampa_ComputoValvole(Impianto, CalcoliImpianto, Edificio, folderTemp)

            Kill2(IO.Path.Combine(folderTemp, "computo_tubi.doc"))
            Stampa_ComputoTubi(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "computo_rubinetti.doc"))
            Stampa_ComputoRubinetti(Impianto, CalcoliImpianto, Edificio, folderTemp)

            Kill2(IO.Path.Combine(folderTemp, "calcolo_radiatori.doc"))
            Stampa_CalcoloRadiatori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "calcolo_pannelli.doc"))
            Stampa_CalcoloPannelli(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "calcolo_ventilconvettori.doc"))
            Stampa_CalcoloVentilConvettori(Impianto, CalcoliImpianto, Edificio, folderTemp)

            Kill2(IO.Path.Combine(folderTemp, "calcolo_tubazioni.doc"))
            Stampa_CalcoloTubi(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "calcolo_collettori.doc"))
            Stampa_CalcoloCollettori(Impianto, CalcoliImpianto, Edificio, folderTemp)
            Kill2(IO.Path.Combine(folderTemp, "grafici_collettori.doc"))
            Stampa_GraficiCollettori(Impianto, CalcoliImpianto, Edificio, folderTemp)

            Dim ValvoleDetentori_Radiatore, ValvoleDetentori_Radiatore_NonImp As New List(Of Archivi.Gruppo_ValvoleDetentori_Radiatori)

            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_ValvDet_Radiatori(Impianto, ValvoleDetentori_Radiatore, ValvoleDetentori_Radiatore_NonImp)
            ' The main template uses the same field-format setting as every generator in this
            ' class. A name ending in .docx (compared in lower case) is read as WordprocessingML,
            ' and any other name is read with the MSWord stream type.
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            ' These five role records start empty and are read from the local database only when
            ' the plant stores a nonzero id for that role. With id 0 the record stays a fresh
            ' clAnagrafica, so the matching name, title and address fields print whatever a new
            ' instance holds.
            Dim DatiProgArch, DatiProgImp, DirLavImp, DirLavISol, DatiComm As Archivi.Elementi.clAnagrafica
            Dim testoSostituzione As String

            DatiProgArch = New Archivi.Elementi.clAnagrafica
            If Impianto.ID_ProgArch <> 0 Then DatiProgArch.RetrieveFromDbSqlce(Impianto.ID_ProgArch, False)

            DatiProgImp = New Archivi.Elementi.clAnagrafica
            If Impianto.ID_ProgImp <> 0 Then DatiProgImp.RetrieveFromDbSqlce(Impianto.ID_ProgImp, False)

            DirLavImp = New Archivi.Elementi.clAnagrafica
            If Impianto.ID_DirLavImp <> 0 Then DirLavImp.RetrieveFromDbSqlce(Impianto.ID_DirLavImp, False)

            DirLavISol = New Archivi.Elementi.clAnagrafica
            If Impianto.ID_DirLavISol <> 0 Then DirLavISol.RetrieveFromDbSqlce(Impianto.ID_DirLavISol, False)

            DatiComm = New Archivi.Elementi.clAnagrafica
            If Impianto.Id_Comm <> 0 Then DatiComm.RetrieveFromDbSqlce(Impianto.Id_Comm, False)

            ' The studio record is always retrieved, with id 0 and True as the second argument.
            ' The role records above pass False and are skipped when their id is 0.
            Dim gb_DatiStudio As New Archivi.Elementi.clAnagrafica
            gb_DatiStudio.RetrieveFromDbSqlce(0, True)

            ' Walks every application field of the main template. Each field is blanked first, and
            ' its first parameter, upper-cased, is compared with the upper-cased keys below, so
            ' key matching ignores case. A field whose key matches no Case stays blank in the
            ' output.
            Dim it = txText.ApplicationFields.GetEnumerator

            While it.MoveNext
                Dim ap As TXTextControl.ApplicationField = it.Current
                ap.Text = ""
                Select Case ap.Parameters(0).ToUpper
                    ' Both keys print today's date in the short date format of the current
                    ' culture, without a time part.
                    Case "datacompilazione".ToUpper, "data".ToUpper
                        ap.Text = Now.Date.ToShortDateString
                    Case "cap".ToUpper
                        ap.Text = Impianto.Impianto_CAP
                    Case "comune".ToUpper
                        ap.Text = Impianto.Impianto_Comune
                    Case "provincia".ToUpper
                        ap.Text = Impianto.Impianto_Provincia
                    ' Only the file-name part of the plant's XML path is printed; for example, a
                    ' path ending in \progetti\casa.xml prints casa.xml.
                    Case "filerelazione".ToUpper
                        ap.Text = IO.Path.GetFileName(Impianto.NomeXMLImpianto)
                    Case "descrizioneedificio".ToUpper
                        ap.Text = Impianto.Impianto_Edificio
                    Case "descrizioneIMPIANTO".ToUpper
                        ap.Text = Impianto.Impianto_Impianto
                    ' One Case lists three keys. The third is already in upper case, which still
                    ' matches because the parameter is upper-cased too. VB runs only the first
                    ' Case that matches, so a key listed here and again further down is handled
                    ' only here.
                    Case "indirizzoedificio".ToUpper, "edificio_indirizzo".ToUpper, "INDIRIZZOIMPIANTO"
                        ap.Text = Impianto.Impianto_Indirizzo

                    ' The committente fields read from DatiComm. Each of the four role blocks
                    ' below maps the same four suffixes (nome, Cognome, Titolo,
                    ' indirizzo_residenza_completo) to Nome, Cognome, titolo and
                    ' indirizzo_abitazione of its own record.
                    Case "committente_nome".ToUpper
                        ap.Text = DatiComm.Nome
                    Case "committente_Cognome".ToUpper
                        ap.Text = DatiComm.Cognome
                    Case "committente_Titolo".ToUpper
                        ap.Text = DatiComm.titolo
                    Case "committente_indirizzo_residenza_completo".ToUpper
                        ap.Text = DatiComm.indirizzo_abitazione

                    Case "progettistaarchitettonico_nome".ToUpper
                        ap.Text = DatiProgArch.Nome
                    Case "progettistaarchitettonico_Cognome".ToUpper
                        ap.Text = DatiProgArch.Cognome
                    Case "progettistaarchitettonico_Titolo".ToUpper
                        ap.Text = DatiProgArch.titolo
                    Case "progettistaarchitettonico_indirizzo_residenza_completo".ToUpper
                        ap.Text = DatiProgArch.indirizzo_abitazione


                    Case "progettistaimpiantitermici_nome".ToUpper
                        ap.Text = DatiProgImp.Nome
                    Case "progettistaimpiantitermici_Cognome".ToUpper
                        ap.Text = DatiProgImp.Cognome
                    Case "progettistaimpiantitermici_Titolo".ToUpper
                        ap.Text = DatiProgImp.titolo
                    Case "progettistaimpiantitermici_indirizzo_residenza_completo".ToUpper
                        ap.Text = DatiProgImp.indirizzo_abitazione

                    Case "dlisolamentoedificio_nome".ToUpper
                        ap.Text = DirLavISol.Nome
                    Case "dlisolamentoedificio_Cognome".ToUpper
                        ap.Text = DirLavISol.Cognome
                    Case "dlisolamentoedificio_Titolo".ToUpper
                        ap.Text = DirLavISol.titolo
                    Case "dlisolamentoedificio_indirizzo_residenza_completo".ToUpper
                        ap.Text = DirLavISol.indirizzo_abitazione

                    Case "dlimpiantitermici_nome".ToUpper
                        ap.Text = DirLavImp.Nome
                    Case "dlimpiantitermici_Cognome".ToUpper
                        ap.Text = DirLavImp.Cognome
                    Case "dlimpiantitermici_Titolo".ToUpper
                        ap.Text = DirLavImp.titolo
                    Case "dlimpiantitermici_indirizzo_residenza_completo".ToUpper
                        ap.Text = DirLavImp.indirizzo_abitazione

                    ' The studio block differs from the role blocks in one way: its address field
                    ' reads indirizzo_studio rather than indirizzo_abitazione.
                    Case "DatiStudio_Titolo".ToUpper
                        ap.Text = gb_DatiStudio.titolo
                    Case "datistudio_nome".ToUpper
                        ap.Text = gb_DatiStudio.Nome
                    Case "datistudio_Cognome".ToUpper
                        ap.Text = gb_DatiStudio.Cognome
                    Case "datistudio_indirizzo_residenza_completo".ToUpper
                        ap.Text = gb_DatiStudio.indirizzo_studio

                    ' The building photo is inserted only when the plant names an image and that
                    ' file exists in folderTemp; otherwise the field stays blank. The image is
                    ' made non-sizeable and scaled by the same percentage in both directions,
                    ' which keeps its aspect ratio.
                    Case "FotoEdificio".ToUpper

                        If Impianto.Impianto_Immagine <> "" Then

                            If System.IO.File.Exists(System.IO.Path.Combine(folderTemp, Impianto.Impianto_Immagine)) Then
                                Dim f As String = System.IO.Path.Combine(folderTemp, Impianto.Impianto_Immagine)
                                Dim w As Integer
                                Dim MyImage0 As New TXTextControl.Image(f, w)

                                MyImage0.Sizeable = False


                                ' The image is also opened through
                                ' Strumenti.Immagini.CaricaImmagine to read its pixel size. dmax
                                ' is the longer side, and coeffStampa is the share of the page
                                ' width the image may take: 0.3 for a portrait or square image,
                                ' 0.4 for a landscape one.
                                Dim im As System.Drawing.Image = Strumenti.Immagini.CaricaImmagine(f)
                                Dim dmax As Double = Math.Max(im.Width, im.Height)
                                Dim coeffStampa As Single = IIf(im.Height >= im.Width, 0.3, 0.4)

                                ' scala is 100 times coeffStampa times the page width, divided by
                                ' the longer image side, with each size first multiplied by its
                                ' own factor. Example: a 1200x800 image on a page width of 850
                                ' gives coeffStampa 0.4, dimensioneImmagine 31.75 and a page term
                                ' of 21.59, so scala = 100 * 0.4 * 21.59 / 31.75 ≈ 27.2.
                                Dim larghezzaPagina As Object = txText.Sections.GetItem.Format.PageSize.Width
                                Dim dimensioneImmagine As Object = dmax * 0.026458
                                Dim scala As Object = 100 * (coeffStampa * (larghezzaPagina * 0.0254) / dimensioneImmagine)

                                MyImage0.HorizontalScaling = scala
                                MyImage0.VerticalScaling = scala

                                ' The selection is moved to the field so the image lands there.
                                ' The insert position passed to Images.Add is one less than the
                                ' field start.
                                txText.Selection.Start = ap.Start
                                txText.Images.Add(MyImage0, txText.Selection.Start - 1)
                            End If

                        End If

                    ' The logo's existence is checked using the setting value as given, but the
                    ' image is loaded from Path.Combine of the image archive folder and that
                    ' value. When the setting holds an absolute path, Path.Combine returns it
                    ' unchanged, so the check and the load refer to the same file. The logo is
                    ' inserted at 100% in both directions.
                    Case "studiologo".ToUpper
                        If System.IO.File.Exists(Global.My.Settings.gb_AnagraficaLogoGrafico) Then
                            Dim logo As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ArchiviImmagini, Global.My.Settings.gb_AnagraficaLogoGrafico)
                            Dim w As Integer
                            Dim MyImageLogo As New TXTextControl.Image(logo, w)
                            MyImageLogo.Sizeable = False
                            MyImageLogo.HorizontalScaling = 100
                            MyImageLogo.VerticalScaling = 100
                            txText.Selection.Start = ap.Start
                            txText.Images.Add(MyImageLogo, txText.Selection.Start - 1)
                        End If

                    Case "Intro".ToUpper
                        ap.Text = Impianto.Intro
                    Case "edificio_tipoimpianto".ToUpper
                        ap.Text = Impianto.Impianto_Impianto
                    Case "edificio_indirizzo".ToUpper
                        ap.Text = Impianto.Impianto_Indirizzo
                    Case "edificio_tipoimpianto".ToUpper
                        ap.Text = Impianto.Impianto_Impianto

                    ' A field whose first parameter is empty lands here. It is cleared and the
                    ' input position is moved to it, and nothing else is written.
                    Case "".ToUpper
                        ap.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(ap.Start)
                        Dim tab = txText.Tables.GetItem

                    ' DispTerm fills the table that holds the field with one row per room, grouped
                    ' by building level. The input position is moved to the field first because
                    ' Tables.GetItem() with no argument returns the table at the current input
                    ' position, and Rows.Add inserts rows relative to that position.
                    Case "DispTerm".ToUpper
                        ap.Text = ""
                        txText.InputPosition = New TXTextControl.InputPosition(ap.Start)
                        Dim tab = txText.Tables.GetItem
                        Dim cnt As Integer = 0
                        ' The first pass counts the rooms whose GUIDLivello matches a level of the
                        ' building. A room on a level that is not listed is not counted and gets
                        ' no row.
                        For Each Livello In Edificio.Livelli
                            For Each locale In Impianto.collLocali
                                If locale.GUIDLivello = Livello.GUID Then cnt += 1
                            Next
                        Next
                        ' The template holds one data row, so cnt-1 rows are added after it.
                        ' Example: 5 matching rooms add 4 rows, and the data fill rows 3 to 7.
                        If cnt > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, cnt - 1)
                        If cnt > 0 Then
                            Dim r As Integer = 1
                            Dim k As Integer = 3
                            ' The second pass writes rows in level order and, within a level, in
                            ' collLocali order, advancing k once per room written. Each alignment
                            ' line comes after its cell write and acts on the selection that
                            ' ScriviCella_TabelleVariabili leaves: text columns are left-aligned
                            ' and numbers right-aligned.
                            For Each Livello In Edificio.Livelli
                                For Each locale In Impianto.collLocali
                                    r = 1
                                    If locale.GUIDLivello = Livello.GUID Then
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, locale.NomeZona)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, locale.NomeLocale)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, Livello.Nome)
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                                        ' Watt prints as a whole number with group separators, air
                                        ' changes with two decimals, the two temperatures with
                                        ' one, and area and volume with two.
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, locale.Watt.ToString("#,##0"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, locale.NRicambiAria.ToString("#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, locale.TempEsterna.ToString("#,##0.0"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, locale.TempInterna.ToString("#,##0.0"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, locale.Area.ToString("#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, locale.Volume.ToString("#,##0.00"))
                                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                                        k += 1
                                    End If
                                Next
                            Next
                        End If

                    ' The generator piece is loaded at the field without an existence check. If
                    ' the file is absent, the error is skipped under On Error Resume Next and the
                    ' field stays blank.
                    Case "relazione_generatore".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Load(IO.Path.Combine(folderTemp, "generatore.doc"), TXTextControl.StreamType.MSWord)
                    ' Each emitter piece that exists is loaded in turn at the field, and absent
                    ' ones are skipped, so only the emitter kinds that produced a file appear. The
                    ' lower-case names here match the mixed-case names the generators save under
                    ' because Windows file names ignore case.
                    Case "Relazione_Emissione".ToUpper
                        txText.Selection.Start = ap.Start
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_radiatori.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_ventilconvettori.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_pannelli.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_fancoil.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)

                    ' The single-file pieces follow one pattern: put the selection at the field,
                    ' then load the piece only if its file exists.
                    Case "Relazione_Collettori".ToUpper
                        txText.Selection.Start = ap.Start
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_collettori.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                    Case "Relazione_Tubi".ToUpper
                        txText.Selection.Start = ap.Start
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_tubi.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                    Case "Relazione_Valvole_detentori".ToUpper
                        txText.Selection.Start = ap.Start
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_valvole.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)
                    Case "Relazione_Curve_Rubinetti".ToUpper
                        txText.Selection.Start = ap.Start
                        testoSostituzione = IO.Path.Combine(folderTemp, "computo_rubinetti.doc")
                        If IO.File.Exists(testoSostituzione) Then txText.Selection.Load(testoSostituzione, TXTextControl.StreamType.MSWord)


                    ' Selection.Length is set to 0 so the load inserts at the field start instead
                    ' of replacing text the selection may still cover from an earlier step.
                    Case "CorpiScaldanti".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0

                        Dim nome As String = IO.Path.Combine(folderTemp, "Calcolo_Radiatori.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If
                    Case "Pannelli".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0
                        Dim nome As String = System.IO.Path.Combine(folderTemp, "Calcolo_Pannelli.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If

                    Case "Ventilconvettori".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0
                        Dim nome As String = System.IO.Path.Combine(folderTemp, "Calcolo_ventilconvettori.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If

                    Case "TubazioniCalcolo".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0
                        Dim nome As String = System.IO.Path.Combine(folderTemp, "Calcolo_Tubazioni.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If

                    Case "CollettoriCalcolo".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0
                        Dim nome As String = System.IO.Path.Combine(folderTemp, "Calcolo_Collettori.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If
                    Case "CollettoriGrafico".ToUpper
                        txText.Selection.Start = ap.Start
                        txText.Selection.Length = 0
                        Dim nome As String = System.IO.Path.Combine(folderTemp, "Grafici_Collettori.doc")
                        If System.IO.File.Exists(nome) Then
                            txText.Selection.Load(nome, TXTextControl.StreamType.MSWord)
                        End If


                    ' Pump head and flow come from the calculation instance of the first generator
                    ' in collOggetti, formatted with one decimal. The loop stops at that first
                    ' match; if there is no generator, the field stays blank.
                    Case "h_pompa".ToUpper
                        For i1 As Int16 = 1 To Impianto.collOggetti.Count
                            If CType(Impianto.collOggetti(i1 - 1), TERMOLOG.Archivi.clClasseBase).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = Format(CType(Impianto.collOggetti(i1 - 1), TERMOLOG.Archivi.clClasseBase).istanzaCalcolo.PerditaTot, "#,##0.0")
                                Exit For
                            End If
                        Next
                    Case "q_pompa".ToUpper
                        For i1 As Int16 = 1 To Impianto.collOggetti.Count
                            If CType(Impianto.collOggetti(i1 - 1), TERMOLOG.Archivi.clClasseBase).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = Format(CType(Impianto.collOggetti(i1 - 1), TERMOLOG.Archivi.clClasseBase).istanzaCalcolo.Portata, "#,##0.0")
                                Exit For
                            End If
                        Next
                    ' Supply temperature and DeltaT print as whole numbers. disptot is the sum of
                    ' the transmission and ventilation totals; for example, 4,200.0 plus 1,350.5
                    ' prints 5,550.5.
                    Case "tempmandata".ToUpper
                        ap.Text = Format(Impianto.TMandata, "#,##0")
                    Case "dt".ToUpper
                        ap.Text = Format(Impianto.DeltaT, "#,##0")
                    Case "disptrasm".ToUpper
                        ap.Text = Format(Impianto.collLocali.WattTotaliDispersione, "#,##0.0")
                    Case "dispvent".ToUpper
                        ap.Text = Format(Impianto.collLocali.WattTotaliVentilazione, "#,##0.0")
                    Case "disptot".ToUpper
                        ap.Text = Format(Impianto.collLocali.WattTotaliDispersione + Impianto.collLocali.WattTotaliVentilazione, "#,##0.0")
                    ' The expansion volume uses two decimals with group separators. The two
                    ' velocity fields use ToString("0.00"), which has no group separator.
                    Case "v_espansione".ToUpper
                        ap.Text = Format(Impianto.VasoCalcolato, "#,##0.00")
                    Case "vMAX".ToUpper
                        ap.Text = Impianto.VelocitaMaxCalcolata.ToString("0.00")
                    Case "vMIN".ToUpper
                        ap.Text = Impianto.VelocitaMinCalcolata.ToString("0.00")
                    ' These four keys read the first object whose TipoOggetto is GENERATORE, cast
                    ' it to clGeneratore and stop. Precarica and Valvola go through CStr, so they
                    ' print in the default numeric format without fixed decimals.
                    Case "precarica_espansione".ToUpper
                        For Each c As Archivi.clClasseBase In Impianto.collOggetti
                            If c.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = CStr(CType(c, Archivi.clGeneratore).Precarica)
                                Exit For
                            End If
                        Next
                    Case "valvola_sicurezza".ToUpper
                        For Each c As Archivi.clClasseBase In Impianto.collOggetti
                            If c.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = CStr(CType(c, Archivi.clGeneratore).Valvola)
                                Exit For
                            End If
                        Next
                    Case "gen.marca".ToUpper
                        For Each c As Archivi.clClasseBase In Impianto.collOggetti
                            If c.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = CType(c, Archivi.clGeneratore).Marca
                                Exit For
                            End If
                        Next
                    Case "gen.modello".ToUpper
                        For Each c As Archivi.clClasseBase In Impianto.collOggetti
                            If c.TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                                ap.Text = CType(c, Archivi.clGeneratore).Modello
                                Exit For
                            End If
                        Next

                    ' Level drawings are looked up as livello_<n>.jpg in folderTemp for n from 20
                    ' down to 0, and only files that exist are used, so a level numbered above 20
                    ' is never inserted. Each file found is passed to
                    ' Strumenti.Immagini.RuotaImmagine, shown at 50% in both directions, stored as
                    ' data in the document and inserted at the field.
                    Case "Schema_Livello_X".ToUpper

                        For i1 = 20 To 0 Step -1

                            If System.IO.File.Exists(System.IO.Path.Combine(folderTemp, "livello_" & i1.ToString & ".jpg")) Then
                                Dim nomeFileLivello As String = System.IO.Path.Combine(folderTemp, "livello_" & i1.ToString & ".jpg")
                                TERMOLOG.Strumenti.Immagini.RuotaImmagine(nomeFileLivello)
                                Dim w As Integer
                                Dim MyImage As New TXTextControl.Image(nomeFileLivello, w)
                                MyImage.Sizeable = False
                                MyImage.HorizontalScaling = 50
                                MyImage.VerticalScaling = 50
                                MyImage.SaveMode = TXTextControl.ImageSaveMode.SaveAsData
                                txText.Selection.Start = ap.Start
                                txText.Images.Add(MyImage, txText.Selection.Start - 1)
                            End If
                        Next
                    ' The planimetry key and any unknown key fall through with nothing written, so
                    ' those fields stay blank from the clearing done at the top of the loop.
                    Case "Schema_Planimetria_locale_X".ToUpper
                    Case Else

                End Select

            End While

            ' Once every field is filled, the intermediate pieces are deleted. Their content is
            ' already inside txText, so nothing reads these files after this point.
            Kill2(IO.Path.Combine(folderTemp, "generatore.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Radiatori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Ventilconvettori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Pannelli.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Collettori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Tubi.doc"))
            Kill2(IO.Path.Combine(folderTemp, "Computo_Valvole.doc"))
            Kill2(IO.Path.Combine(folderTemp, "computo_tubi.doc"))
            Kill2(IO.Path.Combine(folderTemp, "computo_rubinetti.doc"))
            Kill2(IO.Path.Combine(folderTemp, "calcolo_radiatori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "calcolo_pannelli.doc"))
            Kill2(IO.Path.Combine(folderTemp, "calcolo_ventilconvettori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "calcolo_tubazioni.doc"))
            Kill2(IO.Path.Combine(folderTemp, "calcolo_collettori.doc"))
            Kill2(IO.Path.Combine(folderTemp, "grafici_collettori.doc"))
        End Sub

        ''' <summary>
        ''' Deletes a file if it exists. Its own On Error Resume Next means a locked file or an
        ''' invalid path is ignored: the file stays where it is and the caller carries on.
        ''' </summary>
        Private Sub Kill2(ByVal nome As String)
            On Error Resume Next
            If IO.File.Exists(nome) Then IO.File.Delete(nome)
        End Sub
#Region "Elemento"

#Region "aggiorna lista generatori.."
        ''' <summary>
        ''' Writes the single-generator data sheet from Relazione_Generatore.doc to
        ''' folderTemp\generatore.doc. It fills application fields from one clGeneratore, plus pump,
        ''' vessel and valve figures from the plant. Stampa calls it only when the plant has exactly
        ''' one generator.
        ''' </summary>
        Public Sub Stampa_Generatore(ByVal Impianto As TERMOLOG.Archivi.clImpianto2, _
                                     ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto, _
                                     ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Generatore.doc")
            ' Every generator in this class uses its own TextControl created off-screen.
            ' CreateControl is called before loading so the control exists without being placed on
            ' a form, and Dispose at the end releases it.
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()

            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            ' The loop keeps the last generator it finds, which is the only one when the call
            ' comes from Stampa. With no generator, Generatore stays Nothing, every field that
            ' reads it fails and is skipped, and those fields stay blank.
            Dim Generatore As TERMOLOG.Archivi.clGeneratore
            For i As Int32 = 0 To Impianto.collOggetti.Count - 1
                If Impianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                    Generatore = Impianto.collOggetti(i)
                End If
            Next

            Dim it = txText.ApplicationFields.GetEnumerator

            While it.MoveNext
                Dim ap As TXTextControl.ApplicationField = it.Current

                ap.Text = ""
                Select Case ap.Parameters(0).ToUpper

                    Case "ModelloCaldaia".ToUpper
                        ap.Text = Generatore.Modello
                    Case "MarcaCaldaia".ToUpper
                        ap.Text = Generatore.Marca

                    ' Type codes 0 to 3 map to four fixed descriptions; any other code matches no
                    ' Case and leaves the field blank. TipoSistema likewise stays blank for any
                    ' value other than the five listed.
                    Case "TipoGen".ToUpper
                        Select Case Generatore.Tipo
                            Case 0
                                ap.Text = "CALDAIA STANDARD"
                            Case 1
                                ap.Text = "CALDAIA A BASSA TEMPERATURA"
                            Case 2
                                ap.Text = "CALDAIA A COMBUSTIBILE LIQUIDO A CONDENSAZIONE"
                            Case 3
                                ap.Text = "CALDAIA A GAS A CONDENSAZIONE"
                        End Select

                    Case "TipoSistema".ToUpper
                        Select Case Generatore.SistemaGenerazione
                            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Combustione
                                ap.Text = "Combustione"
                            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                                ap.Text = "Pompa di calore"
                            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Cogeneratore
                                ap.Text = "Cogeneratore"
                            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Teleriscaldamento
                                ap.Text = "Teleriscaldamento"
                            Case Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE.Biomassa
                                ap.Text = "Biomassa"
                        End Select

                    Case "FluidoGen".ToUpper
                        ap.Text = Generatore.Fluido
                    Case "CombustGen".ToUpper
                        ap.Text = Generatore.Combustibile
                    ' Pot is divided by 1000 and shown with two decimals; for example, Pot 24000
                    ' prints 24.00, with the decimal mark of the current culture. Eta30, Eta100,
                    ' Pd, Pfbs and Pf print with three decimals.
                    Case "PnGen".ToUpper
                        ap.Text = (Generatore.Pot / 1000).ToString("#,##0.00")
                    Case "Rend30Gen".ToUpper
                        ap.Text = Generatore.Eta30.ToString("#,##0.000")
                    Case "Rend100Gen".ToUpper
                        ap.Text = Generatore.Eta100.ToString("#,##0.000")
                    Case "PchonGen".ToUpper
                        ap.Text = Generatore.Pd.ToString("#,##0.000")
                    Case "PchoffGen".ToUpper
                        ap.Text = Generatore.Pfbs.ToString("#,##0.000")
                    Case "PchmantelloGen".ToUpper
                        ap.Text = Generatore.Pf.ToString("#,##0.000")

                    ' These loops do not stop at the first match. If several objects report
                    ' isGeneratore, the last one's value is printed.
                    Case "Portata_Pompa".ToUpper
                        For i As Int32 = 1 To Impianto.collOggetti.Count
                            If (Impianto.collOggetti(i - 1)).isGeneratore Then ap.Text = Format(Impianto.collOggetti(i - 1).istanzaCalcolo.Portata, "#,##0.0")
                        Next

                    Case "Prevalenza_Pompa".ToUpper
                        For i As Int32 = 1 To Impianto.collOggetti.Count
                            If (Impianto.collOggetti(i - 1)).isGeneratore Then ap.Text = Format(Impianto.collOggetti(i - 1).istanzaCalcolo.PerditaTot, "#,##0.0")
                        Next

                    Case "Volume_Vaso".ToUpper
                        ap.Text = Format(Impianto.VasoCalcolato, "#,##0.00")

                    Case "Pressione_precarica".ToUpper
                        ap.Text = Generatore.Precarica.ToString("#,##0.000")
                    Case "Pressione_valvola".ToUpper
                        ap.Text = Impianto.PressioneSicurezza.ToString("#,##0.000")
                    ' The field is first set from Potf with three decimals. The loop then
                    ' overwrites it with Pot, at one decimal, for each object reporting
                    ' isGeneratore, so Potf remains only when no such object exists.
                    Case "Potenza_Pompa".ToUpper
                        ap.Text = Generatore.Potf.ToString("#,##0.000")
                        For i As Int32 = 1 To Impianto.collOggetti.Count
                            If (Impianto.collOggetti(i - 1)).isGeneratore Then ap.Text = Format(CType(Impianto.collOggetti(i - 1), TERMOLOG.Archivi.clGeneratore).Pot, "#,##0.0")
                        Next
                    Case "Capacità_Boll".ToUpper
                        ap.Text = Impianto.CapacitaAggiuntive.ToString("#,##0.000")

                End Select

            End While


            ' The sheet is saved under the name the relazione_generatore field loads. Because
            ' errors are skipped, whatever the control holds at this point is still saved even if
            ' an earlier step failed.
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "generatore.doc"))

            txText.Dispose()

        End Sub
#End Region

#Region "Scrive computo dei radiatori"
        ''' <summary>
        ''' Writes the radiator bill of quantities, one table row per group returned by
        ''' clComputo.Risultati_Gruppi_Radiatori.
        ''' </summary>
        Public Sub Stampa_ComputoRadiatori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                           ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                           ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                           ByVal folderTemp As String)

            On Error Resume Next

            Dim radiators As New List(Of TERMOLOG.Archivi.Gruppo_Radiatore)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Radiatori(Impianto, radiators)

            Dim nelements = radiators.Count
            ' With no groups the method returns before any template is loaded, so no file is
            ' written and the Relazione_Emissione field in Stampa skips this piece.
            If nelements = 0 Then Exit Sub
            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Emissione.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            ' The table is fetched, then the input position is moved to the start of the
            ' template's first application field and that field's text is cleared, so the marker
            ' does not appear in the saved piece.
            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            ' The template holds one empty data row, and nelements-1 rows are added so there is
            ' one row per group, filled from row 3. Example: 4 groups add 3 rows and fill rows 3
            ' to 6.
            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)

            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each radiator In radiators
                    ' Columns: element count, producer, model, type, the fixed label "Radiatore",
                    ' Qn with one decimal, n with two, water volume with one, and a centred "-" in
                    ' column 9.
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, radiator.QuantiElementi.ToString)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, radiator.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, radiator.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, radiator.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, "Radiatore")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, radiator.Qn.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, radiator.n.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, radiator.VolumeAcqua.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, "-")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center

                    k += 1
                Next

            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_Radiatori.doc"))
            txText.Dispose()

        End Sub

#End Region

#Region "Scrive computo dei ventilconvettori"
        ''' <summary>
        ''' Same layout as the radiator table, from template Relazione_Emissione_Ventil.doc, with
        ''' the label "VentilConvettore" and a tenth column that also holds "-". Nothing is written
        ''' when the group list is empty.
        ''' </summary>
        Public Sub Stampa_ComputoVentilConvettori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                                  ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                                  ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                                  ByVal folderTemp As String)

            On Error Resume Next

            Dim ventilConv As New List(Of TERMOLOG.Archivi.Gruppo_VentilConvettore)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_VentilConvettori(Impianto, ventilConv)

            Dim nelements = ventilConv.Count
            If nelements = 0 Then Exit Sub
            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Emissione_Ventil.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            ' Rows are sized the same way as the radiator table: nelements-1 rows are added after
            ' the template's single data row, and filling starts at row 3.
            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)

            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each radiator In ventilConv
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, radiator.QuantiElementi.ToString)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, radiator.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, radiator.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, radiator.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, "VentilConvettore")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, radiator.Qn.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, radiator.n.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, radiator.VolumeAcqua.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, "-")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 10, "-")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_VentilConvettori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive calcolo dei radiatori"
        ''' <summary>
        ''' Writes the per-radiator sizing table to calcolo_Radiatori.doc. Radiators are first
        ''' grouped by room GUID in a SortedList, so within each level the rows follow the key order
        ''' of the default string comparer and, within a room, collOggetti order.
        ''' </summary>
        Public Sub Stampa_CalcoloRadiatori(ByVal pImpianto As TERMOLOG.Archivi.clImpianto2, ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto, _
                                           ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, _
                                           ByVal folderTemp As String)

            On Error Resume Next
            Dim coll_Radiatori As New SortedList(Of String, List(Of Archivi.clRadiatore))
            Dim coll_Pannelli As New SortedList(Of String, List(Of Archivi.clPannello))

            ' element ends as the total number of radiators across all rooms. It sizes the table,
            ' and when it is 0 the method returns before any template is loaded.
            Dim element As Int32

            For i As Int32 = 1 To pImpianto.collOggetti.Count
                If pImpianto.collOggetti(i - 1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                End If
                If pImpianto.collOggetti(i - 1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.RADIATORE Then
                    Dim GUIDLocale = CType(pImpianto.collOggetti(i - 1), Archivi.clRadiatore).GUID_Locale
                    If coll_Radiatori.ContainsKey(GUIDLocale) Then
                    Else
                        Dim radiatori As New List(Of Archivi.clRadiatore)
                        coll_Radiatori.Add(GUIDLocale, radiatori)
                    End If
                    coll_Radiatori(GUIDLocale).Add(pImpianto.collOggetti(i - 1))
                End If
                If pImpianto.collOggetti(i - 1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.PANNELLO Then
                    Dim GUIDLocale = CType(pImpianto.collOggetti(i - 1), Archivi.clPannello).GUID_Locale
                    If coll_Pannelli.ContainsKey(GUIDLocale) Then
                    Else
                        Dim pannelli As New List(Of Archivi.clPannello)
                        coll_Pannelli.Add(GUIDLocale, pannelli)
                    End If
                    coll_Pannelli(GUIDLocale).Add(pImpianto.collOggetti(i - 1))
                End If
            Next

            For Each keyValuRad As KeyValuePair(Of String, List(Of Archivi.clRadiatore)) In coll_Radiatori
                element += keyValuRad.Value.Count
            Next

            If element = 0 Then Exit Sub

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Impianti_Calcolo_Radiatori.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim k As Integer = 3

            ' Rows are pre-added for every radiator, but a row is written only when the radiator's
            ' drawing level name equals the name of one of Edificio.Livelli. A radiator on an
            ' unlisted level leaves its pre-added row empty at the end of the table.
            If element > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, element - 1)

            For i As Int32 = 0 To Edificio.Livelli.count - 1


                For Each keyValueRad As KeyValuePair(Of String, List(Of Archivi.clRadiatore)) In coll_Radiatori

                    For ik As Int32 = 0 To keyValueRad.Value.Count - 1
                        If keyValueRad.Value(ik).istanzaDisegno.Livello = Edificio.Livelli.Item(i).Nome Then
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, Edificio.Livelli.Item(i).Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            ' The room name is looked up by GUID in collLocali. If that lookup
                            ' fails, the cell is skipped under On Error Resume Next and the rest
                            ' of the row is still written.
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, pImpianto.collLocali.Find(keyValueRad.Value(ik).GUID_Locale).NomeLocale)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, keyValueRad.Value(ik).codice)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, keyValueRad.Value(ik).numElementi)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, keyValueRad.Value(ik).Percentuale)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, keyValueRad.Value(ik).Maggiorazione)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, keyValueRad.Value(ik).Watt.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, keyValueRad.Value(ik).WattGenerati.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            ' Column 9 is WattGenerati as a percentage of Watt, rounded to a whole
                            ' number; for example, 1100 over 1000 prints 110.
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, (100 * keyValueRad.Value(ik).WattGenerati / keyValueRad.Value(ik).Watt).ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 10, keyValueRad.Value(ik).Larghezza.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            k += 1
                        End If
                    Next

                Next

            Next

            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "calcolo_Radiatori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive calcolo dei ventilconvettori"
        ''' <summary>
        ''' Applies the same grouping, sizing and row order as the radiator table to
        ''' VENTILCONVETTORE objects, using template Impianti_Calcolo_VentilConvettori.doc, and
        ''' saves the result as calcolo_VentilConvettori.doc.
        ''' </summary>
        Public Sub Stampa_CalcoloVentilConvettori(ByVal pImpianto As TERMOLOG.Archivi.clImpianto2, ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto, _
                                                  ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, _
                                                  ByVal folderTemp As String)

            On Error Resume Next
            Dim coll_Ventilconvettori As New SortedList(Of String, List(Of Archivi.clVentilconvettore))
            Dim coll_Pannelli As New SortedList(Of String, List(Of Archivi.clPannello))

            Dim element As Int32

            For i As Int32 = 1 To pImpianto.collOggetti.Count
                If pImpianto.collOggetti(i - 1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
                End If
                If pImpianto.collOggetti(i - 1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORE Then
                    Dim GUIDLocale = CType(pImpianto.collOggetti(i - 1), Archivi.clVentilconvettore).GUID_Locale
                    If coll_Ventilconvettori.ContainsKey(GUIDLocale) Then
                    Else
                        Dim radiatori As New List(Of Archivi.clVentilconvettore)
                        coll_Ventilconvettori.Add(GUIDLocale, radiatori)
                    End If
                    coll_Ventilconvettori(GUIDLocale).Add(pImpianto.collOggetti(i - 1))
                End If
            Next

            For Each keyValuRad As KeyValuePair(Of String, List(Of Archivi.clVentilconvettore)) In coll_Ventilconvettori
                element += keyValuRad.Value.Count
            Next

            If element = 0 Then Exit Sub

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Impianti_Calcolo_VentilConvettori.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim k As Integer = 3

            If element > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, element - 1)

            For i As Int32 = 0 To Edificio.Livelli.count - 1

                Dim nomeLocale As String = ""
                Dim completamento As Int32 = 0
                Dim InizioLocale As Int32 = 0
                For Each keyValueRad As KeyValuePair(Of String, List(Of Archivi.clVentilconvettore)) In coll_Ventilconvettori

                    For ik As Int32 = 0 To keyValueRad.Value.Count - 1
                        If keyValueRad.Value(ik).istanzaDisegno.Livello = Edificio.Livelli.Item(i).Nome Then
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, Edificio.Livelli.Item(i).Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, pImpianto.collLocali.Find(keyValueRad.Value(ik).GUID_Locale).NomeLocale)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, keyValueRad.Value(ik).codice)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, keyValueRad.Value(ik).numElementi)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, keyValueRad.Value(ik).Percentuale)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, keyValueRad.Value(ik).Maggiorazione)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, keyValueRad.Value(ik).Watt.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, keyValueRad.Value(ik).WattGenerati.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            ' The ratio is computed as a Single and replaced by 0 when it is NaN
                            ' or infinite. A unit with Watt 0 therefore prints 0, whether
                            ' WattGenerati is 0 (NaN) or not (infinity).
                            Dim Dummy As Single = (100 * keyValueRad.Value(ik).WattGenerati / keyValueRad.Value(ik).Watt)
                            If Single.IsNaN(Dummy) OrElse Single.IsInfinity(Dummy) Then Dummy = 0
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, Dummy.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 10, keyValueRad.Value(ik).Larghezza.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            k += 1

                            nomeLocale = keyValueRad.Value(ik).GUID_Locale
                        End If
                    Next

                Next

            Next

            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "calcolo_VentilConvettori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive calcolo Pannello per Locale"
        ''' <summary>
        ''' Writes the panel sizing table to calcolo_Pannelli.doc. Panels are grouped by room GUID
        ''' while element counts them in the same pass. Rows are then written level by level, by
        ''' room key, and in collOggetti order within a room.
        ''' </summary>
        Public Sub Stampa_CalcoloPannelli(ByVal pImpianto As TERMOLOG.Archivi.clImpianto2, ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto, _
                                           ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, _
                                           ByVal folderTemp As String)

            On Error Resume Next
            Dim coll_Pannelli As New SortedList(Of String, List(Of Archivi.clPannello))
            Dim element As Int32

            For i As Int32 = 1 To pImpianto.collOggetti.Count
                If pImpianto.collOggetti(i - 1).isPannello Then
                    Dim guidLocale As String = CType(pImpianto.collOggetti(i - 1), Archivi.clPannello).GUID_Locale
                    If Not coll_Pannelli.ContainsKey(guidLocale) Then
                        Dim Pannelli As New List(Of Archivi.clPannello)
                        coll_Pannelli.Add(guidLocale, Pannelli)
                    End If
                    coll_Pannelli(guidLocale).Add(pImpianto.collOggetti(i - 1))
                    element += 1
                End If
            Next

            If element = 0 Then Exit Sub

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Impianti_Calcolo_Pannelli.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim riga As Integer = 3

            If element > 1 Then
                tab.Rows.Add(TXTextControl.TableAddPosition.After, element - 1)
            End If

            ' As with radiators, only panels whose drawing level matches a building level are
            ' written. Every panel was counted when sizing the table, so unmatched panels leave
            ' empty rows at the end.
            For kLivello As Int32 = 0 To Edificio.Livelli.count - 1
                For Each keyValuePann As KeyValuePair(Of String, List(Of Archivi.clPannello)) In coll_Pannelli
                    For key As Int32 = 0 To keyValuePann.Value.Count - 1
                        If keyValuePann.Value(key).istanzaDisegno.Livello = Edificio.Livelli.Item(kLivello).Nome Then
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 1, Edificio.Livelli.Item(kLivello).Nome)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 2, pImpianto.collLocali.Find(keyValuePann.Value(key).GUID_Locale).NomeLocale)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 3, keyValuePann.Value(key).codice)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                            ' Columns: level, room, code, calculation length with no decimals,
                            ' then Tp, PassoDiCalcolo, Q and qPannello with one decimal each, the
                            ' ratio, WattGenerati and Wadd.
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 4, keyValuePann.Value(key).istanzaCalcolo.LunghezzaDiCalcolo.ToString("0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 5, keyValuePann.Value(key).Tp.ToString("0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 6, keyValuePann.Value(key).PassoDiCalcolo.ToString("0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 7, keyValuePann.Value(key).Q.ToString("0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 8, keyValuePann.Value(key).qPannello.ToString("0.0"))

                            ' Column 9 is qPannello as a percentage of Q; for example, 45 over 50
                            ' prints 90. The division runs before the conversion to Single.
                            Dim DummyFloat As Single = 100 * CSng(keyValuePann.Value(key).qPannello / keyValuePann.Value(key).Q)
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 9, DummyFloat.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 10, keyValuePann.Value(key).WattGenerati.ToString("#,##0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, riga, 11, keyValuePann.Value(key).Wadd.ToString("0.0"))
                            txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                            riga += 1
                        End If
                    Next
                Next
            Next
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "calcolo_Pannelli.doc"))
            txText.Dispose()
        End Sub
#End Region

#Region "Scrive computo Pannelli"
        ''' <summary>
        ''' Writes the panel bill of quantities from clComputo.Risultati_Gruppi_Pannelli, one row
        ''' per group starting at row 3. An empty group list returns before the template is loaded,
        ''' so no file is written.
        ''' </summary>
        Public Sub Stampa_ComputoPannelli(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                          ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                          ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                          ByVal folderTemp As String)

            On Error Resume Next

            Dim List_panels As New List(Of TERMOLOG.Archivi.Gruppo_Pannello)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Pannelli(Impianto, List_panels)

            Dim nelements = List_panels.Count
            If nelements = 0 Then Exit Sub
            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Emissione_Pannelli.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)

            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3

                Dim n = txText.Selection.FormattingStyle
                ' Columns: producer, model, type, material, fiint and fiest with one decimal,
                ' lambda with two, a centred "-", and l as a whole number with group separators.
                For Each panel In List_panels
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, panel.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, panel.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, panel.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, panel.materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, panel.fiint.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, panel.fiest.ToString("0.0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, panel.lambda.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, "-")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 9, panel.l.ToString("#,##0"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_Pannelli.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive computo Collettore"
        ''' <summary>
        ''' Writes the manifold bill of quantities from clComputo.Risultati_Gruppi_Collettori.
        ''' Unlike the emitter tables it has no early return: with no groups, no rows are added, the
        ''' template's single data row stays empty, and the file is still saved.
        ''' </summary>
        Public Sub Stampa_ComputoCollettori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                            ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                            ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                            ByVal folderTemp As String)

            On Error Resume Next
            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Collettore.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem

            Dim coll_Collettori As New List(Of TERMOLOG.Archivi.Gruppo_Collettore)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Collettori(Impianto, coll_Collettori)

            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""
            Dim nelements = coll_Collettori.Count

            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)
            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each collettore In coll_Collettori
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, collettore.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, collettore.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, collettore.Descrizione)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, collettore.Materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, collettore.Interasse.ToString)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    ' Every "mm" is removed from the diameter string and the result is trimmed, so
                    ' "20 mm" prints as "20". Interasse uses its default ToString.
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, Replace(collettore.Diametro, "mm", "").Trim)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, collettore.nporte)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, "-")
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_Collettori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive computo Generatore"
        ''' <summary>
        ''' Writes the summary table used when the plant does not have exactly one generator: one
        ''' row per group from clComputo.Risultati_Gruppi_Generatori, with power, flow and head in
        ''' N2 format. It writes the same file as Stampa_Generatore, and Stampa calls only one of
        ''' the two.
        ''' </summary>
        Public Sub Stampa_ComputoGeneratori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                            ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                            ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                            ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Generatori.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem

            Dim coll_generatori As New List(Of TERMOLOG.Archivi.Gruppo_Generatore)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Generatori(Impianto, coll_generatori)

            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""
            Dim nelements = coll_generatori.Count

            ' With zero groups no rows are added, and the file is still written with the
            ' template's empty data row.
            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)
            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each generatore In coll_generatori
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, generatore.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, generatore.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, generatore.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, generatore.Fluido)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, generatore.Combustibile)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, generatore.Potenza.ToString("N2"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, generatore.Portata.ToString("N2"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 8, generatore.Prevalenza.ToString("N2"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    k += 1
                Next
            End If

            ' Saved as Generatore.doc. Stampa deletes and loads it as generatore.doc, which is the
            ' same file because Windows file names ignore case.
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Generatore.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive computo Rubinetti"
        ''' <summary>
        ''' Writes one table listing the SCARICO_LIQUIDO, POMPA, SCARICO_ARIA and VASO_ESPANSIONE
        ''' elements. The same list is passed to four calls of clComputo.Risultati_Gruppi_Elementi,
        ''' one per object kind, and the row count is the list's final Count. When that count is
        ''' zero, nothing is written.
        ''' </summary>
        Public Sub Stampa_ComputoRubinetti(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                           ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                           ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                           ByVal folderTemp As String)

            On Error Resume Next

            Dim coll_Dettagli As New List(Of Archivi.Gruppo_Elemento)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Elementi(Impianto, Archivi.clClasseBase.E_TIPO_OGGETTO.SCARICO_LIQUIDO, coll_Dettagli)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Elementi(Impianto, Archivi.clClasseBase.E_TIPO_OGGETTO.POMPA, coll_Dettagli)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Elementi(Impianto, Archivi.clClasseBase.E_TIPO_OGGETTO.SCARICO_ARIA, coll_Dettagli)
            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_Elementi(Impianto, Archivi.clClasseBase.E_TIPO_OGGETTO.VASO_ESPANSIONE, coll_Dettagli)

            Dim nelements = coll_Dettagli.Count
            If nelements = 0 Then Exit Sub
            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Curve_Rubinetti.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}
            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)

            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                ' Columns: producer, model, type, material and diameter, with the diameter
                ' right-aligned.
                For Each radiator In coll_Dettagli
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, radiator.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, radiator.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, radiator.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, radiator.Materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, radiator.Diametro)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_Rubinetti.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive calcolo delle Tubazioni"
        ''' <summary>
        ''' Writes the pipe sizing table to calcolo_tubazioni.doc. A row is pre-added for every TUBO
        ''' object, then rows are written level by level in collOggetti order, skipping pipes whose
        ''' drawing level is not the current one.
        ''' </summary>
        Public Sub Stampa_CalcoloTubi(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                      ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                      ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                      ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Calcolo_Tubazioni.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem

            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim n As Integer
            For i As Int32 = 0 To Impianto.collOggetti.Count - 1
                If Impianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.TUBO Then
                    n += 1
                End If
            Next
            ' One row per TUBO object: for example, 10 pipes add 9 rows after the template's data
            ' row, filled from row 3.
            If n > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, n - 1)
            Dim k As Integer = 3
            For i As Int32 = 0 To Edificio.Livelli.count - 1
                For k1 As Int32 = 0 To Impianto.collOggetti.Count - 1
                    If Impianto.collOggetti(k1).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.TUBO Then
                        Dim tb As Archivi.clTubo = CType(Impianto.collOggetti(k1), Archivi.clTubo)
                        ' Continue For moves on to the next object. A pipe on no listed level is
                        ' never written, and its pre-added row stays empty.
                        If tb.istanzaDisegno.Livello <> Edificio.Livelli.Item(i).Nome Then Continue For
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, tb.codice)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, tb.Materiale)
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                        ' The external diameter prints with one decimal and a " mm" suffix. Length
                        ' prints with two decimals, and flow and velocity with one.
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, tb.FiExt.ToString("N1") & " mm")
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, tb.istanzaCalcolo.LunghezzaDiCalcolo.ToString("0.00"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, tb.istanzaCalcolo.Portata.ToString("0.0"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, tb.istanzaCalcolo.Velocita.ToString("0.0"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        ' Column 7 is LunghezzaDiCalcolo times PerditaUnitaria, shown with one
                        ' decimal; for example, 12.5 × 20 prints 250.0.
                        TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, (tb.istanzaCalcolo.LunghezzaDiCalcolo * tb.istanzaCalcolo.PerditaUnitaria).ToString("0.0"))
                        txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                        k += 1
                    End If
                Next
            Next
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "calcolo_tubazioni.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive calcolo dei Collettori"
        ''' <summary>
        ''' Writes one row per entry that clComputo.scopriLocale returns for each manifold to
        ''' Calcolo_Collettori.doc, filled from row 2. Manifolds are visited level by level, and for
        ''' each one scopriLocale fills parallel arrays of names, codes, flows and velocities.
        ''' </summary>
        Public Sub Stampa_CalcoloCollettori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                            ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                            ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                            ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Calcolo_Collettori.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim n As Integer
            Dim k As Integer = 2

            Dim nomi() As String
            Dim codici() As String
            Dim portata() As Double
            Dim velocita() As Double

            Dim nomilivelli As New List(Of String)
            Dim nomiLCodici As New List(Of String)
            Dim indCollet As New List(Of Int32)

            ' The first pass records each manifold on a listed level (its code, its level name and
            ' its index in collOggetti) and adds up the lengths of the returned codici arrays to
            ' size the table. Example: two manifolds returning 3 and 4 codes give n = 7, so 6 rows
            ' are added and rows 2 to 8 are filled.
            For k3 As Int32 = 0 To Edificio.Livelli.count - 1
                For k2 As Int32 = 0 To Impianto.collOggetti.Count - 1
                    If Impianto.collOggetti(k2).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.COLLETTORE Then

                        If Impianto.collOggetti(k2).istanzaDisegno.Livello = Edificio.Livelli.Item(k3).Nome Then
                            nomiLCodici.Add(Impianto.collOggetti(k2).codice)
                            nomilivelli.Add(Edificio.Livelli.Item(k3).Nome)
                            indCollet.Add(k2)
                            TERMOLOG.Archivi.clComputo.scopriLocale(Impianto, CalcoliImpianto, indCollet(indCollet.Count - 1), Edificio.Livelli.Item(k3).Nome, nomi, codici, portata, velocita, True, True)
                            n += codici.Length

                        End If
                    End If
                Next
            Next

            If n > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, n - 1)

            ' The arrays hold only the most recent call's result, so scopriLocale is called again
            ' for each recorded manifold before its rows are written. The arguments match those of
            ' the first pass.
            For i As Int32 = 0 To nomiLCodici.Count - 1
                TERMOLOG.Archivi.clComputo.scopriLocale(Impianto, CalcoliImpianto, indCollet(i), nomilivelli(i), nomi, codici, portata, velocita, True, True)
                Dim collettore As Archivi.clCollettore = CType(Impianto.collOggetti(indCollet(i)), Archivi.clCollettore)
                For k2 As Int16 = 0 To codici.Length - 1
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, nomilivelli(i))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, collettore.codice)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, codici(k2))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    ' Each row shows the level, the manifold code, the entry code, the flow with
                    ' two decimals and the velocity with one.
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, portata(k2).ToString("#,##0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, velocita(k2).ToString("#,##0.0"))

                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next
            Next

            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Calcolo_Collettori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive Grafici dei collettori in stampa"
        ''' <summary>
        ''' Writes a table that pairs each manifold's title row with its chart image. The image is
        ''' read as collettore_&lt;index&gt;.jpg from folderTemp, where index is the manifold's
        ''' position in collOggetti.
        ''' </summary>
        Public Sub Stampa_GraficiCollettori(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                            ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                            ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                            ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Grafici_Collettori.doc")
            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem(0)
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            ' Two rows are reserved for every COLLETTORE, one for the title and one for the chart,
            ' whatever its level. Example: 3 manifolds give n = 6, so 5 rows are added and rows 2
            ' to 7 are available.
            Dim n As Integer
            For i As Int32 = 0 To Impianto.collOggetti.Count - 1
                If Impianto.collOggetti(i).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.COLLETTORE Then
                    n += 2
                End If
            Next

            Dim k As Integer = 2

            Dim nomi() As String
            Dim codici() As String
            Dim portata() As Double
            Dim velocita() As Double

            Dim nomilivelli As New List(Of String)
            Dim nomiLCodici As New List(Of String)
            Dim indCollet As New List(Of Int32)

            For k3 As Int32 = 0 To Edificio.Livelli.count - 1
                For k2 As Int32 = 0 To Impianto.collOggetti.Count - 1
                    If Impianto.collOggetti(k2).TipoOggetto = Archivi.clClasseBase.E_TIPO_OGGETTO.COLLETTORE Then

                        If Impianto.collOggetti(k2).istanzaDisegno.Livello = Edificio.Livelli.Item(k3).Nome Then
                            nomiLCodici.Add(Impianto.collOggetti(k2).codice)
                            nomilivelli.Add(Edificio.Livelli.Item(k3).Nome)
                            indCollet.Add(k2)
                            TERMOLOG.Archivi.clComputo.scopriLocale(Impianto, CalcoliImpianto, indCollet(indCollet.Count - 1), Edificio.Livelli.Item(k3).Nome, nomi, codici, portata, velocita, True, True)

                        End If
                    End If
                Next
            Next

            If n > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, n - 1)
            Dim w As Integer
            ' For each manifold on a listed level, the title goes in column 1 of row k. If its
            ' chart exists, k moves to the next row, the image is inserted at full size at that
            ' cell, and k then advances once more. A manifold without a chart uses one row, so one
            ' reserved row stays empty at the end.
            For i As Int32 = 0 To nomiLCodici.Count - 1
                Dim nomeJpg = IO.Path.Combine(folderTemp, "collettore_" & indCollet(i).ToString & ".jpg")
                TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, "Collettore: " & nomiLCodici(i))

                If System.IO.File.Exists(nomeJpg) Then
                    k += 1
                    txText.Selection.Start = tab.Cells.GetItem(k, 1).Start
                    Dim img As New TXTextControl.Image(nomeJpg, w)
                    img.Sizeable = False
                    img.HorizontalScaling = 100
                    img.VerticalScaling = 100
                    txText.Images.Add(img, txText.Selection.Start - 1)
                End If
                k += 1
            Next

            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Grafici_Collettori.doc"))
            txText.Dispose()

        End Sub
#End Region

#Region "Scrive computo Valvole"
        ''' <summary>
        ''' Writes the valve table from the two lists that
        ''' clComputo.Risultati_Gruppi_ValvDet_Radiatori fills. Rows for the first list come first,
        ''' starting at row 3, followed by rows for the second list, in a single table sized for
        ''' both.
        ''' </summary>
        Public Sub Stampa_ComputoValvole(ByVal Impianto As TERMOLOG.Archivi.clImpianto2, _
                                    ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto, _
                                    ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, _
                                    ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Valvole_detentori.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem(0)
            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim ValvoleDetentori_Radiatore, ValvoleDetentori_Radiatore_NonImp As New List(Of Archivi.Gruppo_ValvoleDetentori_Radiatori)

            TERMOLOG.Archivi.clComputo.Risultati_Gruppi_ValvDet_Radiatori(Impianto, ValvoleDetentori_Radiatore, ValvoleDetentori_Radiatore_NonImp)
            ' Example: 3 groups in the first list and 2 in the second give nelement = 5, so 4 rows
            ' are added and rows 3 to 7 are filled.
            Dim nelement As Int32 = ValvoleDetentori_Radiatore.Count + ValvoleDetentori_Radiatore_NonImp.Count
            If nelement > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelement - 1)

            If nelement > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each element In ValvoleDetentori_Radiatore
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, element.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, element.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, element.Nome)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, element.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, element.materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    ' kv prints with two decimals. filettatura and the other text columns are
                    ' written exactly as the group holds them.
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, element.kv.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, element.filettatura)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next

                For Each element In ValvoleDetentori_Radiatore_NonImp
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, element.Produttore)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, element.Modello)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, element.Nome)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, element.Tipo)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 5, element.materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 6, element.kv.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 7, element.filettatura)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "Computo_Valvole.doc"))
            txText.Dispose()
        End Sub
#End Region

#Region "Scrive Computo dei tubi in stampa"
        ''' <summary>
        ''' Writes the pipe bill of quantities to computo_tubi.doc, one row per group that
        ''' CalcoliImpianto.CalcolaLunghezzaTubi puts into coll_Tubazioni. The columns are material,
        ''' length with two decimals, and FiInt and FiEst with two decimals each.
        ''' </summary>
        Public Sub Stampa_ComputoTubi(ByVal Impianto As TERMOLOG.Archivi.clImpianto2,
                                      ByVal CalcoliImpianto As TERMOLOG.Archivi.clCalcoliImpianto,
                                      ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                      ByVal folderTemp As String)

            On Error Resume Next

            Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazione_Tubi.doc")

            Dim txText As New TXTextControl.TextControl
            txText.CreateControl()
            Dim txLoad As New TXTextControl.LoadSettings With {.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)}

            If nomeTemplate.ToLower.EndsWith(".docx") Then
                txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, txLoad)
            Else
                txText.Load(nomeTemplate, TXTextControl.StreamType.MSWord, txLoad)
            End If

            Dim tab = txText.Tables.GetItem

            Dim coll_Tubazioni As New List(Of TERMOLOG.Archivi.GruppoTubo)
            Dim lcmax As Integer
            CalcoliImpianto.CalcolaLunghezzaTubi(coll_Tubazioni, lcmax)

            Dim inp = txText.ApplicationFields.GetItem(0).Start
            txText.InputPosition = New TXTextControl.InputPosition(inp)
            txText.ApplicationFields.GetItem(0).Text = ""

            Dim nelements = coll_Tubazioni.Count
            ' With no groups no rows are added, and the file is still written with the template's
            ' empty data row. Otherwise nelements-1 rows are added and filled from row 3.
            If nelements > 1 Then tab.Rows.Add(TXTextControl.TableAddPosition.After, nelements - 1)

            If nelements > 0 Then
                Dim r As Integer = 1
                Dim k As Integer = 3
                For Each tube In coll_Tubazioni
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 1, tube.Materiale)
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 2, tube.Lungh.ToString("#,##0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 3, tube.FiInt.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    TERMOLOG.Strumenti.GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tab, k, 4, tube.FiEst.ToString("0.00"))
                    txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
                    k += 1
                Next
            End If
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, IO.Path.Combine(folderTemp, "computo_tubi.doc"))
            txText.Dispose()
        End Sub
#End Region

#End Region

    End Class

End Namespace
