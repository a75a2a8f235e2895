' Hosts a browser-based view of spending caps ("massimali") for a scenario as generated HTML pages
' in the temp folder, plus a row of links that switches between one page per bonus type. NewLoad
' sets the file paths and must run before any page is written or shown. HTML_CreaPrincipale writes
' the home page. HTML_CreaBonus writes the 110% page first, then one page for each other
' accessible, non-expired bonus, then shows a link for each page that now exists on disk.
' MostraScenario and link clicks navigate among these files, keeping the selected bonus as the
' bold link, and anchors in the pages raise the recalculation events.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Namespace BonusFiscali
''' <summary>
''' Almost every routine starts with On Error Resume Next, so a failing step such as a missing
''' dictionary key or an I/O error is skipped and execution continues with the next statement
''' instead of stopping the page or the table.
''' </summary>
Public Class ctrMassimaliSuperbonus

    'Evento Ricalcola
    Public Event CalcolaScenario()
    'Evento Ricalcola SDF
    Public Event CalcolaSDF()
    'Evento Cambia selezione link
    Public Event CambiataSelezione()

    '---- Costanti e Variabili
    'Larghezza dati report html
    Private Const WIDTH_HTML As String = "1290px"

    'File HTML tabella
    Private pFileHTML_BONUS_HOME As String
    ''' <summary>
    ''' Format templates filled in by NewLoad: {0} takes the scenario GUID, and for the other-bonus
    ''' template {1} takes the integer value of the bonus type. They stay Nothing until NewLoad has
    ''' run.
    ''' </summary>
    Private pFileHTML_BONUS_SCENARI As String
    Private pFileHTML_BONUS_SCENARI_ALTRI As String
    'Colore riga
    Private pColoreRiga As String = "whitesmoke"

    ''' <summary>
    ''' Scenario whose pages are currently on show. It is set by MostraScenario and HTML_CreaBonus,
    ''' and read by LinkBonusClicked, so a link click always reopens pages of the last scenario
    ''' shown or generated.
    ''' </summary>
    Private GuidScenario As String

    ''' <summary>
    ''' Builds the same file names that NewLoad's templates produce, so MostraLink can test whether
    ''' a bonus page exists. The 110% bonus has no suffix; every other type gets "_" plus its
    ''' integer value.
    ''' </summary>
    Public Shared Function RecuperaNomeHTML(ByVal FolderTemp As String, Optional ByVal guidScenario As String = "", Optional ByVal bonus As clSingoloBonus.E_TIPO_BONUS = TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS) As String
        On Error Resume Next
        'ricerca file html da aprire
        'valore di default Bonus
        If bonus = TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS Then
            RecuperaNomeHTML = System.IO.Path.Combine(FolderTemp, "MASSIMALI_SCENARI_" & guidScenario & ".htm")
        Else
            ' For example, with GUID "abc" and a bonus whose integer value were 5, the result is
            ' FolderTemp\MASSIMALI_SCENARI_abc_5.htm, and for SUPERBONUS it is
            ' FolderTemp\MASSIMALI_SCENARI_abc.htm.
            RecuperaNomeHTML = System.IO.Path.Combine(FolderTemp, "MASSIMALI_SCENARI_" & guidScenario & "_" & CInt(bonus) & ".htm")
        End If
    End Function

    ''' <summary>
    ''' The wildcard after the GUID matches the 110% page and every suffixed bonus page of the same
    ''' scenario, so one call removes the whole set. HTML_CreaBonus relies on this before
    ''' regenerating pages.
    ''' </summary>
    Public Shared Sub PulisciHTML(ByVal FolderTemp As String, Optional ByVal guidScenario As String = "")
        On Error Resume Next
        'elimina i file html dello scenario
        Programma.EliminaFiles("MASSIMALI_SCENARI_" & guidScenario & "*.htm", FolderTemp)
    End Sub

    ''' <summary>
    ''' Reads the selection back from the link fonts instead of keeping a separate field. The bold
    ''' font reference set by LinkSelezionato marks the chosen bonus. With no links (design mode) or
    ''' no bold link, it falls back to SUPERBONUS.
    ''' </summary>
    Public ReadOnly Property BonusSelezionato As Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS
        Get
            If ListaLink Is Nothing Then
                Return clSingoloBonus.E_TIPO_BONUS.SUPERBONUS
            Else
                'Link in grassetto = bonus selezionato
                For Each tipo As clSingoloBonus.E_TIPO_BONUS In ListaLink.Keys
                    ' "Is" compares object references, so only the exact FontTabBold instance
                    ' counts, not any bold font that merely looks the same.
                    If ListaLink(tipo).Font Is FontTabBold Then Return tipo
                Next
                Return clSingoloBonus.E_TIPO_BONUS.SUPERBONUS
            End If
        End Get
    End Property

    ''' <summary>
    ''' One LinkLabel per bonus type that has a tab, filled once by InitLink. Its enumeration order
    ''' drives the left-to-right layout in MostraLink.
    ''' </summary>
    Private ListaLink As Generic.Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, LinkLabel)
    ''' <summary>
    ''' Shared normal and bold fonts for the links. Selection state lives in which of the two
    ''' instances a link holds.
    ''' </summary>
    Private FontTab, FontTabBold As Font

    ''' <summary>
    ''' The links are built only at run time, so in the designer ListaLink stays Nothing and every
    ''' routine that indexes it fails silently under On Error Resume Next.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        'Disabilitazione menu contestuale web browser
        WebBrowser1.IsWebBrowserContextMenuEnabled = False

        'Carica barra link html in modalità RunTime
        If Not Me.DesignMode Then
            ' InitLink creates the LinkLabels and adds them to PanelTab; they stay hidden until
            ' MostraLink positions the ones whose pages exist.
            InitLink()
        End If
        '----
    End Sub

    ''' <summary>
    ''' Entry point for showing an already generated scenario. It records the GUID for later link
    ''' clicks, opens the 110% page and then rebuilds the link bar from the files on disk.
    ''' </summary>
    Public Sub MostraScenario(ByVal GUID As String)
        On Error Resume Next
        GuidScenario = GUID
        ' Opening the 110% page also makes its link bold through LinkSelezionato. MostraLink then
        ' only changes visibility and position, so the bold state set here survives.
        MostraScenario(GUID, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        MostraLink(GUID)
    End Sub

    ''' <summary>
    ''' Picks the page file for the given bonus, falls back to the home page when that file is
    ''' missing, and marks the bonus link as selected in either case.
    ''' </summary>
    Private Sub MostraScenario(ByVal GUID As String, ByVal bonus As clSingoloBonus.E_TIPO_BONUS)
        On Error Resume Next

        'ricerca file html da aprire
        Dim fileScenari As String
        'valore di default Bonus
        If bonus = TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS Then
            ' SUPERBONUS uses the template without a type suffix; all other types use the suffixed
            ' template, mirroring RecuperaNomeHTML.
            fileScenari = String.Format(pFileHTML_BONUS_SCENARI, GUID)
        Else
            fileScenari = String.Format(pFileHTML_BONUS_SCENARI_ALTRI, GUID, CInt(bonus))
        End If

        'apre file html tabella dinamica di riferimento se esiste 
        If IO.File.Exists(fileScenari) Then
            WebBrowser1.Navigate(fileScenari, False)
        Else
            ' If the bonus page was never generated (not accessible, expired, or not yet
            ' calculated), the explanatory home page is shown instead of an error.
            WebBrowser1.Navigate(pFileHTML_BONUS_HOME, False)
        End If
        ' The link is marked bold even when the home page was shown as a fallback, so
        ' BonusSelezionato reports the requested bonus rather than what is actually on screen.
        LinkSelezionato(bonus)

    End Sub

    ''' <summary>
    ''' Must be called before generating or showing pages, because it fills all three path fields.
    ''' It also copies the stylesheet next to the pages, since they reference "css.css" by a
    ''' relative path.
    ''' </summary>
    Public Sub NewLoad()
        On Error Resume Next
        'carica url tabella dinamica 
        pFileHTML_BONUS_HOME = IO.Path.Combine(ClGlobal.folderTemp, "MASSIMALI_HOME.htm")
        ' {0} is left in the path as a placeholder for String.Format; the scenario GUID is
        ' substituted each time a page is written or opened.
        pFileHTML_BONUS_SCENARI = IO.Path.Combine(ClGlobal.folderTemp, "MASSIMALI_SCENARI_{0}.htm")
        pFileHTML_BONUS_SCENARI_ALTRI = IO.Path.Combine(ClGlobal.folderTemp, "MASSIMALI_SCENARI_{0}_{1}.htm")

        'copia il file css nella cartella Temp
        Dim cssFileSource As String = IO.Path.Combine(Programma.Folder_PagineHtml(), "css.css")
        ' The copy overwrites any existing stylesheet in the temp folder. If the source is
        ' missing, the pages are still written but render without the shared styles.
        If IO.File.Exists(cssFileSource) Then
            Dim cssFileDest As String = IO.Path.Combine(ClGlobal.folderTemp, "css.css")
            IO.File.Copy(cssFileSource, cssFileDest, True)
        End If
    End Sub

    ''' <summary>
    ''' Opens the browser's print preview for the page currently shown. A marker file in the INI
    ''' folder makes the colour-printing hint appear only until the first print.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next

        Dim fileSave As String = System.IO.Path.Combine(Programma.Folder_INI(), "stampaColori.txt")

        ' The file's content is never read; only its existence decides whether the hint is shown.
        If Not System.IO.File.Exists(fileSave) Then
            MsgBox("Puoi impostare la stampa a colori della tabella dei Bonus accedendo al comando 'Imposta pagina (ALT+U)' e spuntando l'opzione 'Stampa a colori e immagini di sfondo'",
                     MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        WebBrowser1.ShowPrintPreviewDialog()
        ' The marker is written after the preview call, so the hint is shown once per INI folder
        ' and the marker write is independent of what the user does in the dialog.
        IO.File.WriteAllText(fileSave, "1")
    End Sub

    ''' <summary>
    ''' Rewrites the home page that MostraScenario falls back to. In designer mode it writes a fixed
    ''' single-item list; otherwise, for a scenario, it lists the 110% substitutions and, when the
    ''' general SuperBonus option is on, also the renovation-type substitutions.
    ''' </summary>
    Public Sub HTML_CreaPrincipale(ByVal pScenario As Archivi.Certificazione.Scenario)
        On Error Resume Next

        ' The browser is hidden and moved off the home file while that file is overwritten, then
        ' shown and pointed back at it at the end of the method.
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank", False)

        'apre file per scrittura
        Dim fileWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pFileHTML_BONUS_HOME, False)

        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head> ")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fileWriter.WriteLine("<title>Documento senza titolo</title> ")
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        fileWriter.WriteLine("</head> ")

        fileWriter.WriteLine("<body  class='CONTENUTI'> ")

        fileWriter.WriteLine("<p class='CONTENUTI'>In questa finestra si riportano i massimali di spesa previsti" &
                             " dal superbonus 110% per gli interventi inseriti.</p>")

        ' Opens the outer bullet list; every branch below writes only list items or nested lists
        ' inside it, and it is closed once after the branches.
        fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Open)

        ' The designer mode ignores pScenario entirely and always writes the same nested item.
        If ClGlobal.prog.SuperBonusProgettista Then
            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
            fileWriter.WriteLine("Confronta lo stato di progetto con lo stato ANTE operam impostato.")
            fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Open)
            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
            fileWriter.WriteLine("Calcola Stato di progetto")
            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
            fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Close)
            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
        Else
            ' A Nothing scenario writes no item, leaving an empty outer list between the two
            ' paragraphs.
            If pScenario IsNot Nothing Then
                fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
                fileWriter.WriteLine("Confronta lo stato di fatto con l'intervento creato che comprende i seguenti scenari")

                fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Open)
                Dim nredifici As Integer = 0
                For Each sostituzioni As Archivi.Certificazione.Sostituzione In pScenario.Sostituzioni
                    Select Case sostituzioni.Tipo
                        ' Every 110% substitution type is listed unconditionally.
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.SUPERBONUS,
                             Sostituzione.E_TIPO_SOSTITUZIONES.SUPERBONUS_CHANGE,
                             Sostituzione.E_TIPO_SOSTITUZIONES.SUPERBONUS_CONDOMINIALE,
                             Sostituzione.E_TIPO_SOSTITUZIONES.SUPERBONUS_MONO,
                             Sostituzione.E_TIPO_SOSTITUZIONES.SUPERBONUS_SISMA

                            'Sostituzione EDIFICO
                            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
                            fileWriter.WriteLine(sostituzioni.TestoSostituzione)
                            fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
                            nredifici += 1

                        ' These renovation-type substitutions are listed only when the SuperBonus
                        ' option is on; other substitution types fall through the Select and are
                        ' not listed.
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.AMMODERNAMENTO,
                             Sostituzione.E_TIPO_SOSTITUZIONES.RINNOVO_POMPE_CALORE,
                             Sostituzione.E_TIPO_SOSTITUZIONES.INTERVENTI_CIVILI,
                             Sostituzione.E_TIPO_SOSTITUZIONES.SICUREZZA,
                             Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE

                            'Interventi Bonus Ristruttura
                            If ClGlobal.prog.SuperBonus Then
                                fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
                                fileWriter.WriteLine(sostituzioni.TestoSostituzione)
                                fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
                                nredifici += 1
                            End If

                    End Select

                Next
                fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Close)

                fileWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
            End If
        End If


        ' Closes the outer list opened before the branches, keeping the markup balanced in all
        ' three cases.
        fileWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Close)

        'Commento finale
        fileWriter.WriteLine("<p class='CONTENUTI'>Clicca sul comando Verifica per effettuare la valutazione dell´accesso ai bonus fiscali.</p>")

        fileWriter.WriteLine("</body>")
        fileWriter.WriteLine("</html>")
        ' The file must be closed before the browser navigates to it, so the content is flushed to
        ' disk.
        fileWriter.Close()

        ' Counterpart of the hide at the start; the browser is shown again only after the new page
        ' is complete.
        WebBrowser1.Visible = True
        WebBrowser1.Navigate(pFileHTML_BONUS_HOME, False)

    End Sub

    ''' <summary>
    ''' Tells whether the building-level record has any driven ("trainato") intervention present,
    ''' i.e. any present intervention other than the two driving building types. For example, with
    ''' SUPER_EDIFICIO plus one other present type it returns True; with only SUPER_EDIFICIO and
    ''' SDF_EDIFICIO it returns False.
    ''' </summary>
    Private Function EdificioHaTrainati(massimale As Archivi.Certificazione.MassimaleUI) As Boolean
        On Error Resume Next
        'Cerca Trainati
        For Each intMass As MassimaleIntervento In massimale.Interventi.Values
            'Se non trainto salta
            If intMass.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.SUPER_EDIFICIO Then Continue For
            ' Both building-level driving types are skipped, so they never count as driven
            ' interventions even when present.
            If intMass.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.SDF_EDIFICIO Then Continue For

            ' Presence is decided by the MassimaleUI record itself, not by the entry merely being
            ' in the Interventi dictionary, so listed but absent interventions are ignored.
            If massimale.InterventoPresente(intMass.TipoIntervento) Then
                Return True
            End If
        Next

        'Nessun trainato
        Return False
    End Function

    ''' <summary>
    ''' Regenerates every page for the scenario the user chose. It first deletes its old pages,
    ''' writes the 110% page and shows it, then writes a page per other accessible bonus and finally
    ''' rebuilds the links. Because MostraLink decides visibility from files on disk, the deletion
    ''' at the start is what hides links of bonuses no longer accessible.
    ''' </summary>
    Public Sub HTML_CreaBonus(ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        On Error Resume Next

        ' Stored before anything else so that link clicks after this call open pages of this
        ' scenario.
        GuidScenario = pScenarioSelezionatoDallUtente.GUID

        ' The browser is moved off the page file before PulisciHTML deletes it and the new content
        ' is written, and only shown again once the 110% page is complete.
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank", False)

        ' Removes the 110% page and every suffixed bonus page of this GUID, so that no page from a
        ' previous calculation survives.
        PulisciHTML(ClGlobal.folderTemp, pScenarioSelezionatoDallUtente.GUID)

        'apre file per scrittura
        Dim fileWriter As IO.StreamWriter = Nothing
        ' The 110% page always goes to the template without a type suffix, matching what
        ' MostraScenario opens by default.
        Dim fileHtmlDest As String = String.Format(pFileHTML_BONUS_SCENARI, pScenarioSelezionatoDallUtente.GUID)
        Dim headerTitle As String

        ' Extra styles passed to the page header: red text for amounts over the cap and grey
        ' borders used by the header and row cells of every table on the page.
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(String.Concat(".testo_rosso{color:", CostantiColori.ColorToHEX(Color.Red), "}"))
        sb.AppendLine(".intestazione_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;}")
        sb.AppendLine(".riga_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3;}")

        ' With the cost-cap option on, the page starts with the cost table and its note, and the
        ' caps summary follows under a large secondary title. Without it, the caps title becomes
        ' the page header itself.
        If ClGlobal.prog.CostiMiTE Then
            headerTitle = "SUPERBONUS 110% - Costi massimi allegato A Decreto MiTE"
            'Stampa intestazione
            HTML_ScriviIntestazione(fileWriter, fileHtmlDest, headerTitle, System.IO.Path.GetFileName(Programma.PathRelXCorrente), sb.ToString, "")

            HTML_RigaVuota(fileWriter, 1)
            HTML_ScriviTabellaMiTE(fileWriter, pScenarioSelezionatoDallUtente)
            HTML_RigaVuota(fileWriter, 1)

            HTML_CommentoCorsivo(fileWriter, "Vengono evidenziati in rosso gli importi degli interventi che hanno un costo superiore alla spesa massima ammissibile prevista dal Decreto MiTE.<br/>" &
               "La rimanenza indicata quindi non usufruirà del bonus, sarà sommata all'eventuale ulteriore rimanenza rispetto alla capienza del massimale di intervento e dovrà essere integrata a cura del beneficiario." &
                                 "<br/>I costi degli interventi non previsti all'interno dell'Allegato A del Decreto MiTE vengono considerati successivamente all'interno dei massimali di intervento specifici.")

            HTML_RigaVuota(fileWriter, 1)

            ' The same summary title as the other branch, here written as an in-page title because
            ' the header already carries the cost-table title.
            headerTitle = "SUPERBONUS 110% - Quadro riepilogativo dei massimali di spesa"
            HTML_TitoloGrande(fileWriter, headerTitle)
        Else
            headerTitle = "SUPERBONUS 110% - Quadro riepilogativo dei massimali di spesa"
            'Stampa intestazione
            HTML_ScriviIntestazione(fileWriter, fileHtmlDest, headerTitle, System.IO.Path.GetFileName(Programma.PathRelXCorrente), sb.ToString, "")
        End If

        HTML_CommentoCorsivo(fileWriter, "Di seguito si riportano i massimali di spesa per interventi trainanti e trainati eseguiti sull'edificio.")
        HTML_RigaVuota(fileWriter, 1)

        'Bonus TRAINANTI (Superbonus)
        Dim accDetr As AccessoDetrazione = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        ' The caps tables are written only when the 110% bonus is accessible; otherwise the page
        ' carries just the explanatory note taken from the access evaluation.
        If accDetr.Accessibile Then
            'Interventi Trainanti per intero edificio
            HTML_Titolo(fileWriter, "Interventi trainanti per intero edificio", "", WIDTH_HTML)
            ' True selects the driving-interventions layout of the building table.
            HTML_ScriviTabellaEdificioSuperbonus(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(E_TIPO_BONUS.SUPERBONUS), True)
            HTML_RigaVuota(fileWriter, 1)

            'Interventi Trainati per intero edificio
            If EdificioHaTrainati(pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).MassimaliEdificio) Then
                ' The building table of driven interventions is added only when at least one is
                ' present, checked on the same record the table reads.
                HTML_Titolo(fileWriter, "Interventi trainati per intero edificio", "", WIDTH_HTML)
                HTML_ScriviTabellaEdificioSuperbonus(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(E_TIPO_BONUS.SUPERBONUS), False)
                HTML_RigaVuota(fileWriter, 1)
            End If

            'Interventi Trainati per singola unità immobiliare
            HTML_Titolo(fileWriter, "Interventi trainati per singola unità immobiliare", "", WIDTH_HTML)
            ' Per-unit table: one block of rows for each unit, each listing only the interventions
            ' present in that unit.
            HTML_ScriviTabellaUI(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS))
            HTML_RigaVuota(fileWriter, 1)

            'Nota
            HTML_CommentoCorsivo(fileWriter, "Vengono evidenziati in rosso gli importi degli interventi che hanno un costo superiore alla spesa massima ammissibile dall'incentivo." &
                                 "<br/>La rimanenza indicata quindi non usufruirà del bonus e dovrà essere integrata a cura del beneficiario.")
            HTML_RigaVuota(fileWriter, 1)
        Else
            ' When the 110% bonus is not accessible, its Note text is written as-is in place of
            ' the tables.
            HTML_CommentoCorsivo(fileWriter, accDetr.Note)
        End If
        accDetr = Nothing

        'Completa tabella e chiude il file
        HTML_ScriviChiusura(fileWriter)

        ' Shown before the other bonus pages are written, so the user sees the 110% page while the
        ' loop below runs.
        WebBrowser1.Visible = True
        WebBrowser1.Navigate(fileHtmlDest, False)

        'Per ogni bonus crea la pagina html
        For Each tipo As clSingoloBonus.E_TIPO_BONUS In pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni.Keys
            ' SUPERBONUS is already written above. The three reduced-rate variants get the same
            ' layout as the 110% page through HTML_CreaSuperBonus, and every other key goes to the
            ' generic per-bonus writer.
            Select Case tipo
                Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS
                    'Superbonus lo escludo perchè già stampato
                Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90,
                     TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70,
                     TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65

                    'altre varianti del Superbonus
                    HTML_CreaSuperBonus(pScenarioSelezionatoDallUtente, tipo)

                ' Resolves to the private two-argument overload of the same name; it writes a page
                ' only for accessible, non-expired bonuses.
                Case Else
                    'tutti gli altri bonus
                    HTML_CreaBonus(pScenarioSelezionatoDallUtente, tipo)
            End Select

        Next

        ' Rebuilds the link bar last, after every page file exists, because link visibility is
        ' decided by checking those files.
        MostraLink(pScenarioSelezionatoDallUtente.GUID)

    End Sub

    ''' <summary>
    ''' Writes a page for a reduced-rate variant of the 110% bonus with the same structure as the
    ''' 110% page, using the tipo evaluation for access, caps and the percentage in the titles. An
    ''' inaccessible or expired variant produces no file, so MostraLink keeps its link hidden.
    ''' </summary>
    Private Sub HTML_CreaSuperBonus(ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal tipo As clSingoloBonus.E_TIPO_BONUS)
        On Error Resume Next
        'Bonus TRAINATI (Detrazioni)
        Dim accDetr As AccessoDetrazione
        ' An indexer failure (tipo missing from the dictionary) is skipped by On Error Resume
        ' Next, leaving accDetr Nothing; the following access test then fails too and execution
        ' moves on.
        accDetr = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipo)
        'Se non accessibile o scaduto lo salto
        If Not accDetr.Accessibile OrElse accDetr.Scaduto Then
            ' No file is written in this case, which is what keeps the matching link hidden.
            Exit Sub
        End If
        accDetr = Nothing
        'apre file per scrittura
        Dim fileWriter As IO.StreamWriter = Nothing
        ' Suffixed file name, e.g. GUID "abc" and a type whose integer value were 7 give
        ' MASSIMALI_SCENARI_abc_7.htm, the same name RecuperaNomeHTML builds for the link check.
        Dim fileHtmlDest As String = String.Format(pFileHTML_BONUS_SCENARI_ALTRI, pScenarioSelezionatoDallUtente.GUID, CInt(tipo))

        'variabili comuni
        Dim headerTitle As String
        ' Percentage formatted with no decimals, so a value of 90 gives "90" and the title reads
        ' "SUPERBONUS 90%".
        Dim bonus As String = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipo).Bonus.Percentuale.ToString("N0")

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(String.Concat(".testo_rosso{color:", CostantiColori.ColorToHEX(Color.Red), "}"))
        sb.AppendLine(".intestazione_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;}")
        sb.AppendLine(".riga_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3;}")

        ' The cost table below reads the scenario's MiTE evaluation, which does not depend on
        ' tipo, so every variant page shows the same table.
        If ClGlobal.prog.CostiMiTE Then
            headerTitle = String.Format("SUPERBONUS {0}% - Costi massimi allegato A Decreto MiTE", bonus)
            'Stampa intestazione
            HTML_ScriviIntestazione(fileWriter, fileHtmlDest, headerTitle, System.IO.Path.GetFileName(Programma.PathRelXCorrente), sb.ToString, "")
            HTML_RigaVuota(fileWriter, 1)
            ' Same per-intervention cost table as on the 110% page.
            HTML_ScriviTabellaMiTE(fileWriter, pScenarioSelezionatoDallUtente)
            HTML_RigaVuota(fileWriter, 1)
            HTML_CommentoCorsivo(fileWriter, "Vengono evidenziati in rosso gli importi degli interventi che hanno un costo superiore alla spesa massima ammissibile prevista dal Decreto MiTE.<br/>" &
               "La rimanenza indicata quindi non usufruirà del bonus, sarà sommata all'eventuale ulteriore rimanenza rispetto alla capienza del massimale di intervento e dovrà essere integrata a cura del beneficiario." &
                                 "<br/>I costi degli interventi non previsti all'interno dell'Allegato A del Decreto MiTE vengono considerati successivamente all'interno dei massimali di intervento specifici.")
            HTML_RigaVuota(fileWriter, 1)

            headerTitle = String.Format("SUPERBONUS {0}% - Quadro riepilogativo dei massimali di spesa", bonus)
            HTML_TitoloGrande(fileWriter, headerTitle)
        Else
            headerTitle = String.Format("SUPERBONUS {0}% - Quadro riepilogativo dei massimali di spesa", bonus)
            'Stampa intestazione
            HTML_ScriviIntestazione(fileWriter, fileHtmlDest, headerTitle, System.IO.Path.GetFileName(Programma.PathRelXCorrente), sb.ToString, "")
        End If

        HTML_CommentoCorsivo(fileWriter, "Di seguito si riportano i massimali di spesa per interventi trainanti e trainati eseguiti sull'edificio.")
        HTML_RigaVuota(fileWriter, 1)

        'Bonus TRAINANTI (Superbonus)
        Dim accDetrTRA As AccessoDetrazione = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipo)
        ' The accessibility check is repeated here even though the method already exits when the
        ' bonus is not accessible, so in practice the Else branch is reached only if that first
        ' check could not run.
        If accDetrTRA.Accessibile Then
            'Interventi Trainanti per intero edificio
            HTML_Titolo(fileWriter, "Interventi trainanti per intero edificio", "", WIDTH_HTML)
            HTML_ScriviTabellaEdificioSuperbonus(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo), True)
            HTML_RigaVuota(fileWriter, 1)

            'Interventi Trainati per intero edificio
            If EdificioHaTrainati(pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo).MassimaliEdificio) Then
                HTML_Titolo(fileWriter, "Interventi trainati per intero edificio", "", WIDTH_HTML)
                HTML_ScriviTabellaEdificioSuperbonus(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo), False)
                HTML_RigaVuota(fileWriter, 1)
            End If

            'Interventi Trainati per singola unità immobiliare
            HTML_Titolo(fileWriter, "Interventi trainati per singola unità immobiliare", "", WIDTH_HTML)
            HTML_ScriviTabellaUI(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo))
            HTML_RigaVuota(fileWriter, 1)

            'Nota
            HTML_CommentoCorsivo(fileWriter, "Vengono evidenziati in rosso gli importi degli interventi che hanno un costo superiore alla spesa massima ammissibile dall'incentivo.<br/>La rimanenza indicata quindi non usufruirà del bonus e dovrà essere integrata a cura del beneficiario.")
            HTML_RigaVuota(fileWriter, 1)
        Else
            HTML_CommentoCorsivo(fileWriter, accDetrTRA.Note)
        End If
        accDetrTRA = Nothing
        'Completa tabella e chiude il file
        HTML_ScriviChiusura(fileWriter)
    End Sub

    ''' <summary>
    ''' Writes the page for a bonus other than the 110% family. The header and closing notes are
    ''' common to all types, while the Select below chooses which tables fit each bonus; types with
    ''' no case, or with an empty one, get only the header and notes.
    ''' </summary>
    Private Sub HTML_CreaBonus(ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal tipo As clSingoloBonus.E_TIPO_BONUS)
        On Error Resume Next
        'Bonus TRAINATI (Detrazioni)
        Dim accDetr As AccessoDetrazione
        accDetr = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipo)
        'Se non accessibile o scaduto lo salto
        If Not accDetr.Accessibile OrElse accDetr.Scaduto Then
            Exit Sub
        End If
        accDetr = Nothing
        'apre file per scrittura
        Dim fileWriter As IO.StreamWriter = Nothing
        ' Same suffixed naming rule as the variant pages, so MostraLink can find the file by type.
        Dim fileHtmlDest As String = String.Format(pFileHTML_BONUS_SCENARI_ALTRI, pScenarioSelezionatoDallUtente.GUID, CInt(tipo))
        'variabili comuni
        Dim headerTitle As String

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(String.Concat(".testo_rosso{color:", CostantiColori.ColorToHEX(Color.Red), "}"))
        sb.AppendLine(".intestazione_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;}")
        sb.AppendLine(".riga_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3;}")

        'Stampa intestazione
        Dim accDetrBon As AccessoDetrazione = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni(tipo)
        ' Title built from the bonus name in upper case and its percentage without decimals, e.g.
        ' a name "Ecobonus" with 65 gives "ECOBONUS 65% - Quadro riepilogativo dei massimali di
        ' spesa".
        headerTitle = String.Format("{0} {1}% - Quadro riepilogativo dei massimali di spesa", accDetrBon.Bonus.Nome.ToUpper, accDetrBon.Bonus.Percentuale.ToString("N0"))
        HTML_ScriviIntestazione(fileWriter, fileHtmlDest, headerTitle, System.IO.Path.GetFileName(Programma.PathRelXCorrente), sb.ToString, "")
        'commento
        HTML_CommentoCorsivo(fileWriter, "Di seguito si riportano i massimali di spesa per gli interventi eseguiti sull'edificio.")
        HTML_RigaVuota(fileWriter, 1)
        accDetrBon = Nothing

        'Chiamo pagina specifica 
        Select Case tipo
            ' These types are capped at building level only, so only the building table is
            ' written.
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_INVISIBILE,
                TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SCHERMATURE_MOBILI,
                TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.MOBILI_ELETTRODOMESTICI_ALTRO
                HTML_Titolo(fileWriter, "Interventi per intero edificio", "", WIDTH_HTML)
                HTML_ScriviTabellaEdificio(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo))

            ' These types are capped per unit, so only the per-unit table is written.
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_STRUTTURE,
            TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_FRV_BIOMASSA,
            TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_ACCESSIBILITA
                HTML_Titolo(fileWriter, "Interventi per singola unità immobiliare", "", WIDTH_HTML)
                HTML_ScriviTabellaUI(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo))

            ' This type has both building-level and per-unit caps, so both tables are written with
            ' a blank row between them.
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SERRAMENTI
                HTML_Titolo(fileWriter, "Interventi per intero edificio", "", WIDTH_HTML)
                HTML_ScriviTabellaEdificio(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo))
                HTML_RigaVuota(fileWriter, 1)
                HTML_Titolo(fileWriter, "Interventi per singola unità immobiliare", "", WIDTH_HTML)
                HTML_ScriviTabellaUI(fileWriter, pScenarioSelezionatoDallUtente.ValutazioneMassimaliSpesa(tipo))

            ' The next four types have empty cases and so no table; their page holds only the
            ' header, the introductory comment and the closing notes.
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_VERDE

            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_DL_GRANDI_RISCHI

            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SISMABONUS

            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE
        End Select

        ' Extra notes for specific types, written right after the tables and before the common
        ' red-amount note.
        Select Case tipo
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_STRUTTURE,
                TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_ACCESSIBILITA
                'aggiunte note
                HTML_CommentoCorsivo(fileWriter, "Nota: Le spese relative alle strutture opache di ZNR sono ripartite per ciascuna unità immobiliare.")
            Case TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_FRV_BIOMASSA
                'aggiunte note
                HTML_CommentoCorsivo(fileWriter, "Nota: Per l'impianto sono detraibili solo caldaie a condensazione e generatori a biomassa")
        End Select

        HTML_RigaVuota(fileWriter, 1)

        'Nota
        HTML_CommentoCorsivo(fileWriter, "Vengono evidenziati in rosso gli importi degli interventi che hanno un costo superiore alla spesa massima ammissibile dall'incentivo." &
                             "<br/>La rimanenza indicata quindi non usufruirà del bonus e dovrà essere integrata a cura del beneficiario.")
        HTML_RigaVuota(fileWriter, 1)

        'Completa tabella e chiude il file
        HTML_ScriviChiusura(fileWriter)

    End Sub

    ''' <summary>
    ''' Thin wrappers that hand the row-colour field to mdHTML. Every table writer resets it before
    ''' its header, and each row writer calls HTML_coloreRiga after closing its row, so the next
    ''' row's background is read from pColoreRiga after that call.
    ''' </summary>
    Private Sub HTML_RESETColoreRiga()
        mdHTML.HTML_RESETColoreRiga(pColoreRiga)
    End Sub

    ''' <summary>
    ''' Called after every header and every data row; the next row's background comes from
    ''' pColoreRiga as it stands after this call.
    ''' </summary>
    Private Sub HTML_coloreRiga()
        mdHTML.HTML_coloreRiga(pColoreRiga)
    End Sub

#Region "Superbonus"

    ''' <summary>
    ''' Writes the per-intervention cost table inside a div of WIDTH_HTML: one header row, then one
    ''' row per intervention in the scenario's MiTE evaluation, in its enumeration order. An empty
    ''' list leaves just the header.
    ''' </summary>
    Private Sub HTML_ScriviTabellaMiTE(ByVal fileWriter As IO.StreamWriter, ByVal scenario As Archivi.Certificazione.Scenario)
        On Error Resume Next

        HTML_Apri_div(fileWriter, WIDTH_HTML, "", "")
        HTML_ApriTabella(fileWriter, "100%")
        HTML_RESETColoreRiga()

        HTML_ScriviIntestazioneMiTE(fileWriter)

        ' No filtering here: every intervention in the list gets a row, and non-MiTE ones show
        ' dashes in the cap columns.
        For Each intervento As Archivi.Certificazione.MassimaleInterventoMiTE In scenario.ValutazioneMassimaliMiTE.MassimaliIntervento
            HTML_ScriviRigaMiTE(fileWriter, intervento)
        Next

        'Chiudi Tabella
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

    End Sub

    ''' <summary>
    ''' Column widths 320 + 610 + 4 × 90 add up to 1290 px, the same as WIDTH_HTML, so the table
    ''' exactly fills its div.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneMiTE(ByVal fileWriter As IO.StreamWriter)

        ' The header uses the current row colour and then advances it like a data row, so the
        ' first data row gets the next colour.
        fileWriter.WriteLine(String.Format("<tr class='{0}' style='background-color:{1};'>", "align_center", pColoreRiga))
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:320px;'>&nbsp;INTERVENTO</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:610px;'>CATEGORIA COSTO SPECIFICO<br/>ALLEGATO A DECRETO MiTE</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>COSTO<br/>INTERVENTO</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>SPESA<br/>MASSIMA</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>COSTO<br/>DETRAIBILE</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px; border-right: 1px solid #A3A3A3;'>RIMANENZA</td> ")

        HTML_Chiudi_tr(fileWriter)

        ' Advances the colour after the header so that the data rows alternate from the row that
        ' follows.
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Turns one intervention into display strings. Interventions outside the MiTE list keep "-" in
    ''' the cap, deductible and remainder columns, while the red flag is always taken from Rimanenza
    ''' &gt; 0.
    ''' </summary>
    Private Sub HTML_ScriviRigaMiTE(ByVal fileWriter As IO.StreamWriter, ByVal intervento As Archivi.Certificazione.MassimaleInterventoMiTE)
        On Error Resume Next
        'Dati
        Dim categoria As String = intervento.CategoriaToString
        Dim costo As String = intervento.Costo.ToString("N2")
        Dim spesaMax As String = "-"
        Dim detrMax As String = "-"
        Dim rimanenza As String = "-"

        ' Zero or negative caps and deductible amounts show "-" instead of "0,00"; the remainder
        ' is shown whatever its value. N2 gives two decimals with culture-dependent separators,
        ' e.g. 1234.5 may read "1.234,50".
        If intervento.InterventoMiTE Then
            spesaMax = IIf(intervento.SpesaMassima > 0, intervento.SpesaMassima.ToString("N2"), "-")
            detrMax = IIf(intervento.SpesaDetraibile > 0, intervento.SpesaDetraibile.ToString("N2"), "-")
            rimanenza = intervento.Rimanenza.ToString("N2")
        End If

        'scrive
        HTML_ScriviRigaMiTE(fileWriter, intervento.Intervento, categoria, costo, spesaMax, detrMax, rimanenza, intervento.Rimanenza > 0)

    End Sub

    ''' <summary>
    ''' Writes one table row with six cells. Only the remainder cell changes class: with rosso set
    ''' it also gets testo_rosso, which the page header defines as red text. The right border sits
    ''' only on the last cell, since every other cell draws its left border.
    ''' </summary>
    Private Sub HTML_ScriviRigaMiTE(ByVal fileWriter As IO.StreamWriter, ByVal intervento As String, categoria As String, ByVal costo As String, ByVal spesaMax As String, ByVal spesaDetr As String, ByVal rimanenza As String, ByVal rosso As Boolean)
        On Error Resume Next

        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;'>" & intervento & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;'>" & categoria & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & costo & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & spesaMax & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & spesaDetr & "</td> ")

        If rosso Then
            'ROSSO se superiore al massimale
            fileWriter.WriteLine("<td class='riga_edificio testo_rosso align_right' style='border-right: 1px solid #A3A3A3;'>" & rimanenza & "</td> ")
        Else
            fileWriter.WriteLine("<td class='riga_edificio align_right' style='border-right: 1px solid #A3A3A3;'>" & rimanenza & "</td> ")
        End If

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Writes the building-level table for the 110% family. With trainanti True it shows the
    ''' driving rows; with False it shows each present driven intervention, or one placeholder row
    ''' when there is none.
    ''' </summary>
    Private Sub HTML_ScriviTabellaEdificioSuperbonus(ByVal fileWriter As IO.StreamWriter, ByVal MassimaliSpesa As ValutazioneMassimaliSpesa, ByVal trainanti As Boolean)
        On Error Resume Next
        ' The building is a single MassimaleUI record; its interventions are the table's rows.
        Dim massimale As MassimaleUI = MassimaliSpesa.MassimaliEdificio

        HTML_Apri_div(fileWriter, WIDTH_HTML, "", "")
        HTML_ApriTabella(fileWriter, "100%")
        HTML_RESETColoreRiga()

        HTML_ScriviIntestazioneEdificio(fileWriter)

        ' SUPER_EDIFICIO present gives its row, followed by the SDF_EDIFICIO row if that is also
        ' present. Otherwise the SDF_EDIFICIO entry is written as the only row without checking
        ' its presence, so if it is not in the dictionary the row is skipped and the table holds
        ' only its header.
        If trainanti Then
            'Interventi Trainanti solo 110 e treno 1
            If massimale.InterventoPresente(MassimaleIntervento.TipoInterventoMassimale.SUPER_EDIFICIO) Then
                ' The first row of a building table goes through HTML_ScriviRigaEdificio, which
                ' also writes the building name, unit count and pertinence cells; later rows go
                ' through HTML_ScriviRigaMassimale and omit them.
                HTML_ScriviRigaEdificio(fileWriter, massimale, massimale.Interventi(MassimaleIntervento.TipoInterventoMassimale.SUPER_EDIFICIO), True)

                'Visualizza Treno1 Trainante se presente al 110
                If massimale.InterventoPresente(MassimaleIntervento.TipoInterventoMassimale.SDF_EDIFICIO) Then
                    HTML_ScriviRigaMassimale(fileWriter, massimale.Interventi(MassimaleIntervento.TipoInterventoMassimale.SDF_EDIFICIO), True)
                End If

            Else
                'Edificio senza sconto forfettario, mostro il treno 1 trainante
                HTML_ScriviRigaEdificio(fileWriter, massimale, massimale.Interventi(MassimaleIntervento.TipoInterventoMassimale.SDF_EDIFICIO), True)
            End If

        Else

            ' Tracks whether a row has been written yet, both to pick the first-row writer and to
            ' decide whether the placeholder is needed.
            Dim primaRiga As Boolean = True

            ' Same filter as EdificioHaTrainati: the two driving types are skipped and only
            ' interventions present in the record are written.
            For Each intervento As MassimaleIntervento In massimale.Interventi.Values
                'Se non trainto salta
                If intervento.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.SUPER_EDIFICIO Then Continue For
                If intervento.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.SDF_EDIFICIO Then Continue For

                If massimale.InterventoPresente(intervento.TipoIntervento) Then
                    If primaRiga Then
                        HTML_ScriviRigaEdificio(fileWriter, massimale, intervento, True)
                    Else
                        HTML_ScriviRigaMassimale(fileWriter, intervento, True)
                    End If

                    primaRiga = False
                End If

            Next

            ' Still True means no driven intervention was written, so a single placeholder row
            ' keeps the building cells visible.
            If primaRiga Then
                'nessun intervento TRAINATO ANCHE SDF TRANI effettuato
                'stampa riga vuota
                HTML_ScriviRigaEdificioVuota(fileWriter, massimale, "Nessun intervento trainato")
            End If
        End If

        'Chiudi Tabella
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

    End Sub

#End Region

#Region "Stampe ALTRI Bonus"
    ''' <summary>
    ''' Building-level table for the other bonuses: every present intervention gets a row, the first
    ''' also carrying the building cells, and a placeholder row appears when none is present.
    ''' </summary>
    Private Sub HTML_ScriviTabellaEdificio(ByVal fileWriter As IO.StreamWriter, ByVal MassimaliSpesa As ValutazioneMassimaliSpesa)
        On Error Resume Next
        Dim massimale As MassimaleUI = MassimaliSpesa.MassimaliEdificio

        HTML_Apri_div(fileWriter, WIDTH_HTML, "", "")
        HTML_ApriTabella(fileWriter, "100%")
        HTML_RESETColoreRiga()

        HTML_ScriviIntestazioneEdificio(fileWriter)

        Dim primaRiga As Boolean = True

        ' When the per-unit SDF intervention is present regardless of cost, rows are written with
        ' scriviRimanenza False, so interventions without a positive cap show "-" as remainder and
        ' are not marked red.
        Dim escludiCosto As Boolean = massimale.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.SDF_UI)

        ' Unlike the 110% building table, no type is skipped here; presence in the record is the
        ' only filter.
        For Each intervento As MassimaleIntervento In massimale.Interventi.Values
            If Not massimale.InterventoPresente(intervento.TipoIntervento) Then Continue For

            If primaRiga Then
                ' The rowspan of this first row is the fixed value set in HTML_ScriviRigaEdificio,
                ' not the number of rows actually written.
                HTML_ScriviRigaEdificio(fileWriter, massimale, intervento, Not escludiCosto)
            Else
                HTML_ScriviRigaMassimale(fileWriter, intervento, Not escludiCosto)
            End If

            primaRiga = False
        Next

        ' No present intervention: a single placeholder row with dashes.
        If primaRiga Then
            'nessun intervento
            'stampa riga vuota
            HTML_ScriviRigaEdificioVuota(fileWriter, massimale, "Nessun intervento")
        End If

        'Chiudi Tabella
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)
    End Sub

    ''' <summary>
    ''' Shared by both building tables. Widths 200 + 50 + 60 + 260 + 8 × 90 add up to 1290 px,
    ''' matching WIDTH_HTML; the column order must match the cell order in the twelve-column
    ''' HTML_ScriviRigaMassimale.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneEdificio(ByVal fileWriter As IO.StreamWriter)

        fileWriter.WriteLine(String.Format("<tr class='{0}' style='background-color:{1};'>", "align_center", pColoreRiga))
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:200px;'>&nbsp;NOME DEL CONDOMINIO</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:50px;'>NR.UI</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:60px;'>Pertinenze</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:260px;'>INTERVENTI PREVISTI</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>COSTO</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>ALTRI<br/>COSTI</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>IVA</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>COMPENSO</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>SPESA<br/>MASSIMA</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>SPESA<br/>DETRAIBILE</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>DETRAZIONE</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px; border-right: 1px solid #A3A3A3;'>RIMANENZA</td> ")

        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' First row of a building table. It formats the intervention's amounts, hides the remainder
    ''' when scriviRimanenza is False and there is no positive cap, and writes the building cells
    ''' with a fixed row span of 8.
    ''' </summary>
    Private Sub HTML_ScriviRigaEdificio(ByVal fileWriter As IO.StreamWriter, ByVal massimale As MassimaleUI, ByVal intervento As MassimaleIntervento, ByVal scriviRimanenza As Boolean)
        On Error Resume Next

        'Dati
        Dim costo As String = intervento.Costo.ToString("N2")
        Dim IVA As String = intervento.IVA.ToString("N2")
        Dim altriCosti As String = intervento.AltriCosti.ToString("N2")
        Dim compenso As String = intervento.Compenso.ToString("N2")
        ' IIf evaluates both branches before choosing, so ToString runs even when "-" is picked;
        ' with a cap of 0 the cell reads "-".
        Dim spesaMax As String = IIf(intervento.SpesaMassima > 0, intervento.SpesaMassima.ToString("N2"), "-")
        Dim spesaDetr As String = IIf(intervento.SpesaDetraibile > 0, intervento.SpesaDetraibile.ToString("N2"), "-")
        Dim detrazione As String = IIf(intervento.Detrazione > 0, intervento.Detrazione.ToString("N2"), "-")
        Dim rimanenza As String = intervento.Rimanenza.ToString("N2")
        Dim rosso As Boolean = intervento.Rimanenza > 0

        ' Example: scriviRimanenza False and SpesaMassima 0 give "-" and no red, even if Rimanenza
        ' were 500; with SpesaMassima 1000 the real remainder is kept.
        If Not scriviRimanenza AndAlso intervento.SpesaMassima <= 0 Then
            rimanenza = "-"
            rosso = False
        End If

        'scrive
        HTML_ScriviRigaMassimale(fileWriter, 8, massimale.Nome, massimale.NrUI, massimale.NrPertinenze, intervento.Intervento, costo, altriCosti, IVA, compenso, spesaMax, spesaDetr, detrazione, rimanenza, rosso)

    End Sub

    ''' <summary>
    ''' Placeholder row used when no intervention qualifies: building cells with a row span of 1,
    ''' the given text in the intervention column and "-" in every amount column.
    ''' </summary>
    Private Sub HTML_ScriviRigaEdificioVuota(ByVal fileWriter As IO.StreamWriter, ByVal massimale As MassimaleUI, ByVal testo As String)
        On Error Resume Next

        HTML_ScriviRigaMassimale(fileWriter, 1, massimale.Nome, massimale.NrUI, massimale.NrPertinenze, testo, "-", "-", "-", "-", "-", "-", "-", "-", False)

    End Sub

    ''' <summary>
    ''' Per-unit table: for each unit, the first present intervention writes the unit cells with a
    ''' row span equal to the number of present interventions, and the rest write only the
    ''' intervention cells. A unit with no present intervention writes no row at all.
    ''' </summary>
    Private Sub HTML_ScriviTabellaUI(ByVal fileWriter As IO.StreamWriter, ByVal MassimaliSpesa As ValutazioneMassimaliSpesa)
        On Error Resume Next

        HTML_Apri_div(fileWriter, WIDTH_HTML, "", "")
        HTML_ApriTabella(fileWriter, "100%")
        HTML_RESETColoreRiga()

        HTML_ScriviIntestazioneUI(fileWriter)

        ' Units appear in the enumeration order of MassimaliUI.
        For Each massimale As MassimaleUI In MassimaliSpesa.MassimaliUI.Values
            Dim primaIntervento As Boolean = True
            ' Computed per unit, so a unit where the SDF per-unit intervention is present hides
            ' non-capped remainders only within its own rows.
            Dim escludiCosto As Boolean = massimale.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.SDF_UI)

            For Each intervento As MassimaleIntervento In massimale.Interventi.Values
                ' This presence filter must stay identical to the count in HTML_ScriviRigaUI,
                ' otherwise the row span of the unit cells would not match the rows written.
                If Not massimale.InterventoPresente(intervento.TipoIntervento) Then Continue For

                If primaIntervento Then
                    ' Only the first row opens the spanning unit cells; later rows rely on that
                    ' span to keep their columns aligned.
                    HTML_ScriviRigaUI(fileWriter, massimale, intervento, Not escludiCosto)
                Else
                    HTML_ScriviRigaMassimale(fileWriter, intervento, Not escludiCosto)
                End If

                primaIntervento = False
            Next

        Next

        'Chiudi Tabella
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

    End Sub

    ''' <summary>
    ''' Same column layout and widths as the building header (1290 px in total); the second column
    ''' shows the IRPEF check mark instead of a unit count.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneUI(ByVal fileWriter As IO.StreamWriter)
        fileWriter.WriteLine(String.Format("<tr class='{0}' style='background-color:{1};'>", "align_center", pColoreRiga))
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:200px;'>&nbsp;Nome unità immobiliare</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:50px;'>IRPEF</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:60px;'>Pertinenze</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:260px;'>Interventi previsti</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Costo</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Altri<br/>costi</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>IVA</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Compenso</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Spesa<br/>massima</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Spesa<br/>detraibile</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Detrazione</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px; border-right: 1px solid #A3A3A3;'>Rimanenza</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' First row of a unit block. It counts the unit's present interventions for the row span,
    ''' formats the amounts as the building row does, and writes a check mark in the IRPEF column
    ''' when massimale.IRPEF is set.
    ''' </summary>
    Private Sub HTML_ScriviRigaUI(ByVal fileWriter As IO.StreamWriter, ByVal massimale As MassimaleUI, ByVal intervento As MassimaleIntervento, ByVal scriviRimanenza As Boolean)
        On Error Resume Next
        'Numero righe per gestire il rowspan
        Dim riga As Integer = 0
        ' Example: a unit with four interventions of which three are present gives riga = 3, so
        ' the name, IRPEF and pertinence cells span this row and the next two.
        For Each i As MassimaleIntervento In massimale.Interventi.Values
            If massimale.InterventoPresente(i.TipoIntervento) Then
                riga += 1
            End If
        Next
        'Dati
        Dim costo As String = intervento.Costo.ToString("N2")
        Dim IVA As String = intervento.IVA.ToString("N2")
        Dim altriCosti As String = intervento.AltriCosti.ToString("N2")
        Dim compenso As String = intervento.Compenso.ToString("N2")
        Dim spesaMax As String = IIf(intervento.SpesaMassima > 0, intervento.SpesaMassima.ToString("N2"), "-")
        Dim spesaDetr As String = IIf(intervento.SpesaDetraibile > 0, intervento.SpesaDetraibile.ToString("N2"), "-")
        Dim detrazione As String = IIf(intervento.Detrazione > 0, intervento.Detrazione.ToString("N2"), "-")
        Dim rimanenza As String = intervento.Rimanenza.ToString("N2")
        Dim rosso As Boolean = intervento.Rimanenza > 0

        ' Same remainder-hiding rule as the building first row, with no exception for the SDF
        ' per-unit type.
        If Not scriviRimanenza AndAlso intervento.SpesaMassima <= 0 Then
            rimanenza = "-"
            rosso = False
        End If

        'scrive
        HTML_ScriviRigaMassimale(fileWriter, riga, massimale.Nome, IIf(massimale.IRPEF, mdHTML.CheckMarkHeavy, "&nbsp;"), massimale.NrPertinenze, intervento.Intervento, costo, altriCosti, IVA, compenso, spesaMax, spesaDetr, detrazione, rimanenza, rosso)
    End Sub

    Private Sub HTML_ScriviRigaUIVuota(ByVal fileWriter As IO.StreamWriter, ByVal massimale As MassimaleUI)
        On Error Resume Next
        'scrive
        HTML_ScriviRigaMassimale(fileWriter, 1, massimale.Nome, IIf(massimale.IRPEF, mdHTML.CheckMarkHeavy, "&nbsp;"), massimale.NrPertinenze, "Nessun intervento trainato", "-", "-", "-", "-", "-", "-", "-", "-", False)
    End Sub

    'scrive riga intervento Massimale
    Private Sub HTML_ScriviRigaMassimale(ByVal fileWriter As IO.StreamWriter, ByVal intervento As MassimaleIntervento, ByVal scriviRimanenza As Boolean)
        ' Follow-up row of a building or unit block: empty text makes the row writer skip the
        ' three spanning cells. Unlike the first-row writers, the SDF per-unit intervention keeps
        ' its real remainder and red flag even when scriviRimanenza is False.
        On Error Resume Next
        'Dati
        Dim costo As String = intervento.Costo.ToString("N2")
        Dim IVA As String = intervento.IVA.ToString("N2")
        Dim altriCosti As String = intervento.AltriCosti.ToString("N2")
        Dim compenso As String = intervento.Compenso.ToString("N2")
        Dim spesaMax As String = IIf(intervento.SpesaMassima > 0, intervento.SpesaMassima.ToString("N2"), "-")
        Dim spesaDetr As String = IIf(intervento.SpesaDetraibile > 0, intervento.SpesaDetraibile.ToString("N2"), "-")
        Dim detrazione As String = IIf(intervento.Detrazione > 0, intervento.Detrazione.ToString("N2"), "-")
        Dim rimanenza As String = intervento.Rimanenza.ToString("N2")
        Dim rosso As Boolean = intervento.Rimanenza > 0

        ' Example: SDF_UI with SpesaMassima 0 and Rimanenza 200 still shows the remainder in red;
        ' any other type in the same case shows "-".
        If Not scriviRimanenza AndAlso intervento.SpesaMassima <= 0 AndAlso intervento.TipoIntervento <> MassimaleIntervento.TipoInterventoMassimale.SDF_UI Then
            rimanenza = "-"
            rosso = False
        End If

        'scrive
        HTML_ScriviRigaMassimale(fileWriter, 1, String.Empty, String.Empty, String.Empty, intervento.Intervento, costo, altriCosti, IVA, compenso, spesaMax, spesaDetr, detrazione, rimanenza, rosso)

    End Sub

    ''' <summary>
    ''' Writes one data row of the building and unit tables. A non-empty text marks a block's first
    ''' row and adds three cells spanning nrInterventi rows; follow-up rows pass empty text so the
    ''' spanned cells are not repeated.
    ''' </summary>
    Private Sub HTML_ScriviRigaMassimale(ByVal fileWriter As IO.StreamWriter, ByVal nrInterventi As Integer, ByVal text As String, ByVal irpef As String, ByVal pertinenze As String, ByVal intervento As String, ByVal costo As String, ByVal altro As String, ByVal iva As String, ByVal compenso As String, ByVal spesaMax As String, ByVal spesaDetr As String, ByVal detrazione As String, ByVal rimanenza As String, ByVal rosso As Boolean)
        On Error Resume Next

        HTML_Apritr(fileWriter, pColoreRiga)
        'Se Text, significa prima riga della tabella massime. Se devo stampare per più righe faccio anche il rowspan
        If Not String.IsNullOrEmpty(text) Then
            ' The values are written into the markup as-is, without escaping, so names go straight
            ' into the page.
            fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;' rowspan='" & nrInterventi & "'>" & text & "</td> ")
            fileWriter.WriteLine("<td class='riga_edificio align_center' rowspan='" & nrInterventi & "'>" & irpef & "</td> ")
            fileWriter.WriteLine("<td class='riga_edificio align_center' rowspan='" & nrInterventi & "'>" & pertinenze & "</td> ")
        End If

        ' These nine cells are written on every row and follow the header's column order from
        ' "interventi previsti" to the remainder.
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;'>" & intervento & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & costo & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & altro & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & iva & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & compenso & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & spesaMax & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & spesaDetr & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & detrazione & "</td> ")

        ' Red remainder whenever the caller's flag is set, i.e. a positive remainder that was not
        ' hidden by the scriviRimanenza rule.
        If rosso Then
            'ROSSO se superiore al massimale
            fileWriter.WriteLine("<td class='riga_edificio testo_rosso align_right' style='border-right: 1px solid #A3A3A3;'>" & rimanenza & "</td> ")
        Else
            fileWriter.WriteLine("<td class='riga_edificio align_right' style='border-right: 1px solid #A3A3A3;'>" & rimanenza & "</td> ")
        End If

        HTML_Chiudi_tr(fileWriter)

        ' Advances the alternating colour after each row, including placeholder rows.
        HTML_coloreRiga()

    End Sub

#End Region

#Region "Link HTML"
    ''' <summary>
    ''' Builds the fonts and the eleven bonus links once; the Nothing check keeps a second call from
    ''' adding the links to PanelTab again.
    ''' </summary>
    Private Sub InitLink()
        On Error Resume Next
        'Font
        FontTab = clFont.FontStandard(12, False)
        FontTabBold = New Font(FontTab.FontFamily, FontTab.Size, FontStyle.Bold)
        'Padding del contenitore
        PanelTab.Padding = New Padding(10)
        PanelTab.AutoSize = True
        'Link
        If ListaLink Is Nothing Then
            ' Keys are added in a fixed order, and that order decides the left-to-right position
            ' of the links in MostraLink.
            ListaLink = New Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, LinkLabel)

            ' SUPERBONUS is always first and is the only link MostraLink shows without checking
            ' for a page file.
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, CreaLink(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, CreaLink(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, CreaLink(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, CreaLink(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_ACCESSIBILITA, CreaLink(clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_ACCESSIBILITA))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.MOBILI_ELETTRODOMESTICI_ALTRO, CreaLink(clSingoloBonus.E_TIPO_BONUS.MOBILI_ELETTRODOMESTICI_ALTRO))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SCHERMATURE_MOBILI, CreaLink(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SCHERMATURE_MOBILI))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_INVISIBILE, CreaLink(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_INVISIBILE))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SERRAMENTI, CreaLink(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SERRAMENTI))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_FRV_BIOMASSA, CreaLink(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_FRV_BIOMASSA))
            ListaLink.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_STRUTTURE, CreaLink(clSingoloBonus.E_TIPO_BONUS.BONUS_CASA_STRUTTURE))
        End If
    End Sub

    ''' <summary>
    ''' Creates one link for a bonus type, with its tooltip and click handler, adds it to PanelTab
    ''' and returns it so InitLink can store it in ListaLink.
    ''' </summary>
    Private Function CreaLink(ByVal tipo As clSingoloBonus.E_TIPO_BONUS) As LinkLabel
        On Error Resume Next
        'Dati del bonus
        Dim bonus As New clSingoloBonus(tipo)

        'Crea link
        Dim Link As New LinkLabel
        ' This initial font is replaced by FontTab or FontTabBold as soon as LinkSelezionato runs.
        Link.Font = Programma.fontNuovo
        Link.LinkBehavior = LinkBehavior.HoverUnderline
        Link.LinkColor = Color.Black
        Link.AutoSize = True

        'Crea HED
        Dim HED As String = String.Format("{0} {1}%", bonus.Nome.ToUpper, bonus.Percentuale.ToString("N0"))

        'Crea formato tooltip
        Dim HTE As String = "Consulta il quadro riepilogativo dei massimali di spesa per " & HED
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Link, HED, HTE, Nothing)

        'Testo
        If tipo = clSingoloBonus.E_TIPO_BONUS.SUPERBONUS Then
            ' The 110% link shows the full name with percentage; the others use the abbreviated
            ' name, e.g. an abbreviation "ECO" with 65 gives "ECO 65%".
            Link.Text = HED
        Else
            Link.Text = String.Format("{0} {1}%", bonus.NomeAbbreviato.ToUpper, bonus.Percentuale.ToString("N0"))
        End If

        ' The bonus type is stored as an integer in Tag and converted back to the enum in
        ' LinkBonusClicked.
        Link.Tag = CInt(bonus.TipoDiBonus)

        'Aggiunge Link
        AddHandler Link.LinkClicked, AddressOf LinkBonusClicked
        ' Added hidden to the layout; MostraLink sets visibility and position.
        PanelTab.Controls.Add(Link)

        'Ritorna controllo
        Return Link
    End Function

    ''' <summary>
    ''' Opens the page of the clicked bonus for the remembered scenario and then tells the host that
    ''' the selection changed.
    ''' </summary>
    Private Sub LinkBonusClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        On Error Resume Next

        ' sender is typed Object, so Tag is read by late binding; the integer stored by CreaLink
        ' is converted back to the bonus type.
        MostraScenario(GuidScenario, CType(sender.tag, TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS))
        ' Raised after the page and the bold link are updated, so a handler reading
        ' BonusSelezionato sees the new choice.
        RaiseEvent CambiataSelezione()

    End Sub

    ''' <summary>
    ''' Resets every link to the normal font, then makes the given one bold. If tipo has no link,
    ''' the indexer fails and is skipped, so no link is bold and BonusSelezionato falls back to
    ''' SUPERBONUS.
    ''' </summary>
    Private Sub LinkSelezionato(ByVal tipo As clSingoloBonus.E_TIPO_BONUS)
        On Error Resume Next

        'Pulisce
        ListaLink.Keys.ToList.ForEach(Sub(p) ListaLink(p).Font = FontTab)
        'Imposta in grassetto
        ListaLink(tipo).Font = FontTabBold

    End Sub

    ''' <summary>
    ''' Rebuilds the link bar for one scenario: hides all links, then places the 110% link and each
    ''' link whose page exists side by side from the left. The panel is shown only when at least one
    ''' page other than 110% exists.
    ''' </summary>
    Private Sub MostraLink(ByVal GUID As String)
        On Error Resume Next

        ' Starting from all hidden means links for pages deleted since the last call do not stay
        ' visible.
        NascondiLink()
        ' One directory listing is read up front, and every link is checked against it instead of
        ' probing the disk for each bonus.
        Dim fileScenari As List(Of String) = IO.Directory.GetFiles(ClGlobal.folderTemp, "MASSIMALI_SCENARI_" & GUID & "*.htm").ToList

        ' Layout values in pixels: the first link starts 20 in from the left and 10 from the top,
        ' and each later link starts 20 after the previous link's right edge.
        Dim left As Integer = 20
        Dim top As Integer = 10
        Dim separazione As Integer = 20
        Dim trovato As Boolean = False

        ' Links are placed in ListaLink order; hidden links take no space, so visible ones close
        ' up.
        For Each tipoBonus As clSingoloBonus.E_TIPO_BONUS In ListaLink.Keys
            Dim link As LinkLabel = ListaLink(tipoBonus)
            'SUPER BONUS SEMPRE TRUE 
            If tipoBonus = clSingoloBonus.E_TIPO_BONUS.SUPERBONUS Then
                ' Example: the 110% link, 150 px wide, is placed at x = 20, its Right becomes 170,
                ' and the next visible link goes to x = 190.
                link.Visible = True
                link.Location = New Point(left, top)
                left = link.Right + separazione
            Else
                'controlli su eventuali altri file 
                Dim pageScenariBonus As String = RecuperaNomeHTML(ClGlobal.folderTemp, GUID, tipoBonus)
                'Se l'html del bonus considerato esiste
                If fileScenari.Contains(pageScenariBonus) Then
                    ' The match is an exact string comparison between the listed path and the name
                    ' built by RecuperaNomeHTML, both formed from the same temp folder.
                    link.Visible = True
                    link.Location = New Point(left, top)
                    left = link.Right + separazione
                    trovato = True
                End If
            End If

            link = Nothing

        Next

        ' The 110% link alone does not set trovato, so with only the 110% page the whole bar stays
        ' hidden.
        PanelTab.Visible = trovato

    End Sub

    ''' <summary>
    ''' Hides the panel and every link; MostraLink calls it first to start from a clean state.
    ''' </summary>
    Private Sub NascondiLink()
        PanelTab.Visible = False
        ListaLink.Keys.ToList.ForEach(Sub(p) ListaLink(p).Visible = False)
    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Turns in-page anchors into events: the part after the last "#" is taken, cut at "|" if
    ''' present, and compared without regard to case. Navigation is never cancelled here.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next

        Dim page As String = e.Url.OriginalString
        ' With no "#", LastIndexOf gives -1 and Substring(0) keeps the whole URL, which normally
        ' matches neither case. Example: "...MASSIMALI_HOME.htm#scenario|1" gives "scenario|1".
        page = page.Substring(page.LastIndexOf("#") + 1)

        Dim target As String
        ' Everything from the first "|" on is dropped, so "scenario|1" yields the target
        ' "scenario".
        If page.Contains("|") Then
            target = page.Remove(page.IndexOf("|"))
        Else
            target = page
        End If
        'select case target
        Select Case target.ToUpper
            ' "SCENARIO" raises CalcolaScenario and "SDF" raises CalcolaSDF; any other target
            ' raises nothing.
            Case "SCENARIO"
                RaiseEvent CalcolaScenario()
            Case "SDF"
                RaiseEvent CalcolaSDF()
        End Select


    End Sub

    ''' <summary>
    ''' Draws a silver separator along the bottom edge of the link panel on each repaint.
    ''' </summary>
    Private Sub PanelTab_Paint(sender As Object, e As PaintEventArgs) Handles PanelTab.Paint
        On Error Resume Next

        ' The line runs at Height - 1 so it stays inside the client area, e.g. at y = 39 for a 40
        ' px tall panel.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)

    End Sub

#End Region

End Class
End Namespace
