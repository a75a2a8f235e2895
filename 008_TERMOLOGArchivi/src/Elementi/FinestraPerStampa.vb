' Builds a printable data sheet for one window or door from a Word template, and can also build
' the sheets for every window used in a project and append them to a TX Text Control document. The
' constructor loads the record and sets two flags, the check requirement and the attachment mode,
' which stampa later reads to decide whether the transmittance check section gets a row. stampa
' runs one Syncfusion DocIO nested mail-merge group per template region, each fed by a fresh
' DataSet, then saves the result to NomeFileFinale. The private string helpers turn the stored
' indexes into Italian labels for those rows. The shading helpers read indexes that stampa parses
' first, so they are only meaningful when called from stampa after that step.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.WordProcessor
Imports Syncfusion.DocIO.DLS
Imports System.IO
Imports TERMOLOG.Computi.ComputoMetrico
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Drawing
Imports TERMOLOG.Archivi.Certificazione

Namespace Elementi
''' <summary>
''' Specialises Finestra for output. The geometry, glazing, frame, shading and association data it
''' reads come from the base class once RetrieveFromId has run in the constructor.
''' </summary>
Public Class FinestraPerStampa
    Inherits Finestra


    ''' <summary>
    ''' Working folder given to the constructor. It is reused as the fallback output folder, as the
    ''' folder for FinestraPerDisegno and as the base for the project database name.
    ''' </summary>
    Private folderTemp As String

    ''' <summary>
    ''' The base constructor runs first, then RetrieveFromId loads the window with this id from the
    ''' named database, so every field read below reflects that record. _StoStampandoAllegati is
    ''' True when the sheet is printed as an attachment of a project, as AllegaTuttiUtilizzati does.
    ''' </summary>
    Sub New(ByVal id As Integer, _nomeDb As String, ByVal _progettoCorrente As clProgetto, ByVal _StoStampandoAllegati As Boolean, ByVal folder As String)
        MyBase.New(_nomeDb, _progettoCorrente, folder)

        RetrieveFromId(_nomeDb, id, Nothing)
        folderTemp = folder
        Me.StoStampandoAllegati = _StoStampandoAllegati
        ' Archive items always require the check. Project items take the requirement from the
        ' legal-check module: the internal-partition rule when the element faces a heated
        ' adjoining building, and the structure rule otherwise. The direction is compared in lower
        ' case, so a stored value that differs only in case still matches.
        If Me.LavoroSuArchivio Then
            Me.richiestaVerifica = True
        Else
            If Me.DisperdeVerso.ToLower = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO).ToLower Then
                Me.richiestaVerifica = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_PartizioniInterne
            Else
                Me.richiestaVerifica = md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Trasmittanza_Strutture
            End If
        End If
    End Sub


    ''' <summary>
    ''' Allega al termocontrol i documenti delle finestre utilizzate in progetto+ quello attualmente in Edit se già
    ''' presente a RMO.
    ''' </summary>
    ''' <remarks>Richiamata da clTramteComputo per stampa DocFinal, in quanto richiede l'accesso allo stesso RMO
    ''' del termocontrol.</remarks>
    Public Shared Sub AllegaTuttiUtilizzati(ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, ByVal txText As TXTextControl.TextControl, Optional pg As ProgressBar = Nothing)
        ' Any runtime error skips to the next statement, so a window that fails to print does not
        ' stop the remaining ones from being appended.
        On Error Resume Next


        'allega solo quelle utilizzate
        Dim quante As Integer = progettoCorrente.IstanzaProprieta.ContaFinestre_Utilizzate()
        ' A page break is added only when at least one used window exists, so an empty project
        ' leaves the document untouched.
        If quante > 0 Then TERMOLOG.Strumenti.GestoreTxtControl.InterruzionePagina(txText)

        'cancella il precedente componente salvato in RMO
        Kill(folderTemp & "\Serramento_*" & GestoreTxtControl.puntoESTENSIONE_DOC)

        ' Structures are indexed from 1 to gb_numStrutture inclusive. Only entries of type
        ' FINESTRA that are flagged as used are printed.
        Dim nStrutture As Integer = progettoCorrente.IstanzaProprieta.gb_numStrutture

        'accoda general
        For i As Integer = 1 To nStrutture

            If progettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                If progettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then
                    ' quante counts down so the append below can tell which window is the last
                    ' one. With three used windows it becomes 2, 1 and then 0, and only the third
                    ' append passes True.
                    quante -= 1
                    If Not pg Is Nothing Then
                        pg.Increment(1)
                        pg.Refresh()
                    End If
                    ' Each window gets its own instance with attachment mode on, so stampa applies
                    ' the attachment rules for the check section. NomeFileFinale starts empty, so
                    ' stampa builds a Serramento_<id> name that matches the pattern deleted just
                    ' above.
                    Dim stampaFin As New FinestraPerStampa(CInt(progettoCorrente.IstanzaProprieta.gb_Strutture(i).id), Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, True, folderTemp)

                    stampaFin.stampa(Nothing)

                    ' The sheet must be saved by stampa before it can be appended. The third
                    ' argument is True only for the last used window.
                    GestoreTxtControl.AccodaFile(txText, stampaFin.NomeFileFinale, (quante = 0))
                    stampaFin = Nothing
                End If
            End If

        Next

    End Sub


    ''' <summary>
    ''' Set once in the constructor. In attachment mode it gates whether the limit value and the
    ''' OK/NO outcome are filled in.
    ''' </summary>
    Private richiestaVerifica As Boolean

    ''' <summary>
    ''' Parsed from testoSchermatureMobili at the start of stampa and read by the shading helpers.
    ''' If the text is empty they keep their current value, which is 0 on a fresh instance.
    ''' </summary>
    Private cmbTipoTenda_SelectedIndex As Integer
    Private cmbPosizioneTenda_SelectedIndex As Integer
    Private cmbPosizioneSchermatura_SelectedIndex As Integer
    Private cmbColore_SelectedIndex As Integer
    Private cmbTrasparenza_SelectedIndex As Integer


    ''' <summary>
    ''' Fills the template region by region and writes the document to NomeFileFinale. The scenario
    ''' argument only affects the associated-structures table, by remapping replaced thermal
    ''' bridges, roller-shutter boxes and under-window walls. Errors are skipped statement by
    ''' statement, so a failure in one region still lets the later regions and the save run.
    ''' </summary>
    Public Sub stampa(Optional scenario As Scenario = Nothing)
        On Error Resume Next

        ' The template holds one merge group per table name used below. The group names in each
        ' DictionaryEntry must match the template regions.
        Dim templateScheda As String = Path.Combine(Strumenti.Programma.Folder_Templates, "Scheda_serramento_SF.doc")

        Dim doc As WordDocument
        doc = New WordDocument
        doc.Open(templateScheda, Syncfusion.DocIO.FormatType.Doc)

        ' Empty groups and paragraphs are removed and unmerged fields are cleared. For that reason
        ' the single-window branches below merge an empty table: the matching region disappears
        ' from the output instead of showing blank fields.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        doc.MailMerge.MappedFields.Clear()


        'VARIABILI RIUTILIZZATE

        Dim dataSource As ArrayList
        ' Each merge receives an ArrayList holding one DictionaryEntry whose key is the table and
        ' group name and whose value is an empty command string. It is cleared and refilled before
        ' every merge.
        Dim groupName As DictionaryEntry
        Dim dbDataSet As DataSet

        ' The text is a semicolon-separated list of integers. Only fields 0, 1 and 3 are read,
        ' plus field 11 when there are more than 11 fields and field 12 when there are more than
        ' 12. A shorter list leaves colour and transparency at their current values.
        If Me.testoSchermatureMobili <> "" Then
            Dim parametri() As String
            parametri = Split(testoSchermatureMobili, ";")
            Me.cmbTipoTenda_SelectedIndex = CInt(parametri(0))
            Me.cmbPosizioneTenda_SelectedIndex = CInt(parametri(1))
            Me.cmbPosizioneSchermatura_SelectedIndex = CInt(parametri(3))
            If parametri.Length > 8 Then
                If parametri.Length > 11 Then
                    Me.cmbColore_SelectedIndex = CInt(parametri(11))
                    If parametri.Length > 12 Then Me.cmbTrasparenza_SelectedIndex = CInt(parametri(12))
                End If
            End If

        End If

        ' Geometry table for the first region. One row is added per sash set, so a double window
        ' gets two rows labelled Primo and Secondo, and a single window gets one row with an empty
        ' label.
        dataSource = New ArrayList
        dbDataSet = New DataSet
        dbDataSet.Tables.Add("tab_DatiSerr")

        dbDataSet.Tables("tab_DatiSerr").Columns.Add("LargFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("AltFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("AreaWFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpSupFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpInfFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpSxFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpDxFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("NDivVertFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpDivVertFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("NDivOrizzFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SpDivOrizzFin1", GetType(System.String))
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("DescSerr", GetType(System.String))

        ' The only non-string column. It carries the drawing Image into the merge, and that Image
        ' is disposed after the document is saved.
        dbDataSet.Tables("tab_DatiSerr").Columns.Add("SchemaSerr", GetType(System.Drawing.Image))

        dbDataSet.Tables("tab_DatiSerr").Columns.Add("Primo_secondo", GetType(System.String))

        dataSource.Clear()
        groupName = New DictionaryEntry("tab_DatiSerr", String.Empty)
        dataSource.Add(groupName)

        Dim PathFinestraDWG As String

        ' A stored image name is used from the image archive as is. Without one, the window is
        ' drawn on a 300 x 250 white bitmap and saved as ff<Id>.bmp, overwriting any earlier
        ' drawing with that name.
        If Immagine <> "" Then
            PathFinestraDWG = Path.Combine(Strumenti.Programma.Folder_ArchiviImmagini, Immagine)
        Else
            PathFinestraDWG = Path.Combine(Strumenti.Programma.Folder_Immagini, "ff" & Id & ".bmp")

            Dim immagineFinestra As New Bitmap(300, 250, PixelFormat.Format32bppArgb)
            Dim grafica As Graphics = Graphics.FromImage(immagineFinestra)
            grafica.SmoothingMode = SmoothingMode.HighQuality    'per eliminare i dentini
            grafica.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

            grafica.Clear(Color.White)
            Dim finestraDisegno As New FinestraPerDisegno(Me.Id, Me.NomeDB, progettoCorrente, folderTemp)
            ' The three flags choose the drawing variant. The second sash below is drawn with the
            ' second flag set to True.
            finestraDisegno.disegna(grafica, 300, 250, True, False, False)
            finestraDisegno = Nothing
            grafica.Dispose()
            immagineFinestra.Save(PathFinestraDWG, ImageFormat.Bmp)
            immagineFinestra.Dispose()
        End If

        Dim risfin As Image = Nothing
        ' risfin stays Nothing when the file is missing, so the row is still added, just without a
        ' picture.
        If File.Exists(PathFinestraDWG) Then
            risfin = Immagini.CaricaImmagine(PathFinestraDWG)
        End If

        ' "#,##0" gives whole numbers with group separators and "#,##0.000" gives three decimals,
        ' both in the current culture. The window area column is Ag + Af: for example, Ag 1.2 and
        ' Af 0.4 print as 1.600 with the culture's decimal mark.
        dbDataSet.Tables("tab_DatiSerr").Rows.Add(Format(Me.primoGeometria.Larghezza, "#,##0"),
                                   Format(Me.primoGeometria.Altezza, "#,##0"),
                                   Format(Me.primoGeometria.Ag + Me.primoGeometria.Af, "#,##0.000"),
                                   Format(Me.primoGeometria.SpessSup, "#,##0"),
                                   Format(Me.primoGeometria.SpessInf, "#,##0"),
                                   Format(Me.primoGeometria.SpessLatSinistro, "#,##0"),
                                   Format(Me.primoGeometria.SpessLatDestro, "#,##0"),
                                   Format(Me.primoGeometria.NDivVert, "#,##0"),
                                   Format(Me.primoGeometria.SpessDivVert, "#,##0"),
                                   Format(Me.primoGeometria.NDivOrizz, "#,##0"),
                                   Format(Me.primoGeometria.SpessDivOrizz, "#,##0"),
                                   Note, risfin, IIf(Me.Doppio, "Primo serramento", ""))

        ' A second sash set always gets a freshly drawn ff_2_<Id>.bmp, even when the first row
        ' used an archived image. If that file cannot be loaded, risfin still holds the first
        ' image.
        If Doppio Then

            PathFinestraDWG = Path.Combine(Strumenti.Programma.Folder_Immagini, "ff_2_" & Id & ".bmp")

            Dim immagineFinestra As New Bitmap(300, 250, PixelFormat.Format32bppArgb)
            Dim grafica As Graphics = Graphics.FromImage(immagineFinestra)
            grafica.SmoothingMode = SmoothingMode.HighQuality    'per eliminare i dentini
            grafica.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault

            grafica.Clear(Color.White)
            Dim finestraDisegno As New FinestraPerDisegno(Me.Id, Me.NomeDB, progettoCorrente, folderTemp)
            finestraDisegno.disegna(grafica, 300, 250, True, True, False)
            finestraDisegno = Nothing
            grafica.Dispose()
            immagineFinestra.Save(PathFinestraDWG, ImageFormat.Bmp)
            immagineFinestra.Dispose()

            If File.Exists(PathFinestraDWG) Then
                risfin = Immagini.CaricaImmagine(PathFinestraDWG)
            End If


            dbDataSet.Tables("tab_DatiSerr").Rows.Add(Format(Me.secondoGeometria.Larghezza, "#,##0"),
                                           Format(Me.secondoGeometria.Altezza, "#,##0"),
                                           Format(Me.secondoGeometria.Ag + Me.secondoGeometria.Af, "#,##0.000"),
                                           Format(Me.secondoGeometria.SpessSup, "#,##0"),
                                           Format(Me.secondoGeometria.SpessInf, "#,##0"),
                                           Format(Me.secondoGeometria.SpessLatSinistro, "#,##0"),
                                           Format(Me.secondoGeometria.SpessLatDestro, "#,##0"),
                                           Format(Me.secondoGeometria.NDivVert, "#,##0"),
                                           Format(Me.secondoGeometria.SpessDivVert, "#,##0"),
                                           Format(Me.secondoGeometria.NDivOrizz, "#,##0"),
                                           Format(Me.secondoGeometria.SpessDivOrizz, "#,##0"),
                                           Note, risfin, "Secondo serramento")

        End If



        ' Merged right away, because dbDataSet is replaced by a new DataSet for the next region.
        ' tabellaImmagini keeps a reference to this table so its images can be disposed after
        ' saving.
        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)
        Dim tabellaImmagini As DataTable = dbDataSet.Tables("tab_DatiSerr")


        dbDataSet = New DataSet
        dbDataSet.Tables.Add("tab_AreaPerimetro")

        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("LargFin1", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("AltFin1", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("AreaWFin1", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("LunghGFin1", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("Primo_secondo", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("AreaGFin1", GetType(System.String))
        dbDataSet.Tables("tab_AreaPerimetro").Columns.Add("AreaFFin1", GetType(System.String))


        dataSource.Clear()
        groupName = New DictionaryEntry("tab_AreaPerimetro", String.Empty)
        dataSource.Add(groupName)

        ' The area/perimeter row repeats width, height and total area and adds lg plus the
        ' separate glass (Ag) and frame (Af) areas, all with three decimals.
        dbDataSet.Tables("tab_AreaPerimetro").Rows.Add(Format(Me.primoGeometria.Larghezza, "#,##0"),
                                   Format(Me.primoGeometria.Altezza, "#,##0"),
                                   Format(Me.primoGeometria.Ag + Me.primoGeometria.Af, "#,##0.000"),
                                   Format(Me.primoGeometria.lg, "#,##0.000"),
                                   IIf(Me.Doppio, "Primo serramento", ""),
                                   Format(Me.primoGeometria.Ag, "#,##0.000"),
                                   Format(Me.primoGeometria.Af, "#,##0.000"))


        If Doppio Then
            dbDataSet.Tables("tab_AreaPerimetro").Rows.Add(Format(Me.secondoGeometria.Larghezza, "#,##0"),
                                           Format(Me.secondoGeometria.Altezza, "#,##0"),
                                           Format(Me.secondoGeometria.Ag + Me.secondoGeometria.Af, "#,##0.000"),
                                           Format(Me.secondoGeometria.lg, "#,##0.000"),
                                           "Secondo serramento",
                                           Format(Me.secondoGeometria.Ag, "#,##0.000"),
                                           Format(Me.secondoGeometria.Af, "#,##0.000"))
        End If

        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)


        dbDataSet = New DataSet
        dbDataSet.Tables.Add("tab_VetroTelaio")


        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("tipovetro1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Uvetro1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Coeffsolare1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Emissvetro", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("materialeTelaio1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("TipoTelaio1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Spessoretelaio1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Distanziatore1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Utelaio1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("PsiVetroTelaio1", GetType(System.String))
        dbDataSet.Tables("tab_VetroTelaio").Columns.Add("Primo_secondo", GetType(System.String))

        dataSource.Clear()
        groupName = New DictionaryEntry("tab_VetroTelaio", String.Empty)
        dataSource.Add(groupName)

        ' Glazing and frame row. The label helpers take True for the first sash set and False for
        ' the second. Epsilon is the same value in both rows.
        dbDataSet.Tables("tab_VetroTelaio").Rows.Add(Me.stringaTipoVetro2(True),
                                   Format(Me.primoVetro.Ug, "#,##0.000"),
                                   Format(Me.primoCoeffTrasmSolare.g_gl_n, "#,##0.000"),
                                   Format(Me.Epsilon, "#,##0.000"),
                                   Me.stringaMaterialeTelaio(True),
                                   Me.stringaTipoTelaio(True),
                                   Me.stringaSpessoreTelaio(True),
                                   Me.stringaDistanziatore(True),
                                   Format(Me.primoTelaio.Uf, "#,##0.000"),
                                   Format(Me.primoVetro.psiG, "#,##0.000"), IIf(Me.Doppio, "Primo serramento", ""))

        If Doppio Then
            dbDataSet.Tables("tab_VetroTelaio").Rows.Add(Me.stringaTipoVetro2(False),
                                           Format(Me.secondoVetro.Ug, "#,##0.000"),
                                           Format(Me.secondoCoeffTrasmSolare.g_gl_n, "#,##0.000"),
                                           Format(Me.Epsilon, "#,##0.000"),
                                           Me.stringaMaterialeTelaio(False),
                                           Me.stringaTipoTelaio(False),
                                           Me.stringaSpessoreTelaio(False),
                                           Me.stringaDistanziatore(False),
                                           Format(Me.secondoTelaio.Uf, "#,##0.000"),
                                           Format(Me.secondoVetro.psiG, "#,##0.000"),
                                           "Secondo serramento")
        End If

        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)

        ' Both transmittances are printed side by side only for double windows. A single window
        ' merges an empty U_doppio table so the region is removed.
        If Me.Doppio Then
            dbDataSet = New DataSet
            dbDataSet.Tables.Add("U_doppio")
            dbDataSet.Tables("U_doppio").Columns.Add("Userramento1", GetType(System.String))
            dbDataSet.Tables("U_doppio").Columns.Add("Userramento2", GetType(System.String))

            dataSource.Clear()
            groupName = New DictionaryEntry("U_doppio", String.Empty)
            dataSource.Add(groupName)
            dbDataSet.Tables("U_doppio").Rows.Add(Format(Me.UW1, "#,##0.000"),
                                       Format(Me.UW2, "#,##0.000"))

            doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)
        Else
            dbDataSet = New DataSet
            dbDataSet.Tables.Add("U_doppio")

            dataSource.Clear()
            groupName = New DictionaryEntry("U_doppio", String.Empty)
            dataSource.Add(groupName)
            doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)

        End If


        If Me.Doppio Then
            dbDataSet = New DataSet
            dbDataSet.Tables.Add("Intercapedine")
            dbDataSet.Tables("Intercapedine").Columns.Add("SpessIntercaAria", GetType(System.String))
            dbDataSet.Tables("Intercapedine").Columns.Add("NonT", GetType(System.String))
            dbDataSet.Tables("Intercapedine").Columns.Add("UnasolaT", GetType(System.String))
            dbDataSet.Tables("Intercapedine").Columns.Add("emissivitaRs", GetType(System.String))
            dbDataSet.Tables("Intercapedine").Columns.Add("Rs", GetType(System.String))


            dataSource.Clear()
            groupName = New DictionaryEntry("Intercapedine", String.Empty)
            dataSource.Add(groupName)

            Dim spessore As String

            ' Maps the gap-thickness index 0 to 4 onto 6, 9, 12, 15 and 50 mm. Any other index
            ' leaves the cell empty.
            Select Case Me.cmbSpessoreIntercapedine
                Case 0 : spessore = "6 mm"
                Case 1 : spessore = "9 mm"
                Case 2 : spessore = "12 mm"
                Case 3 : spessore = "15 mm"
                Case 4 : spessore = "50 mm"
                Case Else : spessore = ""
            End Select

            Dim emissivita As String = "-"

            ' Emissivity is looked up only for treated surfaces. Untreated ones keep "-". Indexes
            ' 0 to 3 give 0,1, 0,2, 0,4 and 0,8, and any other index gives an empty string.
            If Me.RadioNonTrattate = False Then
                Select Case Me.cmbEmissivitaRs
                    Case 0 : emissivita = "0,1"
                    Case 1 : emissivita = "0,2"
                    Case 2 : emissivita = "0,4"
                    Case 3 : emissivita = "0,8"
                    Case Else : emissivita = ""
                End Select
            End If


            ' The two tick columns are mutually exclusive: NonT gets "X" for untreated surfaces
            ' and UnasolaT gets "X" otherwise. The unticked one gets two spaces rather than an
            ' empty string, which may keep the merge from treating the field as empty. Rs uses
            ' "0.000", so no group separators are added.
            dbDataSet.Tables("Intercapedine").Rows.Add(spessore,
                                       IIf(RadioNonTrattate = True, "X", "  "),
                                       IIf(RadioNonTrattate = False, "X", "  "), emissivita,
                                       Format(Me.Rs, "0.000"))
            doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)
        Else
            dbDataSet = New DataSet
            dbDataSet.Tables.Add("Intercapedine")

            dataSource.Clear()
            groupName = New DictionaryEntry("Intercapedine", String.Empty)
            dataSource.Add(groupName)

            doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)

        End If



        Dim tipoSchermatuMobile As String
        Dim g_gl_sh_d As String
        Dim g_gl_sh_b As String
        Dim g_gl_sh_su_g_gl As String
        Dim tipoTapp As String
        Dim permeabilitaAria As String


        dbDataSet = New DataSet
        dbDataSet.Tables.Add("Scheda_serr")
        dbDataSet.Tables("Scheda_serr").Columns.Add("NomeSerr", GetType(System.String))

        dbDataSet.Tables("Scheda_serr").Columns.Add("TipoSchermatura", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("PosizioneSchermatura", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("ColoreSchermatura", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("TrasparenzaSchermatura", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("g_gl_sh_d", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("g_gl_sh_b", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("g_gl_sh_SU_g_gl", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("TipoChius1", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("PermChius1", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("DRChius1", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("ClassePer", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("Uw", GetType(System.String))
        dbDataSet.Tables("Scheda_serr").Columns.Add("UwCORR", GetType(System.String))

        dataSource.Clear()
        groupName = New DictionaryEntry("Scheda_serr", String.Empty)
        dataSource.Add(groupName)


        ' With no mobile shading, all three factors print as "-". With a curtain (tenda), only
        ' g_gl_sh/g_gl is printed. With any other shading device, only the direct (d) and diffuse
        ' (b) factors are printed.
        If Me.boolNessunaSchermaturaMobile Then
            g_gl_sh_d = "-"
        Else

            If Me.SchermatureMobili_Tenda Then
                g_gl_sh_d = "-"
            Else
                g_gl_sh_d = Format(Me.ggl_sh_d, "#,##0.00")
            End If
        End If
        If Me.boolNessunaSchermaturaMobile Then
            g_gl_sh_b = "-"
        Else

            If Me.SchermatureMobili_Tenda Then
                g_gl_sh_b = "-"
            Else
                g_gl_sh_b = Format(Me.ggl_sh_b, "#,##0.00")
            End If
        End If

        If Me.boolNessunaSchermaturaMobile Then
            g_gl_sh_su_g_gl = "-"
        Else

            If Me.SchermatureMobili_Tenda Then
                g_gl_sh_su_g_gl = Format(Me.ggl_sh_su_ggl, "#,##0.00")
            Else
                g_gl_sh_su_g_gl = "-"
            End If
        End If


        ' Shutter type and air permeability are both "-" when there are no roller shutters. An
        ' unknown enum value or permeability index outside 0 to 2 also prints "-".
        If Me.SenzaTapparelle Then
            tipoTapp = "-"
        Else
            Select Case Me.TipoTapparella
                Case Finestra.E_TIPO_CHIUSURA.Alluminio
                    tipoTapp = "Alluminio"
                Case Finestra.E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
                    tipoTapp = "Legno e plastica senza schiuma"
                Case Finestra.E_TIPO_CHIUSURA.PlasticaConSchiuma
                    tipoTapp = "Legno e plastica con schiuma"
                Case Finestra.E_TIPO_CHIUSURA.Legno
                    tipoTapp = "Legno (da 25 a 30 mm)"
                Case Else
                    tipoTapp = "-"
            End Select
        End If

        If Me.SenzaTapparelle Then
            permeabilitaAria = "-"
        Else
            Select Case Me.Permeabilita
                Case 0
                    permeabilitaAria = "Bassa permeabilità all'aria"
                Case 1
                    permeabilitaAria = "Media permeabilità all'aria"
                Case 2
                    permeabilitaAria = "Alta permeabilità all'aria"
                Case Else
                    permeabilitaAria = "-"
            End Select
        End If

        ' Summary row. The shading labels come from the helpers that read the indexes parsed at
        ' the top of this method. DR, Uw and U each get three decimals, and the permeability class
        ' is printed through its enum description.
        dbDataSet.Tables("Scheda_serr").Rows.Add(Me.Nome,
                                   Me.stringaTipoSchermatura2,
                                   Me.stringaPosizioneSchermatura,
                                   Me.stringaColoreSchermatura,
                                   Me.stringaTrasparenzaSchermatura,
                                   g_gl_sh_d,
                                   g_gl_sh_b,
                                   g_gl_sh_su_g_gl,
                                   tipoTapp,
                                   permeabilitaAria,
                                   Format(Me.DR, "#,##0.000"),
                                   Globale.GetEnumDescription(ClassePermeabilita),
                                   Format(Me.Uw, "#,##0.000"),
                                   Format(Me.U, "#,##0.000"))
        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)


        dbDataSet = New DataSet
        dbDataSet.Tables.Add("StruAssociate")
        dbDataSet.Tables("StruAssociate").Columns.Add("StruttAssSerr", GetType(System.String))
        dbDataSet.Tables("StruAssociate").Columns.Add("Area", GetType(System.String))
        dbDataSet.Tables("StruAssociate").Columns.Add("Trasmittanza", GetType(System.String))

        dataSource.Clear()
        groupName = New DictionaryEntry("StruAssociate", String.Empty)
        dataSource.Add(groupName)

        'comodo per lavorare se c'è uno scenario
        Dim sostituzioniPonteTermico As New Dictionary(Of Integer, Integer)
        Dim sostituzioniCassonetto As New Dictionary(Of Integer, Integer)
        Dim sostituzioniParete As New Dictionary(Of Integer, Integer)

        If Not IsNothing(scenario) Then
            'fare prima pulizia per capire se c'è qualche sostituzione relativa alla finestra
            Dim cerca As Boolean = False
            Dim cercaPontiCass As Boolean = False
            ' Replacements of kinds other than structures are ignored. A second replacement with
            ' the same IdPrima raises a duplicate-key error that On Error Resume Next skips, so
            ' the first mapping is kept.
            For indice As Integer = 0 To scenario.Sostituzioni.Count - 1
                If scenario.Sostituzioni(indice).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    If scenario.Sostituzioni(indice).TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                        cerca = True
                    End If
                End If
                If scenario.Sostituzioni(indice).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    If scenario.Sostituzioni(indice).TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        cercaPontiCass = True
                        sostituzioniPonteTermico.Add(CInt(scenario.Sostituzioni(indice).IdPrima), CInt(scenario.Sostituzioni(indice).IdDopo))
                    End If
                End If
                If scenario.Sostituzioni(indice).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    If scenario.Sostituzioni(indice).TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO Then
                        cercaPontiCass = True
                        sostituzioniCassonetto.Add(CInt(scenario.Sostituzioni(indice).IdPrima), CInt(scenario.Sostituzioni(indice).IdDopo))
                    End If
                End If
                If scenario.Sostituzioni(indice).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                    If scenario.Sostituzioni(indice).TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PARETE Then
                        cercaPontiCass = True
                        sostituzioniParete.Add(CInt(scenario.Sostituzioni(indice).IdPrima), CInt(scenario.Sostituzioni(indice).IdDopo))
                    End If
                End If
            Next

            If Not cerca AndAlso Not cercaPontiCass Then
                ' se non c'è alcuna sostituzione di finestra in questa finestra, le sostituzioni degli associati non hanno nessuna utilità
                sostituzioniPonteTermico.Clear()
                sostituzioniCassonetto.Clear()
                sostituzioniParete.Clear()
            End If
        End If

        ' Associations are read by position. The loop runs from 1 to Count and reads item nAss -
        ' 1.
        If Me.Finestre_Associazioni.Count > 0 Then
            For nAss As Short = 1 To Me.Finestre_Associazioni.Count
                Dim assoc As Finestra.E_ASSOCIAZIONE = Me.Finestre_Associazioni.Item(nAss - 1)

                Dim tipoStruttura As String

                'con lo scenario l'id è sostituito dal descrittore
                Select Case assoc.Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                        tipoStruttura = "Ponte termico"
                        ' When the association points at a replaced id, its name, U and id are
                        ' overwritten with those of the structure found under the mapped
                        ' replacement id, so the row shows the scenario's structure.
                        If sostituzioniPonteTermico.ContainsKey(assoc.IDStruttura) Then
                            Dim strutturaOriginale As clProprietaProgetto.STRUTTURA_STRUTTURE = Me.progettoCorrente.IstanzaProprieta.GetStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, sostituzioniPonteTermico(assoc.IDStruttura), False)
                            assoc.Descrizione = strutturaOriginale.Nome
                            assoc.U = strutturaOriginale.U
                            assoc.IDStruttura = CInt(strutturaOriginale.id)
                            strutturaOriginale = Nothing
                        End If
                    Case Else
                        ' Anything that is not a thermal bridge is labelled by position: an
                        ' association marked Sopra is a roller-shutter box (cassonetto) and uses
                        ' the box map, and all others are under-window walls and use the wall map.
                        If assoc.Sopra Then
                            tipoStruttura = "Cassonetto"
                            If sostituzioniCassonetto.ContainsKey(assoc.IDStruttura) Then
                                Dim strutturaOriginale As clProprietaProgetto.STRUTTURA_STRUTTURE = Me.progettoCorrente.IstanzaProprieta.GetStruttura(assoc.Tipo, sostituzioniCassonetto(assoc.IDStruttura), False)
                                assoc.Descrizione = strutturaOriginale.Nome
                                assoc.U = strutturaOriginale.U
                                assoc.IDStruttura = CInt(strutturaOriginale.id)
                                strutturaOriginale = Nothing
                            End If
                        Else
                            tipoStruttura = "Sottofinestra"
                            If sostituzioniParete.ContainsKey(assoc.IDStruttura) Then
                                Dim strutturaOriginale As clProprietaProgetto.STRUTTURA_STRUTTURE = Me.progettoCorrente.IstanzaProprieta.GetStruttura(assoc.Tipo, sostituzioniParete(assoc.IDStruttura), False)
                                assoc.Descrizione = strutturaOriginale.Nome
                                assoc.U = strutturaOriginale.U
                                assoc.IDStruttura = CInt(strutturaOriginale.id)
                                strutturaOriginale = Nothing
                            End If
                        End If
                End Select

                ' Thermal bridges show their length. Other elements show length times height: for
                ' example, 1.2 x 0.3 = 0.36 prints as 0.4 with the "#,##0.0" format. U gets three
                ' decimals.
                dbDataSet.Tables("StruAssociate").Rows.Add(
                    assoc.Descrizione & " (" & tipoStruttura & ")",
                    IIf(assoc.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Format(assoc.Lunghezza, "#,##0.0"), Format(assoc.Lunghezza * assoc.Altezza, "#,##0.0")),
                    Format(assoc.U, "#,##0.000"))
            Next
        Else
            ' With no associations, a single placeholder row is printed so the table region is not
            ' removed.
            dbDataSet.Tables("StruAssociate").Rows.Add("Assenti", "-",
                "-")
        End If

        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)


        ' The rules are applied in order, and each one overrides the previous. For example, in
        ' attachment mode with siTrasm False on a certification-only project with tax bonuses and
        ' no SuperBonus, the value ends up True. The section still stays empty, because the next
        ' test also requires siTrasm.
        Dim stampaVerifica As Boolean = True

        If StoStampandoAllegati Then
            ' vuol dire che sono o nel locale o nell'edificio e si deve prendere la proprietà specifica
            stampaVerifica = Me.siTrasm
        End If

        If Not Me.progettoCorrente.SoloCERTIFICAZIONE Then
            ' se è un progetto normale, anche in presenza di allegati, non si devono stampare le verifiche
            stampaVerifica = False
        End If

        If progettoCorrente.SoloBonusFiscali Then
            ' i serramenti da relazione finale sono stampati sempre
            stampaVerifica = True
        End If

        If progettoCorrente.SuperBonus Then
            stampaVerifica = False
        End If

        dbDataSet = New DataSet
        dbDataSet.Tables.Add("Verifica_trasmittanzaSerr")
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("ComStrVer", GetType(System.String))
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("ZonaStrVer", GetType(System.String))
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("TrasmStrutt", GetType(System.String))
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("UlimStr", GetType(System.String))
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("EsitoVerStr", GetType(System.String))
        dbDataSet.Tables("Verifica_trasmittanzaSerr").Columns.Add("Riferimento", GetType(System.String))


        dataSource.Clear()
        groupName = New DictionaryEntry("Verifica_trasmittanzaSerr", String.Empty)
        dataSource.Add(groupName)

        ' Only when both conditions hold does the check table get a row. Otherwise an empty table
        ' is merged and the region is removed.
        If siTrasm AndAlso stampaVerifica Then

            Dim stringaComune As String

            ' Items opened from the main archive database use their own stored municipality.
            ' Project items use the project's municipality.
            If Me.NomeDB = Strumenti.Programma.Nome_db Then
                If Comune_Archivio <> "" Then
                    stringaComune = Me.Comune_Archivio
                Else
                    stringaComune = ""
                End If
            Else
                stringaComune = Me.progettoCorrente.Comune
            End If

            Dim verificavalida As String = "-"


            ' _StoStampandoAllegati is the backing field of the StoStampandoAllegati
            ' auto-property, so it holds the value set in the constructor. Outside attachment mode
            ' the limit is always shown here. In attachment mode it is shown only when
            ' richiestaVerifica is set.
            If Not Me._StoStampandoAllegati Then
                If Me.siTrasm Then
                    verificavalida = Format(Me.Ulimite, "#,##0.000")
                End If
            Else
                If Me.richiestaVerifica And Me.siTrasm Then
                    verificavalida = Format(Me.Ulimite, "#,##0.000")
                End If
            End If

            Dim esito As String = "-"
            If Not Me._StoStampandoAllegati Then
                If Me.siTrasm Then
                    ' Equality passes: with Ulimite 1.400, a Uw of 1.400 gives OK and a Uw of
                    ' 1.450 gives NO.
                    If Me.Uw > Me.Ulimite Then
                        esito = "NO"
                    Else
                        esito = "OK"
                    End If
                End If
            Else
                If Me.richiestaVerifica And Me.siTrasm Then
                    If Me.Uw > Me.Ulimite Then
                        esito = "NO"
                    Else
                        esito = "OK"
                    End If
                End If
            End If

            Dim rifNorma As String

            If Me.progettoCorrente.SuperBonus Then
                rifNorma = "Decreto Requisiti Tecnici D.I. 06/08/2020 – Allegato E"
            Else
                ' The regulation reference text is obtained from the project's Limiti through
                ' LimitiENormative.GETTesto_DaNomeXML and then passed through
                ' ControlliStringhe.controlloStringaDaRegistrare.
                rifNorma = ControlliStringhe.controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(Me.progettoCorrente.Limiti), False)
            End If

            dbDataSet.Tables("Verifica_trasmittanzaSerr").Rows.Add(stringaComune,
                                                      Comune.DaIndexAZona(Me.IndiceZona_Struttura),
                                                      Format(Me.Uw, "#,##0.000"), verificavalida, esito, rifNorma)
        Else
            ' A new DataSet with an empty, column-less table replaces the one built above, so the
            ' merge drops the check region.
            dbDataSet = New DataSet
            dbDataSet.Tables.Add("Verifica_trasmittanzaSerr")

            dataSource.Clear()
            groupName = New DictionaryEntry("Verifica_trasmittanzaSerr", String.Empty)
            dataSource.Add(groupName)

        End If


        doc.MailMerge.ExecuteNestedGroup(dbDataSet, dataSource)

        ' A name set by the caller before stampa is kept. Otherwise the file goes to the archive
        ' print folder for main-database items, or to folderTemp for project items.
        If NomeFileFinale = "" Then
            Dim tempFolder As String
            If NomeDB = Strumenti.Programma.Nome_db Then
                tempFolder = Strumenti.Programma.Folder_StampeArchivio
            Else
                tempFolder = folderTemp
            End If

            NomeFileFinale = Path.Combine(tempFolder, "Serramento_" & Id & GestoreTxtControl.puntoESTENSIONE_DOC)
        End If

        ' The document is saved before it is closed. AllegaTuttiUtilizzati reads NomeFileFinale
        ' right after this call to append the file.
        doc.Save(NomeFileFinale)

        doc.Close()

        ' The images loaded for the geometry rows are released only after the document has been
        ' saved and closed.
        For Each riga As DataRow In tabellaImmagini.Rows
            If TypeOf riga("SchemaSerr") Is Image Then CType(riga("SchemaSerr"), Image).Dispose()
        Next

    End Sub

    ''' <summary>
    ''' Returns "-" when the window is flagged for UNI 10345. Otherwise it maps the chosen sash
    ''' set's spacer index: 0 is Metallo, 1 is Plastica, and anything else is "-".
    ''' </summary>
    Private Function stringaDistanziatore(ByVal primoSerramento As Boolean) As String
        On Error Resume Next

        If Me.boolUNI10345 Then
            stringaDistanziatore = "-"
            Exit Function
        End If

        Select Case CInt(IIf(primoSerramento, Me.primoVetro.indexDistanziatore, Me.secondoVetro.indexDistanziatore))
            Case 0
                stringaDistanziatore = "Metallo"
            Case 1
                stringaDistanziatore = "Plastica"
            Case Else
                stringaDistanziatore = "-"
        End Select

    End Function

    ''' <summary>
    ''' Returns "-" for no shading and for curtains. Otherwise it maps cmbTrasparenza_SelectedIndex
    ''' 0 to 2 to the opacity labels. It relies on stampa having parsed that index first.
    ''' </summary>
    Private Function stringaTrasparenzaSchermatura() As String
        On Error Resume Next

        If Me.boolNessunaSchermaturaMobile Then
            stringaTrasparenzaSchermatura = "-"
            Exit Function
        Else

            If Me.SchermatureMobili_Tenda Then
                stringaTrasparenzaSchermatura = "-"
                Exit Function
            End If
        End If
        'qua devovo cambiare la grafica... non è possibile mettere immagini nel documento word
        'quindi devoc sedere delle stringhe
        Select Case Me.cmbTrasparenza_SelectedIndex
            Case 0
                stringaTrasparenzaSchermatura = "Opaca"
            Case 1
                stringaTrasparenzaSchermatura = "Mediamente traslucida o perforata"
            Case 2
                stringaTrasparenzaSchermatura = "Altamente traslucida o perforata"
            Case Else
                stringaTrasparenzaSchermatura = "-"
        End Select

    End Function


    ''' <summary>
    ''' Same mapping as the private helper, but driven by explicit indexes. Shading type 0 is Tenda
    ''' in TipoSchermaturaDaIndexAString, so curtains always give "-".
    ''' </summary>
    Public Shared Function TrasparenzaSchermaturaDaIndexAString(tipoSchermatura As Integer, indexTrasparenza As Integer) As String

        If tipoSchermatura = 0 Then
            Return "-"
        End If
        Select Case indexTrasparenza
            Case 0
                Return ("Opaca")
            Case 1
                Return ("Mediamente traslucida o perforata")
            Case 2
                Return ("Altamente traslucida o perforata")
            Case Else
                Return ("-")
        End Select

    End Function

    ''' <summary>
    ''' Returns "-" for no shading and for curtains. Otherwise cmbColore_SelectedIndex 0 to 3 gives
    ''' Bianco, Pastello, Scuro or Nero, and any other value gives "-".
    ''' </summary>
    Private Function stringaColoreSchermatura() As String
        On Error Resume Next

        If Me.boolNessunaSchermaturaMobile Then
            stringaColoreSchermatura = "-"
            Exit Function
        Else
            If Me.SchermatureMobili_Tenda Then
                stringaColoreSchermatura = "-"
                Exit Function
            End If
        End If
        'qua devovo cambiare la grafica... non è possibile mettere immagini nel documento word
        'quindi devoc sedere delle stringhe
        Select Case Me.cmbColore_SelectedIndex
            Case 0
                stringaColoreSchermatura = "Bianco"
            Case 1
                stringaColoreSchermatura = "Pastello"
            Case 2
                stringaColoreSchermatura = "Scuro"
            Case 3
                stringaColoreSchermatura = "Nero"
            Case Else
                stringaColoreSchermatura = "-"
        End Select

    End Function

    ''' <summary>
    ''' Stateless version of the colour mapping. Shading type 0 (curtain) returns "-" before the
    ''' colour index is looked at.
    ''' </summary>
    Public Shared Function ColoreSchermatuaDaIndexAString(tipoSchermatura As Integer, indexColore As Integer) As String

        If tipoSchermatura = 0 Then
            Return "-"
        End If
        Select Case indexColore
            Case 0
                Return ("Bianco")
            Case 1
                Return ("Pastello")
            Case 2
                Return ("Scuro")
            Case 3
                Return ("Nero")
            Case Else
                Return ("-")
        End Select

    End Function


    ''' <summary>
    ''' For curtains, it joins the curtain type and its inside/outside position, for example
    ''' "Tendaggi bianchi - Interna" for indexes 1 and 0. An unknown part is simply left out. For
    ''' other shading it maps the position index 0 to 4, and any other index gives "-".
    ''' </summary>
    Private Function stringaPosizioneSchermatura() As String
        On Error Resume Next

        If Me.boolNessunaSchermaturaMobile Then
            stringaPosizioneSchermatura = "-"
            Exit Function

        Else
            If Me.SchermatureMobili_Tenda Then
                Dim tenda As String = ""

                Select Case Me.cmbTipoTenda_SelectedIndex
                    Case 0
                        tenda = "Veneziane bianche"
                    Case 1
                        tenda = "Tendaggi bianchi"
                    Case 2
                        tenda = "Tessuti colorati"
                    Case 3
                        tenda = "Tessuti con lamina di alluminio"
                End Select

                ' If the curtain type index is unknown, the text can start with the separator, for
                ' example " - Esterna".
                Select Case Me.cmbPosizioneTenda_SelectedIndex
                    Case 0
                        tenda = tenda & " - Interna"
                    Case 1
                        tenda = tenda & " - Esterna"
                End Select
                stringaPosizioneSchermatura = tenda
            Else


                Select Case Me.cmbPosizioneSchermatura_SelectedIndex
                    Case 0
                        stringaPosizioneSchermatura = "Schermatura esterna"
                    Case 1
                        stringaPosizioneSchermatura = "Schermatura interna"
                    Case 2
                        stringaPosizioneSchermatura = "Schermatura integrata con intercapedine non ventilata"
                    Case 3
                        stringaPosizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno"
                    Case 4
                        stringaPosizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno"
                    Case Else
                        stringaPosizioneSchermatura = "-"
                End Select
            End If
        End If

    End Function

    ''' <summary>
    ''' Mirrors the private helper for explicit indexes. Type 0 (curtain) builds the curtain text
    ''' from tipoTenda and posizioneTenda and ignores posizioneSchermatura. Other types map
    ''' posizioneSchermatura. An unknown position returns an empty string here, where the private
    ''' helper returns "-".
    ''' </summary>
    Public Shared Function PosizioneSchermaturaDaIndexAString(tipoSchermatura As Integer, posizioneSchermatura As Integer, tipoTenda As Integer, posizioneTenda As Integer) As String

        If tipoSchermatura = 0 Then

            Dim tenda As String = ""

            Select Case tipoTenda
                Case 0
                    tenda = "Veneziane bianche"
                Case 1
                    tenda = "Tendaggi bianchi"
                Case 2
                    tenda = "Tessuti colorati"
                Case 3
                    tenda = "Tessuti con lamina di alluminio"
            End Select

            Select Case posizioneTenda
                Case 0
                    tenda = tenda & " - Interna"
                Case 1
                    tenda = tenda & " - Esterna"
            End Select
            Return tenda

        Else

            Select Case posizioneSchermatura
                Case 0
                    Return ("Schermatura esterna")
                Case 1
                    Return ("Schermatura interna")
                Case 2
                    Return ("Schermatura integrata con intercapedine non ventilata")
                Case 3
                    Return ("Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno")
                Case 4
                    Return ("Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno")
                Case Else
                    Return String.Empty
            End Select
        End If

    End Function

    ''' <summary>
    ''' Returns "-" when there is no mobile shading. Otherwise it maps cmbTipoSchermaturaSolare 0 to
    ''' 5 with the same labels as TipoSchermaturaDaIndexAString, and any other index gives an empty
    ''' string.
    ''' </summary>
    Private Function stringaTipoSchermatura2() As String
        On Error Resume Next

        If Me.boolNessunaSchermaturaMobile Then
            stringaTipoSchermatura2 = "-"
            Exit Function
        End If

        Select Case Me.cmbTipoSchermaturaSolare
            Case 0
                stringaTipoSchermatura2 = "Tenda"
            Case 1
                stringaTipoSchermatura2 = "Tenda avvolgibile"
            Case 2
                stringaTipoSchermatura2 = "Tenda veneziana"
            Case 3
                stringaTipoSchermatura2 = "Persiane"
            Case 4
                stringaTipoSchermatura2 = "Frangisole a lamelle orizzontali o verticali"
            Case 5
                stringaTipoSchermatura2 = "Tapparelle"
            Case Else
                stringaTipoSchermatura2 = String.Empty
        End Select

    End Function


    ''' <summary>
    ''' Index 0 is Tenda, which is the case the other shared helpers treat as a curtain.
    ''' Out-of-range indexes return an empty string.
    ''' </summary>
    Public Shared Function TipoSchermaturaDaIndexAString(index As Integer) As String


        Select Case index
            Case 0
                Return "Tenda"
            Case 1
                Return ("Tenda avvolgibile")
            Case 2
                Return ("Tenda veneziana")
            Case 3
                Return ("Persiane")
            Case 4
                Return ("Frangisole a lamelle orizzontali o verticali")
            Case 5
                Return ("Tapparelle")
            Case Else
                Return String.Empty
        End Select

    End Function

    ''' <summary>
    ''' Returns the frame thickness of the chosen sash set as plain text, with no number formatting.
    ''' </summary>
    Private Function stringaSpessoreTelaio(ByVal primoSerramento As Boolean) As String
        On Error Resume Next

        stringaSpessoreTelaio = CStr(IIf(primoSerramento, Me.primoTelaio.Spessore, Me.secondoTelaio.Spessore))
    End Function

    ''' <summary>
    ''' Builds the frame-type label from the chosen sash set's material and type indexes. Two tables
    ''' apply: one for frames flagged UNI_10077, where materials run from 0 to 4 and both 2 and 3
    ''' are wood, and one for all other frames, where 3 is metal and PVC also has five- and
    ''' six-chamber options.
    ''' </summary>
    Private Function stringaTipoTelaio(ByVal primoSerramento As Boolean) As String
        On Error Resume Next

        Dim indexMateriale As Integer = CInt(IIf(primoSerramento, Me.primoTelaio.indexMateriale, Me.secondoTelaio.indexMateriale))
        Dim indexTipo As Integer = CInt(IIf(primoSerramento, Me.primoTelaio.indexTipo, Me.secondoTelaio.indexTipo))
        Dim UNI_10077 As Boolean = CBool(IIf(primoSerramento, Me.primoTelaio.UNI_10077, Me.secondoTelaio.UNI_10077))

        ' Inside this block every listed material returns directly, so the second table below is
        ' reached only by frames not flagged UNI_10077.
        If UNI_10077 Then
            Select Case indexMateriale
                Case 0 'poliuretano
                    If indexTipo = 0 Then
                        Return "Con anima di metallo"
                    Else
                        Return "-"
                    End If
                Case 1 'pvc profilo vuoto
                    Select Case indexTipo
                        Case 0
                            Return "Con due camere"
                        Case 1
                            Return "Con tre camere"
                        Case Else
                            Return "-"
                    End Select
                ' Under UNI_10077, material indexes 2 and 3 share the wood labels.
                ' stringaMaterialeTelaio prints index 3 as Metallo-Legno in this case.
                Case 2, 3 'legno 
                    Select Case indexTipo
                        Case 0
                            Return "Legno duro"
                        Case 1
                            Return "Legno tenero"
                        Case Else
                            Return "-"
                    End Select
                Case 4 'metallo
                    Select Case indexTipo
                        Case 0
                            Return "Con taglio termico"
                        Case 1
                            Return "Senza taglio termico"
                        Case Else
                            Return "-"
                    End Select
                Case Else
                    Return stringaTipoTelaio
            End Select
        End If


        ' For frames not flagged UNI_10077, wood (index 2) gets species examples in its label, and
        ' index 3 is treated as metal.
        Select Case indexMateriale
            Case 0 'poliuretano
                If indexTipo = 0 Then
                    stringaTipoTelaio = "Con anima di metallo"
                Else
                    stringaTipoTelaio = "-"
                End If
            Case 1 'pvc profilo vuoto
                Select Case indexTipo
                    Case 0
                        stringaTipoTelaio = "Con due camere"
                    Case 1
                        stringaTipoTelaio = "Con tre camere"
                    Case 2
                        stringaTipoTelaio = "Con cinque camere"
                    Case 3
                        stringaTipoTelaio = "Con sei camere"
                    Case Else
                        stringaTipoTelaio = "-"
                End Select
            Case 2 'legno
                Select Case indexTipo
                    Case 0
                        stringaTipoTelaio = "Legno duro (rovere, mogano, iroko)"
                    Case 1
                        stringaTipoTelaio = "Legno tenero (pino, abete, larice..)"
                    Case Else
                        stringaTipoTelaio = "-"
                End Select
            Case 3 'metallo
                Select Case indexTipo
                    Case 0
                        stringaTipoTelaio = "Con taglio termico"
                    Case 1
                        stringaTipoTelaio = "Senza taglio termico"
                    Case Else
                        stringaTipoTelaio = "-"
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Maps the frame material index to a label. Index 3 depends on the UNI_10077 flag:
    ''' Metallo-Legno when it is set and Metallo otherwise, matching the two tables in
    ''' stringaTipoTelaio.
    ''' </summary>
    Private Function stringaMaterialeTelaio(ByVal primoSerramento As Boolean) As String
        On Error Resume Next

        Dim indexMateriale As Integer = CInt(IIf(primoSerramento, Me.primoTelaio.indexMateriale, Me.secondoTelaio.indexMateriale))
        Dim UNI_10077 As Boolean = CBool(IIf(primoSerramento, Me.primoTelaio.UNI_10077, Me.secondoTelaio.UNI_10077))

        Select Case indexMateriale
            Case 0 'poliuretano
                Return "Poliuretano"
            Case 1 'pvc profilo vuoto
                Return "PVC profilo vuoto"
            Case 2 'legno
                Return "Legno"
            Case 3 'metallo-legno
                If UNI_10077 Then
                    Return "Metallo-Legno"
                Else
                    Return "Metallo"
                End If
            Case 4 'metallo
                Return "Metallo"
            Case Else
                Return "-"
        End Select
    End Function

    ''' <summary>
    ''' Output path of the saved sheet. When it is empty, stampa builds Serramento_&lt;Id&gt; plus
    ''' the document extension in the proper folder. Callers read it after stampa to attach the
    ''' file.
    ''' </summary>
    Public Property NomeFileFinale As String = ""

    ''' <summary>
    ''' True when the sheet is printed as a project attachment. It changes which flags decide
    ''' whether the check section and its limit and outcome are filled.
    ''' </summary>
    Public Property StoStampandoAllegati As Boolean = False

    ''' <summary>
    ''' Converts the chosen sash set's glazing index into the Finestra.E_TIPO_VETRO enum and returns
    ''' its label. Values outside the listed members give "-".
    ''' </summary>
    Private Function stringaTipoVetro2(ByVal primoSerramento As Boolean) As String
        On Error Resume Next

        Dim indexTipoVetro As Finestra.E_TIPO_VETRO = CType(CInt(IIf(primoSerramento, Me.primoCoeffTrasmSolare.indexTipoVetro, Me.secondoCoeffTrasmSolare.indexTipoVetro)), Finestra.E_TIPO_VETRO)


        Select Case indexTipoVetro
            Case Finestra.E_TIPO_VETRO.VETRO_SINGOLO
                stringaTipoVetro2 = "Vetro singolo"
            Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
                stringaTipoVetro2 = "Doppio vetro normale"
            Case Finestra.E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO
                stringaTipoVetro2 = "Doppio vetro con rivestimento basso-emissivo"
            Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_NORMALE
                stringaTipoVetro2 = "Triplo vetro normale"
            Case Finestra.E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
                stringaTipoVetro2 = "Triplo vetro con doppio rivestimento basso-emissivo"
            Case Finestra.E_TIPO_VETRO.DOPPIA_FINESTRA
                stringaTipoVetro2 = "Doppia finestra"
            Case Else
                stringaTipoVetro2 = "-"
        End Select

    End Function


End Class
End Namespace
