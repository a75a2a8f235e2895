' Builds the scenario comparison view of a WinForms user control. One view is a list of scenarios
' with buttons to add one or calculate one. The other is an HTML page, shown in an embedded
' WebBrowser, that compares the current state ('Stato di fatto') with a chosen scenario. NewLoad
' has to run first: it sets the building, the project, the temporary folder and the file-name
' pattern that MostraScenario and HTML_CreaConfronto_2013_Legge90 both read. The page is written
' through one StreamWriter by small HTML_ helpers that share the row-colour field, and
' Calcola_Variazione fills each row's difference and percentage. User choices leave the control
' only as the NuovoScenario and CalcolaScenario events, raised from the buttons or from '#' links
' caught while the browser navigates.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.Computi.psnStruttura
Imports System.IO
Imports TERMOLOG.Computi.psnProspetto14_Certificazione
Imports TERMOLOG.Computi.psnProspetto15
Imports TERMOLOG.Strumenti.Immagini
Imports TERMOLOG.Archivi.ClGlobal

''' <summary>
''' Keeps per-project state between NewLoad and the page builders. The control has two views: the
''' command panel (ListView1, its labels and the two buttons) and WebBrowser1. MostraComandi shows
''' one of them and hides the other, and PossoStampare reads which one is on screen.
''' </summary>
Public Class ctrRisultatiConfronta

    ''' <summary>
    ''' Stored by NewLoad together with the other references for the current project.
    ''' </summary>
    Private pGUID As String = ""
    ''' <summary>
    ''' Folder that receives every file this control writes: css.css, the home and scenario pages,
    ''' the resampled comparison images and the intermediate chart file.
    ''' </summary>
    Private pFoldertemp As String = ""
    Private pProgettoCorrente As clProgetto
    Private pEdificio As Edificio.Edificio
    ''' <summary>
    ''' Refreshed from the project at the start of each comparison. It removes the image comparison,
    ''' the detailed tr/ve/sol/int rows, the visible envelope chart and the reference-building
    ''' table.
    ''' </summary>
    Private calcoloOrario As Boolean
    ''' <summary>
    ''' Full path of the home page in the temporary folder, loaded by MostraScenario when a scenario
    ''' has no comparison page yet.
    ''' </summary>
    Private pFileHTML_CONFRONTA_HOME As String
    ''' <summary>
    ''' Format pattern, not a file: {0} is replaced by a scenario GUID each time a scenario page is
    ''' written or looked up.
    ''' </summary>
    Private pFileHTML_CONFRONTA_SCENARI As String

    ''' <summary>
    ''' Current row background. HTML_RESETColoreRiga sets it to whitesmoke, and HTML_coloreRiga
    ''' switches it between whitesmoke and white.
    ''' </summary>
    Private pColoreRiga As String = "whitesmoke"

    ''' <summary>
    ''' Image paths for the two sides of the image comparison, set by the host before a comparison
    ''' is built. HTML_CreaConfronto_2013_Legge90 replaces them with the value returned by the
    ''' resampling call.
    ''' </summary>
    Public p_NomePrima As String = ""
    Public p_NomeDopo As String = ""
    ''' <summary>
    ''' Unit labels shown in the UM column of the consumption table, one per energy carrier. A label
    ''' left empty gives a blank UM cell.
    ''' </summary>
    Public pUM_Biomassa_solida As String = ""
    Public pUM_EnergiaElettrica As String = ""
    Public pUM_Gas As String = ""
    Public pUM_Gasolio As String = ""
    Public pUM_GPL As String = ""
    Public pUM_OlioComb As String = ""
    Public pUM_Teleriscaldamento As String = ""
    Public pUM_Carbone As String = ""
    Public pUM_Biomassa_liquida_o_gassosa As String = ""
    Public pUM_Rifiuti_solidi_urbani As String = ""
    Public pUM_Teleraffrescamento As String = ""

    Private Const pL_tit As String = "400px"
    Private Const pL_V1 As String = "150px"
    Private Const pL_V2 As String = "150px"
    Private Const pL_V1V2 As String = "150px"
    Private Const pL_UM As String = "150px"

    ''' <summary>
    ''' Raised from the two buttons and from '#NUOVO' and '#SCENARIO|n' links in the loaded page.
    ''' The control itself adds no scenarios and runs no calculations; the host does.
    ''' </summary>
    Public Event NuovoScenario()
    ''' <summary>
    ''' indexScenario is a position in the full scenario collection, including entries hidden from
    ''' the list; see HTML_CreaPrincipale.
    ''' </summary>
    Public Event CalcolaScenario(ByVal indexScenario As Integer)

    ''' <summary>
    ''' Returns the pattern with its {0} placeholder, not a concrete file. Callers format it with a
    ''' scenario GUID, as MostraScenario does.
    ''' </summary>
    Public ReadOnly Property FileHTML_CONFRONTA_SCENARI As String
        Get
            Return pFileHTML_CONFRONTA_SCENARI
        End Get
    End Property


    Public Sub New()

        InitializeComponent()
        ' The browser fills the whole control, so when it is visible it covers the command panel
        ' area.
        WebBrowser1.Dock = DockStyle.Fill

        ' Context menu on at construction; HTML_CreaPrincipale switches it off again.
        WebBrowser1.IsWebBrowserContextMenuEnabled = True
    End Sub

#Region "Stampa PDF"

    ''' <summary>
    ''' Chooses between a comparison page written earlier and the command panel for the given
    ''' scenario. The page name is the NewLoad pattern with the scenario GUID in place of {0}. For
    ''' GUID 'abc' that is CONFRONTA_SCENARI_abc.html, or CONFRONTA_SCENARI_TAILORED_abc.html when
    ''' NewLoad received migliorato = True. Nothing here generates the page: it exists only if
    ''' HTML_CreaConfronto_2013_Legge90 already ran for that scenario in the same mode.
    ''' </summary>
    Public Sub MostraScenario(ByVal pScenarioSelezionatoDallUtente As Certificazione.Scenario)

        ' With On Error Resume Next a failing statement is skipped and the next one runs. A
        ' navigation error therefore still lets the visibility switch below happen.
        On Error Resume Next
        If pScenarioSelezionatoDallUtente IsNot Nothing Then

            Dim _fileScenario As String = String.Format(pFileHTML_CONFRONTA_SCENARI, pScenarioSelezionatoDallUtente.GUID)
            If File.Exists(_fileScenario) Then
                ' The False argument opens the file inside this control rather than in a new
                ' window. MostraComandi(False) then hides the list and buttons and shows the
                ' browser.
                WebBrowser1.Navigate(_fileScenario, False)
                MostraComandi(False)
            Else
                ' There is no page for this scenario yet. The home page is loaded, but
                ' MostraComandi(True) hides the browser, so the user sees the scenario list and
                ' buttons.
                WebBrowser1.Navigate(pFileHTML_CONFRONTA_HOME, False)
                MostraComandi(True)
            End If
        Else
            ' A Nothing scenario only brings the command panel forward; the browser keeps whatever
            ' it last loaded, hidden.
            MostraComandi(True)
        End If

    End Sub

    ''' <summary>
    ''' True shows the list, its two labels and both buttons and hides the browser; False does the
    ''' opposite. Because PossoStampare reads the browser's visibility, this switch also decides
    ''' whether printing is offered.
    ''' </summary>
    Private Sub MostraComandi(ByVal visibili As Boolean)

        On Error Resume Next
        WebBrowser1.Visible = Not visibili
        btnNuovo.Visible = visibili
        lblScenari.Visible = visibili
        ListView1.Visible = visibili
        btnCalcola.Visible = visibili
        Label1.Visible = visibili

    End Sub

    ''' <summary>
    ''' Prepares the control for one project and must come before the other public calls, which read
    ''' the fields set here. It stores the references and fixes the two file names in the temporary
    ''' folder: the home page and the scenario page pattern. migliorato selects the TAILORED
    ''' pattern, so pages built in the two modes for the same GUID have different names and do not
    ''' overwrite each other.
    ''' </summary>
    Public Sub NewLoad(ByVal _GUID As String, ByVal _Edificio As Edificio.Edificio, ByVal _progettoCorrente As clProgetto, ByVal folder As String, ByVal migliorato As Boolean)
        'inizializzo i dati del confronto
        On Error Resume Next

        pGUID = _GUID
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        pFoldertemp = folder

        ' Path.Combine joins the folder and the name with the right separator, whether or not
        ' folder ends with one.
        pFileHTML_CONFRONTA_HOME = Path.Combine(pFoldertemp, "CONFRONTA_HOME.htm")
        If migliorato Then
            pFileHTML_CONFRONTA_SCENARI = Path.Combine(pFoldertemp, "CONFRONTA_SCENARI_TAILORED_{0}.html")
        Else
            pFileHTML_CONFRONTA_SCENARI = Path.Combine(pFoldertemp, "CONFRONTA_SCENARI_{0}.html")
        End If

        ' The stylesheet is copied next to the generated pages, replacing any older copy (the True
        ' argument). If the source file is missing, no copy is made and the pages are written
        ' without a local css.css.
        Dim _filecssFrom As String = Path.Combine(Strumenti.Programma.Folder_PagineHtml(), "css.css")
        If File.Exists(_filecssFrom) Then
            Dim _filecssTo As String = Path.Combine(pFoldertemp, "css.css")
            File.Copy(_filecssFrom, _filecssTo, True)
        End If

        Return

    End Sub

    ''' <summary>
    ''' True only while the browser is visible, that is, while a comparison page is on screen
    ''' instead of the command panel.
    ''' </summary>
    Public Function PossoStampare() As Boolean
        Return WebBrowser1.Visible

    End Function

    Public Sub Stampa()

        On Error Resume Next
        ' Opens the browser's own print preview of the page currently loaded.
        WebBrowser1.ShowPrintPreviewDialog()

    End Sub


    ''' <summary>
    ''' Visualizza la lista degli scenari proponendo la possibilità di aggiungerne uno nuovo e di calcolarne uno esistente
    ''' </summary>
    ''' <param name="pScenari"></param>
    ''' <remarks></remarks>
    Public Sub HTML_CreaPrincipale(ByVal pScenari As Certificazione.Scenari)

        ' Rebuilds the command panel from the scenario collection. It leaves the browser hidden
        ' and blank, so no earlier comparison page stays behind the list.
        On Error Resume Next
        WebBrowser1.Visible = False
        WebBrowser1.IsWebBrowserContextMenuEnabled = False

        ' Navigating to '_blank' empties the browser.
        WebBrowser1.Navigate("_blank")

        ' BeginUpdate and EndUpdate suspend repainting while the items are cleared and re-added,
        ' so the list redraws once.
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        Dim visibili As Boolean
        Dim i As Integer
        ' With an empty collection visibili stays False, its default, so every command control
        ' below is hidden, btnNuovo included.
        If pScenari.Count > 0 Then
            visibili = True

            For Each scen As Certificazione.Scenario In pScenari
                ' Scenarios precalculated for the VAN are not listed but still advance i. Each
                ' item's Tag therefore holds the scenario's position in the full collection: for
                ' [A, VAN scenario, B], A gets Tag 0 and B gets Tag 2. ButtonX2_Click sends that
                ' Tag with CalcolaScenario, so the host must index the full collection, not the
                ' visible list.
                If scen.PrecalcolatoPerVAN = True Then
                    'non visualizzo lo scenario fittizzio ma incremento il suo indice
                    i += 1
                Else
                    Dim it As New ListViewItem
                    it.Text = scen.Descrizione
                    ' Name holds the GUID, the same key MostraScenario uses to find a scenario's
                    ' page file.
                    it.Name = scen.GUID
                    it.Tag = i
                    ListView1.Items.Add(it)
                    i += 1
                End If
            Next

        End If

        ListView1.EndUpdate()
        Label1.Text = My.Resources.in_questa_finestra_puoi
        ' The single column is set to the list width minus the vertical scrollbar width and a
        ' 10-pixel margin, so it does not run under the scrollbar.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 10

        ' Unlike MostraComandi, this does not show the browser when visibili is False: with no
        ' scenarios, both views end up hidden.
        lblScenari.Visible = visibili
        ListView1.Visible = visibili
        btnCalcola.Visible = visibili
        btnNuovo.Visible = visibili
        Label1.Visible = visibili

        Return

    End Sub

    'Gestione delle righe della tabella a colori alterni
    Private Sub HTML_RESETColoreRiga()
        ' Puts the row colour back to its starting value; each row writer calls this before
        ' opening its row.
        pColoreRiga = "whitesmoke"
    End Sub
    ''' <summary>
    ''' Switches pColoreRiga between whitesmoke and white. The row writers call it after closing a
    ''' row, and the next writer resets the colour again before opening its own row.
    ''' </summary>
    Private Function HTML_coloreRiga() As String
        'ogni richiesta fa cambiare il colore ...
        On Error Resume Next

        If pColoreRiga = "whitesmoke" Then
            pColoreRiga = "white"
        Else
            pColoreRiga = "whitesmoke"
        End If

    End Function

    ''' <summary>
    ''' Writes one table cell with no border attributes. It is used for the captions above the two
    ''' comparison images.
    ''' </summary>
    Private Sub HTML_ScriviRigaNoBordo(ByVal fileWriter As StreamWriter, ByVal dimensione As String, ByVal allineamento As String, ByVal valore As String)
        On Error Resume Next
        ' dimensione, allineamento and valore go into the markup as given, so valore may contain
        ' HTML.
        fileWriter.WriteLine(String.Format("<td width='{0}' align='{1}'>{2}</td>", dimensione, allineamento, valore))
        Return
    End Sub

    ''' <summary>
    ''' Starts a comparison table with a bold title paragraph, then the table element. The table is
    ''' opened at 600px, or with no width when conLegenda adds the 350px Legenda column. The header
    ''' row reads: blank, UM, Stato di fatto, Scenario, Variazione, Var.%, and optionally Legenda.
    ''' The row writers below must write cells in that order and with the matching conLegenda
    ''' choice, or the columns shift.
    ''' </summary>
    Private Sub HTML_TestaTabella(ByVal fileWriter As StreamWriter, ByVal titolo As String, ByVal conLegenda As Boolean)
        fileWriter.WriteLine("<p style='font-size:11px;'><b>&nbsp&nbsp" & titolo & "</b></p>")
        HTML_ApriTabella(fileWriter, IIf(conLegenda, "", "600px"))
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        ' The first header cell is the empty corner above the parameter names. The SCURA border
        ' attribute strings draw the dark outline around the header.
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='150px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='60px' align='center'><b>UM</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Stato di fatto</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Scenario</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Variazione</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='70px' align='center'><b>Var.%</b></td> ")

        ' The Legenda header cell exists only with conLegenda; rows must then come from
        ' HTML_ScriviRigaTabellaConLegenda to match.
        If conLegenda Then fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='350px' align='center'><b>Legenda</b></td> ")

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Writes one data row of the six-column table. The parameter order differs from the column
    ''' order: cells come out as parametro, um, stato, intervento, variazione, perc, matching
    ''' HTML_TestaTabella. chiudi = True selects the border strings with the dark bottom edge, so
    ''' callers pass it only for the last row of a table.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabella(ByVal fileWriter As StreamWriter, ByVal parametro As String, ByVal stato As String, ByVal intervento As String, _
                                            ByVal variazione As String, ByVal perc As String, ByVal um As String, Optional ByVal chiudi As Boolean = False)
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)

        ' IIf evaluates both branches, but both are plain strings here, so the choice only swaps
        ' the border attributes of the first cell.
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='150px' align='left'>&nbsp" & parametro & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='60px' align='center'>" & um & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & stato & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & intervento & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & variazione & "&nbsp&nbsp;</td> ")
        ' The percentage cell carries the dark right edge that closes the table box on the right
        ' side.
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='70px' align='right'>" & perc & "&nbsp&nbsp;</td> ")

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Same as HTML_ScriviRigaTabella with a seventh, left-aligned Legenda cell holding the
    ''' plain-language description of the parameter. It pairs with HTML_TestaTabella called with
    ''' conLegenda = True.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabellaConLegenda(ByVal fileWriter As StreamWriter, ByVal parametro As String, ByVal stato As String, ByVal intervento As String, _
                                           ByVal variazione As String, ByVal perc As String, ByVal um As String, ByVal legenda As String, Optional ByVal chiudi As Boolean = False)
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='150px' align='left'>&nbsp" & parametro & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='60px' align='center'>" & um & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & stato & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & intervento & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & variazione & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigadestraSCURA_rigaSotto) & " width='70px' align='right'>" & perc & " &nbsp&nbsp;</td> ")
        ' With a legend, both the percentage cell and the legend cell use the right-edge border
        ' strings.
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigadestraSCURA_rigaSotto) & " width='350px' align='left'>&nbsp" & legenda & "</td> ")

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Starts the three-column payback table (blank, UM, Valore) at 310px. It has no title
    ''' argument; the title is fixed here.
    ''' </summary>
    Private Sub HTML_TestaTabellaRitorno(ByVal fileWriter As StreamWriter)

        fileWriter.WriteLine("<p style='font-size:11px;'><b>&nbsp&nbspTempo di ritorno</b></p>")
        HTML_ApriTabella(fileWriter, "310px")
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='150px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='70px' align='center'><b>UM</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Valore</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Writes one row of the payback table. coloreValore defaults to dark grey; the caller passes
    ''' green or red only for the yearly saving.
    ''' </summary>
    Private Sub HTML_ScriviRigaRitorno(ByVal fileWriter As StreamWriter, ByVal parametro As String, ByVal valore As String, ByVal um As String, Optional ByVal chiudi As Boolean = False,
                                       Optional ByVal coloreValore As String = "#333333")
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='150px' align='left'>" & parametro & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='60px' align='center'>" & um & "</td> ")
        ' The value is bold, in the given colour, and right-aligned with two trailing spaces of
        ' padding.
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigadestraSCURA_rigaSotto) & " width='100px' align='right'><font color='" & coloreValore & "'><b>" & valore & "&nbsp&nbsp;</b></font></td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Header of the works table. soloIntervento gives two columns (REN and a 910px Intervento);
    ''' otherwise there are four (REN, UM, Valore, Intervento). HTML_ScriviRigaIntervento must
    ''' receive the same flag so its cells line up.
    ''' </summary>
    Private Sub HTML_TestaTabellaInterventi(ByVal fileWriter As StreamWriter, ByVal soloIntervento As Boolean)

        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & rigaContornoSCURA & " width='40px' align='center'><b>REN</b></td> ")

        If soloIntervento Then
            fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='910px' align='center'><b>Intervento</b></td> ")

        Else
            fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='170px' align='center'><b>UM</b></td> ")
            fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='120px' align='center'><b>Valore</b></td> ")
            fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='620px' align='center'><b>Intervento</b></td> ")
        End If

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Writes one works row. The scenario argument goes into the REN column. With soloIntervento
    ''' only the description follows; otherwise the unit, the value and the description follow.
    ''' </summary>
    Private Sub HTML_ScriviRigaIntervento(ByVal fileWriter As StreamWriter, ByVal scenario As String, ByVal intervento As String, ByVal valore As String, ByVal um As String, ByVal soloIntervento As Boolean, Optional ByVal chiudi As Boolean = False)

        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='40px' align='center'>" & scenario & "</td> ")

        If soloIntervento Then
            fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='910px' align='left'>&nbsp" & intervento & "</td> ")
        Else
            fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='170px' align='left'>&nbsp" & um & "</td> ")
            fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & valore & "&nbsp&nbsp;</td> ")
            fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='620px' align='left'>&nbsp" & intervento & "</td> ")
        End If

        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub


    ''' <summary>
    ''' Crea la pagina HTML per il confronto con un scenario
    ''' </summary>
    ''' <param name="pScenarioSelezionatoDallUtente">scenario selezionato dall'utente che stiamo confrontando</param>
    ''' <remarks></remarks>
    Public Sub HTML_CreaConfronto_2013_Legge90(ByVal pScenarioSelezionatoDallUtente As Certificazione.Scenario, ByVal pGUID_SCENARIO_2013 As String, ByVal pGUID_Legge90 As String,
                                               ByVal ui As String, ByVal iscened As Boolean, ByVal diagnosi As Boolean, Optional ByVal normalizza As Boolean = False)

        ' Writes the whole comparison page for one scenario, then shows it. Works, consumption,
        ' costs and payback come from the scenario object. The certification indices come from two
        ' clCertificazione_OUTPUT objects loaded from XML in the temporary folder. With On Error
        ' Resume Next a failing statement is skipped and writing goes on, so a missing value
        ' yields a thinner page rather than an exception. The file name follows the pattern
        ' MostraScenario looks up, so the page is found again later.
        On Error Resume Next
        ' Read from the project on every call, so a change to the calculation mode takes effect
        ' the next time a page is built.
        calcoloOrario = pProgettoCorrente.IsDinamicoOrario

        Dim _Cosa_calcolo As ClGlobal.E_COSA_CALCOLO
        ' The same _Cosa_calcolo is passed to this call and then to both output constructors, so
        ' both columns load with the same setting.
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(_Cosa_calcolo)
        ' Left column (Stato di fatto). The scenario GUID is given only when iscened, otherwise an
        ' empty string. The sixth flag is False here and True for the scenario output below, which
        ' always receives pGUID_SCENARIO_2013.
        Dim pOUT_CERT As New clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, False, diagnosi, IIf(iscened, pGUID_SCENARIO_2013, ""), _Cosa_calcolo, normalizza)
        pOUT_CERT.CaricaDaXML()
        Dim pScen_CERT_output As New clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, True, diagnosi,
                                                             pGUID_SCENARIO_2013, _Cosa_calcolo, normalizza)
        pScen_CERT_output.CaricaDaXML()

        ' The browser is hidden and blanked while the file is rewritten. It is shown and pointed
        ' at the new file only at the end.
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")
        Dim ap As String = "²"
        ' fileWriter is Nothing until HTML_ScriviIntestazione, which receives it together with the
        ' target file name. Every helper below writes through it, and HTML_ScriviChiusura ends the
        ' page.
        Dim fileWriter As StreamWriter = Nothing

        ' For GUID 'abc', with migliorato False in NewLoad, this is the temporary folder plus
        ' CONFRONTA_SCENARI_abc.html.
        Dim pFileHTML_CONFRONTA_SCENARI_IT = String.Format(pFileHTML_CONFRONTA_SCENARI, pScenarioSelezionatoDallUtente.GUID)

        ' The scenario description is HTML-encoded before it goes into the title, and the whole
        ' title is then upper-cased.
        HTML_ScriviIntestazione(fileWriter, pFileHTML_CONFRONTA_SCENARI_IT, _
                                            ("Riassunto dei risultati del confronto fra lo 'Stato di fatto' e lo scenario '" & System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione) & "'").ToUpper, Path.GetFileName(Strumenti.Programma.PathRelXCorrente), "", "")

        ' The timestamp uses the current culture's date and time format.
        fileWriter.WriteLine("<p style='font-size:10px;'><i>calcolo effettuato il " & Now().ToString & "</i></p>")

        'INIZIO Titolo della pagina: parametri
        HTML_Titolo(fileWriter, ui & ": " & System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione), System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Note), "930px")

        ' The side-by-side images appear only for a non-hourly calculation outside diagnosis mode.
        If Not calcoloOrario And Not diagnosi Then
            'Confronto immagine stato di fatto e scenario per riassumere gli interventi su struttura

            HTML_RigaVuota(fileWriter, 1)
            HTML_ApriTabella(fileWriter, "")
            HTML_Apritr_bianca(fileWriter)
            HTML_ScriviRigaNoBordo(fileWriter, "50%", "center", "Stato di fatto")
            HTML_ScriviRigaNoBordo(fileWriter, "50%", "center", "Scenario di progetto")
            HTML_Chiudi_tr(fileWriter)

            ' The resampled copies are named after the scenario GUID, so pages for different
            ' scenarios keep their own images.
            Dim nomFile1 As String = Path.Combine(pFoldertemp, "cfr1_" & pScenarioSelezionatoDallUtente.GUID & ".png")
            Dim nomFile2 As String = Path.Combine(pFoldertemp, "cfr2_" & pScenarioSelezionatoDallUtente.GUID & ".png")

            ' p_NomePrima and p_NomeDopo are overwritten with the value the resampling call
            ' returns. After this call they no longer hold what the host set; 400 is passed as the
            ' size argument.
            p_NomePrima = (RicampionamentoImmagineNew(controlloPathPerHTML(p_NomePrima), 400, False, nomFile1))
            p_NomeDopo = (RicampionamentoImmagineNew(controlloPathPerHTML(p_NomeDopo), 400, False, nomFile2))

#Disable Warning BC42358 ' Poiché 'WriteLine' ha una chiamata asincrona, l'esecuzione del metodo corrente continuerà prima del completamento della chiamata. Prendere in considerazione la possibilità di applicare l'operatore 'Await' al risultato della chiamata.
            HTML_Apritr_bianca(fileWriter)
#Enable Warning BC42358 ' Poiché 'WriteLine' ha una chiamata asincrona, l'esecuzione del metodo corrente continuerà prima del completamento della chiamata. Prendere in considerazione la possibilità di applicare l'operatore 'Await' al risultato della chiamata.

            ' src is relative ('.\' plus the file name) because the page and the images both sit
            ' in pFoldertemp.
            fileWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='.\" & Path.GetFileName(nomFile1) & "'></td> ")

            fileWriter.WriteLine("<td bgcolor='white' width='50%' align='center'><img style='border: 1px solid #cccccc;' src='.\" & Path.GetFileName(nomFile2) & "'></td> ")

            HTML_Chiudi_tr(fileWriter)
            HTML_FineTabella(fileWriter)
        End If

        '-------------------------------------------------------------------------------------------------------------
        'INFO sintetiche per il confronto
        HTML_RigaVuota(fileWriter, 1)

        'confronto ren come tabella
        HTML_ApriTabella(fileWriter, "")
        ' A scenario with no structure replacement gets the two-column works table. The header and
        ' every row below use this same flag.
        Dim soloIntervento As Boolean = Not pScenarioSelezionatoDallUtente.HaSostituzioneDiStruttura
        HTML_TestaTabellaInterventi(fileWriter, soloIntervento)

        ' One row per replacement. ultima marks the last index, so that row closes the table
        ' border. With no replacements only the header is written.
        For indice As Integer = 0 To pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1
            Dim sostituzione As Certificazione.Sostituzione = pScenarioSelezionatoDallUtente.Sostituzioni(indice)
            Dim ultima As Boolean = (indice = pScenarioSelezionatoDallUtente.Sostituzioni.Count - 1)

            'guardo che tipo di REN è coinvolta
            Dim tipoDiRen As Certificazione.Scenario.E_TIPO_REN
            ' When the scenario has no specific REN type (NONASSEGNATO or COLLETTIVO), each
            ' replacement gets its own. A wall structure is REN2 and any other structure REN1. A
            ' generator is REN4 if the new plant, found by GUID, serves cooling (Serve_C),
            ' otherwise REN3. Solar thermal or photovoltaic is REN6, and anything else REN5.
            ' Otherwise every row takes the scenario's own type.
            If pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO Or pScenarioSelezionatoDallUtente.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.COLLETTIVO Then
                Select Case sostituzione.Tipo
                    Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        If sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE Then
                            tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN2
                        Else
                            tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN1
                        End If
                    Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Dim cent = pEdificio.CentraliTermiche.Find(sostituzione.GUIDCentraleNuova)
                        If cent.Serve_C Then
                            tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN4
                        Else
                            tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN3
                        End If

                    Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                        tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN6
                    Case Else
                        tipoDiRen = Certificazione.Scenario.E_TIPO_REN.REN5
                End Select

            Else
                tipoDiRen = pScenarioSelezionatoDallUtente.TipoDiIntervento
            End If

            'riga con le informazioni
            Dim valoreIntervento As String = ""
            Dim umIntervento As String = ""
            ' Quantity column. REN1 shows the area, labelled in metres for a thermal bridge
            ' (E_PONTE) and in square metres otherwise. REN2 shows square metres. The Case Else
            ' types show '-' for both value and unit.
            Select Case tipoDiRen
                Case Certificazione.Scenario.E_TIPO_REN.REN1
                    ' The format uses the current culture's separators: 1234.56 becomes 1,234.6
                    ' with English settings or 1.234,6 with Italian ones.
                    valoreIntervento = sostituzione.Area.ToString("#,##0.0")
                    If sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                        umIntervento = "m di intervento"
                    Else
                        umIntervento = "m² di intervento"
                    End If

                Case Certificazione.Scenario.E_TIPO_REN.REN2
                    valoreIntervento = sostituzione.Area.ToString("#,##0.0")
                    umIntervento = "m² di intervento"

                Case Certificazione.Scenario.E_TIPO_REN.COLLETTIVO
                    Select Case sostituzione.Tipo
                        Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                            valoreIntervento = sostituzione.Area.ToString("#,##0.0")
                            If sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                                umIntervento = "m di intervento"
                            Else
                                umIntervento = "m² di intervento"
                            End If
                        Case Else
                            valoreIntervento = "-"
                            umIntervento = "-"
                    End Select
                Case Else
                    valoreIntervento = "-"
                    umIntervento = "-"
            End Select

            ' tipoDiRen.ToString writes the enum member name, e.g. REN3, into the first column.
            HTML_ScriviRigaIntervento(fileWriter, tipoDiRen.ToString, sostituzione.TestoSostituzione, valoreIntervento, umIntervento, soloIntervento, ultima)

        Next
        HTML_FineTabella(fileWriter)

        '-------------------------------------------------------------------------------------------------------------
        'confronto indici costi e consumi
        'INIZIO Titolo della pagina: costi e consumi
        HTML_RigaVuota(fileWriter, 2)
        HTML_Titolo(fileWriter, "Costi e consumi", "", "930px")
        ' Consumption table: one row per energy carrier used on either side, in fixed order,
        ' without a total row.
        HTML_TestaTabella(fileWriter, "Consumi per vettore energetico", False)
        ' vettori first counts the carriers with a non-zero value on either side. Each written row
        ' then decrements it, so the row that brings it to 0 is the last one and closes the
        ' border. Example: with only electricity and gas, vettori starts at 2. The electricity row
        ' leaves 1 (chiudi False) and the gas row leaves 0 (chiudi True). The counting list and
        ' the writing list must test the same carriers with the same conditions.
        Dim vettori As Integer = 0
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Gas1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Gas2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Gasolio1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Gasolio2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_GPL1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_GPL2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_OlioComb1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_OlioComb2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Carbone1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Carbone2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 > 0 Then vettori = vettori + 1
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 > 0 Then vettori = vettori + 1

        ' variazione and percentuale are shared by every row that follows; Calcola_Variazione
        ' overwrites both on each call.
        Dim variazione As String = String.Empty
        Dim percentuale As String = String.Empty

        ' A carrier that is zero on both sides is left out of the table altogether.
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2, variazione, percentuale)
            ' Values are shown to one decimal. The unit comes from the matching public pUM_ field,
            ' which the host fills.
            HTML_ScriviRigaTabella(fileWriter, "Biomassa solida", pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2.ToString("#,##0.0"), variazione, percentuale, pUM_Biomassa_solida, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Energia elettrica", pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2.ToString("#,##0.0"), variazione, percentuale, pUM_EnergiaElettrica, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Gas1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Gas2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gas1, pScenarioSelezionatoDallUtente.Consumo_Gas2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Gas naturale", pScenarioSelezionatoDallUtente.Consumo_Gas1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Gas2.ToString("#,##0.0"), variazione, percentuale, pUM_Gas, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Gasolio1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Gasolio2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gasolio1, pScenarioSelezionatoDallUtente.Consumo_Gasolio2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Gasolio", pScenarioSelezionatoDallUtente.Consumo_Gasolio1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Gasolio2.ToString("#,##0.0"), variazione, percentuale, pUM_Gasolio, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_GPL1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_GPL2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_GPL1, pScenarioSelezionatoDallUtente.Consumo_GPL2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "GPL", pScenarioSelezionatoDallUtente.Consumo_GPL1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_GPL2.ToString("#,##0.0"), variazione, percentuale, pUM_GPL, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_OlioComb1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_OlioComb2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_OlioComb1, pScenarioSelezionatoDallUtente.Consumo_OlioComb2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Olio combustibile", pScenarioSelezionatoDallUtente.Consumo_OlioComb1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_OlioComb2.ToString("#,##0.0"), variazione, percentuale, pUM_OlioComb, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Teleriscaldamento", pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2.ToString("#,##0.0"), variazione, percentuale, pUM_Teleriscaldamento, vettori = 0)
        End If

        If pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Teleraffrescamento", pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2.ToString("#,##0.0"), variazione, percentuale, pUM_Teleraffrescamento, vettori = 0)
        End If

        If pScenarioSelezionatoDallUtente.Consumo_Carbone1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Carbone2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Carbone1, pScenarioSelezionatoDallUtente.Consumo_Carbone2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Carbone", pScenarioSelezionatoDallUtente.Consumo_Carbone1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Carbone2.ToString("#,##0.0"), variazione, percentuale, pUM_Carbone, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Rifiuti1, pScenarioSelezionatoDallUtente.Consumo_Rifiuti2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Rifiuti solidi urbani", pScenarioSelezionatoDallUtente.Consumo_Rifiuti1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_Rifiuti2.ToString("#,##0.0"), variazione, percentuale, pUM_Rifiuti_solidi_urbani, vettori = 0)
        End If
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 > 0 Or pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 > 0 Then
            vettori = vettori - 1
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Biomassa liquida o gassosa", pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2.ToString("#,##0.0"), variazione, percentuale, pUM_Biomassa_liquida_o_gassosa, vettori = 0)
        End If
        HTML_FineTabella(fileWriter)
        '-------------------------------------------------------------------------------------------------------------

        'confronto indici costi e consumi
        'INIZIO Titolo della pagina: costi e consumi
        Dim unitamisura1 As String = "€"
        HTML_RigaVuota(fileWriter, 1)
        ' Costs table, listing the same carriers in the same order as the consumption table, with
        ' amounts in euro.
        HTML_TestaTabella(fileWriter, "Costi per vettore energetico", False)

        ' Every carrier row passes False for chiudi, because the 'Costo complessivo' row, which is
        ' always written, closes the table.
        If pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 > 0 Or pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Biomassa solida", pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 > 0 Or pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Energia elettrica", pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_Gas1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Gas2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gas1, pScenarioSelezionatoDallUtente.Costo_Gas2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Gas naturale", pScenarioSelezionatoDallUtente.Costo_Gas1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Gas2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_Gasolio1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Gasolio2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gasolio1, pScenarioSelezionatoDallUtente.Costo_Gasolio2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Gasolio", pScenarioSelezionatoDallUtente.Costo_Gasolio1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Gasolio2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_GPL1 > 0 Or pScenarioSelezionatoDallUtente.Costo_GPL2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_GPL1, pScenarioSelezionatoDallUtente.Costo_GPL2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "GPL", pScenarioSelezionatoDallUtente.Costo_GPL1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_GPL2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_OlioComb1 > 0 Or pScenarioSelezionatoDallUtente.Costo_OlioComb2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_OlioComb1, pScenarioSelezionatoDallUtente.Costo_OlioComb2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Olio combustibile", pScenarioSelezionatoDallUtente.Costo_OlioComb1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_OlioComb2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Teleriscaldamento", pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If

        If pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Teleraffrescamento", pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If

        If pScenarioSelezionatoDallUtente.Costo_Carbone1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Carbone2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Carbone1, pScenarioSelezionatoDallUtente.Costo_Carbone2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Carbone", pScenarioSelezionatoDallUtente.Costo_Carbone1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Carbone2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_Rifiuti1 > 0 Or pScenarioSelezionatoDallUtente.Costo_Rifiuti2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Rifiuti1, pScenarioSelezionatoDallUtente.Costo_Rifiuti2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Rifiuti solidi urbani", pScenarioSelezionatoDallUtente.Costo_Rifiuti1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_Rifiuti2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If
        If pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 > 0 Or pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2, variazione, percentuale)
            HTML_ScriviRigaTabella(fileWriter, "Biomassa liquida o gassosa", pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, False)
        End If

        ' The total row is written even when both totals are zero; Calcola_Variazione then leaves
        ' '0' and '-'.
        Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo1, pScenarioSelezionatoDallUtente.Costo2, variazione, percentuale)
        HTML_ScriviRigaTabella(fileWriter, "Costo complessivo", pScenarioSelezionatoDallUtente.Costo1.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.Costo2.ToString("#,##0.0"), variazione, percentuale, unitamisura1, True)

        HTML_FineTabella(fileWriter)

        Dim unitamisura2 As String = "Kg/m²"
        Dim UM_TEMPO_ritorno As String = "anni"

        '-------------------------------------------------------------------------------------------------------------

        HTML_RigaVuota(fileWriter, 1)
        'tabella tempo di ritorno e costo
        fileWriter.WriteLine("<div style='border: 0; margin: 0; width: 930px'>")
        ' The payback table floats left in a 320px block inside a 930px wrapper, with the chart
        ' container beside it. The clear:both div ends the float, so later content starts below
        ' both.
        fileWriter.WriteLine("<div style='border: 0; margin: 0; width: 320px; display: inline-block; float:left;'>")
        HTML_TestaTabellaRitorno(fileWriter)

        ' Costo is the cost of the works, unlike Costo1 and Costo2 above, which are the yearly
        ' running costs of the two sides.
        HTML_ScriviRigaRitorno(fileWriter, "Costo dell'intervento", pScenarioSelezionatoDallUtente.Costo.ToString("#,##0.0"), unitamisura1, False)
        ' Green when the scenario saves money (CostoDif > 0), red otherwise, including a zero
        ' saving.
        HTML_ScriviRigaRitorno(fileWriter, "Risparmio annuo", pScenarioSelezionatoDallUtente.CostoDif.ToString("#,##0.0"), unitamisura1, False, IIf(pScenarioSelezionatoDallUtente.CostoDif > 0, "#00AA00", "#FF0000"))
        'il tempo del ritorno è per il costo e non per le quote rinnovabili
        HTML_ScriviRigaRitorno(fileWriter, "Tempo di ritorno", pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico.ToString("#,##0.0"), UM_TEMPO_ritorno, False)
        ' Positive when the scenario emits less: CO2_1 of 100.0 and CO2_2 of 70.0 give 30.0.
        Dim risparmioCO2 As Double = pScenarioSelezionatoDallUtente.CO2_1 - pScenarioSelezionatoDallUtente.CO2_2
        HTML_ScriviRigaRitorno(fileWriter, "Risparmio CO2", risparmioCO2.ToString("#,##0.0"), unitamisura2, True)
        HTML_FineTabella(fileWriter)
        fileWriter.WriteLine("</div>")
        ' The chart code appended at the end of the page fills this container. Its id must match
        ' the name passed to GeneraChart_Confronto.
        fileWriter.WriteLine("<div id='containerRitorno' style='min-width: 350px; min-height: 160px; margin: 0 auto; float:left;'></div>")
        fileWriter.WriteLine("<div style='clear:both;'></div>")
        fileWriter.WriteLine("</div>")
        '-------------------------------------------------------------------------------------------------------------

        'confronto indici certificazione: fabbisogno di energia termica
        'INIZIO Titolo della pagina: Involucro fabbisogno di energia
        HTML_RigaVuota(fileWriter, 1)
        HTML_Titolo(fileWriter, "Dettagli di calcolo - Involucro: fabbisogno di energia termica", "", "930px")

        ' Every Q value in the thermal-need tables is multiplied by conv3 before it is compared
        ' and shown with the kWh unit, so 36000 becomes 10,000.0. Because the same factor is
        ' applied to both columns, the percentage does not change, while the variation is in the
        ' scaled unit.
        Dim conv3 As Double = 0.2777777777777778
        Dim unitamisura3 As String = "kWh"
        Dim unitamisura4 As String = "kWh/m²"

        'Creo due array che conterrano i dati per assemblare la sezione del grafico OUTPUTGRAFICO
        Dim GraSopraZero1013_stato As New List(Of Double)
        Dim GraSopraZero1013_scenario As New List(Of Double)


        ' When iscened, the heating, cooling and ACS thermal-need tables are skipped; only the
        ' envelope indices table below remains.
        If Not iscened Then
            'Inverno
            HTML_TestaTabella(fileWriter, "Fabbisogni di energia termica per riscaldamento", True)
            ' For an hourly calculation only the QH,nd total row is written, without its
            ' breakdown.
            If Not calcoloOrario Then
                Calcola_Variazione(pOUT_CERT.Qh_tr * conv3, pScen_CERT_output.Qh_tr * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "QH,tr", (pOUT_CERT.Qh_tr * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qh_tr * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per trasmissione", False)
                Calcola_Variazione(pOUT_CERT.Qh_ve * conv3, pScen_CERT_output.Qh_ve * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "QH,ve", (pOUT_CERT.Qh_ve * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qh_ve * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per ventilazione", False)
                Calcola_Variazione(pOUT_CERT.Qsol_e_H * conv3, pScen_CERT_output.Qsol_e_H * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qsol,op", (pOUT_CERT.Qsol_e_H * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qsol_e_H * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti solari sulle superfici opache in riscaldamento", False)
                Calcola_Variazione(pOUT_CERT.Qsol_i_H * conv3, pScen_CERT_output.Qsol_i_H * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qsol,w", (pOUT_CERT.Qsol_i_H * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qsol_i_H * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti solari sulle superfici trasparenti in riscaldamento", False)
                Calcola_Variazione(pOUT_CERT.Qi_H * conv3, pScen_CERT_output.Qi_H * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qint", (pOUT_CERT.Qi_H * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qi_H * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti interni in riscaldamento", False)
            End If
            Calcola_Variazione(pOUT_CERT.Qhnd * conv3, pScen_CERT_output.Qhnd * conv3, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "QH,nd", (pOUT_CERT.Qhnd * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qhnd * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per il riscaldamento", True)
            HTML_FineTabella(fileWriter)
            ' Heating series: transmission and ventilation are added as positive, solar and
            ' internal gains negated. Values are rounded to one decimal before the sign change, so
            ' an internal-gain value of 1200.44 after scaling is added as -1200.4.
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qh_tr * conv3, 1))
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qh_tr * conv3, 1))
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qh_ve * conv3, 1))
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qh_ve * conv3, 1))
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qsol_e_H * conv3, 1) * -1)
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qsol_e_H * conv3, 1) * -1)
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qsol_i_H * conv3, 1) * -1)
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qsol_i_H * conv3, 1) * -1)
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qi_H * conv3, 1) * -1)
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qi_H * conv3, 1) * -1)
        End If

        If Not iscened Then
            'Estate
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Fabbisogni di energia termica per raffrescamento", True)
            If Not calcoloOrario Then
                Calcola_Variazione(pOUT_CERT.Qc_tr * conv3, pScen_CERT_output.Qc_tr * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "QC,tr", (pOUT_CERT.Qc_tr * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qc_tr * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per trasmissione", False)
                Calcola_Variazione(pOUT_CERT.Qc_ve * conv3, pScen_CERT_output.Qc_ve * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "QC,ve", (pOUT_CERT.Qc_ve * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qc_ve * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per ventilazione", False)
                Calcola_Variazione(pOUT_CERT.Qsol_e_C * conv3, pScen_CERT_output.Qsol_e_C * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qsol,op", (pOUT_CERT.Qsol_e_C * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qsol_e_C * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti solari sulle superfici opache in raffrescamento", False)
                Calcola_Variazione(pOUT_CERT.Qsol_i_C * conv3, pScen_CERT_output.Qsol_i_C * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qsol,w", (pOUT_CERT.Qsol_i_C * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qsol_i_C * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti solari sulle superfici trasparenti in raffrescamento", False)
                Calcola_Variazione(pOUT_CERT.Qi_C * conv3, pScen_CERT_output.Qi_C * conv3, variazione, percentuale)
                HTML_ScriviRigaTabellaConLegenda(fileWriter, "Qint", (pOUT_CERT.Qi_C * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qi_C * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Apporti interni in raffrescamento", False)
            End If
            Calcola_Variazione(pOUT_CERT.Qcnd * conv3, pScen_CERT_output.Qcnd * conv3, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "QC,nd", (pOUT_CERT.Qcnd * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qcnd * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per il raffrescamento", True)
            HTML_FineTabella(fileWriter)
            ' The cooling series uses the opposite signs: transmission and ventilation negated,
            ' solar and internal gains positive.
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qc_tr * conv3, 1) * -1)
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qc_tr * conv3, 1) * -1)
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qc_ve * conv3, 1) * -1)
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qc_ve * conv3, 1) * -1)
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qsol_e_C * conv3, 1))
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qsol_e_C * conv3, 1))
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qsol_i_C * conv3, 1))
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qsol_i_C * conv3, 1))
            GraSopraZero1013_stato.Add(Math.Round(pOUT_CERT.Qi_C * conv3, 1))
            GraSopraZero1013_scenario.Add(Math.Round(pScen_CERT_output.Qi_C * conv3, 1))
        End If

        If Not iscened Then
            'Fabbisogni per acs
            HTML_RigaVuota(fileWriter, 1)
            ' The ACS table has a single row, which therefore closes the table itself.
            HTML_TestaTabella(fileWriter, "Fabbisogni di energia termica per ACS", True)
            Calcola_Variazione(pOUT_CERT.Qhw * conv3, pScen_CERT_output.Qhw * conv3, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "QW", (pOUT_CERT.Qhw * conv3).ToString("#,##0.0"), (pScen_CERT_output.Qhw * conv3).ToString("#,##0.0"), variazione, percentuale, unitamisura3, "Fabbisogno di energia termica per ACS", True)
            HTML_FineTabella(fileWriter)
        End If

        'Fabbisogni per involucro
        HTML_RigaVuota(fileWriter, 1)
        ' Envelope indices, written whatever iscened and calcoloOrario are. The first three rows
        ' are already per square metre and are not scaled by conv3.
        HTML_TestaTabella(fileWriter, "Fabbisogni di energia termica e dettagli di involucro", True)
        Calcola_Variazione(pOUT_CERT.Ep_invol_H, pScen_CERT_output.Ep_invol_H, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPH,nd", pOUT_CERT.Ep_invol_H.ToString("#,##0.0"), pScen_CERT_output.Ep_invol_H.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione termica utile di riscaldamento", False)
        Calcola_Variazione(pOUT_CERT.Ep_invol_C, pScen_CERT_output.Ep_invol_C, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPC,nd", pOUT_CERT.Ep_invol_C.ToString("#,##0.0"), pScen_CERT_output.Ep_invol_C.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione termica utile di raffrescamento", False)
        Calcola_Variazione(pOUT_CERT.Ep_invol_W, pScen_CERT_output.Ep_invol_W, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPW,nd", pOUT_CERT.Ep_invol_W.ToString("#,##0.0"), pScen_CERT_output.Ep_invol_W.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione termica utile di acs", False)
        ' The area ratio uses 3 decimals and YIE uses 2. The nrDecimali passed to
        ' Calcola_Variazione matches the format of the shown values, so the variation is computed
        ' from the same rounded numbers.
        Calcola_Variazione(pOUT_CERT.ASolEst_ASupUtile, pScen_CERT_output.ASolEst_ASupUtile, variazione, percentuale, 3)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "Asol est/A sup utile ", pOUT_CERT.ASolEst_ASupUtile.ToString("#,##0.000"), pScen_CERT_output.ASolEst_ASupUtile.ToString("#,##0.000"), variazione, percentuale, "-", "Area solare estiva equivalente", False)
        Calcola_Variazione(pOUT_CERT.Yie, pScen_CERT_output.Yie, variazione, percentuale, 2)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "YIE", pOUT_CERT.Yie.ToString("#,##0.00"), pScen_CERT_output.Yie.ToString("#,##0.00"), variazione, percentuale, "W/m²K", "Trasmittanza termica periodica media", True)
        HTML_FineTabella(fileWriter)

        ' For an hourly calculation or when iscened, the envelope container is still written but
        ' hidden with display:none. Otherwise it is visible and 400px high, after two empty lines.
        If calcoloOrario Or iscened Then
            'per il calcolo orario il grafico non è generato
            fileWriter.WriteLine("<div id='containerInvolucro' style='width: 930px; height: 440px; margin: 0; display: none;'></div>")
        Else
            HTML_RigaVuota(fileWriter, 2)
            fileWriter.WriteLine("<div id='containerInvolucro' style='width: 930px; height: 400px; margin: 0;'></div>")
        End If
        HTML_RigaVuota(fileWriter, 2)

        HTML_Titolo(fileWriter, "Dettagli di calcolo - Impianto: fabbisogno di energia primaria", "", "930px")
        'confronto indici di prestazione
        Dim GraSopraZero2013_stato As New List(Of Double)  'Creo due array che conterrano i dati per assemblare la sezione del grafico OUTPUTGRAFICO
        Dim GraSopraZero2013_scenario As New List(Of Double)
        Dim GraSottoZero2013_stato As New List(Of Double)
        Dim GraSottoZero2013_scenario As New List(Of Double)

        'Inverno
        HTML_TestaTabella(fileWriter, "Climatizzazione invernale", True)
        ' Renewable rows use invertiDiff, so a rise counts as positive: EPH,ren going from 10.0 to
        ' 25.0 gives (10.0 - 25.0) × -1 = 15.0 and 150.0 %. Non-renewable and total rows keep
        ' stato minus scenario, so a drop counts as positive: EPH,nren going from 120.0 to 80.0
        ' gives 40.0 and 33.3 %.
        Calcola_Variazione(pOUT_CERT.Ep_H_ren, pScen_CERT_output.Ep_H_ren, variazione, percentuale, , True)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPH,ren", pOUT_CERT.Ep_H_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_H_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per riscaldamento", False)
        Calcola_Variazione(pOUT_CERT.Ep_H_nren, pScen_CERT_output.Ep_H_nren, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPH,nren", pOUT_CERT.Ep_H_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_H_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per riscaldamento", False)
        Calcola_Variazione(pOUT_CERT.Ep_H_tot, pScen_CERT_output.Ep_H_tot, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPH,tot", pOUT_CERT.Ep_H_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_H_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per riscaldamento", False)
        ' Efficiencies use three decimals and count a rise as positive. Variation and percentage
        ' are capped at ±1000 and shown as '>1000' or '<-1000', with ' %' added in the percentage
        ' column.
        Calcola_Variazione(pOUT_CERT.Eta_g_H_nren, pScen_CERT_output.Eta_g_H_nren, variazione, percentuale, 3, True, 1000)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "ηH,nren", pOUT_CERT.Eta_g_H_nren.ToString("#,##0.000"), pScen_CERT_output.Eta_g_H_nren.ToString("#,##0.000"), variazione, percentuale, "-", "Efficienza globale stagionale di riscaldamento", False)
        Calcola_Variazione(pOUT_CERT.QrH, pScen_CERT_output.QrH, variazione, percentuale, , True)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "QR,H", pOUT_CERT.QrH.ToString("#,##0.0"), pScen_CERT_output.QrH.ToString("#,##0.0"), variazione, percentuale, "%", "Quota rinnovabile per riscaldamento ", True)
        HTML_FineTabella(fileWriter)
        ' The heating entries are added unconditionally, because the heating table is always
        ' written.
        GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_H_ren, 1))
        GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_H_nren, 1))
        GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_H_ren, 1))
        GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_H_nren, 1))
        'Estate
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Climatizzazione estiva", True)
            Calcola_Variazione(pOUT_CERT.Ep_C_ren, pScen_CERT_output.Ep_C_ren, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPC,ren", pOUT_CERT.Ep_C_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_C_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per raffrescamento ", False)
            Calcola_Variazione(pOUT_CERT.Ep_C_nren, pScen_CERT_output.Ep_C_nren, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPC,nren", pOUT_CERT.Ep_C_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_C_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per raffrescamento ", False)
            Calcola_Variazione(pOUT_CERT.Ep_C_tot, pScen_CERT_output.Ep_C_tot, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPC,tot", pOUT_CERT.Ep_C_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_C_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per raffrescamento ", False)
            Calcola_Variazione(pOUT_CERT.Eta_g_C_nren, pScen_CERT_output.Eta_g_C_nren, variazione, percentuale, 3, True, 1000)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "ηC,nren", pOUT_CERT.Eta_g_C_nren.ToString("#,##0.000"), pScen_CERT_output.Eta_g_C_nren.ToString("#,##0.000"), variazione, percentuale, "-", "Efficienza globale stagionale di raffrescamento", False)
            Calcola_Variazione(pOUT_CERT.QrC, pScen_CERT_output.QrC, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "QR,C", pOUT_CERT.QrC.ToString("#,##0.0"), pScen_CERT_output.QrC.ToString("#,##0.0"), variazione, percentuale, "%", "Quota rinnovabile per raffrescamento ", True)
            HTML_FineTabella(fileWriter)

            GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_C_ren, 1))
            GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_C_nren, 1))
            GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_C_ren, 1))
            GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_C_nren, 1))
        Else
            GraSopraZero2013_stato.Add(-1)
            GraSottoZero2013_stato.Add(-1)
            GraSopraZero2013_scenario.Add(-1)
            GraSottoZero2013_scenario.Add(-1)
        End If

        'Acs
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Acqua calda sanitaria", True)
            Calcola_Variazione(pOUT_CERT.Ep_W_ren, pScen_CERT_output.Ep_W_ren, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPW,ren", pOUT_CERT.Ep_W_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_W_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per ACS ", False)
            Calcola_Variazione(pOUT_CERT.Ep_W_nren, pScen_CERT_output.Ep_W_nren, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPW,nren", pOUT_CERT.Ep_W_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_W_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per ACS", False)
            Calcola_Variazione(pOUT_CERT.Ep_W_tot, pScen_CERT_output.Ep_W_tot, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPW,tot", pOUT_CERT.Ep_W_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_W_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per ACS", False)
            Calcola_Variazione(pOUT_CERT.Eta_g_W_nren, pScen_CERT_output.Eta_g_W_nren, variazione, percentuale, 3, True, 1000)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "ηW,nren", pOUT_CERT.Eta_g_W_nren.ToString("#,##0.000"), pScen_CERT_output.Eta_g_W_nren.ToString("#,##0.000"), variazione, percentuale, "-", "Efficienza globale stagionale di ACS", False)
            Calcola_Variazione(pOUT_CERT.QrW, pScen_CERT_output.QrW, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "QR,W", pOUT_CERT.QrW.ToString("#,##0.0"), pScen_CERT_output.QrW.ToString("#,##0.0"), variazione, percentuale, "%", "Quota rinnovabile per ACS", True)
            HTML_FineTabella(fileWriter)
            GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_W_ren, 1))
            GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_W_nren, 1))
            GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_W_ren, 1))
            GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_W_nren, 1))
        Else
            GraSopraZero2013_stato.Add(-1)
            GraSottoZero2013_stato.Add(-1)
            GraSopraZero2013_scenario.Add(-1)
            GraSottoZero2013_scenario.Add(-1)
        End If

        'Ventilazione
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Ventilazione", True)
            Calcola_Variazione(pOUT_CERT.Ep_V_ren, pScen_CERT_output.Ep_V_ren, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPV,ren", pOUT_CERT.Ep_V_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_V_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per ventilazione", False)
            Calcola_Variazione(pOUT_CERT.Ep_V_nren, pScen_CERT_output.Ep_V_nren, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPV,nren", pOUT_CERT.Ep_V_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_V_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per ventilazione", False)
            Calcola_Variazione(pOUT_CERT.Ep_V_tot, pScen_CERT_output.Ep_V_tot, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPV,tot", pOUT_CERT.Ep_V_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_V_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per ventilazione", True)
            HTML_FineTabella(fileWriter)
            GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_V_ren, 1))
            GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_V_nren, 1))
            GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_V_ren, 1))
            GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_V_nren, 1))
        Else
            GraSopraZero2013_stato.Add(-1)
            GraSottoZero2013_stato.Add(-1)
            GraSopraZero2013_scenario.Add(-1)
            GraSottoZero2013_scenario.Add(-1)
        End If

        'Ill
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Illuminazione", True)
            Calcola_Variazione(pOUT_CERT.Ep_L_ren, pScen_CERT_output.Ep_L_ren, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPL,ren", pOUT_CERT.Ep_L_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_L_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per illuminazione", False)
            Calcola_Variazione(pOUT_CERT.Ep_L_nren, pScen_CERT_output.Ep_L_nren, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPL,nren", pOUT_CERT.Ep_L_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_L_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per illuminazione", False)
            Calcola_Variazione(pOUT_CERT.Ep_L_tot, pScen_CERT_output.Ep_L_tot, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPL,tot", pOUT_CERT.Ep_L_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_L_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per illuminazione", True)
            HTML_FineTabella(fileWriter)
            GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_L_ren, 1))
            GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_L_nren, 1))
            GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_L_ren, 1))
            GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_L_nren, 1))
        Else
            GraSopraZero2013_stato.Add(-1)
            GraSottoZero2013_stato.Add(-1)
            GraSopraZero2013_scenario.Add(-1)
            GraSottoZero2013_scenario.Add(-1)
        End If

        'Tr
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Trasporto", True)
            Calcola_Variazione(pOUT_CERT.Ep_T_ren, pScen_CERT_output.Ep_T_ren, variazione, percentuale, , True)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPT,ren", pOUT_CERT.Ep_T_ren.ToString("#,##0.0"), pScen_CERT_output.Ep_T_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione rinnovabile per trasporto", False)
            Calcola_Variazione(pOUT_CERT.Ep_T_nren, pScen_CERT_output.Ep_T_nren, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPT,nren", pOUT_CERT.Ep_T_nren.ToString("#,##0.0"), pScen_CERT_output.Ep_T_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile per trasporto", False)
            Calcola_Variazione(pOUT_CERT.Ep_T_tot, pScen_CERT_output.Ep_T_tot, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPT,tot", pOUT_CERT.Ep_T_tot.ToString("#,##0.0"), pScen_CERT_output.Ep_T_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione totale per trasporto", True)
            HTML_FineTabella(fileWriter)
            GraSopraZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_T_ren, 1))
            GraSottoZero2013_stato.Add(Math.Round(pOUT_CERT.Ep_T_nren, 1))
            GraSopraZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_T_ren, 1))
            GraSottoZero2013_scenario.Add(Math.Round(pScen_CERT_output.Ep_T_nren, 1))
        Else
            GraSopraZero2013_stato.Add(-1)
            GraSottoZero2013_stato.Add(-1)
            GraSopraZero2013_scenario.Add(-1)
            GraSottoZero2013_scenario.Add(-1)
        End If
        'globale
        HTML_RigaVuota(fileWriter, 1)
        ' The global table is written whichever services the building has.
        HTML_TestaTabella(fileWriter, "Energia primaria globale", True)
        Calcola_Variazione(pOUT_CERT.EP_gl_ren, pScen_CERT_output.EP_gl_ren, variazione, percentuale, , True)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPgl,ren", pOUT_CERT.EP_gl_ren.ToString("#,##0.0"), pScen_CERT_output.EP_gl_ren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione globale rinnovabile", False)
        Calcola_Variazione(pOUT_CERT.EP_gl_nren, pScen_CERT_output.EP_gl_nren, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPgl,nren", pOUT_CERT.EP_gl_nren.ToString("#,##0.0"), pScen_CERT_output.EP_gl_nren.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione globale non rinnovabile", False)
        Calcola_Variazione(pOUT_CERT.EP_gl_tot, pScen_CERT_output.EP_gl_tot, variazione, percentuale)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPgl,tot", pOUT_CERT.EP_gl_tot.ToString("#,##0.0"), pScen_CERT_output.EP_gl_tot.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione globale dell'edificio", False)
        ' Renewable shares count a rise as positive, like the renewable indices.
        Calcola_Variazione(pOUT_CERT.Qrgl, pScen_CERT_output.Qrgl, variazione, percentuale, , True)
        HTML_ScriviRigaTabellaConLegenda(fileWriter, "QR,HWC", pOUT_CERT.Qrgl.ToString("#,##0.0"), pScen_CERT_output.Qrgl.ToString("#,##0.0"), variazione, percentuale, "%", "Quota rinnovabile per risc., acs e raff.", True)
        HTML_FineTabella(fileWriter)

        ' The reference-building row compares the non-renewable limit value from the two outputs.
        ' It is omitted for an hourly calculation.
        If Not calcoloOrario Then
            HTML_RigaVuota(fileWriter, 1)
            HTML_TestaTabella(fileWriter, "Edificio di riferimento", True)
            Calcola_Variazione(pOUT_CERT.Ep_gl_Limite_nren_CER, pScen_CERT_output.Ep_gl_Limite_nren_CER, variazione, percentuale)
            HTML_ScriviRigaTabellaConLegenda(fileWriter, "EPgl,nren,rif", pOUT_CERT.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), pScen_CERT_output.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), variazione, percentuale, unitamisura4, "Indice di prestazione non rinnovabile", True)
            HTML_FineTabella(fileWriter)
        End If

        'creo questo contenitore nel quale va superimposta la barrametro
        HTML_RigaVuota(fileWriter, 2)
        ' Container for the plant chart. Unlike the envelope container, it is always written
        ' visible.
        fileWriter.WriteLine("<div id='containerImpianto' style='width: 930px; height: 400px; margin: 0;'></div>")

        ' GeneraChart_Confronto writes the chart code to this separate file, keyed by the three
        ' container ids written above. Only when it returns True is the whole text of that file
        ' appended to the page; on False the containers stay empty.
        Dim pathHTML_Grafici As String = Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI.html")
        'inserisco il codice di due grafici che per ora ho salvato in un html "temporaneo" per estrarne le sezioni che mi servono
        'Assemblo Grafico Confronto fra le due situazioni diverse(cambia alcuni spazi bianchi in uscita della funzione che assembla il codice)
        If Strumenti.Chart.ChartHelper.GeneraChart_Confronto(pathHTML_Grafici, "containerRitorno", Str(Math.Round(pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico, 1)), "containerInvolucro", GraSopraZero1013_stato, GraSopraZero1013_scenario,
                                                      "containerImpianto", GraSopraZero2013_stato, GraSottoZero2013_stato, GraSopraZero2013_scenario, GraSottoZero2013_scenario, calcoloOrario) Then
            ' Using disposes the reader even if the copy into the page fails part-way.
            Using sr As New StreamReader(pathHTML_Grafici)
                Dim htmlSenzaSpazi As String = sr.ReadToEnd
                sr.Close()
                fileWriter.Write(htmlSenzaSpazi)
            End Using
        End If

        ' The page must be closed before navigating, so the browser loads the finished file.
        HTML_ScriviChiusura(fileWriter)

        ' The browser is raised in z-order and shown only now, then pointed at the file just
        ' written.
        WebBrowser1.BringToFront()
        WebBrowser1.Visible = True
        WebBrowser1.Navigate(pFileHTML_CONFRONTA_SCENARI_IT, False)

        ' The two loaded outputs are released; nothing else here keeps a reference to them.
        pOUT_CERT = Nothing
        pScen_CERT_output = Nothing

    End Sub

    ''' <summary>
    ''' Computes the Variazione and Var.% strings for one row. Both values are first rounded to
    ''' nrDecimali, so the difference matches the shown numbers. The difference is stato minus
    ''' scenario, or its negation with invertiDiff. Example with the defaults: 123.46 and 100.04
    ''' round to 123.5 and 100.0, giving diff 23.5. The percentage is 23.5 × 100 / 123.5 = 19.03,
    ''' rounded to 19.0, so the results are '23.5' and '19.0 %'.
    ''' </summary>
    Private Sub Calcola_Variazione(ByVal statoFatto As Double, ByVal scenario As Double, ByRef variazione As String, ByRef percentuale As String, Optional ByVal nrDecimali As Integer = 1, Optional ByVal invertiDiff As Boolean = False, Optional ByVal limite As Integer? = Nothing)

        On Error Resume Next
        ' These defaults are what the caller gets for an equal pair, because a zero difference
        ' returns before either is changed.
        variazione = "0"
        percentuale = "-"

        Dim maschera As Object
        ' nrDecimali 1 gives '#,##0.0' and 3 gives '#,##0.000'; 0 gives '#,##0' with no decimal
        ' point.
        maschera = "#,##0"
        If nrDecimali > 0 Then
            maschera = maschera & "."
            For i = 1 To nrDecimali
                maschera = maschera & "0"
            Next
        End If

        ' variazione
        Dim valore1 As Double = Math.Round(statoFatto, nrDecimali)
        Dim valore2 As Double = Math.Round(scenario, nrDecimali)
        Dim diff As Double = (valore1 - valore2)
        If invertiDiff Then
            diff = diff * (-1)
        End If
        ' Equality is tested on the rounded values, so 10.04 and 9.96 count as equal with one
        ' decimal (both round to 10.0).
        If diff = 0 Then Return
        variazione = diff.ToString(maschera)
        ' With limite 1000, a diff of 1500 shows '>1000' and one of -1500 shows '<-1000'. Values
        ' within the range keep the formatted number.
        If limite.HasValue Then
            'vedo se il valore e` compreso tra +- limite
            If diff > limite.Value Then
                variazione = ">" & limite.Value
            End If
            If diff < (limite.Value * (-1)) Then
                variazione = "<" & limite.Value * (-1)
            End If
        End If

        ' The percentage is relative to the rounded stato value. With a stato of 0 there is no
        ' base and '-' is kept. The percentage always has one decimal, whatever nrDecimali is.
        If valore1 = 0 Then
            percentuale = "-"
        Else
            Dim p As Double = Math.Round((diff * 100) / valore1, 1)
            percentuale = p.ToString("#,##0.0") & " %"
            ' The same cap applies to the percentage: p = 2500.0 with limite 1000 gives '>1000 %'.
            If limite.HasValue Then
                'vedo se il valore e` compreso tra +- limite
                If p > limite.Value Then
                    percentuale = ">" & limite.Value & " %"
                End If
                If p < (limite.Value * (-1)) Then
                    percentuale = "<" & limite.Value * (-1) & " %"
                End If
            End If
        End If

        Return

    End Sub

    ''' <summary>
    ''' Turns links in the loaded page into commands. The text after the last '#' in the URL is read
    ''' as an action, optionally followed by '|' and an argument. 'url#NUOVO' raises NuovoScenario
    ''' and cancels the navigation. 'url#SCENARIO|3' raises CalcolaScenario with 3 and lets the
    ''' navigation continue. Any other URL matches no case and navigates normally.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating

        On Error Resume Next
        Dim stringaComando As String = e.Url.OriginalString
        ' Without a '#', LastIndexOf returns -1, so the whole URL is kept and treated as the
        ' action.
        stringaComando = stringaComando.Substring(stringaComando.LastIndexOf("#") + 1)

        Dim info As String = Replace(Mid(stringaComando, InStr(stringaComando, "|") + 1), "%20", " ")
        Dim azione As String
        If InStr(stringaComando, "|") > 0 Then
            ' The action is the text before the first '|', with %20 turned back into spaces;
            ' without a '|', the whole string is the action.
            azione = Replace(Microsoft.VisualBasic.Left(stringaComando, InStr(stringaComando, "|") - 1), "%20", " ")
        Else
            azione = stringaComando
        End If

        ' Compared upper-cased, so 'nuovo' and 'Nuovo' work as well.
        Select Case azione.ToUpper

            Case "NUOVO"
                RaiseEvent NuovoScenario()
                ' Cancelling keeps the current page on screen while the host handles the new
                ' scenario.
                e.Cancel = True

            Case "SCENARIO"
                ' The argument is the second '|'-separated field, converted implicitly to the
                ' Integer parameter of the event. A non-numeric value fails, and On Error Resume
                ' Next skips the raise.
                RaiseEvent CalcolaScenario(Split(stringaComando, "|")(1))

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Raises CalcolaScenario with the Tag of the first selected item, which is its position in the
    ''' full scenario collection as set in HTML_CreaPrincipale. With no selection nothing happens.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click

        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Return
        ' The Tag is typed Object and converted to the Integer event parameter when the event is
        ' raised.
        RaiseEvent CalcolaScenario(ListView1.SelectedItems.Item(0).Tag)

    End Sub

    ''' <summary>
    ''' Asks the host for a new scenario; a '#NUOVO' link in the loaded page raises the same event.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        RaiseEvent NuovoScenario()

    End Sub
End Class
