' Builds and shows the HTML pages of an Ecobonus results panel inside an embedded WebBrowser.
' NewLoad must run first: it stores the project context and sets the home page path and the
' per-scenario page template in the temp folder, which every later method reads.
' HTML_CreaPrincipale writes the home page, with one link per scenario, and HTML_CreaEcoBonus
' writes one page per scenario from its ValutazioneEcobonus data. MostraScenario and HoEcoBonus
' find those pages again through the same GUID-based template. Clicking a scenario link is caught
' in the Navigating handler, which raises CalcolaScenario with that scenario's position.
Imports TERMOLOG.Archivi

Imports System.Windows
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Public Class ctrRisultatiEcoBonus


#Region "EVENTI LOCALI"
    ''' <summary>
    ''' Raised from WebBrowser1_Navigating with the number parsed from a '#SCENARIO|n' link. n
    ''' counts only the scenarios listed by HTML_CreaPrincipale.
    ''' </summary>
    Public Event CalcolaScenario(indexScenario As Integer)

#End Region

#Region "PROPRIETÀ'"

    Private Property pGUID As String = ""
    Private Property pFoldertemp As String = ""

    Private Property pProgettoCorrente As Archivi.clProgetto
    Private Property pEdificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Full path of the home page inside the temp folder, set by NewLoad.
    ''' </summary>
    Private pFileHTML_ECOBONUS_HOME As String
    ''' <summary>
    ''' Path template holding a {0} placeholder, which String.Format fills with a scenario GUID to
    ''' get that scenario's page.
    ''' </summary>
    Private pFileHTML_ECOBONUS_SCENARI As String
    Public ReadOnly Property FileHTML_ECOBONUS_SCENARI As String
        Get
            Return pFileHTML_ECOBONUS_SCENARI
        End Get
    End Property
    ''' <summary>
    ''' Current row background colour, shared by the table-row helpers and updated through mdHTML.
    ''' </summary>
    Private Property pColoreRiga As String = "whitesmoke"

    ''' <summary>
    ''' Source image paths for the two energy-label pictures, set from outside. HTML_CreaEcoBonus
    ''' overwrites each one with the result of resampling it.
    ''' </summary>
    Public p_NomePrima As String = ""
    Public p_NomeDopo As String = ""
    Public p_NomePrimaInvEst As String = ""
    Public p_NomeDopoInvEst As String = ""
#End Region

#Region "NEW"
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        WebBrowser1.IsWebBrowserContextMenuEnabled = False
    End Sub

    ''' <summary>
    ''' Shows the saved page of the given scenario, or the home page if that scenario has no page
    ''' yet. A Nothing scenario leaves the browser unchanged.
    ''' </summary>
    Public Sub MostraScenario(pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario)
        ' Any failing step is skipped and execution moves to the next line, so a navigation error
        ' does not reach the caller.
        On Error Resume Next
        If pScenarioSelezionatoDallUtente IsNot Nothing Then
            Dim pFileHTML_ECOBONUS_SCENARI_specifico As String = String.Format(pFileHTML_ECOBONUS_SCENARI, pScenarioSelezionatoDallUtente.GUID)

            If IO.File.Exists(pFileHTML_ECOBONUS_SCENARI_specifico) Then
                WebBrowser1.Navigate(pFileHTML_ECOBONUS_SCENARI_specifico, False)
            Else
                WebBrowser1.Navigate(pFileHTML_ECOBONUS_HOME, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reports whether HTML_CreaEcoBonus has already written a page for this scenario, judged only
    ''' by whether the file exists.
    ''' </summary>
    Public Function HoEcoBonus(pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario) As Boolean
        If pScenarioSelezionatoDallUtente IsNot Nothing Then
            Dim pFileHTML_ECOBONUS_SCENARI_specifico As String = String.Format(pFileHTML_ECOBONUS_SCENARI, pScenarioSelezionatoDallUtente.GUID)
            Return IO.File.Exists(pFileHTML_ECOBONUS_SCENARI_specifico)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Must be called before the HTML builders and lookups, because pFileHTML_ECOBONUS_HOME and
    ''' pFileHTML_ECOBONUS_SCENARI are empty until this runs.
    ''' </summary>
    Public Sub NewLoad(_GUID As String, _Edificio As Archivi.Edificio.Edificio, _progettoCorrente As Archivi.clProgetto, folder As String)
        On Error Resume Next
        pGUID = _GUID
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        pFoldertemp = folder

        Dim absoluteFilename As String
        pFileHTML_ECOBONUS_HOME = IO.Path.Combine(pFoldertemp, "ECOBONUS_HOME.htm")
        ' For example, the GUID "abc" turns this template into <folder>\ECOBONUS_SCENARI_abc.htm.
        pFileHTML_ECOBONUS_SCENARI = IO.Path.Combine(pFoldertemp, "ECOBONUS_SCENARI_{0}.htm")

        ' The stylesheet is copied next to the generated pages because they link it by the
        ' relative name 'css.css'. If the source file is missing, the pages load without it.
        absoluteFilename = IO.Path.Combine(Strumenti.Programma.Folder_PagineHtml(), "css.css")
        If IO.File.Exists(absoluteFilename) Then
            Dim newFile As String
            newFile = IO.Path.Combine(pFoldertemp, "css.css")
            IO.File.Copy(absoluteFilename, newFile, True)
        End If


    End Sub
    ''' <summary>
    ''' Opens the print preview of whatever page the browser is showing now.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        WebBrowser1.ShowPrintPreviewDialog()

    End Sub


#End Region

#Region "CREA HTML: PRINCIPALE"
    ''' <summary>
    ''' Rewrites the home page, then shows it. Scenarios flagged PrecalcolatoPerVAN are not listed.
    ''' </summary>
    Public Sub HTML_CreaPrincipale(pScenari As Archivi.Certificazione.Scenari)
        On Error Resume Next
        ' The browser is hidden and moved to a blank page while the file it may be showing is
        ' rewritten. It is shown again only after the writer is closed.
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        'apro file_testo in scrittura

        Dim fWriter As IO.StreamWriter

        ' False means overwrite, so each call replaces the previous home page.
        fWriter = My.Computer.FileSystem.OpenTextFileWriter(pFileHTML_ECOBONUS_HOME, False)
        fWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fWriter.WriteLine("<head> ")
        fWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fWriter.WriteLine("<title>Documento senza titolo</title> ")
        fWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        fWriter.WriteLine("</head> ")

        fWriter.WriteLine("<body  class='CONTENUTI'> ")
        fWriter.WriteLine("<p class='CONTENUTI'>In questa finestra puoi creare, modificare o cancellare uno o più uno o più scenari di intervento per valutare le opportunità fiscali previste dall’Ecobonus.</p>")

        fWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Open)
        Dim index As Integer
        ' With no scenarios, only an empty outer list is written. Otherwise one outer item holds
        ' the intro text and a nested list of links.
        If pScenari.Count > 0 Then
            fWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
            fWriter.WriteLine(My.Resources.confronta_lo_stato_di_fatto)
            fWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Open)
            For Each pScenario In pScenari
                ' A skipped scenario does not advance index. With scenarios A (precalculated), B
                ' and C, the links are '#SCENARIO|0' for B and '#SCENARIO|1' for C.
                If pScenario.PrecalcolatoPerVAN Then Continue For

                fWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Open)
                ' The description is HTML-encoded so characters such as '<' or '&' show as text.
                ' The fragment before it is what WebBrowser1_Navigating parses.
                fWriter.WriteLine("<a href='#SCENARIO|" & index & "'>" & System.Net.WebUtility.HtmlEncode(pScenario.Descrizione) & "</a>")
                fWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)

                index += 1
            Next
            fWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Close)
            fWriter.WriteLine(ControlliStringhe.HTML_ElementoLista_Close)
        End If
        fWriter.WriteLine(ControlliStringhe.HTML_ElencoPuntato_Close)

        ' SCHEMA
        fWriter.WriteLine("</body>")
        fWriter.WriteLine("</html>")
        fWriter.Close()

        WebBrowser1.Visible = True
        WebBrowser1.Navigate(pFileHTML_ECOBONUS_HOME, False)


    End Sub
#End Region

#Region "CREA HTML | ECO BONUS"
    ''' <summary>
    ''' Writes the results page of one scenario, named from its GUID, then shows it. The page has a
    ''' cost and quality table, a comment block chosen from the Ecobonus outcome, and two pairs of
    ''' before/after images. ui is the prefix of the title.
    ''' </summary>
    Public Sub HTML_CreaEcoBonus(pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, pGUID_SCENARIO_2013 As String, pGUID_Legge90 As String, ui As String)
        ' Errors are skipped line by line, so a failure part-way can leave a partly written page,
        ' which is then shown.
        On Error Resume Next

        Dim pOutput As Archivi.ClGlobal.E_COSA_CALCOLO
        Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(pOutput)

        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        'apro file_testo in scrittura

        Dim fWriter As System.IO.StreamWriter = Nothing
        Dim NomeFileHTML As String
        Dim Intestazione As String
        NomeFileHTML = String.Format(pFileHTML_ECOBONUS_SCENARI, pScenarioSelezionatoDallUtente.GUID)
        Intestazione = "Riassunto dei risultati del confronto fra lo 'Stato di fatto' e lo scenario '" & System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione) & "'<br />per valutare le opportunità fiscali previste dall'ecobonus"

        ' fWriter is passed in as Nothing, together with the target file name. Every later write
        ' goes through whatever writer this call leaves in fWriter.
        HTML_ScriviIntestazione(fWriter, NomeFileHTML, Intestazione.ToUpper, IO.Path.GetFileName(Strumenti.Programma.PathRelXCorrente), "", "")

        ' Now.ToString follows the current culture, so the timestamp format depends on the
        ' machine's settings.
        fWriter.WriteLine($"<p style='font-size:10px;'><i>calcolo effettuato il {Now.ToString}</i></p>")

        HTML_Titolo(fWriter, ui & ": " & System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione), System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Note), "930px")
        HTML_RigaDiTestoLibero(fWriter, {"Il limite massimo di spesa ammissibile per interventi di tipo a) e b) indicati nella legge di bilancio 2019 è di 40.000 € moltiplicato per il numero",
                               "delle unità immobiliari che compongono l’edificio."})
        HTML_RigaVuota(fWriter, 1)



        HTML_TestaTabellaScenario(fWriter)
        Dim nomeFileStatoDiFatto, nomeFileScenario As String
        '-----------------------------------------------------
        'valori energetici
        With pScenarioSelezionatoDallUtente.ValutazioneEcobonus.DatiInput
            ' Total cost applies only to the project scenario, so the current-state column shows
            ' "-". N2 gives two decimals with culture grouping, for example 40000 becomes
            ' "40,000.00" in an English culture.
            HTML_ScriviRigaScenario(fWriter, "Spesa globale", "-", .Costo.ToString("N2") & " €")
            HTML_ScriviRigaScenario(fWriter, "Prestazione energetica invernale", .QualitàInverno1.ToString, .QualitàInverno2.ToString)
            HTML_ScriviRigaScenario(fWriter, "Prestazione energetica estiva", .QualitàEstate1.ToString, .QualitàEstate2.ToString)
        End With
        HTML_FineTabella(fWriter)

        fWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", "Commento ai risultati dell'intervento"))
        HTML_ApriTabella(fWriter, "")
        With pScenarioSelezionatoDallUtente.ValutazioneEcobonus
            ' The comment block follows a fixed order of checks. If no intervention touches the
            ' structures, that alone is reported, in red.
            If .DatiInput.InterventoSuStrutture = False Then
                HTML_TestaTabellaCommenti(fWriter, "<b>Lo scenario di intervento proposto non consente di accedere alla detrazione fiscale del 70%-75% previste dall'ecobonus.</b>", "#FF0000")
                HTML_ScriviRigaCommento(fWriter, "L'intervento deve riguardare la superficie disperdente dell'edificio.")
            Else

                'ECOBONUS 
                If .DatiOutput.Superficie25 = False Then
                    HTML_TestaTabellaCommenti(fWriter, "<b>Lo scenario di intervento proposto non consente di accedere alla detrazione fiscale del 70%-75% previste dall'ecobonus.</b>", "#FF0000")
                    HTML_ScriviRigaCommento(fWriter, $"L'intervento riguarda il <b>{ .DatiInput.InterventoSuperficiePerc.ToString("N0")}%</b> della superficie disperdente dell'edificio.")
                    HTML_ScriviRigaCommento(fWriter, "Per raggiunge almeno il 70% di detrazione l'intervento deve riguardare almeno il <b>25%</b> della superficie disperdente dell'edificio.")
                Else
                    ' Past both gates the header turns green and gives DetrazionePerc. The 75%
                    ' hint is added only when MiglioratoPrestazione is false.
                    HTML_TestaTabellaCommenti(fWriter, $"<b>Lo scenario di intervento potrebbe accedere alla detrazione fiscale del {.DatiOutput.DetrazionePerc.ToString("N0")}% delle spese sostenute.</b>", "#00AA00")
                    HTML_ScriviRigaCommento(fWriter, $"L'intervento riguarda il <b>{ .DatiInput.InterventoSuperficiePerc.ToString("N0")}%</b> della superficie disperdente dell'edificio.")

                    If .DatiOutput.MiglioratoPrestazione Then

                    Else
                        HTML_ScriviRigaCommento(fWriter, "Per raggiunge almeno il 75% di detrazione l’involucro dell’edificio deve avere, prima dell’intervento, qualità bassa e, dopo l’intervento, almeno qualità media.")

                    End If

                    ' Strictly greater than: a cost equal to LimiteSpesa counts as within the
                    ' limit. For example, Costo 50,000 with LimiteSpesa 40,000 gives the "exceeds"
                    ' line.
                    If .DatiInput.Costo > .DatiInput.LimiteSpesa Then
                        HTML_ScriviRigaCommento(fWriter, $"Il costo dell'intervento supera l'ammontare complessivo massimo ammesso di spesa di <b>{ .DatiInput.LimiteSpesa.ToString("N2")}€</b>.")
                    Else
                        HTML_ScriviRigaCommento(fWriter, $"Il costo dell'intervento è contenuto nell'ammontare complessivo massimo ammesso di spesa di <b>{ .DatiInput.LimiteSpesa.ToString("N2")}€</b>.")

                    End If

                    HTML_ScriviRigaCommento(fWriter, $"La detrazione fiscale ammonterebbe a <b>{ .DatiOutput.Detrazione.ToString("N2")}€</b>.")

                    HTML_ScriviRigaCommento(fWriter, "<b>Nota</b>: per l'accesso all'ecobonus è necessario rispettare i limiti di trasmittanza imposti dal D.M.11/03/2008 e condizioni relative all'eventuale installazione di schermature solari.")
                End If

            End If

        End With

        HTML_FineTabella(fWriter)
        HTML_RigaVuota(fWriter, 1)

        HTML_Titolo(fWriter, "Targa energetica", "", "930px")
        HTML_ApriTabella(fWriter, "")
        HTML_Apritr_bianca(fWriter)
        HTML_ScriviRigaNoBordo(fWriter, "50%", "center", "Stato di fatto")
        HTML_ScriviRigaNoBordo(fWriter, "50%", "center", "Scenario di progetto")
        HTML_Chiudi_tr((fWriter))
        ' Image files are named with the scenario GUID, so scenarios sharing the temp folder do
        ' not overwrite each other's pictures.
        nomeFileStatoDiFatto = System.IO.Path.Combine(pFoldertemp, "ECOcfr1_" & pScenarioSelezionatoDallUtente.GUID & ".png")
        nomeFileScenario = System.IO.Path.Combine(pFoldertemp, "ECOcfr2_" & pScenarioSelezionatoDallUtente.GUID & ".png")

        ' Each source image is resampled to 400 into the named file. The img tags below point at
        ' nomeFileStatoDiFatto and nomeFileScenario, not at the returned value stored back into
        ' the field.
        p_NomePrima = Strumenti.Immagini.RicampionamentoImmagineNew(Archivi.ClGlobal.controlloPathPerHTML((p_NomePrima)), 400, False, nomeFileStatoDiFatto)
        p_NomeDopo = Strumenti.Immagini.RicampionamentoImmagineNew(Archivi.ClGlobal.controlloPathPerHTML((p_NomeDopo)), 400, False, nomeFileScenario)

        HTML_Apritr_bianca(fWriter)
        fWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='" & nomeFileStatoDiFatto & "'></td> ")
        fWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='" & nomeFileScenario & "'></td> ")
        HTML_Chiudi_tr(fWriter)


        HTML_FineTabella(fWriter)
        HTML_RigaVuota(fWriter, 1)

        HTML_Titolo(fWriter, "Prestazione energetica dell'involucro edilizio", "", "930px")
        HTML_RigaDiTestoLibero(fWriter, {"Per interventi di tipo b) indicati nella legge di bilancio 2019 con riferimento alle tabelle 3 e 4 del 'decreto 26/06/2015', l’involucro edilizio dell’intero",
                               "edificio deve avere, prima dell’intervento, qualità bassa e, dopo l’intervento, almeno qualità media, in entrambi i casi sia per la prestazione",
                               "energetica invernale che per la prestazione energetica estiva."})
        HTML_RigaVuota(fWriter, 1)

        HTML_ApriTabella(fWriter, "")
        HTML_Apritr_bianca(fWriter)
        HTML_ScriviRigaNoBordo(fWriter, "50%", "center", "Stato di fatto")
        HTML_ScriviRigaNoBordo(fWriter, "50%", "center", "Scenario di progetto")
        HTML_Chiudi_tr((fWriter))

        ' The same two variables are reused for the winter/summer comparison pictures, with their
        ' own 'InvEst' file names.
        nomeFileStatoDiFatto = System.IO.Path.Combine(pFoldertemp, "ECOcfrInvEst1_" & pScenarioSelezionatoDallUtente.GUID & ".png")
        nomeFileScenario = System.IO.Path.Combine(pFoldertemp, "ECOcfrInvEst2_" & pScenarioSelezionatoDallUtente.GUID & ".png")

        p_NomePrimaInvEst = Strumenti.Immagini.RicampionamentoImmagineNew(Archivi.ClGlobal.controlloPathPerHTML((p_NomePrimaInvEst)), 400, False, nomeFileStatoDiFatto)
        p_NomeDopoInvEst = Strumenti.Immagini.RicampionamentoImmagineNew(Archivi.ClGlobal.controlloPathPerHTML((p_NomeDopoInvEst)), 400, False, nomeFileScenario)

        HTML_Apritr_bianca(fWriter)

        fWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='" & nomeFileStatoDiFatto & "'></td> ")
        fWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='" & nomeFileScenario & "'></td> ")
        HTML_Chiudi_tr(fWriter)


        HTML_FineTabella(fWriter)

        ' Closes the page. The browser is then shown again and navigated to the file just written.
        HTML_ScriviChiusura(fWriter)
        WebBrowser1.Visible = True
        WebBrowser1.Navigate(NomeFileHTML, False)

    End Sub

#End Region

#Region "COSTRUZIONE HTML"
    ''' <summary>
    ''' pColoreRiga is handed to mdHTML, which resets the alternating row colour. Table builders
    ''' call this before their first row.
    ''' </summary>
    Private Sub HTML_RESETColoreRiga()

        mdHTML.HTML_RESETColoreRiga(pColoreRiga)

    End Sub
    ''' <summary>
    ''' pColoreRiga is handed to mdHTML, which advances the alternating colour after each row
    ''' written here.
    ''' </summary>
    Private Sub HTML_coloreRiga()
        mdHTML.HTML_coloreRiga(pColoreRiga)

    End Sub

    ''' <summary>
    ''' Writes a single borderless cell, not a whole row. Callers wrap it with HTML_Apritr_bianca
    ''' and HTML_Chiudi_tr.
    ''' </summary>
    Private Sub HTML_ScriviRigaNoBordo(ByVal fileWriter As IO.StreamWriter, dimensione As String, allineamento As String, valore As String)
        On Error Resume Next
        fileWriter.WriteLine($"<td width='{dimensione}' align='{allineamento}'>{valore}</td>")
    End Sub

#Region "ECOBONUS"
    ''' <summary>
    ''' Opens the 550px comparison table and writes its header row. The colour is reset first so
    ''' every table starts on the same shade, then advanced, so the first data row alternates from
    ''' the header.
    ''' </summary>
    Private Sub HTML_TestaTabellaScenario(ByVal fileWriter As IO.StreamWriter)

        Termolog.HTML_ApriTabella(fileWriter, "550px")
        HTML_RESETColoreRiga()
        Termolog.HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & Termolog.rigaSottoDestraSCURA & " width='250px' align='center'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & Termolog.rigaSottoDestraSopraSCURA & " width='150px' align='center'><b>Stato di fatto</b></td> ")
        fileWriter.WriteLine("<td " & Termolog.rigaSottoDestraSopraSCURA & " width='150px' align='center'><b>Scenario di progetto</b></td> ")
        Termolog.HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' One data row: parameter name, current-state value and scenario value. Both values are
    ''' right-aligned, and the colour is advanced afterwards for the next row.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenario(ByVal fileWriter As IO.StreamWriter, parametro As String, sdf As String, scenario As String)
        Termolog.HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & Termolog.rigaSottoSinistraDestraSCURA & " width='250px' align='left'>&nbsp" & parametro & "</td> ")
        fileWriter.WriteLine("<td " & Termolog.rigaSottoSCURA_rigaDestra & " width='150px' align='right'>" & sdf & "&nbsp;</td> ")

        fileWriter.WriteLine("<td " & Termolog.rigaSottoDestraSCURA & " width='150px' align='right'>" & scenario & "&nbsp;</td> ")
        Termolog.HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub
    ''' <summary>
    ''' Starts a comment block with one full-width header row. The reset followed by one advance
    ''' fixes the block's colour, and later comment rows reuse it because they do not advance it.
    ''' </summary>
    Private Sub HTML_TestaTabellaCommenti(ByVal fileWriter As IO.StreamWriter, commento As String, coloreCommento As String)
        ''RIGA COMMENTO
        HTML_RESETColoreRiga()
        HTML_coloreRiga()
        Termolog.HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & Termolog.rigaSinistraDestraSopraSCURA_rigaSotto & " width='100%' align='left'>&nbsp" & commento & "</td> ")

        Termolog.HTML_Chiudi_tr(fileWriter)

    End Sub
    ''' <summary>
    ''' chiudi only selects the cell's border style. Every call in this class uses the default
    ''' False.
    ''' </summary>
    Private Sub HTML_ScriviRigaCommento(ByVal fileWriter As IO.StreamWriter, commento As String, Optional chiudi As Boolean = False)

        Termolog.HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & IIf(chiudi, Termolog.rigaSottoSinistraDestraSCURA, Termolog.rigaSinistraDestraSCURA_rigaSotto) & " width='100%' align='left'>&nbsp" & commento & "</td> ")
        Termolog.HTML_Chiudi_tr(fileWriter)

    End Sub

#End Region

#End Region


#Region "NAVIGAZIONE WEBBROWSER"
    ''' <summary>
    ''' Handles links in the generated pages. The text after the last '#' is split at '|' into a
    ''' command and an argument, with '%20' turned back into spaces. For example,
    ''' '...ECOBONUS_HOME.htm#SCENARIO|2' gives "SCENARIO" and 2.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next

        Dim stringa As String = e.Url.OriginalString
        ' With no '#', LastIndexOf returns -1 and the whole URL is kept. It then matches no Case,
        ' and nothing is raised.
        stringa = stringa.Substring(stringa.LastIndexOf("#") + 1)
        Dim dummysplit As String
        Dim Puntatore As Integer
        Dim coda As String = Replace(Mid(stringa, InStr(stringa, "|") + 1), "%20", " ")
        'stringa restituita

        If InStr(stringa, "|") > 0 Then
            dummysplit = Replace(Strings.Left((stringa), InStr(stringa, "|") - 1), "%20", " ")
        Else
            dummysplit = stringa
        End If
        Select Case dummysplit.ToUpper
            Case "SCENARIO"
                ' CInt on the part after '|' relies on the numeric index that HTML_CreaPrincipale
                ' writes. A malformed value is skipped by On Error Resume Next.
                RaiseEvent CalcolaScenario(CInt(Split(stringa, "|")(1)))

        End Select



    End Sub
#End Region

End Class
