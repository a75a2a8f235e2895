' Builds the tax-bonus results pages as HTML files in the program's temp folder and shows them in
' an embedded browser inside a user control. NewLoad must run first: it sets the home-page path
' and the per-scenario file-name pattern, and copies the stylesheet next to them.
' HTML_CreaPrincipale writes the home page, which lists the scenario's interventions.
' HTML_CreaBonus writes one scenario page with a coloured table per bonus plus a building summary,
' and MostraScenario later reopens that page by GUID. The toolbar buttons and '#'-anchored links
' clicked inside the pages are turned into CalcolaScenario and CalcolaSDF events for the host form
' to handle.
Imports Termolog.Strumenti.ControlliStringhe
Imports Termolog.mdHTML
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.Archivi.BonusFiscali
Imports Termolog.Archivi.Certificazione

Public Class ctrRisultatiBonusFiscali

    ''' <summary>
    ''' Raised by the recalculate button and by page links whose anchor command is "SCENARIO"; this
    ''' control does no recalculation itself and leaves it to whoever handles the event.
    ''' </summary>
    Public Event CalcolaScenario()
    Public Event CalcolaSDF()

    ''' <summary>
    ''' Full path of the home page in the temp folder; set by NewLoad and used as the fallback page
    ''' whenever no scenario page exists.
    ''' </summary>
    Private pFileHTML_BONUS_HOME As String
    ''' <summary>
    ''' Composite format pattern whose {0} is replaced by a scenario GUID, so each scenario gets its
    ''' own file; for GUID "abc" it gives "DETRAZIONI_SCENARI_abc.htm" in the temp folder.
    ''' </summary>
    Private pFileHTML_BONUS_SCENARI As String
    ''' <summary>
    ''' Current row background handed to HTML_Apritr. It is passed to mdHTML.HTML_RESETColoreRiga
    ''' before each table and to mdHTML.HTML_coloreRiga after each row, so row colours follow
    ''' whatever those helpers do with it.
    ''' </summary>
    Private pColoreRiga As String = "whitesmoke"

    ''' <summary>
    ''' Given the same temp folder, returns the same name that NewLoad's pattern yields for a GUID,
    ''' so other code can find a scenario page without an instance of this control. With the default
    ''' empty GUID the name ends in "DETRAZIONI_SCENARI_.htm".
    ''' </summary>
    Public Shared Function RecuperaNomeHTML(ByVal FolderTemp As String, Optional ByVal guidScenario As String = "") As String
        On Error Resume Next

        Return IO.Path.Combine(FolderTemp, "DETRAZIONI_SCENARI_" & guidScenario & ".htm")
    End Function

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        WebBrowser1.IsWebBrowserContextMenuEnabled = False

        ToolStripVerifiche.Renderer = New Termolog.Strumenti.MyRendererToolbarPiatta()
        ToolStripVerifiche.Padding = New System.Windows.Forms.Padding(8, 0, 0, 3)

        butRicalcola.Image = Archivi.My.Resources.Resources.calcola_24
        butStampa.Image = Archivi.My.Resources.Resources.stampa_
        Me.PanelToolstrip.Visible = False

    End Sub
    ''' <summary>
    ''' Reopens a scenario page already written by HTML_CreaBonus. Printing is disabled first and
    ''' enabled only when the scenario file exists; otherwise the home page is shown and printing
    ''' stays off.
    ''' </summary>
    Public Sub MostraScenario(ByVal GUID As String)
        On Error Resume Next

        butStampa.Enabled = False

        Dim FileHTML_SCENARIO As String = String.Format(pFileHTML_BONUS_SCENARI, GUID)

        If IO.File.Exists(FileHTML_SCENARIO) Then

            WebBrowser1.Navigate(FileHTML_SCENARIO, False)

            butStampa.Enabled = True

        Else

            WebBrowser1.Navigate(pFileHTML_BONUS_HOME, False)

        End If

    End Sub


    ''' <summary>
    ''' Must run before any page is built or shown, because every other method reads the two paths
    ''' set here from ClGlobal.folderTemp.
    ''' </summary>
    Public Sub NewLoad()
        On Error Resume Next

        pFileHTML_BONUS_HOME = IO.Path.Combine(ClGlobal.folderTemp, "DETRAZIONI_HOME.htm")
        pFileHTML_BONUS_SCENARI = IO.Path.Combine(ClGlobal.folderTemp, "DETRAZIONI_SCENARI_{0}.htm")

        ' The generated pages link 'css.css' by a relative path, so the stylesheet is copied
        ' beside them; an existing copy is overwritten so it stays in step with the program
        ' folder. If the source file is missing nothing is copied and the pages render without it.
        Dim FileCssORIGINE As String = IO.Path.Combine(Programma.Folder_PagineHtml(), "css.css")
        If IO.File.Exists(FileCssORIGINE) Then

            Dim FileCssDESTINAZIONE As String = IO.Path.Combine(ClGlobal.folderTemp, "css.css")

            IO.File.Copy(FileCssORIGINE, FileCssDESTINAZIONE, True)

        End If

    End Sub
    ''' <summary>
    ''' Opens the browser's print preview for the page currently shown.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next

        Const NOMEFILE_CONF As String = "stampaColori.txt"

        Dim FileConf As String = IO.Path.Combine(Programma.Folder_INI, NOMEFILE_CONF)

        ' The colour-printing hint is shown only while the marker file is absent.
        If Not IO.File.Exists(FileConf) Then

            MsgBox("Puoi impostare la stampa a colori della tabella dei Bonus accedendo al comando 'Imposta pagina (ALT+U)' e spuntando l'opzione 'Stampa a colori e immagini di sfondo'", MsgBoxStyle.Information, My.Resources.Attenzione)

        End If

        WebBrowser1.ShowPrintPreviewDialog()

        ' Writing the marker after the preview means the hint appears only on the first print;
        ' deleting stampaColori.txt brings it back.
        IO.File.WriteAllText(FileConf, "1")

    End Sub

    ''' <summary>
    ''' Rewrites the home page and displays it. With SuperBonusProgettista a fixed two-level list is
    ''' written; otherwise the scenario's replacements are listed, and a Nothing scenario leaves the
    ''' outer list empty. Printing is left disabled afterwards.
    ''' </summary>
    Public Sub HTML_CreaPrincipale(ByVal pScenario As Certificazione.Scenario)
        On Error Resume Next

        butStampa.Enabled = False

        ' The browser is hidden and moved away from the home page while that same file is
        ' rewritten, then shown again once the writer is closed.
        Me.WebBrowser1.Visible = False

        WebBrowser1.Navigate("_blank", False)

        Dim fileWriter As IO.StreamWriter
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter(pFileHTML_BONUS_HOME, False)


        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head> ")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fileWriter.WriteLine("<title>Documento senza titolo</title> ")
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        fileWriter.WriteLine("</head> ")
        fileWriter.WriteLine("<body  class='CONTENUTI'> ")

        fileWriter.WriteLine("<p class='CONTENUTI'>In questa finestra puoi valutare le opportunità fiscali previste dall’Ecobonus per gli interventi inseriti.</p>")

        fileWriter.WriteLine(HTML_ElencoPuntato_Open)

        ' In designer mode the page does not depend on pScenario at all.
        If ClGlobal.prog.SuperBonusProgettista Then

            fileWriter.WriteLine(HTML_ElementoLista_Open)
            fileWriter.WriteLine("Confronta lo stato di progetto con lo stato ANTE operam impostato.")
            fileWriter.WriteLine(HTML_ElencoPuntato_Open)

            fileWriter.WriteLine(HTML_ElementoLista_Open)
            fileWriter.WriteLine("Calcola Stato di progetto")
            fileWriter.WriteLine(HTML_ElementoLista_Close)

            fileWriter.WriteLine(HTML_ElencoPuntato_Close)
            fileWriter.WriteLine(HTML_ElementoLista_Close)

        Else

            If pScenario IsNot Nothing Then
                Dim nrSostituzioni As Integer = 0

                fileWriter.WriteLine(HTML_ElementoLista_Open)
                fileWriter.WriteLine("Confronta lo stato di fatto con l'intervento creato che comprende i seguenti scenari")
                fileWriter.WriteLine(HTML_ElencoPuntato_Open)

                Dim item As Certificazione.Sostituzione
                For Each item In pScenario.Sostituzioni

                    ' Envelope-related replacement types are always listed; plant-related types
                    ' are listed only when SuperBonus is set, and any other type, such as a pump
                    ' replacement, is never listed.
                    Select Case item.Tipo

                        Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE

                            fileWriter.WriteLine(HTML_ElementoLista_Open)
                            fileWriter.WriteLine(item.TestoSostituzione)
                            fileWriter.WriteLine(HTML_ElementoLista_Close)

                            nrSostituzioni += 1

                        Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE, _
                             Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS

                            If ClGlobal.prog.SuperBonus Then

                                fileWriter.WriteLine(HTML_ElementoLista_Open)
                                fileWriter.WriteLine(item.TestoSostituzione)
                                fileWriter.WriteLine(HTML_ElementoLista_Close)

                                nrSostituzioni += 1

                            End If


                    End Select
                Next

                fileWriter.WriteLine(HTML_ElencoPuntato_Close)
                fileWriter.WriteLine(HTML_ElementoLista_Close)

            End If

        End If

        ' Closes the outer list opened before the branch, so it is balanced on every path,
        ' including the empty one.
        fileWriter.WriteLine(HTML_ElencoPuntato_Close)


        fileWriter.WriteLine("<p class='CONTENUTI'>Clicca sul comando Verifica per effettuare la valutazione dell´accesso ai bonus fiscali.</p>")

        fileWriter.WriteLine("</body>")
        fileWriter.WriteLine("</html>")
        ' The writer is closed before navigation so the browser reads a complete file.
        fileWriter.Close()

        Me.WebBrowser1.Visible = True
        WebBrowser1.Navigate(pFileHTML_BONUS_HOME, False)
    End Sub

    ''' <summary>
    ''' Writes and shows the page for the scenario chosen by the user. Before each bonus table is
    ''' drawn, some entries get their Accessibile flag or Note changed here for photovoltaic-only
    ''' and thermal-only scenarios. pGUID_SCENARIO_2013 is used only to look up the heating system
    ''' name for the building section heading.
    ''' </summary>
    Public Sub HTML_CreaBonus(ByVal pScenarioSelezionatoDallUtente As Certificazione.Scenario, ByVal pGUID_SCENARIO_2013 As String)
        On Error Resume Next

        butStampa.Enabled = False

        Me.WebBrowser1.Visible = False

        WebBrowser1.Navigate("_blank", False)

        ' fileWriter starts as Nothing and is handed to HTML_ScriviIntestazione together with the
        ' target path; every later write in this method goes through this same variable.
        Dim fileWriter As IO.StreamWriter = Nothing

        ' The file name comes from the GUID of the selected scenario, which is the same key
        ' MostraScenario later uses to find the page again.
        Dim FileHTML_SCENARIO As String = String.Format(pFileHTML_BONUS_SCENARI, pScenarioSelezionatoDallUtente.GUID)

        Dim appHeader As String = String.Empty

        ' Inline CSS classes built from the colours defined for each bonus type.
        ' HTML_ScriviTabellaBonus picks these class names by string, so renaming one here without
        ' renaming it there leaves cells without a background.
        Dim sBuild As New Text.StringBuilder()

        sBuild.AppendLine(".sfondo_ecobonus{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreChiaroBonus(clSingoloBonus.E_TIPO_BONUS.Ecobonus, False)) & "}")
        sBuild.AppendLine(".sfondo_ecobonus_scuro{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreScuroBonus(clSingoloBonus.E_TIPO_BONUS.Ecobonus, False)) & "}")

        sBuild.AppendLine(".sfondo_facciata{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreChiaroBonus(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, False)) & "}")
        sBuild.AppendLine(".sfondo_facciata_scuro{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreScuroBonus(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, False)) & "}")

        sBuild.AppendLine(".sfondo_super{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreChiaroBonus(clSingoloBonus.E_TIPO_BONUS.SuperBonus, False)) & "}")
        sBuild.AppendLine(".sfondo_super_scuro{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreScuroBonus(clSingoloBonus.E_TIPO_BONUS.SuperBonus, False)) & "}")
        ' The "sfocato" variants pass True to the colour functions. HTML_ScriviTabellaBonus uses
        ' them for superbonus-like tables outside their year of validity.
        sBuild.AppendLine(".sfondo_super_sfocato{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreChiaroBonus(clSingoloBonus.E_TIPO_BONUS.SuperBonus, True)) & "}")
        sBuild.AppendLine(".sfondo_super_scuro_sfocato{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreScuroBonus(clSingoloBonus.E_TIPO_BONUS.SuperBonus, True)) & "}")

        sBuild.AppendLine(".sfondo_casa{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreChiaroBonus(clSingoloBonus.E_TIPO_BONUS.BonusCasa, False)) & "}")
        sBuild.AppendLine(".sfondo_casa_scuro{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColoreScuroBonus(clSingoloBonus.E_TIPO_BONUS.BonusCasa, False)) & "}")

        sBuild.AppendLine(".sfondo_perc{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColorePercentualeBonus(False)) & "}")
        sBuild.AppendLine(".sfondo_perc_sfocato{background-color:" & CostantiColori.ColorToHEX(clSingoloBonus.ColorePercentualeBonus(True)) & "}")


        sBuild.AppendLine(".sfondo_grigio{background-color:" & CostantiColori.ColorToHEX(CostantiColori.GRIGIO_230) & "}")
        sBuild.AppendLine(".sfondo_grigio_scuro{background-color:" & CostantiColori.ColorToHEX(CostantiColori.GRIGIO_215) & "}")

        sBuild.AppendLine(".sfondo_bianco{background-color:" & CostantiColori.ColorToHEX(System.Drawing.Color.White) & "}")

        sBuild.AppendLine(".intestazione_bonus{text-align:center; padding:5px 10px}")
        sBuild.AppendLine(".riga_bonus{text-align:center; padding:10px}")
        ' riga_note styles the notes row spanning all seven columns under each bonus table.
        sBuild.AppendLine(".riga_note{padding:5px; background-color:" & CostantiColori.ColorToHEX(System.Drawing.Color.FromArgb(207, 207, 207)) & "}")


        sBuild.AppendLine(".intestazione_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;}")
        sBuild.AppendLine(".riga_edificio{border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3;}")

        ' appHeader is empty, so the page heading text is empty; the extra CSS and the grey page
        ' background class are passed with it.
        HTML_ScriviIntestazione(fileWriter, FileHTML_SCENARIO, appHeader.ToUpper(), IO.Path.GetFileName(Programma.PathRelXCorrente), sBuild.ToString, "sfondo_grigio")

        'CORPO

        HTML_Apri_div(fileWriter, "", "margin:0 auto; padding:10px;", "sfondo_bianco")

        ' One table is written per entry of AccessoDetrazioni, in the order the dictionary yields
        ' its values.
        For Each bonusItem As Certificazione.AccessoDetrazione In pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiOutput.AccessoDetrazioni.Values


            ' The photovoltaic-only check comes first and takes precedence over SoloTermico. In
            ' this case only Bonus Casa has its accessibility changed; every other bonus keeps its
            ' computed flag and only gets an explanatory note.
            If pScenarioSelezionatoDallUtente.SoloFotovoltaico Then

                If bonusItem.Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.BonusCasa Then

                    ' For example, with SoggettoIRPEF False the Bonus Casa table is drawn grey as
                    ' not accessible, even if the calculation had marked it accessible.
                    bonusItem.Accessibile = ClGlobal.prog.SoggettoIRPEF

                    bonusItem.Note = "L'installazione di pannelli fotovoltaici rientra negli interventi previsti per la detrazione Bonus Casa. " & _
                                     "Nel portale ENEA sulle detrazioni è necessario indicare la potenza di picco dell'impianto"


                Else

                    If bonusItem.Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.SuperBonus Then

                        bonusItem.Note = "Non è possibile accedere al Superbonus 110% perchè non sono presenti interventi trainanti; " & _
                                         "la sola installazione di pannelli fotovoltaici è considerata intervento trainato. Il Superbonus 110% è " & _
                                         "ammesso eventualmente per l'installazione di pannelli fotovoltaici trainati da interventi di miglioramento " & _
                                         "sismico (Sismabonus 110%)"

                    Else

                        bonusItem.Note = "L'installazione di pannelli fotovoltaici non consente l'accesso a questo bonus fiscale. "

                    End If

                End If

            Else

                ' For a thermal-only scenario only a Superbonus already marked not accessible gets
                ' the explanation about the two-class improvement; accessible entries keep their
                ' notes.
                If pScenarioSelezionatoDallUtente.SoloTermico Then

                    If bonusItem.Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.SuperBonus Then

                        If bonusItem.Accessibile = False Then

                            bonusItem.Note = "Lo scenario proposto non può accedere alla detrazione fiscale prevista dal Superbonus 110% perché l’incentivo riguarda interventi di sostituzione dell’impianto di climatizzazione invernale esistente con impianti a collettori solari termici che permettano di realizzare un miglioramento di almeno due classi energetiche. L’intervento proposto non permette di realizzare il miglioramento di due classi energetiche"

                        End If


                    End If

                End If

            End If


            ' Expired bonuses are skipped inside the call, so they produce no table.
            HTML_ScriviTabellaBonus(fileWriter, bonusItem)

        Next

        HTML_CommentoCorsivo(fileWriter, "Si considerano passate tutte le verifiche richieste per poter usufruire dei bonus fiscali.")
        HTML_RigaVuota(fileWriter, 1)

        ' The section title is taken from the heating system name found for the 2013 scenario GUID
        ' in the current building.
        Dim nomeImpianto_2013 As String = ClGlobal.nome_Impianto_RISCALDAMENTO_2013(ClGlobal.edificio, pGUID_SCENARIO_2013)

        HTML_Scrivi_Titolo(fileWriter, "Dati " & nomeImpianto_2013, "")

        ' The building summary comes after every bonus table and the italic note stating that all
        ' required checks are assumed passed.
        HTML_ScriviTabellaEdificio(fileWriter, pScenarioSelezionatoDallUtente)

        HTML_RigaVuota(fileWriter, 1)

        HTML_Chiudi_div(fileWriter)

        HTML_ScriviChiusura(fileWriter)

        Me.WebBrowser1.Visible = True
        ' The browser is shown again and pointed at the new file only after HTML_ScriviChiusura
        ' has ended the document; printing is then enabled.
        WebBrowser1.Navigate(FileHTML_SCENARIO, False)
        butStampa.Enabled = True

    End Sub

    ''' <summary>
    ''' These wrappers let the row helpers change colour without each one passing the field
    ''' explicitly.
    ''' </summary>
    Private Sub HTML_RESETColoreRiga()
        mdHTML.HTML_RESETColoreRiga(pColoreRiga)
    End Sub
    Private Sub HTML_coloreRiga()
        mdHTML.HTML_coloreRiga(pColoreRiga)
    End Sub

    ''' <summary>
    ''' Writes two half-width tables side by side, floated left and right: building use and location
    ''' flags on the left, counts, surface and improvement flags on the right. Each table restarts
    ''' the row colouring so both begin alike.
    ''' </summary>
    Private Sub HTML_ScriviTabellaEdificio(ByVal fileWriter As IO.StreamWriter, ByVal scenario As Certificazione.Scenario)
        On Error Resume Next

        Dim vd As Certificazione.ValutazioneDetrazioni = scenario.ValutazioneDetrazioni

        HTML_Apri_div(fileWriter, "", "", "")

        HTML_Apri_div(fileWriter, "49%; margin: 0 auto; float:left;", "", "")
        HTML_ApriTabella(fileWriter, "100%")

        HTML_RESETColoreRiga()

        HTML_ScriviIntestazioneEdificio(fileWriter, "Destinazione d’uso", clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(vd.DatiInput.Classificazione))
        HTML_ScriviRigaEdificio_SINO(fileWriter, "Adibito ad uso residenziale", vd.DatiInput.Residenziale)
        HTML_ScriviRigaEdificio_SINO(fileWriter, "L’edificio è situato in zona A o in zona B", vd.DatiInput.ZonaAB)
        HTML_ScriviRigaEdificio_SINO(fileWriter, "L’edificio è un immobile ad uso strumentale", vd.DatiInput.Strumentale)
        ' The row asks about a single unit, so it is ticked when the building is not a
        ' condominium.
        HTML_ScriviRigaEdificio_SINO(fileWriter, "L’intervento riguarda una singola unità immobiliare", Not vd.DatiInput.Condominio)

        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

        HTML_Apri_div(fileWriter, "49%; margin: 0 auto; float:right;", "", "")
        HTML_ApriTabella(fileWriter, "100%")

        HTML_RESETColoreRiga()

        ' The first row of each table uses the header style, which also draws the top border.
        HTML_ScriviIntestazioneEdificio(fileWriter, "Numero di unità presenti​", vd.DatiInput.NrUI)
        HTML_ScriviRigaEdificio(fileWriter, "Numero di pertinenze", vd.DatiInput.NrPertinenze)
        ' The surface is rounded to two decimals and formatted with N2 in the current culture,
        ' then suffixed with the square-metre unit.
        HTML_ScriviRigaEdificio(fileWriter, "Superficie disperdente complessiva", Math.Round(vd.DatiInput.Superficie, 2).ToString("N2") & " m²")

        ' The demolition-and-reconstruction row exists only in designer mode and is ticked when
        ' the Law 90 intervention type is new construction or demolition and reconstruction.
        If ClGlobal.prog.SuperBonusProgettista Then
            HTML_ScriviRigaEdificio_SINO(fileWriter, "L’intervento è una demolizione e ricostruzione", ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione)
        End If

        HTML_ScriviRigaEdificio_SINO(fileWriter, "L’intervento comporta il salto di 2 classi energetiche", vd.DatiInput.SaltoDueClassi)

        HTML_ScriviRigaEdificio_SINO(fileWriter, "L’intervento comporta il passaggio della qualità di involucro da bassa ad almeno media", vd.DatiOutput.MiglioratoPrestazione)


        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

        HTML_Chiudi_div(fileWriter)

        ' Written after the outer div is closed, following both floated halves.
        HTML_ScriviClean(fileWriter)

    End Sub
    ''' <summary>
    ''' Header-style row with a 85%/15% split; the value cell carries the right border so the table
    ''' is closed on that side.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneEdificio(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal val As String)
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td class='intestazione_edificio align_left' style='width:85%;'>" & text & "</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio align_center' style='width:15%; border-right: 1px solid #A3A3A3;'>" & val & "</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' True shows the heavy check mark, False writes a non-breaking space so the cell keeps its
    ''' height and borders.
    ''' </summary>
    Private Sub HTML_ScriviRigaEdificio_SINO(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal val As Boolean)
        HTML_ScriviRigaEdificio(fileWriter, text, IIf(val, CheckMarkHeavy, "&nbsp;"))
    End Sub
    Private Sub HTML_ScriviRigaEdificio(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal val As String)
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td class='riga_edificio align_left' >" & text & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_center' style='border-right: 1px solid #A3A3A3;'>" & val & "</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Writes up to two tables for a scenario. The cost/surface table with one row per replacement
    ''' appears only outside designer mode, and its area breakdown only when SuperBonus is off. The
    ''' Superbonus table with maximum spend and deduction appears only when SuperBonus is on.
    ''' </summary>
    Private Sub HTML_ScriviTabellaScenario(ByVal fileWriter As IO.StreamWriter, ByVal scenario As Certificazione.Scenario)
        On Error Resume Next

        HTML_Apri_div(fileWriter, "", "", "")
        HTML_ApriTabella(fileWriter, "100%")

        HTML_RESETColoreRiga()

        If Not ClGlobal.prog.SuperBonusProgettista Then

            HTML_ScriviIntestazioneScenario(fileWriter)
            ' The first row summarises the whole scenario: total cost in euro and intervention
            ' surface in square metres, with no note.
            HTML_ScriviRigaScenario(fileWriter, "Scenario di intervento:", Math.Round(scenario.ValutazioneDetrazioni.DatiInput.Costo, 2).ToString("N2") & " €", Math.Round(scenario.ValutazioneDetrazioni.DatiInput.SuperficieIntervento, 2).ToString("N2") & " m²", "&nbsp;")

            Dim ss As Sostituzione
            For Each ss In scenario.Sostituzioni
                HTML_ScriviRigaScenario(fileWriter, ss)
            Next

            ' The breakdown by area is the non-Superbonus alternative to the Superbonus table
            ' written further down.
            If Not ClGlobal.prog.SuperBonus Then

                With scenario.ValutazioneDetrazioni.DatiInput

                    HTML_ScriviRigaScenario(fileWriter, "Ripartizione per area tematica:", "&nbsp;", "&nbsp;", "&nbsp;")

                    HTML_ScriviRigaScenario(fileWriter, "Sostituzione dei serramenti​", .CostoSerramenti.ToString("N2"), .SuperficieSerramenti.ToString("N2"), "&nbsp;")

                    ' The note gives the opaque intervention surface as a percentage of the
                    ' dispersing surface, rounded to whole units.
                    HTML_ScriviRigaScenario(fileWriter, "Isolamento delle strutture opache", .CostoOpache.ToString("N2"), .SuperficieOpache.ToString("N2"), String.Format("pari al {0}% di superficie disperdente", Math.Round(.InterventoSuperficieOpachePerc, 0).ToString))
                    HTML_ScriviRigaScenario(fileWriter, "&nbsp;&nbsp;Isolamento delle strutture opache delle parti comuni", .CostoOpacheComuni.ToString("N2"), .SuperficieOpacheComuni.ToString("N2"), String.Format("di cui {0} m² ({1}%) di superficie disperdente. Il costo è riferito alla quota eventualmente ammissibile all'ecobonus condomini.", Math.Round(.SuperficieDisperdenteComune, 2).ToString("N2"), Math.Round(.InterventoSuperficieComunePerc, 0).ToString))


                    HTML_ScriviRigaScenario(fileWriter, "&nbsp;&nbsp;Intervento sulla facciata dell'edificio", .CostiFacciata.ToString("N2"), .SuperficieFacciata.ToString("N2"), IIf(.CostiFacciata > 0, "Il costo indicato si riferisce alla quota eventualmente ammissibile al bonus facciate", "&nbsp;"))

                End With

            End If

            HTML_FineTabella(fileWriter)
            HTML_Chiudi_div(fileWriter)

        End If

        ' In designer mode only this table is written, preceded by an empty line.
        If ClGlobal.prog.SuperBonus Then

            HTML_RigaVuota(fileWriter, 1)

            HTML_Apri_div(fileWriter, "", "", "")
            HTML_ApriTabella(fileWriter, "100%")

            HTML_RESETColoreRiga()

            HTML_ScriviIntestazioneScenarioSuperbonus(fileWriter)

            Dim spesaMax As Single
            Dim detrazMax As Single
            Dim noteAggiuntiva As String

            With scenario.ValutazioneDetrazioni.DatiInput

                'Serramenti
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Serramenti(scenario.ValutazioneDetrazioni.DatiInput, scenario.ValutazioneDetrazioni.DatiOutput.Superficie25, 110), 2)
                spesaMax += Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Schermature(scenario.ValutazioneDetrazioni.DatiInput, scenario.ValutazioneDetrazioni.DatiOutput.Superficie25, 110), 2)
                ' Each maximum deduction here is the maximum spend times 1.1; for example a spend
                ' cap of 10000.00 gives a deduction cap of 11000. The window cap adds the
                ' separately rounded window and shading caps, both computed at the 110 rate.
                detrazMax = spesaMax * 1.1
                noteAggiuntiva = "&nbsp;"
                ' Films, mobile shading and dark closures are priced within the window row, so the
                ' note says so when any of them is present.
                If scenario.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE) OrElse scenario.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE) OrElse scenario.HaSostituzioneDi(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE) Then
                    noteAggiuntiva = "il costo è comprensivo di installazione di pellicole solari e/o schermature mobili e/o chiusure oscuranti"
                End If
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Sostituzione dei serramenti​", .CostoSerramenti.ToString("N2"), spesaMax, detrazMax, .SuperficieSerramenti.ToString("N2"), noteAggiuntiva)

                'Strutture opache
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Strutture(scenario.ValutazioneDetrazioni.DatiInput, scenario.ValutazioneDetrazioni.DatiOutput.Superficie25, 110), 2)
                detrazMax = spesaMax * 1.1
                noteAggiuntiva = "&nbsp;"
                If Not ClGlobal.prog.SuperBonusProgettista Then
                    noteAggiuntiva = String.Format("pari al {0}% di superficie disperdente", Math.Round(.InterventoSuperficieOpachePerc, 0).ToString)
                    ' When Superficie25 is false and both windows and structures are involved, the
                    ' note says the window spending is already included in the opaque-structures
                    ' deduction cap.
                    If Not scenario.ValutazioneDetrazioni.DatiOutput.Superficie25 AndAlso .InterventoSuSerramenti AndAlso .InterventoSuStrutture Then
                        noteAggiuntiva &= ", la detrazione massima è comprensiva delle spese sostenute per la sostituzione dei serramenti"
                    End If
                Else
                    If Not scenario.ValutazioneDetrazioni.DatiOutput.Superficie25 AndAlso .InterventoSuSerramenti AndAlso .InterventoSuStrutture Then
                        noteAggiuntiva = "la detrazione massima è comprensiva delle spese sostenute per la sostituzione dei serramenti"
                    End If
                End If
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Isolamento delle strutture opache", .CostoOpache.ToString("N2"), spesaMax, detrazMax, .SuperficieOpache.ToString("N2"), noteAggiuntiva)

                noteAggiuntiva = String.Empty
                ' Outside designer mode the common-parts note starts with the common dispersing
                ' surface and its percentage; the fixed sentence is then always appended.
                If Not ClGlobal.prog.SuperBonusProgettista Then
                    noteAggiuntiva = String.Format("di cui {0} m² ({1}%) di superficie disperdente, ", Math.Round(.SuperficieDisperdenteComune, 2).ToString("N2"), Math.Round(.InterventoSuperficieComunePerc, 0).ToString)
                End If
                noteAggiuntiva &= "ll costo è riferito alla quota eventualmente ammissibile all'ecobonus condomini"

                ' The common-parts row appears only for condominiums. It and the facade and ZNR
                ' rows pass zero caps, which the row writer shows as blank cells, because their
                ' costs fall under other caps or other bonuses.
                If .Condominio Then
                    HTML_ScriviRigaScenarioSuperbonus(fileWriter, "&nbsp;&nbsp;Isolamento delle strutture opache delle parti comuni", .CostoOpacheComuni.ToString("N2"), 0, 0, .SuperficieOpacheComuni.ToString("N2"), noteAggiuntiva)
                End If

                noteAggiuntiva = IIf(.CostiFacciata > 0, "il costo indicato si riferisce alla quota eventualmente ammissibile al bonus facciate", "&nbsp;")
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "&nbsp;&nbsp;Intervento sulla facciata dell'edificio", .CostiFacciata.ToString("N2"), 0, 0, .SuperficieFacciata.ToString("N2"), noteAggiuntiva)

                noteAggiuntiva = IIf(.CostoOpacheZNR > 0, "l'intervento è compreso nei massimali di spesa previsti per l'isolamento delle opache", "&nbsp;")
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "&nbsp;&nbsp;Isolamento della copertura di ZNR", .CostoOpacheZNR.ToString("N2"), 0, 0, .SuperficieOpacheZNR.ToString("N2"), noteAggiuntiva)

                'Gen
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Generatore(scenario.ValutazioneDetrazioni.DatiInput, 110) + _
                                      Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_SolareTermico(scenario.ValutazioneDetrazioni.DatiInput, 110), 2)
                ' Generator and solar-thermal caps are added before rounding, so the central
                ' heating row shows one combined cap next to the summed cost of both.
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Sostituzione della centrale termica", (.CostoGeneratori + .CostoSolareTermico).ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

                'FOTO
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput), 2)
                ' Photovoltaic, battery and charging-station caps are computed without the 110
                ' argument passed to the other limit functions; their deduction is still the cap
                ' times 1.1.
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Installazione di pannelli fotovoltaici​", .CostoFotovoltaico.ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

                'BATT
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput), 2)
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Installazione di batterie d'accumulo fotovoltaico​", .CostoBatterieFotovoltaico.ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

                'COL
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Colonnine(scenario.ValutazioneDetrazioni.DatiInput), 2)
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Installazione di colonnine di ricarica", .CostoColonnine.ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

                'BACS
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_BACS(scenario.ValutazioneDetrazioni.DatiInput, 110), 2)
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Installazione di sistemi BACS", .CostoBACS.ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

                'BARR
                spesaMax = Math.Round(Certificazione.ValutazioneDetrazioni.LimiteSpesaSuperbonus_Barriere(scenario.ValutazioneDetrazioni.DatiInput, 110), 2)
                detrazMax = spesaMax * 1.1
                HTML_ScriviRigaScenarioSuperbonus(fileWriter, "Eliminazione delle barriere architettoniche", .CostoEliminazioneBarriere.ToString("N2"), spesaMax, detrazMax, "-", "&nbsp;")

            End With


            HTML_FineTabella(fileWriter)
            HTML_Chiudi_div(fileWriter)

            ' The closing note applies to every cap in the table above.
            HTML_CommentoCorsivo(fileWriter, "Le spese massime e le detrazioni massime indicate si riferiscono a quanto previsto per il Superbonus 110%​.")

        End If


    End Sub
    ''' <summary>
    ''' Four header cells that match the four cells of every HTML_ScriviRigaScenario row.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneScenario(ByVal fileWriter As IO.StreamWriter)
        On Error Resume Next

        fileWriter.WriteLine("<tr class='" & "align_center" & "' style='background-color:" & Me.pColoreRiga & ";'>")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:550px;'>&nbsp;</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Costo</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Superficie</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='border-right: 1px solid #A3A3A3;'>Note</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Base row writer used by the other overloads; an empty or Nothing note becomes a non-breaking
    ''' space so the last cell keeps its border.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenario(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal costo As String, ByVal area As String, ByVal note As String)
        On Error Resume Next

        HTML_Apritr(fileWriter, Me.pColoreRiga)
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;'>" & text & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & costo & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & area & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='border-right: 1px solid #A3A3A3;'>" & IIf(String.IsNullOrEmpty(note), "&nbsp;", note) & "</td> ")

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Formats numeric cost and area for one replacement: each is rounded to two decimals and
    ''' written with N2, cost with the euro sign and area in metres for thermal bridges or square
    ''' metres otherwise. The text gets an indent and bullet.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenario(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal costo As Single, ByVal area As Single, ByVal note As String, ByVal isPonte As Boolean)
        On Error Resume Next
        Dim unitaMisura As String = " m²"
        If isPonte Then unitaMisura = " m"
        HTML_ScriviRigaScenario(fileWriter, "&nbsp;&nbsp;&bull;" & text, Math.Round(costo, 2).ToString("N2") & " €", Math.Round(area, 2).ToString("N2") & unitaMisura, note)
    End Sub
    ''' <summary>
    ''' Chooses how a replacement appears in the scenario table by its type; types not handled, such
    ''' as pump replacements, write nothing.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenario(ByVal fileWriter As IO.StreamWriter, ByVal s As Sostituzione)
        On Error Resume Next

        Select Case s.Tipo

            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE

                ' Only structures and requalifications show an area; the bridge test selects
                ' linear metres instead of square metres.
                HTML_ScriviRigaScenario(fileWriter, s.TestoSostituzione, s.CostoOutput, s.Area, s.Note, (s.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE))


            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE

                HTML_ScriviRigaScenario(fileWriter, "&nbsp;&nbsp;&bull;" & s.TestoSostituzione, Math.Round(s.CostoOutput, 2).ToString("N2") & " €", "-", s.Note)


            Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE, _
                 Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS

                ' Plant-related types, including roof insulation of unheated zones (ZNR) here, are
                ' listed only when SuperBonus is set, and show cost with a dash for the area.
                If ClGlobal.prog.SuperBonus Then

                    HTML_ScriviRigaScenario(fileWriter, "&nbsp;&nbsp;&bull;" & s.TestoSostituzione, Math.Round(s.CostoOutput, 2).ToString("N2") & " €", "-", s.Note)

                End If


            Case Else

                'Non va inserita nessuna riga (es sostituzione delle pompe)

        End Select

    End Sub

    ''' <summary>
    ''' The header has six cells, or five in designer mode where the surface column is dropped.
    ''' </summary>
    Private Sub HTML_ScriviIntestazioneScenarioSuperbonus(ByVal fileWriter As IO.StreamWriter)
        On Error Resume Next

        fileWriter.WriteLine("<tr class='" & "align_center" & "' style='background-color:" & Me.pColoreRiga & ";'>")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:360px;'>&nbsp;Ripartizione per area tematica</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Costo</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Spesa<br/>massima</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Detrazione<br/>massima</td> ")
        ' The same designer-mode test drops the surface cell in HTML_ScriviRigaScenarioSuperbonus,
        ' which keeps header and rows aligned.
        If Not ClGlobal.prog.SuperBonusProgettista Then fileWriter.WriteLine("<td class='intestazione_edificio' style='width:90px;'>Superficie</td> ")
        fileWriter.WriteLine("<td class='intestazione_edificio' style='border-right: 1px solid #A3A3A3;'>Note</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Writes one Superbonus table row. Cost and area arrive already formatted, while spend and
    ''' deduction are numbers.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenarioSuperbonus(ByVal fileWriter As IO.StreamWriter, ByVal text As String, ByVal costo As String, ByVal spesa As Single, ByVal detrazione As Single, ByVal area As String, ByVal note As String)
        On Error Resume Next

        HTML_Apritr(fileWriter, Me.pColoreRiga)
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='padding-right:10px;'>" & text & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & costo & "</td> ")
        ' A zero spend or deduction is shown as a blank cell rather than 0,00; callers pass 0 on
        ' purpose for rows without their own cap.
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & IIf(spesa = 0, "&nbsp;", spesa.ToString("N2")) & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_right' >" & IIf(detrazione = 0, "&nbsp;", detrazione.ToString("N2")) & "</td> ")
        If Not ClGlobal.prog.SuperBonusProgettista Then fileWriter.WriteLine("<td class='riga_edificio align_right' >" & area & "</td> ")
        fileWriter.WriteLine("<td class='riga_edificio align_left' style='border-right: 1px solid #A3A3A3;'>" & IIf(String.IsNullOrEmpty(note), "&nbsp;", note) & "</td> ")

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Writes one bonus as a seven-column table: a heading row, a values row and a notes row across
    ''' all columns. Colours come from the CSS classes built in HTML_CreaBonus and depend on the
    ''' bonus type, its accessibility and the project year. This method has no error handler of its
    ''' own, so a runtime error here goes to the caller's On Error Resume Next, which continues
    ''' after this call.
    ''' </summary>
    Private Sub HTML_ScriviTabellaBonus(ByVal fileWriter As IO.StreamWriter, ByVal detrazione As Certificazione.AccessoDetrazione)

        ' Expired bonuses are left out entirely, with no placeholder.
        If detrazione.Scaduto Then Exit Sub

        Dim coloreSfondo As String
        Dim coloreBordo As String
        Dim coloreSfondo_percentuale As String
        Dim coloreScritta As String


        ' Accessible bonuses use white text on the type's colours; any bonus not accessible is
        ' drawn grey with mid-grey text whatever its type.
        If detrazione.Accessibile Then

            coloreSfondo_percentuale = "sfondo_perc"
            coloreScritta = "white"

            'Colori
            Select Case detrazione.Bonus.TipoDiBonus

                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BonusCasa

                    coloreSfondo = "sfondo_casa"
                    coloreBordo = "sfondo_casa_scuro"


                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUSCASA, _
                    Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE


                    coloreSfondo = "sfondo_facciata"
                    coloreBordo = "sfondo_facciata_scuro"

                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SuperBonus, _
                     Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SISMABONUS

                    ' Superbonus and Sismabonus keep full colours for projects up to 2023; from
                    ' 2024 the faded classes are used, including the percentage cell.
                    If ClGlobal.prog.annoDataDIA <= 2023 Then

                        'Normale.. 
                        coloreSfondo = "sfondo_super"
                        coloreBordo = "sfondo_super_scuro"

                    Else

                        'sfocato
                        coloreSfondo = "sfondo_super_sfocato"
                        coloreBordo = "sfondo_super_scuro_sfocato"
                        coloreSfondo_percentuale = "sfondo_perc_sfocato"

                    End If

                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE

                    ' The one-class combined bonus is drawn at full colour only when the project
                    ' year is exactly 2024, and faded in any other year.
                    If ClGlobal.prog.annoDataDIA = 2024 Then

                        'Normale.. 
                        coloreSfondo = "sfondo_super"
                        coloreBordo = "sfondo_super_scuro"

                    Else

                        'sfocato
                        coloreSfondo = "sfondo_super_sfocato"
                        coloreBordo = "sfondo_super_scuro_sfocato"
                        coloreSfondo_percentuale = "sfondo_perc_sfocato"


                    End If

                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE

                    ' The two-class combined bonus is drawn at full colour only when the project
                    ' year is exactly 2025.
                    If ClGlobal.prog.annoDataDIA = 2025 Then

                        'Normale.. 
                        coloreSfondo = "sfondo_super"
                        coloreBordo = "sfondo_super_scuro"

                    Else

                        'sfocato
                        coloreSfondo = "sfondo_super_sfocato"
                        coloreBordo = "sfondo_super_scuro_sfocato"
                        coloreSfondo_percentuale = "sfondo_perc_sfocato"


                    End If

                ' Every type not named above gets the Ecobonus colours.
                Case Else

                    coloreSfondo = "sfondo_ecobonus"
                    coloreBordo = "sfondo_ecobonus_scuro"

            End Select


        Else

            coloreSfondo = "sfondo_grigio"
            coloreBordo = "sfondo_grigio_scuro"
            coloreSfondo_percentuale = "sfondo_grigio"
            coloreScritta = CostantiColori.ColorToHEX(System.Drawing.Color.FromArgb(120, 120, 120))

        End If

        HTML_Apri_div(fileWriter, "", "margin-bottom: 10px;", "")
        ' The cell spacing of 3 leaves visible gaps between the coloured cells.
        fileWriter.WriteLine("<table style='width:100%;' border='0' cellspacing='3' cellpadding='0' class='CONTENUTILITE'> ")

        'INTESTAZIONE 
        Dim NomeBonus2 As String = detrazione.Bonus.Nome.ToUpper
        ' For a condominium bonus the whole name is replaced: the markup ends the bold span early
        ' and opens a smaller one, so "CONDOMINI" appears at 14px after a bold "ECOBONUS". The
        ' closing span written by the heading cell then ends that smaller span.
        If NomeBonus2.Contains("CONDOMINI") Then
            NomeBonus2 = "ECOBONUS</span> <span style='font-size:14px'>CONDOMINI"
        End If

        ' The heading cells alternate light and dark background classes, and the percentage column
        ' uses its own class; the widths add up to 100%.
        fileWriter.WriteLine(String.Format("<tr style='color:{0}; font-size:12px;'>", coloreScritta))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1}; font-size:24px; text-align:left'><span style='font-weight:bold;'>{2}</span></td>", coloreBordo, "20%", NomeBonus2))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreSfondo, "18%", "Beneficiari"))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreBordo, "12%", "Cessione del credito"))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreSfondo, "15%", "Sconto in fattura"))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreBordo, "10%", "Scadenza"))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreSfondo_percentuale, "10%", "Bonus fiscale"))
        fileWriter.WriteLine(String.Format("<td class='{0} intestazione_bonus' style='width:{1};'>{2}</td>", coloreBordo, "15%", "Detrazione"))
        HTML_Chiudi_tr(fileWriter)


        ' The values row follows the column order of the heading row: bonus notes, beneficiaries,
        ' credit transfer, invoice discount, expiry, percentage and deduction.
        fileWriter.WriteLine(String.Format("<tr style='color:{0}; font-size:14px;'>", coloreScritta))
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='text-align:left;' valign='top'>{1}</td>", coloreBordo, detrazione.Bonus.TipoDiBonus_Note))
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='text-align:left;' valign='top'>{1}</td>", coloreSfondo, detrazione.Bonus.Beneficiario))

        'Cessione del credito
        Dim testoCessione As String = IIf(detrazione.Bonus.CessioneDelCredito, "SI", "NO")
        ' A note is attached by closing the bold span and opening a 12px one, so "SI"/"NO" stays
        ' bold and the note beneath it does not; the cell's own closing span then ends the note
        ' span.
        If Not String.IsNullOrEmpty(detrazione.Bonus.CessioneDelCredito_Note) Then
            testoCessione &= "</span></br><span style='font-size:12px'>" & detrazione.Bonus.CessioneDelCredito_Note
        End If
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='font-size:16px;'><span style='font-weight:bold;'>{1}</span></td>", coloreBordo, testoCessione))

        'Sconto in fattura
        Dim testoSconto As String = IIf(detrazione.Bonus.ScontoInFattura, "SI", "NO")
        If Not String.IsNullOrEmpty(detrazione.Bonus.ScontoInFattura_Note) Then
            testoSconto &= "</span></br><span style='font-size:12px'>" & detrazione.Bonus.ScontoInFattura_Note
        End If
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='font-size:16px;'><span style='font-weight:bold;'>{1}</span></td>", coloreSfondo, testoSconto))

        'SCADENZE
        Dim testoScadenze As String = detrazione.Bonus.Scadenza.ToShortDateString
        If Not String.IsNullOrEmpty(detrazione.Bonus.Scadenza_Note) Then
            ' The expiry note must be at least eleven characters: the first ten go on their own
            ' line, the character at index 10 is skipped, and the rest is shown smaller. For
            ' example "AAAAAAAAAA BBBB" shows "AAAAAAAAAA", then "BBBB" at 12px.
            testoScadenze &= "</br>" & detrazione.Bonus.Scadenza_Note.Substring(0, 10)
            testoScadenze &= "</br>" & "<span style='font-size:12px'>" & detrazione.Bonus.Scadenza_Note.Substring(11) & "</span>"
        End If
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus'>{1}</td>", coloreBordo, testoScadenze))

        'BONUS
        Dim testoBonus As String = String.Format("<span style='font-size:40px;'>{0}%</span></br>{1} anni", detrazione.Bonus.Percentuale, detrazione.Bonus.Rientro)
        ' For example a percentage of 110 and a term of 5 shows a large "110%" over "5 anni";
        ' Superbonus gets an asterisk that points to the footnote placed in the notes row.
        If detrazione.Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.SuperBonus Then testoBonus &= "*"
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='font-weight:bold;'>{1}</td>", coloreSfondo_percentuale, testoBonus))

        'DETRAZIONE
        Dim testoDetrazione As String = String.Format("Spesa totale:</br><span style='font-weight:bold;'>€ {0}</span></br>Detrazione effettiva:</br><span style='font-weight:bold;'>€ {1}</span>", Math.Round(detrazione.Costo, 2).ToString("N2"), Math.Round(detrazione.Detrazione, 2).ToString("N2"))
        ' Spend and effective deduction are rounded to two decimals and written with N2 after the
        ' euro sign, one under the other.
        fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='text-align:left;' valign='top'>{1}</td>", coloreBordo, testoDetrazione))
        HTML_Chiudi_tr(fileWriter)

        fileWriter.WriteLine("<tr style='font-size:14px;'>")

        Dim NOTE_SUPERBONUS As String = String.Empty
        ' The Superbonus footnote goes before the NOTE label in the same cell; other bonuses show
        ' only the label and their Note.
        If detrazione.Bonus.TipoDiBonus = clSingoloBonus.E_TIPO_BONUS.SuperBonus Then

            NOTE_SUPERBONUS = "* La scadenza per gli edifici unifamiliari, fissata al 30/06/2022, è posticipata al 31/12/2023 se al 30/09/2022 è stato eseguito il 30% dei lavori.<br/>Per i condomini, in presenza di verbale di assemblea tra il 19/11/2022 e il 24/11/2022 e CILAS presentata entro il 25/11/2022 o di verbale di assemblea entro il 18/11/2022 e CILAS presentata entro il 31/12/2022 o titolo per demolizione e ricostruzione al 31/12/2022 o per edifici da 2 a 4 ui di un singolo proprietario con CILAS al 25/11/2022, la scadenza è posticipata al 31/12/2023.<br/> Per edifici ubicati in comuni colpiti dal sisma la scadenza è al 31/12/2025.<br/>"


        End If
        ' colspan 7 must match the seven cells of the rows above so the notes row spans the whole
        ' table.
        fileWriter.WriteLine(String.Format("<td class='riga_note align_left' colspan='7'>{0}<span style='font-weight:bold;'>{1}:</span> {2}</td>", NOTE_SUPERBONUS, "NOTE", detrazione.Note))

        HTML_Chiudi_tr(fileWriter)

        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)

    End Sub
    ''' <summary>
    ''' Writes a single bonus cell: centred alignment relies on the riga_bonus class, while left or
    ''' right alignment adds an explicit text-align style.
    ''' </summary>
    Private Sub HTML_ScriviCellaBonus(ByVal fileWriter As IO.StreamWriter, ByVal testo As String, ByVal classeColore As String, Optional ByVal align As System.Windows.Forms.HorizontalAlignment = HorizontalAlignment.Center)
        On Error Resume Next

        If align = HorizontalAlignment.Center Then

            fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus'>{1}</td>", classeColore, testo))

        Else

            Dim testoAllineamento As String = IIf(align = HorizontalAlignment.Left, "left", "right")

            fileWriter.WriteLine(String.Format("<td class='{0} riga_bonus' style='text-align:{1};'>{2}</td>", classeColore, testoAllineamento, testo))

        End If


    End Sub

    ''' <summary>
    ''' The host form is expected to handle the recalculation and then call HTML_CreaBonus or
    ''' MostraScenario to refresh the page.
    ''' </summary>
    Private Sub butRicalcola_Click(sender As Object, e As EventArgs) Handles butRicalcola.Click
        On Error Resume Next

        RaiseEvent CalcolaScenario()

    End Sub

    Private Sub butStampa_Click(sender As Object, e As EventArgs) Handles butStampa.Click
        On Error Resume Next

        Stampa()

    End Sub

    ''' <summary>
    ''' Turns in-page links into commands. Navigation is not cancelled, and any URL without a known
    ''' command leaves by the Case Else branch.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next
        Dim str As String = e.Url.OriginalString
        ' Keeps only the text after the last '#'; if there is no '#', LastIndexOf gives -1 and the
        ' whole URL is kept.
        str = str.Substring(str.LastIndexOf("#") + 1)

        Dim comando As String
        ' Anything after a '|' is dropped, so "#scenario|x" gives the command "scenario", and
        ' matching ignores case.
        If str.Contains("|") Then
            comando = str.Remove(str.IndexOf("|"))
        Else
            comando = str
        End If

        Select Case comando.ToUpper
            Case "SCENARIO"
                RaiseEvent CalcolaScenario()

            Case "SDF"
                RaiseEvent CalcolaSDF()

            Case Else
                Exit Sub
        End Select

    End Sub
End Class
