' Builds a Word-format description of the current building by filling TX Text Control templates
' with data from the global project and building objects. StampaModelloEdificio turns a list of
' chapter flags into calls to the Stampa_ functions. Each of these loads its chapter template,
' walks the application fields by their first parameter, writes text or grows tables, saves the
' result to a fixed temp file and returns that path, or an empty string when the template is
' missing or the save left no file. Repeated blocks (units, zones, rooms, generators, air handling
' units, lifts, escalators) come from sub-templates that the SostituisciCampi_ methods load at the
' current selection and fill, using the selection start as the boundary of the new block. The
' envelope calculation runs once on first use and is shared by all chapters, and the chapter files
' are finally joined into one document at NomeFileFinale.
Imports Termolog.Elementi
Imports TERMOLOG.Archivi
Imports TXTextControl
Imports System.IO
Imports TERMOLOG.Strumenti

Namespace Elementi
''' <summary>
''' Holds the state of one report run: the optional progress controls, the project and building
''' taken from the globals at construction, the load settings used for every sub-template, and the
''' cached envelope result that several chapters read.
''' </summary>
Public Class Modello

    ''' <summary>
    ''' Serves two purposes: it is the prefix of every progress label text, and it is the default
    ''' output file name, placed in the system temp folder with the extension constant from
    ''' GestoreTxtControl.
    ''' </summary>
    Dim nomeStampa As String = "Descrizione modello edificio"

    ' Fogli Word DataKey
    Private nomeTemplate_00_copertina As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_00_copertina.doc")
    ''' <summary>
    ''' Every template path is built once per instance from Folder_Templates. The numbered templates
    ''' are whole chapters opened with CaricaFile. The unnumbered ones are blocks inserted again and
    ''' again at the selection with Selection.Load. A missing file drops its chapter or leaves its
    ''' placeholder field empty, with no error raised.
    ''' </summary>
    Private nomeTemplate_01_infogenerali As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_01_infogenerali.doc")

    Private nomeTemplate_02_unita As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_02_unita.doc")
    ''' <summary>
    ''' Inserted once for each heated zone that belongs to a unit, nested inside that unit's block.
    ''' </summary>
    Private nomeTemplate_unita_zona As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_02_unita_zona.doc")

    Private nomeTemplate_03_adiacenti As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_03_adiacenti.doc")

    Private nomeTemplate_04_involucro As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_04_involucro.doc")
    ''' <summary>
    ''' Inserted once for each room of each heated zone in the envelope chapter.
    ''' </summary>
    Private nomeTemplate_involucro_elementi As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_04_involucro_elementi.doc")

    Private nomeTemplate_05_impianti As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_05_impianti.doc")
    ''' <summary>
    ''' Inserted once per real estate unit in each of the heating, hot water and cooling chapters.
    ''' </summary>
    Private nomeTemplate_impianti_generatori As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_05_impianti_generatori.doc")

    Private nomeTemplate_06_solare As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_06_solare.doc")

    Private nomeTemplate_07_ventilazione As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_07_ventilazione.doc")
    ''' <summary>
    ''' Inserted once per unit when SostituisciCampi_Impianto is called with service V.
    ''' </summary>
    Private nomeTemplate_ventilazione_unita As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_07_ventilazione_unita.doc")
    ''' <summary>
    ''' Inserted once per active air handling unit by SostituisciCampi_UTA.
    ''' </summary>
    Private nomeTemplate_ventilazione_uta As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_07_ventilazione_UTA.doc")

    Private nomeTemplate_08_illuminazione As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_08_illuminazione.doc")
    ''' <summary>
    ''' Inserted once per unit when SostituisciCampi_Impianto is called with service L.
    ''' </summary>
    Private nomeTemplate_illuminazione_unita As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_08_illuminazione_unita.doc")

    Private nomeTemplate_09_trasporto As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_09_trasporto.doc")
    ''' <summary>
    ''' Inserted once per lift by the Ascensore overload of SostituisciCampi_Trasporto.
    ''' </summary>
    Private nomeTemplate_trasporto_ascensore As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_09_trasporto_ascensore.doc")
    ''' <summary>
    ''' Inserted once per escalator or moving walkway by the ScalaMobile overload of
    ''' SostituisciCampi_Trasporto.
    ''' </summary>
    Private nomeTemplate_trasporto_scala As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_09_trasporto_scala.doc")

    ''' <summary>
    ''' Destination of the joined report. It keeps its value between calls: a later call without
    ''' nomeOutput writes to the same path again, and the temp-folder default applies only while it
    ''' is still empty.
    ''' </summary>
    Property NomeFileFinale As String = ""

    ''' <summary>
    ''' Optional progress feedback. Each chapter advances the bar by one step. Units, zones and
    ''' rooms change only the label text, so the number of steps equals the number of chapters
    ''' produced.
    ''' </summary>
    Private progress As System.Windows.Forms.ProgressBar
    Private lbl As System.Windows.Forms.Label

    ''' <summary>
    ''' Read by every chapter. The references are taken from ClGlobal in the constructor, so they
    ''' stay fixed for the life of this instance.
    ''' </summary>
    Private progetto As Archivi.clProgetto
    Private edi As Archivi.Edificio.Edificio
    ''' <summary>
    ''' Passed to every Selection.Load of a sub-template so that the inserted fields are recognised
    ''' as application fields and the field loops can match them.
    ''' </summary>
    Private ls As LoadSettings

    ''' <summary>
    ''' Backing store for Involucro. It stays Nothing until the first chapter that needs zone data
    ''' reads the property.
    ''' </summary>
    Private istanzaINVOLUCRO As clInvolucro

    ''' <summary>
    ''' Lazily computes the envelope with mdRisultati11300.CalcolaInvolucro for this building at the
    ''' INVOLUCRO level, using the project's temp folder. The result is then reused, so the units,
    ''' adjoining spaces, envelope and plant chapters all read the same zone lists. It depends on
    ''' edi and progetto, which the constructor sets.
    ''' </summary>
    Private ReadOnly Property Involucro As clInvolucro
        Get
            If istanzaINVOLUCRO Is Nothing Then istanzaINVOLUCRO = mdRisultati11300.CalcolaInvolucro(edi.GUID, ClGlobal.E_QUANTO_CALCOLO.INVOLUCRO, edi, progetto, progetto.folderTemp)
            Return istanzaINVOLUCRO
        End Get
    End Property

    Private nomeTemplate16 As String = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Relazionemodello_REV2.doc")
#Region "Costruzione"

    ''' <summary>
    ''' Both controls may be Nothing, which turns off progress feedback. The parameters are ByRef,
    ''' but the sub only copies the references into fields and never reassigns them.
    ''' </summary>
    Public Sub New(Optional ByRef _progress As System.Windows.Forms.ProgressBar = Nothing, Optional ByRef _lbl As System.Windows.Forms.Label = Nothing)

        progress = _progress
        lbl = _lbl

        ' Project and building are captured here. If ClGlobal.prog or ClGlobal.edificio is later
        ' pointed at another object, this instance keeps using the ones it captured.
        progetto = Global.TERMOLOG.Archivi.ClGlobal.prog
        edi = Global.TERMOLOG.Archivi.ClGlobal.edificio

        ls = New LoadSettings
        ' Combines the Word, Heiler and TX form-field formats so that merge fields written in any
        ' of them load as ApplicationField objects whose Parameters(0) holds the name matched
        ' below.
        ls.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields

    End Sub

#End Region

#Region "Stampa"

    ''' <summary>
    ''' capitoli is read by position: 0 cover, 1 general information, 2 units, 3 adjoining spaces, 4
    ''' envelope, 5, 6 and 7 the plant chapter for heating (H), hot water (W) and cooling (C), 8
    ''' photovoltaic, 9 ventilation, 10 lighting, 11 transport. Positions after 11 match no case and
    ''' are ignored, and a shorter list omits the later chapters. Chapters appear in the output in
    ''' index order.
    ''' </summary>
    Public Sub StampaModelloEdificio(ByVal capitoli As List(Of Boolean), Optional ByVal nomeOutput As String = "")
        'Preparazione - imposta il path del file da creare
        On Error Resume Next

        ' An explicit nomeOutput takes precedence and is also stored in NomeFileFinale for later
        ' calls.
        If nomeOutput <> "" Then
            NomeFileFinale = nomeOutput
        Else
            If NomeFileFinale = "" Then NomeFileFinale = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, nomeStampa & GestoreTxtControl.puntoESTENSIONE_DOC)
        End If

        ' Reloads the registry records before any chapter reads edi.Anagrafica for the cover's
        ' designer or for each unit's owner, manager and administrator.
        ClGlobal.edificio.RicaricaAnagrafiche()


        'Passo 1 - Composizione capitoli in file
        '_______________________________________
        Dim Lstnamefiles As New List(Of String)
        ' Collects one path per selected chapter. A chapter whose template is missing, or whose
        ' save left no file, adds an empty string, and Step 2 skips it.
        For ii As Integer = 0 To capitoli.Count - 1
            If capitoli(ii) = False Then Continue For

            ' The numbering in the case comments follows the template numbering, not the index.
            ' That is why plant services 5, 6 and 7 share the "05" label.
            Select Case ii
                Case 0 '"00 Copertina"
                    Lstnamefiles.Add(Stampa_Copertina)

                Case 1 '"01 Informazioni generali"
                    Lstnamefiles.Add(Stampa_InfoGenerali)

                Case 2 '"02 Unità immobiliari"
                    Lstnamefiles.Add(Stampa_UI)

                Case 3 '"03 Ambienti confinanti"
                    Lstnamefiles.Add(Stampa_Adiacenti)

                Case 4 '"04 Dettagli di involucro"
                    Lstnamefiles.Add(Stampa_Involucro)

                Case 5 '"05 Impianto" - H
                    ' The three plant chapters share one template and differ only in the service
                    ' passed. The service also chooses their temp file name, so the three can
                    ' coexist in the list.
                    Lstnamefiles.Add(Stampa_Impianto(clDati.E_SINGOLO_SERVIZIO.H))

                Case 6 '"05 Impianto" - W
                    Lstnamefiles.Add(Stampa_Impianto(clDati.E_SINGOLO_SERVIZIO.W))

                Case 7 '"05 Impianto"- C
                    Lstnamefiles.Add(Stampa_Impianto(clDati.E_SINGOLO_SERVIZIO.C))

                Case 8 '"06 Solare fotovoltaico"
                    Lstnamefiles.Add(Stampa_Solare)

                Case 9 '"07 Ventilazione"
                    Lstnamefiles.Add(Stampa_Ventilazione)

                Case 10 '"08 Illuminazione"
                    Lstnamefiles.Add(Stampa_Illuminazione)

                Case 11 '"09 Trasporto"
                    Lstnamefiles.Add(Stampa_Trasporto)

            End Select
        Next

        'Passo 2 - Compone e salva file
        '______________________________
        Dim txText As New TextControl
        ' Gives the control a window handle. This TextControl is never placed on a form, yet it
        ' must load, edit and save documents.
        txText.CreateControl()

        ' The entry at index 0 becomes the base document with CaricaFile, and later entries are
        ' appended with AccodaFile. The last append receives True as its third argument. For
        ' example, with chapters 0, 2 and 4 selected the list holds three paths: the first is
        ' loaded, the second is appended with False and the third is appended with True.
        For ii As Integer = 0 To Lstnamefiles.Count - 1
            ' Empty entries are skipped, but the load-or-append choice and the last-entry flag
            ' still use the raw list index, not the count of files actually taken.
            If String.IsNullOrEmpty(Lstnamefiles(ii)) Then Continue For

            If ii = 0 Then
                GestoreTxtControl.CaricaFile(txText, Lstnamefiles(ii), True)
            Else
                GestoreTxtControl.AccodaFile(txText, Lstnamefiles(ii), ii = Lstnamefiles.Count - 1)
            End If
        Next

        ' Because of On Error Resume Next, a failed save raises nothing to the caller. Only the
        ' presence of the file at NomeFileFinale shows whether it worked.
        GestoreTxtControl.SalvaFile(txText, NomeFileFinale)

        txText.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the cover template from the project address, the first registry record and today's
    ''' date. It returns the saved temp path or an empty string. With no Case Else, fields with
    ''' other names keep the template's own text.
    ''' </summary>
    Private Function Stampa_Copertina() As String

        On Error Resume Next

        ' The same label and progress pattern opens every Stampa_ function: one Increment(1) per
        ' chapter, and Refresh so the bar repaints while this long-running synchronous work blocks
        ' the UI thread.
        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Copertina"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_00_copertina

        ' A missing template ends the chapter before any control is created, and the empty return
        ' removes it from the joined report.
        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        ' Each chapter writes to its own fixed name in the system temp folder. Running the report
        ' again overwrites the previous run's chapter files.
        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_copertina.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        ' Each application field is identified by its first parameter. Both sides of every
        ' comparison are upper-cased, so template field names match regardless of case.
        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            ' Assigning txfCurrent.Text replaces the field's displayed content in place. The field
            ' stays in the document and the enumeration continues with the next field.
            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Progettista".ToUpper
                    ' Index 0 of Anagrafica is the record printed as the designer. Unit fields
                    ' further down treat id 0 as "no person" instead.
                    txfCurrent.Text = edi.Anagrafica(0).ToString

                Case "IndirizzoImpianto".ToUpper

                    ' The house number is appended after a space only when present. For example,
                    ' Indirizzo "Via Roma" with NCivico "5" gives "Via Roma 5". An empty Indirizzo
                    ' with NCivico "5" gives " 5", with a leading space.
                    Dim _indir As String = ""
                    If progetto.Indirizzo <> "" Then _indir = progetto.Indirizzo
                    If progetto.NCivico <> "" Then _indir &= " " & progetto.NCivico
                    txfCurrent.Text = _indir

                Case "Comune".ToUpper
                    txfCurrent.Text = progetto.istanzaComune.Nome

                Case "Provincia".ToUpper
                    txfCurrent.Text = progetto.istanzaComune.Provincia

                Case "Data".ToUpper
                    ' Uses the current date in the thread culture's short date format. The cover
                    ' therefore shows the print date, not a stored project date.
                    txfCurrent.Text = Now.ToShortDateString

            End Select

        Loop

        ' Deleting first makes the File.Exists check after saving reflect this save only. If
        ' SalvaFile fails under Resume Next, no stale file from an earlier run can be returned as
        ' if it were new.
        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        ' The path is returned only if the file is on disk. StampaModelloEdificio relies on this
        ' to tell produced chapters from failed ones.
        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty

    End Function

    ''' <summary>
    ''' Fills the general information template with project data, building counts and the presence
    ''' of each service, and may place the building photo. Unlike the cover, Case Else blanks every
    ''' unrecognised field, so stray placeholders print empty.
    ''' </summary>
    Private Function Stampa_InfoGenerali() As String

        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Informazioni generali"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_01_infogenerali

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_infogenerali.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "DescrizioneEdificio".ToUpper
                    txfCurrent.Text = progetto.Descrizione

                Case "Indirizzo".ToUpper

                    Dim _indir As String = ""
                    If progetto.Indirizzo <> "" Then _indir = progetto.Indirizzo
                    If progetto.NCivico <> "" Then _indir &= " " & progetto.NCivico
                    txfCurrent.Text = _indir

                Case "Comune".ToUpper
                    txfCurrent.Text = progetto.istanzaComune.Nome

                Case "Provincia".ToUpper
                    txfCurrent.Text = progetto.istanzaComune.Provincia

                Case "AnnoCostr".ToUpper
                    txfCurrent.Text = progetto.AnnoCostruzione

                Case "NUnitaImm2".ToUpper
                    ' Counts are taken from the building's collections: the number of units and of
                    ' levels, not of zones or rooms.
                    txfCurrent.Text = edi.UnitàImmobiliari.Count.ToString

                Case "Npiani".ToUpper
                    txfCurrent.Text = edi.Livelli.Count.ToString

                Case "ClassEdificio".ToUpper
                    txfCurrent.Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(progetto.Classificazione)

                Case "Riscaldamento".ToUpper
                    ' IIf evaluates all its arguments, so the building flag is read even when the
                    ' service is flagged absent. The output is "Assente" when the 2013
                    ' not-equipped flag is set, otherwise "Centralizzato" or "Autonomo" according
                    ' to the building's centralised flag. Hot water and cooling follow the same
                    ' three-way rule.
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_RISC_2013, "Assente", IIf(edi.CENTRALIZZATO_Riscaldamento, "Centralizzato", "Autonomo"))

                Case "ACS".ToUpper
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_ACS_2013, "Assente", IIf(edi.CENTRALIZZATO_ACS, "Centralizzato", "Autonomo"))

                Case "Raffrescamento".ToUpper
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_RAFF_2013, "Assente", IIf(edi.CENTRALIZZATO_Raffrescamento, "Centralizzato", "Autonomo"))

                Case "Ventilazione".ToUpper
                    ' Ventilation, lighting and transport have no centralised or autonomous
                    ' distinction here, only "Assente" or "Presente" from the project's 2013
                    ' flags.
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_VENT_2013, "Assente", "Presente")

                Case "Illuminazione".ToUpper
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_ILL_2013, "Assente", "Presente")

                Case "Trasporto".ToUpper
                    txfCurrent.Text = IIf(progetto.EdificioNonDotatoDiImpianto_TRA_2013, "Assente", "Presente")

                Case "FotoEdificio".ToUpper
                    ' The field text is cleared first. The photo, if there is one, is then
                    ' inserted as an image at the field's start position instead of as field text.
                    txfCurrent.Text = ""

                    If progetto.Immagine <> "" Then

                        ' The photo is read from the project's temp folder and copied to "temp"
                        ' plus its own extension in the system temp folder. That copy is loaded
                        ' and inserted, and it is deleted afterwards whether or not the insertion
                        ' worked.
                        Dim _file As String = Path.Combine(progetto.folderTemp, progetto.Immagine)
                        Dim _fileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(_file))

                        FileCopy(_file, _fileTemp)

                        If File.Exists(_fileTemp) Then
                            txText.Selection.Start = txfCurrent.Start

                            ' The image must fit in a square of this many units per side. The same
                            ' percentage is applied to width and height, so the aspect ratio is
                            ' kept.
                            Dim LarghezzaMassima As Double = 350
                            Dim img1 As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(_fileTemp)
                            If img1 Is Nothing = False Then
                                ' The first guess fits the width, and the second applies if the
                                ' height then overflows. Example: for 500x1000, 100*350/500 = 70,
                                ' and the height at 70% is 700 > 350, so 100*350/1000 = 35% is
                                ' used. For 700x500 the result is 50% with height 250, which is
                                ' kept. The Integer assignment rounds the division result.
                                Dim percentualeLarghezza As Integer = 100 * (LarghezzaMassima / img1.Width)
                                If ((img1.Height * percentualeLarghezza) / 100) > LarghezzaMassima Then percentualeLarghezza = 100 * (LarghezzaMassima / img1.Height)
                                ' The loaded image is needed only for its size. The reference is
                                ' dropped before the file is inserted by path.
                                img1 = Nothing
                                GestoreTxtControl.InserisciImmagine(txText, _fileTemp, True, percentualeLarghezza, percentualeLarghezza)
                            End If
                        End If

                        If File.Exists(_fileTemp) Then File.Delete(_fileTemp)
                    End If

                Case Else
                    txfCurrent.Text = ""

            End Select

        Loop


        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the units chapter with no base template. For each unit, the unit block is inserted at
    ''' the selection and filled, followed by a page break except after the last unit. With no
    ''' units, an empty document is still saved and its path returned.
    ''' </summary>
    Private Function Stampa_UI() As String

        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Unità immobiliari"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_02_unita

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_UI.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        For x As Integer = 0 To edi.UnitàImmobiliari.Count - 1

            ' The label shows which unit is being written. It changes once per unit but does not
            ' move the progress bar.
            If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Unità " & edi.UnitàImmobiliari(x).Nome

            SostituisciCampi_UI(edi.UnitàImmobiliari(x), txText)

            ' The page break goes between units only, so the chapter does not end with a blank
            ' page.
            If x < edi.UnitàImmobiliari.Count - 1 Then
                GestoreTxtControl.InterruzionePagina(txText)
            End If
        Next

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Inserts one copy of the unit template at the selection and fills only its fields. posStart
    ''' marks where this copy begins. Fields before it belong to units already written and are
    ''' skipped, so names repeated in every block, such as NomeUnit, are written only in the newest
    ''' block.
    ''' </summary>
    Private Sub SostituisciCampi_UI(ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal txText As TextControl)

        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start
        ' Selection.Load inserts the template at the current selection instead of replacing the
        ' document. Each call therefore adds a block where the previous fill left the selection.
        txText.Selection.Load(nomeTemplate_02_unita, StreamType.InternalUnicodeFormat, ls)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            ' The enumerator is created after the load, so it sees both the earlier blocks and the
            ' new one. This position test is what keeps earlier units untouched.
            If txfCurrent.Start < posStart Then Continue Do

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "NomeUnit".ToUpper
                    txfCurrent.Text = UI.Nome

                Case "Committente".ToUpper
                    txfCurrent.Text = ""
                    ' A registry id of 0 means no person is assigned and leaves the field empty.
                    ' Any other id indexes edi.Anagrafica directly.
                    If UI.Dati_Aggiuntivi.IdProprietario <> 0 Then txfCurrent.Text = edi.Anagrafica(UI.Dati_Aggiuntivi.IdProprietario).ToString

                Case "Responsabile".ToUpper
                    txfCurrent.Text = ""
                    If UI.Dati_Aggiuntivi.IdResponsabile <> 0 Then txfCurrent.Text = edi.Anagrafica(UI.Dati_Aggiuntivi.IdResponsabile).ToString

                Case "Amministratore".ToUpper
                    txfCurrent.Text = ""
                    If UI.Dati_Aggiuntivi.idAmministratore <> 0 Then txfCurrent.Text = edi.Anagrafica(UI.Dati_Aggiuntivi.idAmministratore).ToString

                Case "Sezione".ToUpper
                    ' Prints the urban and the administrative section separated by " / ", with "-"
                    ' for an empty part. For example, an empty SezUrbana with SezAmministrativa
                    ' "B" prints "- / B".
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.SezUrbana), "-", UI.Dati_Aggiuntivi.SezUrbana) & " / " & IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.SezAmministrativa), "-", UI.Dati_Aggiuntivi.SezAmministrativa)

                Case "Foglio".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Foglio), "-", UI.Dati_Aggiuntivi.Foglio)

                Case "Particella".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Particella), "-", UI.Dati_Aggiuntivi.Particella)

                Case "Subalterni".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Subalterno), "-", UI.Dati_Aggiuntivi.Subalterno)

                Case "Categoria".ToUpper
                    ' The cadastral category is stored as an index and turned into text by
                    ' cl_Dati_Aggiuntivi.
                    txfCurrent.Text = cl_Dati_Aggiuntivi.CategoriaCatastale_DaIndexAStringa(UI.Dati_Aggiuntivi.CategoriaCatastale)

                Case "Npiano".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.NPiano), "-", UI.Dati_Aggiuntivi.NPiano)

                Case "Npiani".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.NPiani), "-", UI.Dati_Aggiuntivi.NPiani)

                Case "Scala".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Scala), "-", UI.Dati_Aggiuntivi.Scala)

                Case "Interno".ToUpper
                    txfCurrent.Text = IIf(String.IsNullOrEmpty(UI.Dati_Aggiuntivi.Interno), "-", UI.Dati_Aggiuntivi.Interno)

                Case "DataSop".ToUpper
                    txfCurrent.Text = ""
                    ' Lists up to the first three inspection dates joined by " - ". Any further
                    ' inspections are not printed. With none, the field stays empty.
                    If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 0 Then txfCurrent.Text &= UI.Dati_Aggiuntivi.Sopralluoghi(0).Data.ToShortDateString
                    If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 1 Then txfCurrent.Text &= " - " & UI.Dati_Aggiuntivi.Sopralluoghi(1).Data.ToShortDateString
                    If UI.Dati_Aggiuntivi.Sopralluoghi.Count > 2 Then txfCurrent.Text &= " - " & UI.Dati_Aggiuntivi.Sopralluoghi(2).Data.ToShortDateString

                Case "Note".ToUpper
                    txfCurrent.Text = UI.Note

                ' A placeholder that expands into one zone block per heated zone of this unit. The
                ' field is emptied and the input position is set at its start, so the zone blocks
                ' are inserted where the placeholder was.
                Case "Relazionemodello_02_unita_zona".ToUpper

                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate As String = nomeTemplate_unita_zona


                    ' Continue Do resumes the field loop, so without the zone template the
                    ' placeholder simply stays empty.
                    If File.Exists(_nomeTemplate) = False Then Continue Do

                    ' Zones come from the cached envelope result, not from the raw building data.
                    ' A zone is included when its GUID_UI equals this unit's GUID, and each zone
                    ' block is inserted at the selection left by the previous one.
                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = UI.GUID Then
                            SostituisciCampi_UI_Zona(ZR, txText)
                        End If
                    Next

            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Inserts and fills one zone block for a heated zone. It uses the same posStart boundary as
    ''' the unit block, so each zone block's fields are written once. It is nested inside
    ''' SostituisciCampi_UI while that method is still enumerating fields.
    ''' </summary>
    Private Sub SostituisciCampi_UI_Zona(ByVal Zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal txText As TextControl)
        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start
        txText.Selection.Load(nomeTemplate_unita_zona, StreamType.InternalUnicodeFormat, ls)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            If txfCurrent.Start < posStart Then Continue Do


            Select Case txfCurrent.Parameters(0).ToUpper

                Case "NomeZona".ToUpper
                    txfCurrent.Text = Zona.Descrizione

                Case "Classificazione".ToUpper
                    txfCurrent.Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(Zona.Classificazione)

                Case "Slorda".ToUpper
                    ' The N1 and N2 formats give one or two decimals with group separators in the
                    ' current culture, so 1234.56 with N1 prints "1,234.6" in an English culture.
                    txfCurrent.Text = Zona.SupLorda.ToString("N1")

                Case "SUtile".ToUpper
                    txfCurrent.Text = Zona.SupUtile.ToString("N1")

                Case "Hlorda".ToUpper
                    txfCurrent.Text = Zona.HMediaLorda.ToString("N2")

                Case "Hnetta".ToUpper
                    txfCurrent.Text = Zona.HMediaNetta.ToString("N2")

                Case "Vlordo".ToUpper
                    txfCurrent.Text = Zona.VolumeLordo.ToString("N1")

                Case "Vnetto".ToUpper
                    txfCurrent.Text = Zona.VolumeNetto.ToString("N1")

                ' Fills the rooms table placed at this field. The field is emptied, the input
                ' position is moved to it, and Tables.GetItem returns the table at that position.
                ' The loop then writes one room per row.
                Case "Elencolocali".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    ' The template table has a header in row 1 and one data row in row 2, so
                    ' Count-1 rows are added. For example, 4 rooms add 3 rows and fill rows 2 to
                    ' 5. With 0 or 1 rooms nothing is added, and with 0 rooms row 2 stays blank.
                    If Zona.collLocali.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, Zona.collLocali.Count - 1)
                    Dim nRow As Integer = 2

                    Dim _Tipologia As String = ""

                    For ii As Integer = 0 To Zona.collLocali.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, Zona.collLocali(ii).Descrizione)
                        ' Alignment is set on the selection right after each cell is written. Text
                        ' columns are set left and numeric columns right.
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        _Tipologia = Archivi.Edificio.clZonaRiscaldata_11300.Stringa_TipologiaAmbiente(True, Zona.Classificazione, Zona.SubClassificazione, Zona.collLocali(ii).cmbTipologiaAmbiente)

                        ' An empty description of the room type prints as "-" so the cell is not
                        ' blank.
                        If _Tipologia = "" Then _Tipologia = "-"
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Tipologia)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, Zona.collLocali(ii).SUtile.ToString("N1"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, Zona.collLocali(ii).HNetta.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, Zona.collLocali(ii).VolumeNetto.ToString("N1"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

                Case "IntonacoZona".ToUpper
                    ' The four thermal capacity fields print the zone's own text for plaster,
                    ' insulation, external wall weight and floors without formatting here.
                    txfCurrent.Text = Zona.Stampa_CapacitaTermicaTabellare_Intonaco

                Case "IsolamentoZona".ToUpper
                    txfCurrent.Text = Zona.Stampa_CapacitaTermicaTabellare_Isolamento

                Case "PesoPareti".ToUpper
                    txfCurrent.Text = Zona.Stampa_CapacitaTermicaTabellare_ParetiEsterne

                Case "PavimentiZona".ToUpper
                    txfCurrent.Text = Zona.Stampa_CapacitaTermicaTabellare_Pavimenti

                Case "AttivitACS".ToUpper
                    txfCurrent.Text = Zona.MEMO_TipoAttivitaACS_2013

                ' Same row-growing pattern as the rooms table. It reports, per room, whether the
                ' heating, cooling and ventilation services use mechanical or natural ventilation.
                Case "VentLocale".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    If Zona.collLocali.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, Zona.collLocali.Count - 1)
                    Dim nRow As Integer = 2

                    Dim _Tipologia As String = ""

                    For ii As Integer = 0 To Zona.collLocali.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, Zona.collLocali(ii).Descrizione)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        ' FindBy_Servizio picks the room's ventilation entry for one service. Its
                        ' boolVentilazioneMeccanica flag chooses "Meccanica" over "Naturale".
                        _Tipologia = IIf(Zona.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).boolVentilazioneMeccanica, "Meccanica", "Naturale")
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Tipologia)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        _Tipologia = IIf(Zona.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).boolVentilazioneMeccanica, "Meccanica", "Naturale")
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Tipologia)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        _Tipologia = IIf(Zona.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).boolVentilazioneMeccanica, "Meccanica", "Naturale")
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Tipologia)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        nRow += 1
                    Next


                ' The "fine" field marks the end of the block. Emptying it and collapsing the
                ' selection to its start makes the next Selection.Load, for the next zone, insert
                ' exactly there, and the next block's posStart is taken from this point.
                Case "fine".ToUpper
                    txfCurrent.Text = ""
                    txText.Selection.Start = txfCurrent.Start
                    txText.Selection.Length = 0

            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Builds the adjoining spaces chapter as one table, with one row per unheated zone or solar
    ''' greenhouse from the cached envelope result.
    ''' </summary>
    Private Function Stampa_Adiacenti() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Ambienti confinanti"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_03_adiacenti

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_adiacenti.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Confinanti".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    ' Same row sizing as the other tables: Count-1 rows are added after the
                    ' template's single data row.
                    If Involucro.ZoneNON_e_SerreSolari_INV.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, Involucro.ZoneNON_e_SerreSolari_INV.Count - 1)
                    Dim nRow As Integer = 2
                    For Each ZNR As Archivi.Edificio.clZonaConfinante In Involucro.ZoneNON_e_SerreSolari_INV

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, ZNR.Descrizione)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, Archivi.Edificio.clZonaConfinante.TipoZNR_ToString(ZNR.TipoZNRindex))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        Dim TEMP_CLASSIFICAZIONE_Zona_Confinante As String = "-"

                        ' The classification code is meaningful only for an adjoining heated
                        ' building. Every other adjoining type prints "-".
                        If ZNR.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then
                            TEMP_CLASSIFICAZIONE_Zona_Confinante = clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(ZNR.Classificazione)
                        End If

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, TEMP_CLASSIFICAZIONE_Zona_Confinante)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        ' Prints the heating adjustment factor with three decimals from the zone's
                        ' envelope output.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, ZNR.outINV_ZNR_Serra.Btr_x_Risc_2013.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        Dim TEMP_VOLUME_zona_confinante As String = "-"

                        ' Volume and air changes are printed for a solar greenhouse, or for an
                        ' unheated zone when the project uses the analytic method for adjoining
                        ' zones. For example, an unheated zone with boolAnalitico_ZoneConfinanti
                        ' off prints "-" in both columns.
                        If (ZNR.EUnaSerraSolare OrElse (ZNR.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA AndAlso progetto.boolAnalitico_ZoneConfinanti)) Then
                            TEMP_VOLUME_zona_confinante = ZNR.VolumeNetto.ToString("N2")
                        End If

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, TEMP_VOLUME_zona_confinante)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        Dim TEMP_Ricambia_Aria_zona_confinante As String = "-"

                        If (ZNR.EUnaSerraSolare OrElse (ZNR.TipoZNRindex = Archivi.Edificio.clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA AndAlso progetto.boolAnalitico_ZoneConfinanti)) Then
                            TEMP_Ricambia_Aria_zona_confinante = ZNR.RicambiAria.ToString("N2")
                        End If

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 6, TEMP_Ricambia_Aria_zona_confinante)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

            End Select
        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the envelope chapter. It can insert up to four 3D view images, and it expands the
    ''' per-room dispersion blocks of every heated zone. The first zone is filled into this document
    ''' directly. Each later zone is rendered in its own control and file, then appended.
    ''' </summary>
    Private Function Stampa_Involucro() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Dettagli di involucro"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_04_involucro

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim Lstnamefiles As New List(Of String)
        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_involucro.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Immagine1".ToUpper, "Immagine2".ToUpper, "Immagine3".ToUpper, "Immagine4".ToUpper
                    txfCurrent.Text = ""

                    ' The last character of the field name selects the image. For example,
                    ' Immagine3 reads Allegati\datiedificio-view3d-3.png under the project's temp
                    ' folder. A missing image leaves the field empty.
                    Dim _immagine As String = String.Format("Allegati\datiedificio-view3d-{0}.png", txfCurrent.Parameters(0).Last)
                    _immagine = Path.Combine(progetto.folderTemp, _immagine)

                    If File.Exists(_immagine) Then

                        Dim nomeTEMP As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & Path.GetExtension(_immagine))

                        FileCopy(_immagine, nomeTEMP)

                        If File.Exists(nomeTEMP) Then
                            txText.Selection.Start = txfCurrent.Start

                            ' Same fit-in-a-square sizing as the building photo, with a 600 limit.
                            ' For example, 1200x800 gives 100*600/1200 = 50%, and the height at
                            ' 50% is 400, so 50% is kept.
                            Dim LarghezzaMassima As Double = 600
                            Dim imgInterna As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(nomeTEMP)
                            If imgInterna Is Nothing = False Then
                                Dim percentualeLarghezza As Integer = 100 * (LarghezzaMassima / imgInterna.Width)
                                If ((imgInterna.Height * percentualeLarghezza) / 100) > LarghezzaMassima Then percentualeLarghezza = 100 * (LarghezzaMassima / imgInterna.Height)
                                imgInterna = Nothing
                                GestoreTxtControl.InserisciImmagine(txText, nomeTEMP, True, percentualeLarghezza, percentualeLarghezza)
                            End If
                            ' The temp copy is removed once the image has been inserted, or once
                            ' loading it has failed.
                            File.Delete(nomeTEMP)

                        End If
                    End If

                Case "Relazionemodello_04_involucro_elementi".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    If File.Exists(nomeTemplate_involucro_elementi) = False Then Continue Do

                    ' Tracks the first zone. The first zone goes straight into txText at the
                    ' placeholder. For 3 zones, zone 1 is written inline and zones 2 and 3 go to
                    ' separate files appended in zone order.
                    Dim FirstTime As Boolean = True

                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV

                        ' The label is updated per zone, while the progress bar was already moved
                        ' once for this chapter.
                        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Dettagli di involucro unità " & ZR.Descrizione

                        If FirstTime Then
                            SostituisciCampi_Involucro(ZR, txText)
                        Else
                            ' Each later zone is filled in a fresh control of its own, so its
                            ' blocks start from an empty document and the posStart logic works
                            ' from position 0.
                            Dim txTextTEMP As New TextControl
                            txTextTEMP.CreateControl()

                            SostituisciCampi_Involucro(ZR, txTextTEMP)

                            ' These files go to ClGlobal.folderTemp, not to the system temp
                            ' folder. The zone GUID keeps the names distinct, and all of them are
                            ' deleted after the chapter is saved.
                            Dim _file As String = Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "TmpInvolucro_" & ZR.GUID & ".doc")
                            txTextTEMP.Save(_file, StreamType.InternalUnicodeFormat)
                            Lstnamefiles.Add(_file)

                            txTextTEMP.Dispose()
                        End If
                        FirstTime = False
                    Next

                    ' AccodaFile is called with True for every zone file appended here.
                    If Lstnamefiles.Count > 0 Then
                        For Each Stringa As String In Lstnamefiles
                            GestoreTxtControl.AccodaFile(txText, Stringa, True)
                        Next
                    End If

            End Select
        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        ' The per-zone files are removed after the final save, because txText read them while they
        ' were being appended.
        For Each Stringa As String In Lstnamefiles
            If File.Exists(Stringa) Then File.Delete(Stringa)
        Next

        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Inserts one copy of the elements block per room of the zone, each at the selection left by
    ''' the previous room's "fine" field, and fills that copy's fields. A zone with no rooms inserts
    ''' nothing.
    ''' </summary>
    Private Sub SostituisciCampi_Involucro(ByVal Zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal txText As TextControl)

        On Error Resume Next
        For ii As Integer = 0 To Zona.collLocali.Count - 1

            Dim posStart As Integer = txText.Selection.Start
            txText.Selection.Load(nomeTemplate_involucro_elementi, StreamType.InternalUnicodeFormat, ls)

            Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

            Do While txfEnum.MoveNext
                Dim txfCurrent As ApplicationField = txfEnum.Current

                ' posStart is taken again before each room, so only the copy just loaded for room
                ' ii is filled.
                If txfCurrent.Start < posStart Then Continue Do

                Select Case txfCurrent.Parameters(0).ToUpper

                    Case "NomeZona".ToUpper
                        txfCurrent.Text = Zona.Descrizione

                    Case "Nomelocale".ToUpper
                        txfCurrent.Text = Zona.collLocali(ii).Descrizione

                    ' Builds the dispersion table of the current room: one row per dispersing
                    ' element, with code, element, orientation, direction, net area (N2) and U
                    ' value (N3).
                    Case "Dispersione".ToUpper
                        txfCurrent.Text = ""

                        txText.InputPosition = New InputPosition(txfCurrent.Start)

                        Dim m_Table As Table = txText.Tables.GetItem
                        ' The template's single data row plus Count-1 added rows give one row per
                        ' element. For example, 6 elements fill rows 2 to 7.
                        If Zona.collLocali(ii).collDispersioni.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, Zona.collLocali(ii).collDispersioni.Count - 1)
                        Dim nRow As Integer = 2

                        For Each dsp_11300 As Archivi.Edificio.clDispersione_11300 In Zona.collLocali(ii).collDispersioni

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, dsp_11300.Codice)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, dsp_11300.Elemento_Disperdente)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, dsp_11300.Verso)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, dsp_11300.Direzione)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, dsp_11300.AreaNetta.ToString("N2"))
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 6, dsp_11300.U.ToString("N3"))
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                            nRow += 1
                        Next


                    ' Collapses the selection to the end marker so the next room's block is
                    ' inserted after this one.
                    Case "fine".ToUpper
                        txfCurrent.Text = ""
                        txText.Selection.Start = txfCurrent.Start
                        txText.Selection.Length = 0

                End Select
            Loop
        Next
    End Sub

    ''' <summary>
    ''' Produces one plant chapter for the given service (H, W or C) from the shared plant template.
    ''' It sets the heading and, unless the service is flagged absent, expands one generator block
    ''' per unit. The service chooses the label, the heading text and the temp file name.
    ''' </summary>
    Private Function Stampa_Impianto(ByVal servizio As clDati.E_SINGOLO_SERVIZIO) As String
        On Error Resume Next

        If lbl IsNot Nothing Then
            Select Case servizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    lbl.Text = nomeStampa & " - Impianto climatizzazione invernale"

                Case clDati.E_SINGOLO_SERVIZIO.W
                    lbl.Text = nomeStampa & " - Impianto acqua calda sanitaria"

                Case clDati.E_SINGOLO_SERVIZIO.C
                    lbl.Text = nomeStampa & " - Impianto climatizzazione estiva"

            End Select
        End If

        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_05_impianti

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        ' The three services write distinct temp files, so selecting heating, hot water and
        ' cooling together yields three separate chapter files.
        Dim nomeFile As String = String.Empty
        Select Case servizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                nomeFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_impiantoH.doc")

            Case clDati.E_SINGOLO_SERVIZIO.W
                nomeFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_impiantoW.doc")

            Case clDati.E_SINGOLO_SERVIZIO.C
                nomeFile = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_impiantoC.doc")

        End Select
        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                ' Heading text for the chapter, upper-cased.
                Case "Qualeservizio".ToUpper
                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            txfCurrent.Text = "climatizzazione invernale".ToUpper

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            txfCurrent.Text = "acqua calda sanitaria".ToUpper

                        Case clDati.E_SINGOLO_SERVIZIO.C
                            txfCurrent.Text = "climatizzazione estiva".ToUpper

                    End Select

                Case "Relazionemodello_05_impianti_generatori".ToUpper
                    txfCurrent.Text = ""

                    ' When the project flags this service as not equipped, the placeholder shows
                    ' "SERVIZIO ASSENTE" and no unit blocks are inserted.
                    If (servizio = clDati.E_SINGOLO_SERVIZIO.H AndAlso progetto.EdificioNonDotatoDiImpianto_RISC_2013) OrElse (servizio = clDati.E_SINGOLO_SERVIZIO.W AndAlso progetto.EdificioNonDotatoDiImpianto_ACS_2013) OrElse (servizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso progetto.EdificioNonDotatoDiImpianto_RAFF_2013) Then
                        txfCurrent.Text = "Servizio assente".ToUpper
                        Continue Do
                    End If

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_gen As String = nomeTemplate_impianti_generatori

                    If File.Exists(_nomeTemplate_gen) = False Then Continue Do

                    ' Every unit gets a block, even one with no zones or branches for this
                    ' service. Its tables then keep their empty template row.
                    For x As Integer = 0 To edi.UnitàImmobiliari.Count - 1
                        SostituisciCampi_Impianto(edi.UnitàImmobiliari(x), servizio, txText)
                    Next
            End Select

        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()


        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty

    End Function

    ''' <summary>
    ''' Inserts one unit's plant block at the selection and fills its fields. Each list field
    ''' gathers rows as pipe-joined strings from the unit's heated zones and active "STATODIFATTO"
    ''' branches, then writes them into the table found at the field. The service chooses both the
    ''' template and which branch, system and plant collections are read.
    ''' </summary>
    Private Sub SostituisciCampi_Impianto(ByVal UI As Archivi.Edificio.UnitàImmobiliare, ByVal servizio As clDati.E_SINGOLO_SERVIZIO, ByVal txText As TextControl)

        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start


        ' Heating, hot water and cooling share the generator block, while ventilation and lighting
        ' load their own per-unit blocks. The fields below cover all of them, so each block uses
        ' only the cases whose names it contains.
        Select Case servizio
            Case clDati.E_SINGOLO_SERVIZIO.H, clDati.E_SINGOLO_SERVIZIO.W, clDati.E_SINGOLO_SERVIZIO.C
                txText.Selection.Load(nomeTemplate_impianti_generatori, StreamType.InternalUnicodeFormat, ls)
            Case clDati.E_SINGOLO_SERVIZIO.V
                txText.Selection.Load(nomeTemplate_ventilazione_unita, StreamType.InternalUnicodeFormat, ls)
            Case clDati.E_SINGOLO_SERVIZIO.L
                txText.Selection.Load(nomeTemplate_illuminazione_unita, StreamType.InternalUnicodeFormat, ls)
            Case clDati.E_SINGOLO_SERVIZIO.T
        End Select


        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            If txfCurrent.Start < posStart Then Continue Do

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "NomeUnit".ToUpper
                    txfCurrent.Text = UI.Nome

                ' Lists the generators that serve this unit's zones. Branches are grouped by
                ' system, and each system's generators are listed once even when several zones or
                ' branches of the unit use it.
                Case "ElencoGeneratoreRisc".ToUpper
                    txfCurrent.Text = ""

                    Dim _elencoGeneratori As New List(Of String)
                    Dim _caratteristicheGeneratore As New List(Of String)

                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H

                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    ' _elencoGeneratori holds the system GUIDs already handled. A
                                    ' second branch on the same system is skipped, so its
                                    ' generators are not listed twice.
                                    If _elencoGeneratori.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoGeneratori.Add(rmf.GUID_SI)

                                    ' Scans the active thermal plants in the "STATODIFATTO" state
                                    ' for the one whose heating system GUID matches the branch's
                                    ' system, and adds every generator it contains.
                                    For Each cnt As Archivi.cl_CentraleTermica In edi.Get_CentraliTermiche_Attive(progetto, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                                        If cnt.GUID_SI_H = rmf.GUID_SI Then
                                            For Each gnrts As Archivi.clGeneratoreBase_XML In cnt.generatori_XML
                                                ' Each row is stored as name|fuel|rated power and
                                                ' split again when written. The columns line up only
                                                ' if none of the parts itself contains a pipe.
                                                _caratteristicheGeneratore.Add(gnrts.NomeGeneratore & "|" & gnrts.Combustibile & "|" & gnrts.Pn(False, False).ToString("N2"))
                                            Next
                                        Else : Continue For
                                        End If
                                    Next

                                Next

                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                ' The hot water case differs from heating only in the branch type
                                ' and in matching the plant's GUID_SI_W.
                                For Each rmf As Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    If _elencoGeneratori.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoGeneratori.Add(rmf.GUID_SI)

                                    For Each cnt As Archivi.cl_CentraleTermica In edi.Get_CentraliTermiche_Attive(progetto, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                                        If cnt.GUID_SI_W = rmf.GUID_SI Then
                                            For Each gnrts As Archivi.clGeneratoreBase_XML In cnt.generatori_XML
                                                _caratteristicheGeneratore.Add(gnrts.NomeGeneratore & "|" & gnrts.Combustibile & "|" & gnrts.Pn(False, False).ToString("N2"))
                                            Next
                                        Else : Continue For
                                        End If
                                    Next
                                Next
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                ' The cooling case matches the plant's GUID_SI_C and reads the
                                ' cooling branches of the zone.
                                For Each rmf As Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    If _elencoGeneratori.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoGeneratori.Add(rmf.GUID_SI)

                                    For Each cnt As Archivi.cl_CentraleTermica In edi.Get_CentraliTermiche_Attive(progetto, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                                        If cnt.GUID_SI_C = rmf.GUID_SI Then
                                            For Each gnrts As Archivi.clGeneratoreBase_XML In cnt.generatori_XML
                                                _caratteristicheGeneratore.Add(gnrts.NomeGeneratore & "|" & gnrts.Combustibile & "|" & gnrts.Pn(False, False).ToString("N2"))
                                            Next
                                        Else : Continue For
                                        End If
                                    Next
                                Next
                            Next
                    End Select


                    ' The generator table is found at the emptied field and grows to the number of
                    ' rows collected. With no generators, its single data row stays empty.
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    If _caratteristicheGeneratore.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, _caratteristicheGeneratore.Count - 1)

                    For Each strGen As String In _caratteristicheGeneratore

                        ' Splitting by "|" rebuilds the three columns in the order they were
                        ' joined.
                        Dim _Split As String() = strGen.Split("|")

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, _Split(0))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Split(1))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Split(2))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next


                ' Lists emitters with one row per active branch of each of the unit's zones,
                ' without grouping by system. Each row holds the zone, the terminal, the emission
                ' power and the regulation type.
                Case "ElencoTerm".ToUpper
                    txfCurrent.Text = ""

                    Dim _elencoEmettitori As New List(Of String)

                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    _elencoEmettitori.Add(ZR.Descrizione & "|" & rmf.Stampa_Emissione_TerminaleErogazione & "|" & rmf.PotenzaEmissione(edi, progetto, False).ToString("N2") & "|" & rmf.Stampa_Regolazione_Tipo)
                                Next
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.W
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    ' Hot water branches have no emitter data here, so each branch
                                    ' adds the zone name followed by three "-" cells.
                                    _elencoEmettitori.Add(ZR.Descrizione & "|" & "-" & "|" & "-" & "|" & "-")
                                Next
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    ' The cooling emission power overload takes only the building,
                                    ' while heating also passes the project and a False flag.
                                    _elencoEmettitori.Add(ZR.Descrizione & "|" & rmf.Stampa_Emissione_CategorieTerminali & "|" & rmf.PotenzaEmissione(edi).ToString("N2") & "|" & rmf.Stampa_Regolazione_Tipo)
                                Next
                            Next
                    End Select


                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    If _elencoEmettitori.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, _elencoEmettitori.Count - 1)

                    For Each strGen As String In _elencoEmettitori

                        Dim _Split As String() = strGen.Split("|")

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, _Split(0))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Split(1))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Split(2))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Split(3))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        nRow += 1
                    Next

                ' Lists simplified distribution data, one row per branch whose system does not use
                ' analytic distribution. Systems with analytic distribution appear instead in the
                ' pipes list of ElencoTubi.
                Case "ElencoDistr".ToUpper
                    txfCurrent.Text = ""

                    Dim _elenco As New List(Of String)

                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    ' Looks up the branch's system in the building by GUID. Under
                                    ' Resume Next, if the lookup fails, the next statements run
                                    ' with no system and that row's values are not produced
                                    ' normally.
                                    Dim si_H As Archivi.cl_SistemaImpiantistico_H = edi.SistemiImpiantistici_H.Find(rmf.GUID_SI)
                                    If si_H.Distribuzione_E_Analitica = True Then Continue For

                                    ' A cmbTipoVelocita of 0 prints "Continuo", and any other
                                    ' value prints "Intermittente". Efficiency uses three decimals
                                    ' and auxiliary power two.
                                    _elenco.Add(ZR.Descrizione & "|" & "Acqua" & "|" & si_H.DistribuzioneIdronica.EtaD.ToString("N3") & "|" & si_H.DistribuzioneIdronica.PA_SistemaDistribuzione.ToString("N2") & "|" & IIf(si_H.DistribuzioneIdronica.cmbTipoVelocita = 0, "Continuo", "Intermittente"))
                                Next
                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    Dim si_W As Archivi.cl_SistemaImpiantistico_W = edi.SistemiImpiantistici_W.Find(rmf.GUID_SI)
                                    If si_W.Distribuzione_E_Analitica = True Then Continue For

                                    ' Hot water distribution has no auxiliary power or velocity
                                    ' mode here, so those two cells are "-".
                                    _elenco.Add(ZR.Descrizione & "|" & "Acqua" & "|" & si_W.Distribuzione.EtaW_d.ToString("N3") & "|" & "-" & "|" & "-")
                                Next
                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.C
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    Dim si_C As Archivi.cl_SistemaImpiantistico_C = edi.SistemiImpiantistici_C.Find(rmf.GUID_SI)
                                    If si_C.Distribuzione_E_Analitica = True Then Continue For
                                    _elenco.Add(ZR.Descrizione & "|" & "Acqua" & "|" & si_C.DistribuzioneIdronica.EtaD.ToString("N3") & "|" & si_C.DistribuzioneIdronica.PA_SistemaDistribuzione.ToString("N2") & "|" & IIf(si_C.DistribuzioneIdronica.cmbTipoVelocita = 0, "Continuo", "Intermittente"))
                                Next
                            Next

                    End Select

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    If _elenco.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, _elenco.Count - 1)

                    For Each strGen As String In _elenco

                        Dim _Split As String() = strGen.Split("|")

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, _Split(0))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Split(1))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Split(2))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Split(3))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, _Split(4))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        nRow += 1
                    Next

                ' Lists pipes for this unit. Primary pipes are listed once per system, and only
                ' for systems with analytic distribution. Utility, tertiary and secondary air
                ' pipes are listed per branch. Column 2 joins the system type with the pipe role
                ' in brackets.
                Case "ElencoTubi".ToUpper
                    txfCurrent.Text = ""

                    Dim _elencoSIanalitici As New List(Of String)
                    Dim _elencoTubi As New List(Of String)
                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    Dim si_H As Archivi.cl_SistemaImpiantistico_H = edi.SistemiImpiantistici_H.Find(rmf.GUID_SI)

                                    ' _elencoSIanalitici records each system the first time it is
                                    ' met, so its primary water pipes, and for heating and cooling
                                    ' its air ducts, are added once per unit.
                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) = False Then
                                        _elencoSIanalitici.Add(rmf.GUID_SI)

                                        If si_H.Distribuzione_E_Analitica = False Then Continue For

                                        For Each tub As Archivi.clTubazione In si_H.DistribuzioneIdronica.Tubazioni
                                            _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_H.Tipologia) & " [Primario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                        Next
                                        For Each tub_aria As Archivi.clTubazione_Aria In si_H.DistribuzioneAeraulica.Tubazioni
                                            _elencoTubi.Add(tub_aria.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_H.Tipologia) & " [Primario]|" & tub_aria.Lunghezza.ToString("N1") & "|" & clTubazione_Aria.E_Disposizione_DaEnum_aString(tub_aria.Disposizione) & "|" & tub_aria.U.ToString("N3"))
                                        Next
                                    End If

                                    ' Utility secondary water pipes are fetched for this zone and
                                    ' branch. They print "-" in the U column, while tertiary pipes
                                    ' print the first U value of their output.
                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.H, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_H.Tipologia) & " [Utenza]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & "-")
                                    Next

                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.H, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_H.Tipologia) & " [Terziario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                    Next

                                    ' Secondary air ducts exist only for heating and cooling. The
                                    ' hot water case below has no air duct lists.
                                    For Each tub_aria As Archivi.clTubazione_Aria In edi.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.H, ZR.Id, rmf.GUID, False)
                                        _elencoTubi.Add(tub_aria.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_H.Tipologia) & " [Secondario]|" & tub_aria.Lunghezza.ToString("N1") & "|" & clTubazione_Aria.E_Disposizione_DaEnum_aString(tub_aria.Disposizione) & "|" & tub_aria.U.ToString("N3"))
                                    Next


                                Next
                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    Dim si_W As Archivi.cl_SistemaImpiantistico_W = edi.SistemiImpiantistici_W.Find(rmf.GUID_SI)

                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) = False Then
                                        _elencoSIanalitici.Add(rmf.GUID_SI)

                                        If si_W.Distribuzione_E_Analitica = False Then Continue For

                                        For Each tub As Archivi.clTubazione In si_W.Distribuzione.Tubazioni
                                            _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_W.Tipologia) & " [Primario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                        Next
                                    End If

                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.W, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_W.Tipologia) & " [Utenza]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & "-")
                                    Next

                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.W, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_W.Tipologia) & " [Terziario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                    Next

                                Next
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    Dim si_C As Archivi.cl_SistemaImpiantistico_C = edi.SistemiImpiantistici_C.Find(rmf.GUID_SI)

                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) = False Then
                                        _elencoSIanalitici.Add(rmf.GUID_SI)

                                        If si_C.Distribuzione_E_Analitica = False Then Continue For

                                        For Each tub As Archivi.clTubazione In si_C.DistribuzioneIdronica.Tubazioni
                                            _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia) & " [Primario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                        Next

                                        For Each tub_aria As Archivi.clTubazione_Aria In si_C.DistribuzioneAeraulica.Tubazioni
                                            _elencoTubi.Add(tub_aria.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia) & " [Primario]|" & tub_aria.Lunghezza.ToString("N1") & "|" & clTubazione_Aria.E_Disposizione_DaEnum_aString(tub_aria.Disposizione) & "|" & tub_aria.U.ToString("N3"))
                                        Next

                                    End If

                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia) & " [Utenza]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & "-")
                                    Next

                                    For Each tub As Archivi.clTubazione In edi.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, ZR.Id, rmf.GUID)
                                        _elencoTubi.Add(tub.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia) & " [Terziario]|" & tub.Lunghezza.ToString("N1") & "|" & clTubazione.E_Disposizione_2013_DaEnum_aString(tub.Disposizione_2013) & "|" & tub.OUT.U(0).ToString("N3"))
                                    Next

                                    For Each tub_aria As Archivi.clTubazione_Aria In edi.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(ClGlobal.E_SERVIZIO.C, ZR.Id, rmf.GUID, False)
                                        _elencoTubi.Add(tub_aria.Descrizione & "|" & Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(si_C.Tipologia) & " [Secondario]|" & tub_aria.Lunghezza.ToString("N1") & "|" & clTubazione_Aria.E_Disposizione_DaEnum_aString(tub_aria.Disposizione) & "|" & tub_aria.U.ToString("N3"))
                                    Next



                                Next
                            Next

                    End Select

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    If _elencoTubi.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, _elencoTubi.Count - 1)

                    For Each strGen As String In _elencoTubi

                        Dim _Split As String() = strGen.Split("|")

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, _Split(0))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Split(1))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Split(2))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Split(3))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, _Split(4))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

                ' Lists storage tanks once per system used by the unit's branches: name, volume
                ' (N1), location and the Kboll factor (N2), for the "STATODIFATTO" state.
                Case "ElencoAccumulo".ToUpper
                    txfCurrent.Text = ""

                    Dim _elencoSIanalitici As New List(Of String)
                    Dim _elencoAccumuli As New List(Of String)

                    Select Case servizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    ' The same system-level grouping as for generators. A tank
                                    ' shared by several branches of one system appears once.
                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoSIanalitici.Add(rmf.GUID_SI)

                                    For Each accumulo As Archivi.cl_Accumulo In edi.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.H, rmf.GUID_SI, "STATODIFATTO")
                                        _elencoAccumuli.Add(accumulo.Nome & "|" & accumulo.VolumeAccumulo.ToString("N1") & "|" & Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(accumulo.Ubicazione_2013) & "|" & accumulo.Kboll.ToString("N2"))
                                    Next
                                Next

                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_W In ZR.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoSIanalitici.Add(rmf.GUID_SI)

                                    For Each accumulo As Archivi.cl_Accumulo In edi.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.W, rmf.GUID_SI, "STATODIFATTO")
                                        _elencoAccumuli.Add(accumulo.Nome & "|" & accumulo.VolumeAccumulo.ToString("N1") & "|" & Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(accumulo.Ubicazione_2013) & "|" & accumulo.Kboll.ToString("N2"))
                                    Next
                                Next
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.C
                            For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                                If ZR.GUID_UI <> UI.GUID Then Continue For

                                For Each rmf As Archivi.cl_Ramificazione_C In ZR.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    If _elencoSIanalitici.Contains(rmf.GUID_SI) Then Continue For
                                    _elencoSIanalitici.Add(rmf.GUID_SI)

                                    For Each accumulo As Archivi.cl_Accumulo In edi.Get_Accumuli_di_SistemaImpiantistico(clDati.E_SINGOLO_SERVIZIO.C, rmf.GUID_SI, "STATODIFATTO")
                                        _elencoAccumuli.Add(accumulo.Nome & "|" & accumulo.VolumeAccumulo.ToString("N1") & "|" & Archivi.cl_Accumulo.DaEnumAString_Ubicazione_2013(accumulo.Ubicazione_2013) & "|" & accumulo.Kboll.ToString("N2"))
                                    Next
                                Next
                            Next

                    End Select

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    If _elencoAccumuli.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, _elencoAccumuli.Count - 1)

                    For Each strGen As String In _elencoAccumuli

                        Dim _Split As String() = strGen.Split("|")

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, _Split(0))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Split(1))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Split(2))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Split(3))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

                ' Fills the ventilation auxiliaries table with one row per room of each of the
                ' unit's zones, labelled "zone - room", with the auxiliary power of the heating,
                ' cooling and ventilation services.
                Case "AuxVentLocale".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    Dim _Aux As String = ""

                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = UI.GUID Then
                            ' The first zone with rooms reuses the template's data row, so it adds
                            ' Count-1 rows, and later zones add Count rows. For example, zones of
                            ' 3 and 2 rooms add 2 and then 2 rows, giving 5 data rows in rows 2 to
                            ' 6. A zone with no rooms leaves nRow at 2, so the next zone is still
                            ' treated as the first.
                            If nRow = 2 Then
                                If ZR.collLocali.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, ZR.collLocali.Count - 1)
                            Else : m_Table.Rows.Add(TableAddPosition.After, ZR.collLocali.Count)
                            End If

                            For ii As Integer = 0 To ZR.collLocali.Count - 1

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, ZR.Descrizione & " - " & ZR.collLocali(ii).Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                _Aux = ZR.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento).Waux.ToString("N2")
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, _Aux)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                _Aux = ZR.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento).Waux.ToString("N2")
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, _Aux)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                _Aux = ZR.collLocali(ii).collVentilazione_Servizi.FindBy_Servizio(Archivi.Edificio.clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Ventilazione).Waux.ToString("N2")
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, _Aux)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                nRow += 1
                            Next
                        End If
                    Next

                ' Same sizing as the auxiliaries table. Each room row shows the lamp type and the
                ' total artificial lighting power for the zone's classification.
                Case "Illuminazione".ToUpper
                    txfCurrent.Text = ""
                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    Dim _Aux As String = ""

                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In Involucro.ZoneRiscaldate_INV
                        If ZR.GUID_UI = UI.GUID Then
                            If nRow = 2 Then
                                If ZR.collLocali.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, ZR.collLocali.Count - 1)
                            Else : m_Table.Rows.Add(TableAddPosition.After, ZR.collLocali.Count)
                            End If

                            For ii As Integer = 0 To ZR.collLocali.Count - 1

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, ZR.Descrizione & " - " & ZR.collLocali(ii).Descrizione)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, Archivi.cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_Enum_a_String(ZR.collLocali(ii).inpILL.TipoLampada))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, ZR.collLocali(ii).PotenzaTotaleIlluminazioneArtificiale(ZR.Classificazione).ToString("N2"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                nRow += 1
                            Next
                        End If
                    Next

                ' Collapses the selection to the block's end marker so the next unit's block is
                ' inserted after this one.
                Case "fine".ToUpper
                    txfCurrent.Text = ""
                    txText.Selection.Start = txfCurrent.Start
                    txText.Selection.Length = 0

            End Select

        Loop

    End Sub

    ''' <summary>
    ''' Builds the photovoltaic chapter as one table of the active panels in the "STATODIFATTO"
    ''' state. Each panel's detailed data is loaded from its own file before its row is written.
    ''' </summary>
    Private Function Stampa_Solare() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Impianto solare"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_06_solare

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_solare.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "ElencoSolari".ToUpper
                    txfCurrent.Text = ""
                    ' The panel list is requested twice, once here to size the table and again for
                    ' the loop. Both calls use the same arguments so that the row count and the
                    ' rows match.
                    Dim nSolari As Integer = edi.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Count
                    ' With no panels, the field shows "-" and the template table is left as it is.
                    If nSolari = 0 Then
                        txfCurrent.Text = "-"
                        Continue Do
                    End If

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    If nSolari > 1 Then m_Table.Rows.Add(TableAddPosition.After, nSolari - 1)
                    Dim nRow As Integer = 2

                    For Each slr As Archivi.cl_SolareFotovoltaico In edi.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

                        ' Each panel's detailed data lives in a separate file in the project's
                        ' temp folder. Carica loads it before the panel type, capture area, tilt,
                        ' azimuth and efficiency are read.
                        Dim slrY As New Archivi.Solare.clSolarePhv(slr.nomeFileSlrY(progetto.folderTemp), "", progetto.folderTemp, False, True)
                        slrY.Carica()

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, slr.Nome)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, slrY.TipoPannello_PerStampa)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 3, slrY.AreaTotaleCaptazione.ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 4, slrY.intInclinazione)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 5, slrY.intAzimut)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 6, slrY.dblEffPannello.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next


            End Select
        Loop


        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()

        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the ventilation chapter. It inserts one per-unit ventilation block per unit, through
    ''' SostituisciCampi_Impianto with service V, unless the service is flagged absent. It then adds
    ''' one block per active air handling unit.
    ''' </summary>
    Private Function Stampa_Ventilazione() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Impianto ventilazione"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_07_ventilazione

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_ventilazione.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                ' The placeholder names in this template use "06". Matching is by the exact name,
                ' upper-cased, so they must stay as written in the template.
                Case "Relazionemodello_06_ventilazione_unita".ToUpper
                    txfCurrent.Text = ""

                    ' A not-equipped ventilation service shows "SERVIZIO ASSENTE" and inserts no
                    ' unit blocks. The air handling unit placeholder is handled separately and is
                    ' not affected by this flag.
                    If progetto.EdificioNonDotatoDiImpianto_VENT_2013 Then
                        txfCurrent.Text = "Servizio assente".ToUpper
                        Continue Do
                    End If

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_vent_unita As String = nomeTemplate_ventilazione_unita

                    If File.Exists(_nomeTemplate_vent_unita) = False Then Continue Do

                    For x As Integer = 0 To edi.UnitàImmobiliari.Count - 1
                        SostituisciCampi_Impianto(edi.UnitàImmobiliari(x), clDati.E_SINGOLO_SERVIZIO.V, txText)
                    Next

                Case "Relazionemodello_06_ventilazione_UTA".ToUpper
                    txfCurrent.Text = ""

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_vent_UTA As String = nomeTemplate_ventilazione_unita

                    If File.Exists(_nomeTemplate_vent_UTA) = False Then Continue Do

                    ' One block per air handling unit in the "STATODIFATTO" state, each inserted
                    ' at the selection left by the previous one.
                    For Each uta As Archivi.cl_UTA In edi.Get_UTA_Attive("STATODIFATTO")
                        SostituisciCampi_UTA(uta, txText)
                    Next


            End Select

        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()


        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Inserts the air handling unit block at the selection and fills its fields. It has no "fine"
    ''' case, so the next block is inserted wherever the selection is left after this load.
    ''' </summary>
    Private Sub SostituisciCampi_UTA(ByVal uta As Archivi.cl_UTA, ByVal txText As TextControl)

        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start
        txText.Selection.Load(nomeTemplate_ventilazione_uta, StreamType.InternalUnicodeFormat, ls)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            If txfCurrent.Start < posStart Then Continue Do

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "UTAname".ToUpper
                    txfCurrent.Text = uta.Nome

                Case "Servizio".ToUpper
                    txfCurrent.Text = Archivi.cl_UTA.Servizio_DaEnum_aString(uta.Servizio)

                Case "Sirecupero".ToUpper
                    ' IIf evaluates both branches, so the nominal values are read even when the
                    ' feature flag is off. The flag only chooses between the formatted value and
                    ' "-".
                    txfCurrent.Text = IIf(uta.boolRecuperoCalore, uta.RecuperoCalore_PortataNom.ToString("N2"), "-")

                Case "Etarecup".ToUpper
                    txfCurrent.Text = IIf(uta.boolRecuperoCalore, uta.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-")

                Case "Auxmand".ToUpper
                    txfCurrent.Text = IIf(uta.boolVentilatoreMandata, uta.VentilatoreMandata_PortataNom.ToString("N2"), "-")

                Case "Auxrit".ToUpper
                    txfCurrent.Text = IIf(uta.boolVentilatoreRipresa, uta.VentilatoreRipresa_PortataNom.ToString("N2"), "-")

                Case "Tipobattrisc".ToUpper
                    ' Battery types are enum values printed through their description attribute by
                    ' Globale.GetEnumDescription.
                    txfCurrent.Text = IIf(uta.boolPrePostRiscaldamento, Globale.GetEnumDescription(uta.PrePostRiscaldamento_Tipo), "-")

                Case "Tipobattraff".ToUpper
                    txfCurrent.Text = IIf(uta.boolPreRaffrescamento, Globale.GetEnumDescription(uta.PreRaffrescamento_Tipo), "-")

            End Select

        Loop

    End Sub

    ''' <summary>
    ''' Builds the lighting chapter. Unless lighting is flagged absent, it inserts one per-unit
    ''' lighting block per unit through SostituisciCampi_Impianto with service L. That block's
    ''' Illuminazione table is filled there.
    ''' </summary>
    Private Function Stampa_Illuminazione() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Impianto illuminazione"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_08_illuminazione

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_illuminazione.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                ' The placeholder name uses "07" and has to match the template exactly apart from
                ' case.
                Case "Relazionemodello_07_illuminazione_unita".ToUpper
                    txfCurrent.Text = ""

                    If progetto.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        txfCurrent.Text = "Servizio assente".ToUpper
                        Continue Do
                    End If

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_vent_unita As String = nomeTemplate_illuminazione_unita

                    If File.Exists(_nomeTemplate_vent_unita) = False Then Continue Do

                    For x As Integer = 0 To edi.UnitàImmobiliari.Count - 1
                        SostituisciCampi_Impianto(edi.UnitàImmobiliari(x), clDati.E_SINGOLO_SERVIZIO.L, txText)
                    Next

            End Select

        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()


        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the transport chapter with one block per lift and one per escalator or moving
    ''' walkway. The overload of SostituisciCampi_Trasporto is chosen by the element type.
    ''' </summary>
    Private Function Stampa_Trasporto() As String
        On Error Resume Next

        If lbl IsNot Nothing Then lbl.Text = nomeStampa & " - Impianto trasporto"
        If progress IsNot Nothing Then
            progress.Increment(1)
            progress.Refresh()
        End If

        Dim _nomeTemplate As String = nomeTemplate_09_trasporto

        If File.Exists(_nomeTemplate) = False Then Return String.Empty

        Dim nomeFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "Relazionemodello_trasporto.doc")

        Dim txText As New TextControl
        txText.CreateControl()

        GestoreTxtControl.CaricaFile(txText, _nomeTemplate, False)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Relazionemodello_09_trasporto_ascensore".ToUpper
                    txfCurrent.Text = ""

                    ' A not-equipped transport service shows "SERVIZIO ASSENTE" in the lift
                    ' placeholder.
                    If progetto.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        txfCurrent.Text = "Servizio assente".ToUpper
                        Continue Do
                    End If

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_trasp As String = nomeTemplate_trasporto_ascensore

                    If File.Exists(_nomeTemplate_trasp) = False Then Continue Do

                    For x As Integer = 0 To edi.Trasporto_Ascensori.Count - 1
                        SostituisciCampi_Trasporto(edi.Trasporto_Ascensori(x), txText)
                    Next

                Case "Relazionemodello_09_trasporto_scala".ToUpper
                    txfCurrent.Text = ""

                    ' For escalators the same flag only leaves the placeholder empty, so the
                    ' absence message appears once in the chapter.
                    If progetto.EdificioNonDotatoDiImpianto_TRA_2013 Then Continue Do

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim _nomeTemplate_trasp As String = nomeTemplate_trasporto_scala

                    If File.Exists(_nomeTemplate_trasp) = False Then Continue Do

                    For x As Integer = 0 To edi.Trasporto_ScaleMobili.Count - 1
                        SostituisciCampi_Trasporto(edi.Trasporto_ScaleMobili(x), txText)
                    Next

            End Select

        Loop

        If File.Exists(nomeFile) Then File.Delete(nomeFile)

        GestoreTxtControl.SalvaFile(txText, nomeFile)

        txText.Dispose()


        If File.Exists(nomeFile) Then Return nomeFile

        Return String.Empty
    End Function

    ''' <summary>
    ''' Fills one lift block inserted at the selection: its type, load capacity, number of stops,
    ''' maximum travel, count and lamp type, then a table of every unit's lift thousandths.
    ''' </summary>
    Private Sub SostituisciCampi_Trasporto(ByVal ascensore As Archivi.Ascensore, ByVal txText As TextControl)
        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start
        txText.Selection.Load(nomeTemplate_trasporto_ascensore, StreamType.InternalUnicodeFormat, ls)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            If txfCurrent.Start < posStart Then Continue Do

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Tipoascensore".ToUpper
                    txfCurrent.Text = Globale.GetEnumDescription(ascensore.Tipologia)

                Case "Portataascensore".ToUpper
                    txfCurrent.Text = ascensore.P.ToString("N2")

                Case "Nfermate".ToUpper
                    txfCurrent.Text = Globale.GetEnumDescription(ascensore.N_stop)

                Case "Corsamax".ToUpper
                    txfCurrent.Text = ascensore.h.ToString("N2")

                Case "Nascensore".ToUpper
                    txfCurrent.Text = ascensore.Nasc

                Case "Lampadeascensore".ToUpper
                    txfCurrent.Text = Globale.GetEnumDescription(ascensore.TipologiaIlluminazione)

                Case "Ascensore".ToUpper
                    txfCurrent.Text = ""

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    ' The table gets one row per unit of the building, not only per unit served,
                    ' with the thousandths shown to three decimals.
                    If edi.UnitàImmobiliari.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, edi.UnitàImmobiliari.Count - 1)
                    For ii As Integer = 0 To edi.UnitàImmobiliari.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, edi.UnitàImmobiliari(ii).Nome)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, edi.UnitàImmobiliari(ii).Dati_Aggiuntivi.MillesimiAscensore.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

            End Select
        Loop

    End Sub

    ''' <summary>
    ''' Fills one escalator or moving walkway block inserted at the selection: length, height, tilt,
    ''' passengers, the three time values, and the same per-unit thousandths table as the lift
    ''' block.
    ''' </summary>
    Private Sub SostituisciCampi_Trasporto(ByVal scala As Archivi.ScalaMobile, ByVal txText As TextControl)
        On Error Resume Next

        Dim posStart As Integer = txText.Selection.Start
        txText.Selection.Load(nomeTemplate_trasporto_scala, StreamType.InternalUnicodeFormat, ls)

        Dim txfEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

        Do While txfEnum.MoveNext
            Dim txfCurrent As ApplicationField = txfEnum.Current

            If txfCurrent.Start < posStart Then Continue Do

            Select Case txfCurrent.Parameters(0).ToUpper

                Case "Lunghezzascala".ToUpper
                    txfCurrent.Text = scala.l.ToString("N2")

                Case "Altezzascala".ToUpper
                    txfCurrent.Text = scala.h.ToString("N2")

                Case "Inclinazione".ToUpper
                    ' A horizontal moving walkway has no tilt, so "-" is printed. Every other type
                    ' prints alfa with one decimal.
                    txfCurrent.Text = IIf(scala.Tipologia = Archivi.ScalaMobile.E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, "-", scala.alfa.ToString("N1"))

                Case "Npasseggeri".ToUpper
                    txfCurrent.Text = scala.N.ToString("N2")

                Case "Tattesa".ToUpper
                    txfCurrent.Text = scala.tempoAttesa.ToString("N2")

                Case "Tavvio".ToUpper
                    txfCurrent.Text = scala.tAutod.ToString("N2")

                Case "Tbassa".ToUpper
                    txfCurrent.Text = scala.tBvd.ToString("N2")

                Case "Tvelocita".ToUpper
                    txfCurrent.Text = scala.tAvd.ToString("N2")

                Case "Scalamobile".ToUpper
                    txfCurrent.Text = ""

                    txText.InputPosition = New InputPosition(txfCurrent.Start)

                    Dim m_Table As Table = txText.Tables.GetItem
                    Dim nRow As Integer = 2
                    ' Sized the same way as the lift table, with one row per unit and the template
                    ' data row reused for the first unit.
                    If edi.UnitàImmobiliari.Count > 1 Then m_Table.Rows.Add(TableAddPosition.After, edi.UnitàImmobiliari.Count - 1)

                    For ii As Integer = 0 To edi.UnitàImmobiliari.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 1, edi.UnitàImmobiliari(ii).Nome)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, m_Table, nRow, 2, edi.UnitàImmobiliari(ii).Dati_Aggiuntivi.MillesimiAscensore.ToString("N3"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        nRow += 1
                    Next

            End Select
        Loop

    End Sub

#End Region

End Class
End Namespace
