' Builds the HTML pages that compare energy-improvement scenarios and shows them in WebBrowser1.
' NewLoad must run first, because it fixes the temp folder, the home page path and the per-GUID
' scenario page pattern that MostraConfronta, HTML_CreaPrincipale and HTML_CreaConfronto all use.
' HTML_CreaConfronto calls CaricaDati to load the state-of-fact and per-scenario outputs into the
' shared fields r_STATODIFATTO, r_MIGLIORATI, dispersioni and vettoriPresenti. It then writes five
' table sections, each followed by a chart container, and appends the chart markup produced by
' ChartHelper. The row writers share pColoreRiga, which each table header resets and each row
' toggles, and a '#CONFRONTA' link or the button raises CalcolaConfronta for the host to handle.
Option Explicit On

Imports System
Imports System.IO

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrConfrontaConfronta


    ''' <summary>
    ''' Legge/Scrive se devono essere mostrate le informazioni utili al debug
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Diagnosi As Boolean = False
    ''' <summary>
    ''' Passed as the last argument of every clSalvataggio_Involucro_2013 loader and of each
    ''' scenario clCertificazione_OUTPUT loader in CaricaDati; the state-of-fact output loader gets
    ''' False in that position instead.
    ''' </summary>
    Public Property DiagnosiNormalizza As Boolean = False
#Region "Eventi"

    ''' <summary>
    ''' Lancia l'evento di calcolo confronta
    ''' </summary>
    ''' <remarks></remarks>
    Public Event CalcolaConfronta()

#End Region


    ''' <summary>
    ''' Temp folder set by NewLoad. The pages, the copied css.css and the chart file are written
    ''' here, and the folder is passed to the output loaders in CaricaDati.
    ''' </summary>
    Dim pFoldertemp As String = ""
    ''' <summary>
    ''' Set by NewLoad. When True, scenario pages use the TAILORED file name, and MostraConfronta
    ''' blanks the browser instead of showing the home page if no scenario page exists.
    ''' </summary>
    Dim pMigliorato As Boolean = False
    Dim pFileHTML_CONFRONTA_HOME As String
    ''' <summary>
    ''' Composite-format path whose {0} is replaced by the unit GUID; for example, GUID X gives
    ''' CONFRONTA_CONFRONTA_X.html in the temp folder. It stays unset until NewLoad runs.
    ''' </summary>
    Dim pFileHTML_CONFRONTA_SCENARI As String
    ''' <summary>
    ''' Background colour of the next table row. HTML_coloreRiga alternates it between whitesmoke
    ''' and #dddddd, and each table header resets it to whitesmoke.
    ''' </summary>
    Dim pColoreRiga As String = "whitesmoke"
    ''' <summary>
    ''' Total width in pixels of every table and chart container. Each table's first column gets
    ''' whatever its fixed data columns leave; for example, the envelope losses table gives it 930 -
    ''' 7×100 = 230.
    ''' </summary>
    Dim widthHtml As Integer = 930
    ''' <summary>
    ''' Width of each carrier column. HTML_CreaConfronto recomputes it from the number of carriers
    ''' present before the carrier table is written.
    ''' </summary>
    Dim widthColonne As Integer = 100
    ''' <summary>
    ''' Outputs of the state-of-fact calculation. CaricaDati replaces it on every call, and it feeds
    ''' row A of both primary energy tables.
    ''' </summary>
    Dim r_STATODIFATTO As clCertificazione_OUTPUT
    ''' <summary>
    ''' Outputs of each improved scenario, keyed by scenario GUID. CaricaDati clears and refills it,
    ''' and HTML_CreaConfronto looks entries up by GUID for rows B, C and onwards.
    ''' </summary>
    Dim r_MIGLIORATI As New Dictionary(Of String, clCertificazione_OUTPUT)
    ''' <summary>
    ''' Arrays returned by CalcolaRipartizioneDispersioni, where slots 0-6 are the element
    ''' categories and slot 7 is the total. Key '' is the state of fact; every other key is a
    ''' scenario GUID.
    ''' </summary>
    Dim dispersioni As New Dictionary(Of String, Double())
    ''' <summary>
    ''' Unit labels of the energy carriers, printed in square brackets in the carrier table header.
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
    ''' <summary>
    ''' Index map shared by CaricaDati, the carrier header and the carrier rows: 0 biomassa solida,
    ''' 1 energia elettrica, 2 gas, 3 gasolio, 4 GPL, 5 olio combustibile, 6 teleriscaldamento, 7
    ''' teleraffrescamento, 8 carbone, 9 rifiuti, 10 biomassa liquida o gassosa. Index 11 is never
    ''' read. CaricaDati clears every flag before setting them for the current comparison.
    ''' </summary>
    Dim vettoriPresenti(11) As Boolean
    ''' <summary>
    ''' Each informazioniCategoria call passes one pUM_ field as its fifth argument, paired with the
    ''' category whose header label later shows it.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().
        WebBrowser1.IsWebBrowserContextMenuEnabled = True

        'inizializza le unità di misura dei vettori energetici
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, 0, "", 0, pUM_Biomassa_solida, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, 0, "", 0, pUM_EnergiaElettrica, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, 0, "", 0, pUM_Gas, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO, 0, "", 0, pUM_Gasolio, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL, 0, "", 0, pUM_GPL, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Olio_combustibile, 0, "", 0, pUM_OlioComb, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, 0, "", 0, pUM_Teleriscaldamento, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE, 0, "", 0, pUM_Carbone, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, 0, "", 0, pUM_Biomassa_liquida_o_gassosa, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI, 0, "", 0, pUM_Rifiuti_solidi_urbani, 0, False, 0)
        TERMOLOG.Archivi.clCombustibile.informazioniCategoria(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, 0, "", 0, pUM_Teleraffrescamento, 0, False, 0)

    End Sub


    ''' <summary>
    ''' Genera il confronto tra gli scenari
    ''' </summary>
    ''' <param name="GUID"></param>
    ''' <remarks></remarks>
    Public Sub MostraConfronta(GUID As String)
        On Error Resume Next

        ' HTML_CreaConfronto writes to this same formatted path, so an existing file is the last
        ' comparison built for this GUID in the current mode.
        Dim HTMLFileConfrontaScenario As String = String.Format(pFileHTML_CONFRONTA_SCENARI, GUID)
        If File.Exists(HTMLFileConfrontaScenario) Then
            WebBrowser1.Navigate(HTMLFileConfrontaScenario, False)
        Else
            ' If no scenario page exists, improved mode blanks the view; otherwise the browser
            ' shows the home page written by HTML_CreaPrincipale.
            If pMigliorato Then
                HTML_Svuota()
            Else
                WebBrowser1.Navigate(pFileHTML_CONFRONTA_HOME, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Crea il nuovo archivio dati
    ''' </summary>
    ''' <param name="folder"></param>
    ''' <param name="migliorato"></param>
    ''' <remarks></remarks>
    Public Sub NewLoad(folder As String, migliorato As Boolean)
        On Error Resume Next

        ' NewLoad must precede the other page methods, because until it runs both page paths are
        ' Nothing.
        pFoldertemp = folder
        pMigliorato = migliorato
        pFileHTML_CONFRONTA_HOME = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_CONFRONTA_HOME.html")
        If migliorato Then
            ' Improved mode uses a separate file name, so its scenario pages and the plain ones
            ' for the same GUID can share the folder without overwriting each other.
            pFileHTML_CONFRONTA_SCENARI = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_CONFRONTA_TAILORED_{0}.html")
        Else
            pFileHTML_CONFRONTA_SCENARI = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_CONFRONTA_{0}.html")
        End If

        'carica il css di riferimento
        Dim fileCSS = Path.Combine(Programma.Folder_PagineHtml, "css.css")
        ' Every page links css.css by a relative path, so the stylesheet is copied next to the
        ' pages, replacing any earlier copy. If the source is missing, nothing is copied.
        If File.Exists(fileCSS) Then
            Dim newcss = Path.Combine(pFoldertemp, "css.css")
            File.Copy(fileCSS, newcss, True)
        End If

    End Sub

    ''' <summary>
    ''' Stampa la risorsa corrente
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Stampa()
        On Error Resume Next
        ' Prints whichever page the browser currently shows, through the browser's own preview
        ' dialog.
        WebBrowser1.ShowPrintPreviewDialog()
    End Sub

    ''' <summary>
    ''' Pulisce il documento corrente
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HTML_Svuota()
        On Error Resume Next
        ' The browser is hidden as well as blanked; HTML_CreaConfronto makes it visible again once
        ' its page is written.
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")
    End Sub


    ''' <summary>
    ''' Crea confronto
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HTML_CreaPrincipale()
        On Error Resume Next
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        ' mostra lista progetti "progetti salvati" 
        Dim FW As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(pFileHTML_CONFRONTA_HOME, False)
        ' Overwrites the home page (append is False) with a short intro and one '#CONFRONTA' link.
        ' WebBrowser1_Navigating turns a click on that link into the CalcolaConfronta event.
        FW.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        FW.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        FW.WriteLine("<head> ")
        FW.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        FW.WriteLine("<title>Documento senza titolo</title> ")
        FW.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        FW.WriteLine("</head> ")
        FW.WriteLine("<body  class='CONTENUTI'> ")
        FW.WriteLine("<p class='CONTENUTI'>In questa finestra puoi confrontare gli scenari di intervento calcolati per determinare la migliore soluzione in rapporto ai costi sostenuti e ai benefici attesi</p>")
        FW.WriteLine(HTML_ElencoPuntato_Open)
        FW.WriteLine(HTML_ElementoLista_Open)
        FW.WriteLine("<a class='link_contenuti' HREF='#CONFRONTA'>Confronta</a>")
        FW.WriteLine(HTML_ElementoLista_Close)
        FW.WriteLine(HTML_ElencoPuntato_Close)
        FW.WriteLine("</body>")
        FW.WriteLine("</html>")
        FW.Close()
        WebBrowser1.Navigate(pFileHTML_CONFRONTA_HOME, False)
    End Sub

    ''' <summary>
    ''' Crea dettaglio
    ''' </summary>
    ''' <param name="pScenariCalcolati"></param>
    ''' <param name="GUID"></param>
    ''' <param name="ui"></param>
    ''' <remarks></remarks>
    Public Sub HTML_CreaConfronto(pScenariCalcolati As Scenari, GUID As String, ui As String)
        ' Any failing statement is skipped and execution continues, so a missing output or lookup
        ' produces a page holding only the rows that could still be written, instead of an
        ' exception.
        On Error Resume Next

        'predispone il browser per visualizzate l'output
        Dim area As Double = 0

        ' Floor area used for the €/m² cost figures: the whole building's surface when GUID is the
        ' building's own, otherwise the matching unit's Superficie_2013.
        If GUID = ClGlobal.edificio.GUID Then
            area = ClGlobal.edificio.Superficie_2013
        Else
            area = ClGlobal.edificio.UnitàImmobiliari.Find(GUID).Superficie_2013
        End If


        Dim ultimoScenario As Boolean = False

        ' Must run before any table is written, since it fills r_STATODIFATTO, r_MIGLIORATI,
        ' dispersioni and vettoriPresenti for this GUID, and every section below reads them.
        CaricaDati(pScenariCalcolati, GUID)

        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        ' FW is still Nothing here; every later write depends on HTML_ScriviIntestazione opening
        ' the writer on HTMLFileConfrontaScenario.
        Dim FW As StreamWriter = Nothing

        Dim HTMLFileConfrontaScenario As String = String.Format(pFileHTML_CONFRONTA_SCENARI, GUID)
        Dim titolo As String = ui & ": Sintesi degli scenari di miglioramento energetico"
        HTML_ScriviIntestazione(FW, HTMLFileConfrontaScenario, titolo.ToUpper, System.IO.Path.GetFileName(Programma.PathRelXCorrente), "", "")


        'evidenzia la data 
        FW.WriteLine(String.Format("<p style='font-size:10px;'><i>confronto effettuato il {0}</i></p>", Now.ToString))

        '_______________________________________________________________
        'CONFRONTO

        HTML_Titolo(FW, "Ripartizione dispersioni di involucro")
        '____________________________________________________________________

        HTML_TestaTabellaDispersioni(FW, "Suddivisione percentuale degli scambi termici per tipologia di elemento")

        Dim grDisp(7) As Double
        ' The state-of-fact row comes first, read from the '' key, followed by one row per
        ' scenario looked up by GUID. Only the last row gets chiudi, which switches its cells to
        ' the closing border strings.
        HTML_ScriviRigaDispersioni(FW, "Stato di fatto", dispersioni(""))

        For iScenario As Integer = 0 To pScenariCalcolati.Count - 1
            ultimoScenario = (iScenario = pScenariCalcolati.Count - 1)
            With pScenariCalcolati(iScenario)
                HTML_ScriviRigaDispersioni(FW, .Descrizione, dispersioni(.GUID), ultimoScenario)
            End With
        Next

        HTML_FineTabella(FW)

        'prepara i dati per il grafico riassuntivo----------------------------------------
        'ConsumiScenari(gruppo scenario)
        Dim categorieScenari As New List(Of String)
        ' Slot 0 is the state of fact, followed by one category per scenario in list order.
        categorieScenari.Add("Stato di fatto")

        Dim i As Integer
        For i = 0 To pScenariCalcolati.Count - 1
            categorieScenari.Add(pScenariCalcolati(i).Descrizione)
        Next
        ' Seven series, one per element category, each with one slot per entry of
        ' categorieScenari; for example, 3 scenarios give arrays of length 4.
        Dim datiDispersioni As New Dictionary(Of String, Double())

        datiDispersioni.Add("Pareti", New Double() {})
        datiDispersioni.Item("Pareti") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Pavimenti", New Double() {})
        datiDispersioni.Item("Pavimenti") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Coperture e soffitti", New Double() {})
        datiDispersioni.Item("Coperture e soffitti") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Porte e cassonetti", New Double() {})
        datiDispersioni.Item("Porte e cassonetti") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Serramenti", New Double() {})
        datiDispersioni.Item("Serramenti") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Ponti termici", New Double() {})
        datiDispersioni.Item("Ponti termici") = New Double(categorieScenari.Count - 1) {}
        datiDispersioni.Add("Str. vs terreno", New Double() {})
        datiDispersioni.Item("Str. vs terreno") = New Double(categorieScenari.Count - 1) {}

        ' The counter i pairs the keys, in the order the dictionary enumerates them, with the
        ' slots of categorieScenari. CaricaDati adds '' first and then one entry per scenario in
        ' list order. Slot 7, the total, is not charted.
        i = 0
        For Each k As String In dispersioni.Keys
            datiDispersioni("Pareti")(i) = dispersioni(k)(0)
            datiDispersioni("Pavimenti")(i) = dispersioni(k)(1)
            datiDispersioni("Coperture e soffitti")(i) = dispersioni(k)(2)
            datiDispersioni("Porte e cassonetti")(i) = dispersioni(k)(3)
            datiDispersioni("Serramenti")(i) = dispersioni(k)(4)
            datiDispersioni("Ponti termici")(i) = dispersioni(k)(5)
            datiDispersioni("Str. vs terreno")(i) = dispersioni(k)(6)
            i += 1
        Next

        'fine preparazione dati per il grafico riassuntivo-------------------------------
        HTML_RigaVuota(FW, 1)
        ' Empty placeholder. Its id must equal the container name passed to
        ' GeneraChart_Confronto_Confronta, whose markup is appended at the end of the page.
        FW.WriteLine("<div id='containerConsumiScenari' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")


        HTML_Titolo(FW, "Confronto tra fabbisogni di energia primaria")

        'prepara i dati per il grafico riassuntivo----------------------------------------
        'ConsumiScenari(gruppo scenario)

        Dim DM_REN As New Dictionary(Of String, List(Of Double))

        ' The renewable table comes first (ren True), then the non-renewable one with the same
        ' rows. Each row also returns its six values for the charts.
        HTML_TestaTabellaFabbisogni(FW, True)
        Dim listaScenariRen As List(Of Double)
        ' Row A is always the state of fact, and scenario rows are lettered from B onwards.
        listaScenariRen = HTML_ScriviRigaFabbisogni(FW, "A - Stato di fatto", r_STATODIFATTO, True)
        DM_REN.Add("A", listaScenariRen)
        Dim lettera As String

        For i = 0 To pScenariCalcolati.Count - 1
            ultimoScenario = (i = pScenariCalcolati.Count - 1)
            ' The letter comes from the scenario index: i = 0 gives Chr(66) = 'B' and i = 1 gives
            ' 'C', following row A.
            lettera = Chr(i + 2 + 64)
            ' Looks up r_MIGLIORATI by the same scenario GUID that CaricaDati used as key. The
            ' returned values are stored under the row letter for the chart.
            listaScenariRen = HTML_ScriviRigaFabbisogni(FW, lettera & " - " & pScenariCalcolati(i).Descrizione, r_MIGLIORATI(pScenariCalcolati(i).GUID), True, ultimoScenario)
            DM_REN.Add(lettera, listaScenariRen)
        Next

        HTML_FineTabella(FW)

        'fare un vettore di contenimento per i dati 
        Dim DM_NREN As New Dictionary(Of String, List(Of Double))

        HTML_RigaVuota(FW, 1)

        HTML_TestaTabellaFabbisogni(FW, False)
        Dim listaScenariNRen As List(Of Double)
        listaScenariNRen = HTML_ScriviRigaFabbisogni(FW, "A - Stato di fatto", r_STATODIFATTO, False)
        DM_NREN.Add("A", listaScenariNRen)

        For i = 0 To pScenariCalcolati.Count - 1
            ultimoScenario = (i = pScenariCalcolati.Count - 1)
            lettera = Chr(i + 2 + 64)
            listaScenariNRen = HTML_ScriviRigaFabbisogni(FW, lettera & " - " & pScenariCalcolati(i).Descrizione, r_MIGLIORATI(pScenariCalcolati(i).GUID), False, ultimoScenario)
            DM_NREN.Add(lettera, listaScenariNRen)
        Next


        HTML_FineTabella(FW)

        HTML_RigaVuota(FW, 1)
        FW.WriteLine("<div id='containerFabbisogni' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")

        HTML_Titolo(FW, "Consumi energetici per singolo vettore")

        Dim nrVettori As Integer

        ' Counts the carriers flagged by CaricaDati; each present carrier gets one column in the
        ' header and in every row.
        nrVettori = (From v In vettoriPresenti Where v).Count
        ' Shares 730 px among the carrier columns, capped at 100 each. Three carriers give 243,
        ' capped to 100; eight give 91, and the first column then takes 930 - 8×91 = 202.
        widthColonne = CInt((widthHtml - 200) / nrVettori)
        If widthColonne > 100 Then widthColonne = 100


        Dim DM_VET As New Dictionary(Of String, List(Of Double))

        Dim vettori As List(Of String)
        ' Returns the names of the present carriers in index order. They label the consumption
        ' chart and line up with each scenario's list of percentages.
        vettori = HTML_TestaTabellaVettori(FW, nrVettori)
        Dim listaScenariVET As List(Of Double)


        For i = 0 To pScenariCalcolati.Count - 1
            ' Before the first scenario, an extra state-of-fact row is written from that
            ' scenario's '1' consumptions. Its returned list is discarded, so only scenario rows
            ' reach DM_VET.
            If i = 0 Then HTML_ScriviRigaVettori(FW, nrVettori, pScenariCalcolati(i), True)
            ultimoScenario = (i = pScenariCalcolati.Count - 1)

            listaScenariVET = HTML_ScriviRigaVettori(FW, nrVettori, pScenariCalcolati(i), False, ultimoScenario)
            ' Keyed by Descrizione: a repeated description makes Add raise, which On Error Resume
            ' Next skips, so only the first scenario with that description reaches the chart.
            DM_VET.Add(pScenariCalcolati(i).Descrizione, listaScenariVET)
        Next

        HTML_FineTabella(FW)

        HTML_RigaVuota(FW, 1)
        FW.WriteLine("<div id='containerConsumi' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")



        'fine preparazione dati per il grafico riassuntivo-------------------------------
        Dim cumAttualizzato As New Dictionary(Of String, List(Of Double))
        Dim incentivoGData As Double = 0

        HTML_Titolo(FW, "Valutazione economica")

        HTML_TestaTabellaCosto(FW)

        For i = 0 To pScenariCalcolati.Count - 1
            ultimoScenario = (i = pScenariCalcolati.Count - 1)

            ' Reset for each scenario so that one row's incentives do not add to the next row.
            incentivoGData = 0

            With pScenariCalcolati(i)

                ' Each incentive cost with a negative Costo contributes minus its discounted value
                ' at row Periodo; for example, a discounted -5000 adds 5000 to incentivoGData.
                For k As Integer = 0 To .ValutazioneEconomica.Costi.Count - 1
                    If .ValutazioneEconomica.Costi(k).Tipo = clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                        If .ValutazioneEconomica.Costi(k).Costo < 0 Then incentivoGData -= .ValutazioneEconomica.DatiOutput.ValoriAttualizzati(.ValutazioneEconomica.DatiInput.Periodo, k)
                    End If
                Next
                ' Cost per m² divides CostoGlobale by the area chosen above; for example, 60000
                ' over 120 m² gives 500.
                HTML_ScriviRigaCosto(FW, .Descrizione, .ValutazioneEconomica.DatiOutput.IP, .ValutazioneEconomica.DatiOutput.CostoGlobale, .ValutazioneEconomica.DatiOutput.CostoGlobale / area, incentivoGData, ultimoScenario)
                ' The cumulative cash flow of each scenario is copied to a list for the cash-flow
                ' chart, keyed by description.
                cumAttualizzato.Add(.Descrizione, .ValutazioneEconomica.DatiOutput.FlussiCumulato.ToList)

            End With

        Next
        HTML_FineTabella(FW)

        HTML_RigaVuota(FW, 1)
        FW.WriteLine("<div id='containerFlusso' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")


        Dim dataCO2 As New Dictionary(Of String, Tuple(Of Double, Double, Double))
        HTML_Titolo(FW, "Emissioni di CO2")
        HTML_TestaTabellaCO2(FW)

        For i = 0 To pScenariCalcolati.Count - 1
            ultimoScenario = (i = pScenariCalcolati.Count - 1)
            ' co2 is the percentage change in emissions: CO2_1 = 20 and CO2_2 = 15 give (15 - 20)
            ' / 20 × 100 = -25. When CO2_1 is 0 it stays 0.
            Dim co2 As Single = 0
            With pScenariCalcolati(i)
                If .CO2_1 <> 0 Then co2 = (.CO2_2 - .CO2_1) / .CO2_1 * 100
                HTML_ScriviRigaCO2(FW, .Descrizione, .Costo, .EpglNRen2, co2, ultimoScenario)

                ' Only reductions reach the CO2 chart, as their magnitude (25 in the example)
                ' alongside cost per m² and EPgl,nren. Scenarios with no reduction appear only in
                ' the table.
                If co2 < 0 Then dataCO2.Add(.Descrizione, New Tuple(Of Double, Double, Double)(.ValutazioneEconomica.DatiOutput.CostoGlobale / area, .EpglNRen2, Math.Abs(co2)))
            End With
        Next
        HTML_FineTabella(FW)

        HTML_RigaVuota(FW, 1)
        FW.WriteLine("<div id='containerCO2' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")

        '_______________________________________________________________

        Dim HTMLFileGrafici As String = Path.Combine(pFoldertemp, "CONFRONTA_CONFRONTA_GRAFICI.html")

        ' Writes the chart markup to a separate file and, if the call returns True, copies that
        ' file into the open page. Each container name must equal the id of a div written above,
        ' and the first scenario supplies the period passed with the cash-flow series.
        If ChartHelper.GeneraChart_Confronto_Confronta(HTMLFileGrafici,
                                           "containerConsumiScenari", categorieScenari, datiDispersioni,
                                           "containerFabbisogni", DM_REN, DM_NREN,
                                           "containerConsumi", vettori, DM_VET,
                                                       "containerFlusso", pScenariCalcolati(0).ValutazioneEconomica.DatiInput.Periodo, cumAttualizzato, "containerCO2", dataCO2) Then
            Using r As New StreamReader(HTMLFileGrafici)
                Dim outputgr As String = r.ReadToEnd
                r.Close()
                FW.Write(outputgr)
            End Using
        End If

        ' These collections were only inputs to the chart file, so they are emptied before the
        ' page is finished.
        categorieScenari.Clear() : categorieScenari = Nothing
        datiDispersioni.Clear() : datiDispersioni = Nothing
        DM_REN.Clear() : DM_REN = Nothing
        DM_NREN.Clear() : DM_NREN = Nothing
        vettori.Clear() : vettori = Nothing
        DM_VET.Clear() : DM_VET = Nothing
        cumAttualizzato.Clear() : cumAttualizzato = Nothing
        dataCO2.Clear() : dataCO2 = Nothing

        ' Runs before navigation, so the browser loads the file only after the last write.
        HTML_ScriviChiusura(FW)

        WebBrowser1.Visible = True
        WebBrowser1.Navigate(HTMLFileConfrontaScenario, False)

    End Sub

    ''' <summary>
    ''' Each table header calls this so every table starts with a whitesmoke row.
    ''' </summary>
    Private Sub HTML_RESETColoreRiga()
        pColoreRiga = "whitesmoke"
    End Sub

    ''' <summary>
    ''' Flips between the two row colours. Every header and row writer calls it after closing its
    ''' row, so consecutive rows alternate.
    ''' </summary>
    Private Sub HTML_coloreRiga()
        On Error Resume Next
        If pColoreRiga = "whitesmoke" Then
            pColoreRiga = "#dddddd"
        Else
            pColoreRiga = "whitesmoke"
        End If
    End Sub

    Private Sub HTML_Titolo(fileWriter As System.IO.StreamWriter, titolo As String, Optional commento As String = "")
        On Error Resume Next

        ' Delegates to mdHTML, passing widthHtml as a px width.
        mdHTML.HTML_Titolo(fileWriter, titolo, commento, (widthHtml & "px"))

    End Sub


    ''' <summary>
    ''' Header of the envelope losses table: a blank 230 px first column and seven 100 px category
    ''' columns, in the same order as slots 0-6 of the dispersioni arrays.
    ''' </summary>
    Private Sub HTML_TestaTabellaDispersioni(fileWriter As System.IO.StreamWriter, titolo As String)
        If titolo <> "" Then
            fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolo))
        End If
        HTML_ApriTabella(fileWriter, widthHtml & "px")

        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & widthHtml - 700 & "px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Pareti</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Pavimenti</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Coperture e soffitti</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Porte e cassonetti</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Serramenti</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Ponti termici</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Strutture vs terreno</b></td> ")

        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

    End Sub

    Private Sub HTML_ScriviRigaDispersioni(fileWriter As System.IO.StreamWriter, scenario As String, dispersioni() As Double, Optional chiudi As Boolean = False)


        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - 700 & "px' align='left'>&nbsp" & scenario & "</td> ")

        Dim grezzo As Double = 0
        For i As Int16 = 0 To 6
            grezzo = 0
            ' Each category is shown as a share of slot 7, the total of all elements; for example,
            ' 40 out of 160 shows '25%', and a zero total shows 0% everywhere. Elements matching
            ' no category count only in the total, so the seven shares can add up to less than
            ' 100%.
            If dispersioni(7) <> 0 Then grezzo = dispersioni(i) / dispersioni(7) * 100

            ' The last column takes the right-hand closing border strings.
            If i = 6 Then
                fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & grezzo.ToString("N0") & "% &nbsp&nbsp;</td> ")
            Else
                fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & grezzo.ToString("N0") & "% &nbsp&nbsp;</td> ")
            End If

        Next


        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Header of the primary energy table. ren picks the title and the ',ren' or ',nren' suffix of
    ''' the six service columns, which are 80 px each after a 450 px first column.
    ''' </summary>
    Private Sub HTML_TestaTabellaFabbisogni(fileWriter As System.IO.StreamWriter, ren As Boolean)
        Dim titolotabella As String = IIf(ren, "Energia primaria rinnovabile", "Energia primaria non rinnovabile") & " [kWh/m²]"
        Dim um As String = IIf(ren, ",ren", ",nren")

        fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolotabella))

        HTML_ApriTabella(fileWriter, widthHtml & "px")

        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & widthHtml - 480 & "px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPH" & um & "</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPW" & um & "</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPC" & um & "</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPV" & um & "</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPL" & um & "</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='80px' align='center'><b>EPT" & um & "</b></td> ")
        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Writes one row of six services and returns their values in column order for the chart. A
    ''' service the building has no system for still shows its value in the table but is returned as
    ''' -1.
    ''' </summary>
    Private Function HTML_ScriviRigaFabbisogni(fileWriter As System.IO.StreamWriter, scenario As String, output As clCertificazione_OUTPUT, ren As Boolean, Optional chiudi As Boolean = False) As List(Of Double)

        Dim data As New List(Of Double)
        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - 480 & "px' align='left'>&nbsp" & scenario & "</td> ")

        ' Heating is always kept in the returned list; only the other five services are checked
        ' against the prog flags.
        Dim grezzo As Double = IIf(ren, output.Ep_H_ren, output.Ep_H_nren)
        data.Add(grezzo)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        grezzo = IIf(ren, output.Ep_W_ren, output.Ep_W_nren)
        ' -1 marks a missing service in the chart data.
        If Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            data.Add(grezzo)
        Else
            data.Add(-1)
        End If
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        grezzo = IIf(ren, output.Ep_C_ren, output.Ep_C_nren)
        If Not prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            data.Add(grezzo)
        Else
            data.Add(-1)
        End If
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        grezzo = IIf(ren, output.Ep_V_ren, output.Ep_V_nren)
        If Not prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            data.Add(grezzo)
        Else
            data.Add(-1)
        End If
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        grezzo = IIf(ren, output.Ep_L_ren, output.Ep_L_nren)
        If Not prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            data.Add(grezzo)
        Else
            data.Add(-1)
        End If
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        grezzo = IIf(ren, output.Ep_T_ren, output.Ep_T_nren)
        If Not prog.EdificioNonDotatoDiImpianto_TRA_2013 Then
            data.Add(grezzo)
        Else
            data.Add(-1)
        End If
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='80px' align='right'>" & grezzo.ToString("N1") & "&nbsp&nbsp;</td> ")

        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

        Return data

    End Function


    ''' <summary>
    ''' Writes the carrier header in index order 0-10 following the vettoriPresenti map, and returns
    ''' the labels in the same order that the row writer uses when adding values.
    ''' </summary>
    Private Function HTML_TestaTabellaVettori(fileWriter As System.IO.StreamWriter, nrVettori As Integer) As List(Of String)
        Dim vettoriPresentiInTabella As New List(Of String)
        Dim titolotabella As String = "Confronto tra consumi energetici per singolo vettore energetico"

        fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolotabella))

        HTML_ApriTabella(fileWriter, widthHtml & "px")

        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)

        ' The first column takes whatever width the carrier columns leave.
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & widthHtml - widthColonne * nrVettori & "px' align='left'>&nbsp;</td> ")
        For i As Int16 = 0 To 10
            If vettoriPresenti(i) Then
                Select Case i
                    Case 0
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Biomassa solida [" & pUM_Biomassa_solida & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Biomassa solida")
                    Case 1
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Energia elettrica [" & pUM_EnergiaElettrica & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Energia elettrica")
                    Case 2
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Gas naturale [" & pUM_Gas & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Gas naturale")
                    Case 3
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Gasolio [" & pUM_Gasolio & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Gasolio")
                    Case 4
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>GPL [" & pUM_GPL & "]</b></td> ")
                        vettoriPresentiInTabella.Add("GPL")
                    Case 5
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Olio combustibile [" & pUM_OlioComb & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Olio combustibile")
                    Case 6
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Teleriscaldamento [" & pUM_Teleriscaldamento & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Teleriscaldamento")
                    Case 7
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Teleraffrescamento [" & pUM_Teleraffrescamento & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Teleraffrescamento")
                    Case 8
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Carbone [" & pUM_Carbone & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Carbone")
                    Case 9
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Rifiuti solidi urbani [" & pUM_Rifiuti_solidi_urbani & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Rifiuti solidi urbani")
                    Case 10
                        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>Biomassa liquida o gassosa [" & pUM_Biomassa_liquida_o_gassosa & "]</b></td> ")
                        vettoriPresentiInTabella.Add("Biomassa liquida o gassosa")
                End Select
            End If
        Next

        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

        Return vettoriPresentiInTabella

    End Function

    ''' <summary>
    ''' Writes one consumption row and returns, for each present carrier, the percentage reduction
    ''' from the '1' to the '2' consumption. sdf picks which absolute value is shown: '1' for the
    ''' state of fact, '2' otherwise.
    ''' </summary>
    Private Function HTML_ScriviRigaVettori(fileWriter As System.IO.StreamWriter, nrVettori As Integer, scenario As Certificazione.Scenario, sdf As Boolean, Optional chiudi As Boolean = False) As List(Of Double)

        Dim data As New List(Of Double)

        HTML_Apritr(fileWriter, pColoreRiga)

        With scenario

            Dim descr As String = IIf(sdf, "Stato di fatto", .Descrizione)

            fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - widthColonne * nrVettori & "px' align='left'>&nbsp" & descr & "</td> ")

            Dim VALASSOLUTO As Double, VALDELTA As Double

            ' Uses the same index order as the header, so each cell sits under its carrier column.
            For i As Int16 = 0 To 10

                If vettoriPresenti(i) Then

                    Select Case i
                        Case 0
                            VALASSOLUTO = IIf(sdf, .Consumo_BiomassaSolida1, .Consumo_BiomassaSolida2)
                            ' The delta is relative to the '1' value: gas 1000 before and 700
                            ' after gives 0.3, stored below as 30. An increase gives a negative
                            ' value.
                            VALDELTA = (.Consumo_BiomassaSolida1 - .Consumo_BiomassaSolida2) / .Consumo_BiomassaSolida1
                        Case 1
                            VALASSOLUTO = IIf(sdf, .Consumo_EnergiaElettrica1, .Consumo_EnergiaElettrica2)
                            VALDELTA = (.Consumo_EnergiaElettrica1 - .Consumo_EnergiaElettrica2) / .Consumo_EnergiaElettrica1
                        Case 2
                            VALASSOLUTO = IIf(sdf, .Consumo_Gas1, .Consumo_Gas2)
                            VALDELTA = (.Consumo_Gas1 - .Consumo_Gas2) / .Consumo_Gas1
                        Case 3
                            VALASSOLUTO = IIf(sdf, .Consumo_Gasolio1, .Consumo_Gasolio2)
                            VALDELTA = (.Consumo_Gasolio1 - .Consumo_Gasolio2) / .Consumo_Gasolio1
                        Case 4
                            VALASSOLUTO = IIf(sdf, .Consumo_GPL1, .Consumo_GPL2)
                            VALDELTA = (.Consumo_GPL1 - .Consumo_GPL2) / .Consumo_GPL1
                        Case 5
                            VALASSOLUTO = IIf(sdf, .Consumo_OlioComb1, .Consumo_OlioComb2)
                            VALDELTA = (.Consumo_OlioComb1 - .Consumo_OlioComb2) / .Consumo_OlioComb1
                        Case 6
                            VALASSOLUTO = IIf(sdf, .Consumo_Teleriscaldamento1, .Consumo_Teleriscaldamento2)
                            VALDELTA = (.Consumo_Teleriscaldamento1 - .Consumo_Teleriscaldamento2) / .Consumo_Teleriscaldamento1
                        Case 7
                            VALASSOLUTO = IIf(sdf, .Consumo_Teleraffrescamento1, .Consumo_Teleraffrescamento2)
                            VALDELTA = (.Consumo_Teleraffrescamento1 - .Consumo_Teleraffrescamento2) / .Consumo_Teleraffrescamento1
                        Case 8
                            VALASSOLUTO = IIf(sdf, .Consumo_Carbone1, .Consumo_Carbone2)
                            VALDELTA = (.Consumo_Carbone1 - .Consumo_Carbone2) / .Consumo_Carbone1
                        Case 9
                            VALASSOLUTO = IIf(sdf, .Consumo_Rifiuti1, .Consumo_Rifiuti2)
                            VALDELTA = (.Consumo_Rifiuti1 - .Consumo_Rifiuti2) / .Consumo_Rifiuti1
                        Case 10
                            VALASSOLUTO = IIf(sdf, .Consumo_BiomassaLiquida1, .Consumo_BiomassaLiquida2)
                            VALDELTA = (.Consumo_BiomassaLiquida1 - .Consumo_BiomassaLiquida2) / .Consumo_BiomassaLiquida1
                    End Select

                    ' Only the absolute value goes into the table; the delta goes only into the
                    ' returned chart list.
                    fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='" & widthColonne & "px' align='right'>" & VALASSOLUTO.ToString("N1") & "&nbsp&nbsp;</td> ")

                    data.Add(VALDELTA * 100.0)

                End If

            Next

        End With

        HTML_Chiudi_tr(fileWriter)

        HTML_coloreRiga()

        Return data

    End Function

    ''' <summary>
    ''' Cost table header: a 530 px first column and four 100 px columns matching the four values
    ''' written by HTML_ScriviRigaCosto.
    ''' </summary>
    Private Sub HTML_TestaTabellaCosto(fileWriter As System.IO.StreamWriter)
        fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", "Flussi di cassa cumulati"))

        HTML_ApriTabella(fileWriter, widthHtml & "px")
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & widthHtml - 400 & "px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>IP</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Costo globale [€]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Costo globale [€/m²]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Incentivo [€]</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' IP is shown to three decimals and the money columns to two.
    ''' </summary>
    Private Sub HTML_ScriviRigaCosto(fileWriter As System.IO.StreamWriter, scenario As String, ip As Double, costo As Double, costoM2 As Double, incentivo As Double, Optional chiudi As Boolean = False)
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - 400 & "px' align='left'>&nbsp" & scenario & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & ip.ToString("N3") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & costo.ToString("N2") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & costoM2.ToString("N2") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & incentivo.ToString("N2") & "&nbsp&nbsp;</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' CO2 table header: a 630 px first column followed by the cost, EPgl,nren and reduction
    ''' columns.
    ''' </summary>
    Private Sub HTML_TestaTabellaCO2(fileWriter As System.IO.StreamWriter)
        fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", "Emissioni di CO2 evitate con gli interventi di miglioramento energetico"))
        HTML_ApriTabella(fileWriter, widthHtml & "px")
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & widthHtml - 300 & "px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Costo intervento [€]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>EPgl,nren [kWh/m²]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Riduzione CO2 [%]</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' co2 is the signed percentage from HTML_CreaConfronto, so a reduction shows here as a
    ''' negative number.
    ''' </summary>
    Private Sub HTML_ScriviRigaCO2(fileWriter As System.IO.StreamWriter, scenario As String, costo As Double, Epnren As Double, co2 As Double, Optional chiudi As Boolean = False)
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - 300 & "px' align='left'>&nbsp" & scenario & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & costo.ToString("N2") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & Epnren.ToString("N1") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & co2.ToString("N2") & "&nbsp&nbsp;</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub


    ''' <summary>
    ''' Header for a scenario summary table with REN, cost per m² and EPgl,nren columns. The first
    ''' cell uses rigaContornoSCURA.
    ''' </summary>
    Private Sub HTML_TestaTabellaScenari(fileWriter As System.IO.StreamWriter)
        HTML_RESETColoreRiga()
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & rigaContornoSCURA & " width='" & widthHtml - 300 & "px' align='center'><b>&nbsp;Scenario</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>REN</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Costo globale [€/m²]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>EPgl,nren [kWh/m²]</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' ren is written as given and centred; the numeric columns are right-aligned to two and one
    ''' decimals.
    ''' </summary>
    Private Sub HTML_ScriviRigaScenario(fileWriter As System.IO.StreamWriter, scenario As String, ren As String, costo As Double, Epnren As Double, Optional chiudi As Boolean = False)
        HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & widthHtml - 300 & "px' align='left'>&nbsp" & scenario & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='center'>" & ren & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & costo.ToString("N2") & "&nbsp&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & Epnren.ToString("N1") & "&nbsp&nbsp;</td> ")
        HTML_Chiudi_tr(fileWriter)
        HTML_coloreRiga()

    End Sub

#Region "Funzioni Private"

    ''' <summary>
    ''' Scrive i risultati a video nella tabella associata
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CaricaDati(pScenariCalcolati As Scenari, GUID As String)
        ' Loading errors are skipped, so a scenario whose outputs fail to load can leave later
        ' lookups by its GUID without an entry.
        On Error Resume Next

        Dim modocalcolo As clGlobal.E_COSA_CALCOLO
        ' Fills modocalcolo with the default calculation mode that every output loader below
        ' receives.
        OutputXML_IMPIANTO_ParametriDefault(modocalcolo)

        ' State-of-fact outputs are loaded with False as the sixth argument and no scenario GUID,
        ' unlike the scenario loaders below, which pass True and sc.GUID.
        r_STATODIFATTO = New clCertificazione_OUTPUT("", pFoldertemp, GUID, False, False, False, Diagnosi, "", modocalcolo, False)
        r_STATODIFATTO.CaricaDaXML()

        ' Both shared stores are emptied so flags and entries from a previous comparison do not
        ' carry into this one.
        dispersioni.Clear()
        Array.Clear(vettoriPresenti, 0, vettoriPresenti.Length)

        Dim obj As clSalvataggio_Involucro_2013
        Dim quantoCalcolato As clGlobal.E_QUANTO_CALCOLO
        Dim cosaCalcolato As clGlobal.E_COSA_CALCOLO
        Dim comeCalcolatoINV As clGlobal.E_COME_CALCOLO_INVOLUCRO
        OutputXML_INVOLUCRO_ParametriDefault(quantoCalcolato, cosaCalcolato, comeCalcolatoINV)

        obj = New clSalvataggio_Involucro_2013(quantoCalcolato, cosaCalcolato, comeCalcolatoINV, ClGlobal.edificio, prog, folderTemp, GUID, False, Diagnosi, "", DiagnosiNormalizza)
        obj.CaricaDaXML()

        ' Key '' holds the state of fact and is added before any scenario, which the chart slot
        ' order in HTML_CreaConfronto relies on.
        dispersioni.Add("", CalcolaRipartizioneDispersioni(obj.outINV_ZoneRiscaldate))
        r_MIGLIORATI.Clear()
        Dim cert As clCertificazione_OUTPUT
        For Each sc In pScenariCalcolati
            ' Loads one output set and one envelope result per scenario, both keyed by sc.GUID. A
            ' repeated GUID makes Add raise, which On Error Resume Next skips, keeping the first
            ' entry.
            cert = New clCertificazione_OUTPUT("", pFoldertemp, GUID, False, False, True, Diagnosi, sc.GUID, modocalcolo, DiagnosiNormalizza)
            cert.CaricaDaXML()
            r_MIGLIORATI.Add(sc.GUID, cert)

            obj = New clSalvataggio_Involucro_2013(quantoCalcolato, cosaCalcolato, comeCalcolatoINV, ClGlobal.edificio, prog, folderTemp, GUID, True, Diagnosi, sc.GUID, DiagnosiNormalizza)
            obj.CaricaDaXML()
            dispersioni.Add(sc.GUID, CalcolaRipartizioneDispersioni(obj.outINV_ZoneRiscaldate))

            ' A carrier counts as present if any scenario consumes it before or after the
            ' intervention; for example, gas used only in the state of fact still gets a gas
            ' column.
            If sc.Consumo_BiomassaSolida1 > 0 OrElse sc.Consumo_BiomassaSolida2 > 0 Then vettoriPresenti(0) = True
            If sc.Consumo_EnergiaElettrica1 > 0 OrElse sc.Consumo_EnergiaElettrica2 > 0 Then vettoriPresenti(1) = True
            If sc.Consumo_Gas1 > 0 OrElse sc.Consumo_Gas2 > 0 Then vettoriPresenti(2) = True
            If sc.Consumo_Gasolio1 > 0 OrElse sc.Consumo_Gasolio2 > 0 Then vettoriPresenti(3) = True
            If sc.Consumo_GPL1 > 0 OrElse sc.Consumo_GPL2 > 0 Then vettoriPresenti(4) = True
            If sc.Consumo_OlioComb1 > 0 OrElse sc.Consumo_OlioComb2 > 0 Then vettoriPresenti(5) = True
            If sc.Consumo_Teleriscaldamento1 > 0 OrElse sc.Consumo_Teleriscaldamento2 > 0 Then vettoriPresenti(6) = True
            If sc.Consumo_Teleraffrescamento1 > 0 OrElse sc.Consumo_Teleraffrescamento2 > 0 Then vettoriPresenti(7) = True
            If sc.Consumo_Carbone1 > 0 OrElse sc.Consumo_Carbone2 > 0 Then vettoriPresenti(8) = True
            If sc.Consumo_Rifiuti1 > 0 OrElse sc.Consumo_Rifiuti2 > 0 Then vettoriPresenti(9) = True
            If sc.Consumo_BiomassaLiquida1 > 0 OrElse sc.Consumo_BiomassaLiquida2 > 0 Then vettoriPresenti(10) = True
        Next

    End Sub

    ''' <summary>
    ''' Sums the first H_Risc value of every dispersing element over all zones and rooms, grouped by
    ''' element type. It returns a nine-slot array with the total in slot 7; slot 8 stays 0.
    ''' </summary>
    Private Function CalcolaRipartizioneDispersioni(ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate) As Double()

        'e quindi inizializza il messaggio di errore in generale
        On Error Resume Next

        Dim quoteSingoloElemento(8) As Double
        For Each z In ZoneRiscaldate
            For Each locale In z.collLocali
                For Each disperdente In locale.collDispersioni
                    ' Each element's structure is looked up and classified by its type string.
                    ' Soffitto and Copertura share slot 2, and any other string adds only to the
                    ' total.
                    Select Case clProprietaProgetto.Stringa_TipologiaStruttura(prog.IstanzaProprieta.RecuperaStruttura(disperdente.tipoStrutt, disperdente.IDStruttura, False))
                        Case "Parete"
                            quoteSingoloElemento(0) += disperdente.OutINV.H_Risc(0)
                        Case "Pavimento"
                            quoteSingoloElemento(1) += disperdente.OutINV.H_Risc(0)
                        Case "Soffitto", "Copertura"
                            quoteSingoloElemento(2) += disperdente.OutINV.H_Risc(0)
                        Case "Porta"
                            quoteSingoloElemento(3) += disperdente.OutINV.H_Risc(0)
                        Case "Serramento"
                            quoteSingoloElemento(4) += disperdente.OutINV.H_Risc(0)
                        Case "Ponte termico"
                            quoteSingoloElemento(5) += disperdente.OutINV.H_Risc(0)
                        Case "Stru. vs terreno"
                            quoteSingoloElemento(6) += disperdente.OutINV.H_Risc(0)
                    End Select
                    quoteSingoloElemento(7) += disperdente.OutINV.H_Risc(0)
                Next
            Next
        Next
        Return quoteSingoloElemento
    End Function

#End Region

#Region "Gestione eventi"

    ''' <summary>
    ''' Parses links of the form page#OPTION|data: the text after the last '#' is split at the first
    ''' '|', and %20 becomes a space. '...#CONFRONTA' gives OPZIONE 'CONFRONTA'; without '|', DATI
    ''' equals the whole fragment; without '#', the whole URL is used.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next

        'cerco il primo "#" ed estraggo la stringa 
        Dim LINK As String, OPZIONE As String, DATI As String

        LINK = e.Url.OriginalString

        LINK = LINK.Substring(LINK.LastIndexOf("#") + 1)

        DATI = Replace(Mid(LINK, InStr(LINK, "|") + 1), "%20", " ")

        If InStr(LINK, "|") > 0 Then
            OPZIONE = Replace(Strings.Left(LINK, InStr(LINK, "|") - 1), "%20", " ")
        Else
            OPZIONE = LINK
        End If

        'leggo la prima parte della stringa per decidere cosa fare
        Select Case OPZIONE.ToUpper
            Case "CONFRONTA"
                RaiseEvent CalcolaConfronta()
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Raises the same event as the '#CONFRONTA' link on the home page.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        RaiseEvent CalcolaConfronta()
    End Sub


#End Region

End Class
