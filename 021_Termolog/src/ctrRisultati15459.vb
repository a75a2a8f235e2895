' Builds HTML pages into a temporary folder and shows them in the embedded WebBrowser: a home page
' that links to a new scenario and to every existing scenario, and a per-scenario report of the
' UNI 15459 economic evaluation, with tables, comment sentences and charts. NewLoad must run
' first, because it fixes the folder, the file-name patterns and the stylesheet copy that the
' other members rely on. HTML_CreaPrincipale writes the home page. HTML_CreaConfronto_15459 writes
' one report per scenario under a name built from its GUID, and MostraScenario later reopens that
' report or falls back. The table helpers share widthHtml, widthColonne and the alternating row
' colour pColoreRiga, so each report sets the widths before it writes any table. Clicks on the
' home page's fragment links are caught in the Navigating handler and turned into the
' NuovoScenario and CalcolaScenario events.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione

Imports TERMOLOG.Strumenti.ControlliStringhe

Public Class ctrRisultati15459


    ''' <summary>
    ''' Folder that receives every generated page, the chart file and the copied stylesheet; NewLoad
    ''' sets it.
    ''' </summary>
    Private pFoldertemp As String = ""
    ''' <summary>
    ''' When True, NewLoad picks the TAILORED file-name pattern, and MostraScenario blanks the
    ''' browser instead of showing the home page when a scenario report is missing.
    ''' </summary>
    Private pMigliorato As Boolean = False
#Region "variabili per il tipo confronto"
    ''' <summary>
    ''' Full path of the home page; it is the same in both modes.
    ''' </summary>
    Private pFileHTML_CONFRONTA_HOME As String
    ''' <summary>
    ''' Composite format string whose {0} placeholder NomeHTML_Scenario fills with the scenario
    ''' GUID.
    ''' </summary>
    Private pFileHTML_CONFRONTA_SCENARI As String
#End Region

#Region " Eventi pubblici per segnalare scelte all'utente"

    ''' <summary>
    ''' Raised when the user clicks the #NUOVO link on the home page.
    ''' </summary>
    Public Event NuovoScenario()
    ''' <summary>
    ''' Raised with the zero-based position of the clicked scenario, in the order
    ''' HTML_CreaPrincipale listed the scenarios.
    ''' </summary>
    Public Event CalcolaScenario(indexScenario As Integer)

#End Region

#Region "metodi pubblici"

    Public Sub New()
        InitializeComponent()

        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = True
    End Sub

    ''' <summary>
    ''' For example, with folder C:\T, plain mode and GUID abc, this gives
    ''' C:\T\CONFRONTA_15459_abc.html. It needs NewLoad to have set the pattern first.
    ''' </summary>
    Function NomeHTML_Scenario(guidScenario As String) As String
        Return String.Format(pFileHTML_CONFRONTA_SCENARI, guidScenario)
    End Function

    ''' <summary>
    ''' Shows the report HTML_CreaConfronto_15459 already wrote for this scenario; nothing happens
    ''' for Nothing. With no report on disk, tailored mode calls HTML_Svuota, which hides the
    ''' browser again, while plain mode shows the home page.
    ''' </summary>
    Public Sub MostraScenario(pScenarioSelezionatoDallUtente As Certificazione.Scenario)
        On Error Resume Next

        If Not pScenarioSelezionatoDallUtente Is Nothing Then
            Dim tmpFile As String = NomeHTML_Scenario(pScenarioSelezionatoDallUtente.GUID)
            ' Made visible here because HTML_Svuota and the page builders leave the browser
            ' hidden.
            WebBrowser1.Visible = True
            If System.IO.File.Exists(tmpFile) Then
                WebBrowser1.Navigate(tmpFile, False)
            Else
                If Me.pMigliorato Then
                    HTML_Svuota()
                Else
                    WebBrowser1.Navigate(Me.pFileHTML_CONFRONTA_HOME, False)
                End If
            End If
        End If
    End Sub


#End Region

#Region " metodi privati"

    ''' <summary>
    ''' Must run before any other member that builds a file name. Under On Error Resume Next, a
    ''' failed copy is skipped silently, and the pages then open without their stylesheet.
    ''' </summary>
    Public Sub NewLoad(folder As String, migliorato As Boolean)
        On Error Resume Next

        Me.pFoldertemp = folder
        Me.pMigliorato = migliorato

        ' The generated pages link 'css.css' relatively, so the stylesheet has to sit in this same
        ' folder.
        Me.pFileHTML_CONFRONTA_HOME = System.IO.Path.Combine(Me.pFoldertemp, "CONFRONTA_15459_HOME.html")
        If migliorato Then
            Me.pFileHTML_CONFRONTA_SCENARI = System.IO.Path.Combine(Me.pFoldertemp, "CONFRONTA_15459_TAILORED_{0}.html")
        Else
            Me.pFileHTML_CONFRONTA_SCENARI = System.IO.Path.Combine(Me.pFoldertemp, "CONFRONTA_15459_{0}.html")
        End If

        Dim tmpFile As String = System.IO.Path.Combine(Strumenti.Programma.Folder_PagineHtml(), "css.css")

        If System.IO.File.Exists(tmpFile) Then
            Dim filecss As String = System.IO.Path.Combine(pFoldertemp, "css.css")
            ' Overwrite is True, so a stylesheet copied on an earlier run is replaced.
            System.IO.File.Copy(tmpFile, filecss, True)
        End If

    End Sub
    ''' <summary>
    ''' svuota la pagina html mostrata, dopo un ricalcolo ad esempio
    ''' in modo che non venga mai mostrato uno scenario vecchi non ricalcolato
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub HTML_Svuota()
        On Error Resume Next

        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

    End Sub

    ''' <summary>
    ''' Rewrites the home page from scratch (append False) and then shows it. The browser stays
    ''' hidden while the file is rewritten, so a half-written page is not displayed.
    ''' </summary>
    Public Sub HTML_CreaPrincipale(ByVal pScenari As Certificazione.Scenari)
        On Error Resume Next
        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        Dim fileWriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Me.pFileHTML_CONFRONTA_HOME, False)

        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head> ")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fileWriter.WriteLine("<title>Documento senza titolo</title> ")
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        fileWriter.WriteLine("</head> ")
        fileWriter.WriteLine("<body  class='CONTENUTI'> ")

        ' Resource texts are written without encoding, so they may carry markup of their own.
        fileWriter.WriteLine("<p class='CONTENUTI'>" & My.Resources.in_questa_finestra_puoi_creare & "</p>")

        fileWriter.WriteLine(HTML_ElencoPuntato_Open)

        fileWriter.WriteLine(HTML_ElementoLista_Open)
        ' The Navigating handler recognises this #NUOVO fragment.
        fileWriter.WriteLine("<a class='link_contenuti' HREF='#NUOVO'>" & My.Resources.definisci_un_nuovo_scenario_precalcolato & "</a>")
        fileWriter.WriteLine(HTML_ElementoLista_Close)
        ' With no scenarios, the whole nested list is left out and only the new-scenario link
        ' appears.
        If (pScenari.Count > 0) Then
            fileWriter.WriteLine(HTML_ElementoLista_Open)
            fileWriter.WriteLine(My.Resources.valuta_uno_degli_scenari_creati)

            fileWriter.WriteLine(HTML_ElencoPuntato_Open)

            ' ii starts at zero, so links follow the enumeration order of pScenari; for example,
            ' the third scenario gets #SCENARIO|2.
            Dim ii As Integer
            For Each s As Certificazione.Scenario In pScenari
                fileWriter.WriteLine(HTML_ElementoLista_Open)

                ' The description is HTML-encoded so that characters such as < or & in a name
                ' cannot break the markup.
                fileWriter.WriteLine("<a href='#SCENARIO|" & ii & "'>" & System.Net.WebUtility.HtmlEncode(s.Descrizione) & "</a>")

                fileWriter.WriteLine(HTML_ElementoLista_Close)
                ii += 1
            Next

            fileWriter.WriteLine(HTML_ElencoPuntato_Close)
            fileWriter.WriteLine(HTML_ElementoLista_Close)
        End If

        fileWriter.WriteLine(HTML_ElencoPuntato_Close)

        fileWriter.WriteLine("</body>")
        fileWriter.WriteLine("</html>")

        ' Closing flushes the writer before the browser reads the file.
        fileWriter.Close()

        WebBrowser1.Visible = True
        WebBrowser1.Navigate(Me.pFileHTML_CONFRONTA_HOME, False)


    End Sub

#Region "funzioni di comodo"
    ''' <summary>
    ''' Each table header calls this, so every table begins with a whitesmoke row.
    ''' </summary>
    Private Sub HTML_RESETColoreRiga()
        pColoreRiga = "whitesmoke"
    End Sub
    ''' <summary>
    ''' Used only for its side effect. It switches pColoreRiga between whitesmoke and #dddddd, and
    ''' the row writers call it after each row so the next row gets the other shade.
    ''' </summary>
    Private Function HTML_coloreRiga() As String
        On Error Resume Next

        If pColoreRiga = "whitesmoke" Then
            pColoreRiga = "#dddddd"
        Else
            pColoreRiga = "whitesmoke"
        End If

    End Function
    ''' <summary>
    ''' Passes the current widthHtml, so a title matches the table width only if the widths were set
    ''' before the call.
    ''' </summary>
    Private Sub HTML_Titolo(ByVal fileWriter As System.IO.StreamWriter, ByVal titolo As String, Optional ByVal commento As String = "")
        On Error Resume Next
        mdHTML.HTML_Titolo(fileWriter, titolo, commento, widthHtml & "px")
    End Sub

    ''' <summary>
    ''' Shared between the header and row writers; it carries the alternation from one row to the
    ''' next.
    ''' </summary>
    Private pColoreRiga As String = "whitesmoke"

    ''' <summary>
    ''' Writes an empty label cell and then one numbered column for each year from 0 to periodo
    ''' inclusive. For example, periodo 20 gives 21 year columns, and the period rows must bring one
    ''' value for each of them to line up.
    ''' </summary>
    Private Sub HTML_TestaTabellaPeriodo(ByVal fileWriter As System.IO.StreamWriter, ByVal titolo As String, ByVal periodo As Integer)
        If titolo <> "" Then fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolo))

        Call HTML_ApriTabella(fileWriter, widthHtml & "px")

        Call HTML_RESETColoreRiga()
        Call HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='200px' align='left'>&nbsp;</td> ")
        For ii As Integer = 0 To periodo
            fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='" & widthColonne & "px' align='center'><b>" & ii & "</b></td> ")
        Next

        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' Writes one label cell and one cell per value. The last value gets a dark right border, and
    ''' chiudi True switches to the dark-bottom styles for the table's final row. Values use the "N"
    ''' format with nrDecimals, so group and decimal separators follow the current culture.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabellaPeriodo(ByVal fileWriter As System.IO.StreamWriter, ByVal parametro As String, ByVal valori As List(Of Double), _
                                    Optional ByVal nrDecimali As Integer = 2, Optional ByVal chiudi As Boolean = False)

        Call HTML_Apritr(fileWriter, pColoreRiga)

        ' The limit counts characters of text that is already encoded or marked up. A 31-character
        ' label keeps 29 characters plus "..", or fewer so that no entity is split.
        If parametro.Length > 30 Then
            Dim taglio As Integer = 29
            ' For example, with an & at index 27 and its ; at index 31, taglio drops to 27 and the
            ' label ends before the entity. A ; at index 28 or less means the entity fits whole,
            ' and the cut stays at 29.
            Dim amp As Integer = parametro.LastIndexOf("&", taglio - 1)
            If amp >= 0 AndAlso parametro.IndexOf(";", amp) >= taglio Then taglio = amp
            parametro = parametro.Substring(0, taglio) & ".."
        End If

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & _
                             " width='200px' align='left'>&nbsp" & parametro & "</td> ")

        ' An empty list produces a row with only the label cell.
        For ii As Integer = 0 To valori.Count - 1
            If ii = valori.Count - 1 Then
                fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & _
                                     " width='" & widthColonne & "px' align='right'>" & valori(ii).ToString("N" & nrDecimali) & "&nbsp;</td> ")
            Else
                fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & _
                                     " width='" & widthColonne & "px' align='right'>" & valori(ii).ToString("N" & nrDecimali) & "&nbsp;</td> ")
            End If


        Next

        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()
    End Sub

    ''' <summary>
    ''' Defaults for the shared widths; HTML_CreaConfronto_15459 recomputes both for each report.
    ''' </summary>
    Private widthHtml As Integer = 930
    Private widthColonne As Integer = 75
    ''' <summary>
    ''' Above 1200 px the table gets no fixed width. The label column keeps whatever is left after
    ''' five 100 px columns, with 930 as the basis.
    ''' </summary>
    Private Sub HTML_TestaTabellaCosti(ByVal fileWriter As System.IO.StreamWriter)
        If widthHtml > 1200 Then
            Call HTML_ApriTabella(fileWriter, "")
        Else
            Call HTML_ApriTabella(fileWriter, widthHtml & "px")
        End If

        Call HTML_RESETColoreRiga()
        Call HTML_Apritr(fileWriter, pColoreRiga)

        ' For example, widthHtml 930 or 2525 gives 430 px, and widthHtml 1175 gives 675 px.
        Dim ww As Integer = IIf(widthHtml > 1200, 930, widthHtml) - 500
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='" & ww & "px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Tipologia</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Costo [€]</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Anno inizio</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Anno fine</b></td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Tasso di crescita [%]</b></td> ")

        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Writes one cost row whose column widths match HTML_TestaTabellaCosti. voce and tipo are
    ''' written as given, so callers encode them beforehand; chiudi marks the last row.
    ''' </summary>
    Private Sub HTML_ScriviRigaTabellaCosto(ByVal fileWriter As System.IO.StreamWriter, _
                                    ByVal voce As String, ByVal tipo As String, ByVal costo As Double, _
                                    ByVal inizio As Integer, ByVal fine As Integer, ByVal tasso As Double, _
                                    Optional ByVal chiudi As Boolean = False)

        HTML_Apritr(fileWriter, pColoreRiga)

        Dim ww As Integer = IIf(widthHtml > 1200, 930, widthHtml) - 500

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='" & ww & "px' align='left'>&nbsp" & voce & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='left'>&nbsp" & tipo & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & costo.ToString("N2") & "&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & inizio & "&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSCURA_rigaDestra, rigaSottoDestra) & " width='100px' align='right'>" & fine & "&nbsp;</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & " width='100px' align='right'>" & tasso.ToString("N2") & "&nbsp;</td> ")

        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()

    End Sub

    ''' <summary>
    ''' 300 px in total: a 200 px label column and a 100 px value column, the same widths
    ''' HTML_ScriviRigaParametro uses.
    ''' </summary>
    Private Sub HTML_TestaTabellaParametri(ByVal fileWriter As System.IO.StreamWriter, Optional ByVal titolo As String = "")
        If titolo <> "" Then fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolo))

        Call HTML_ApriTabella(fileWriter, "300px")

        Call HTML_RESETColoreRiga()
        Call HTML_Apritr(fileWriter, pColoreRiga)
        fileWriter.WriteLine("<td bgcolor='white' " & rigaSottoDestraSCURA & " width='200px' align='left'>&nbsp;</td> ")
        fileWriter.WriteLine("<td " & rigaSottoDestraSopraSCURA & " width='100px' align='center'><b>Valore</b></td> ")
        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Shows valore and um together in bold. coloreValore lets a caller tint a value, as the red or
    ''' green Costo globale does.
    ''' </summary>
    Private Sub HTML_ScriviRigaParametro(ByVal fileWriter As System.IO.StreamWriter, ByVal parametro As String, ByVal valore As String, ByVal um As String, _
                                         Optional ByVal chiudi As Boolean = False, Optional ByVal coloreValore As String = "#333333")

        HTML_Apritr(fileWriter, pColoreRiga)

        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & _
                             " width='200px' align='left'>&nbsp" & parametro & "</td> ")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoDestraSCURA, rigaDestraSCURA_rigaSotto) & _
                             " width='100px' align='right'><font color='" & coloreValore & "'><b>" & valore & " " & um & "&nbsp;</b></td> ")

        Call HTML_Chiudi_tr(fileWriter)
        Call HTML_coloreRiga()
    End Sub
    ''' <summary>
    ''' Opens a full-width table whose first row holds commento in coloreCommento. The table stays
    ''' open: HTML_ScriviRigaCommento rows follow, and the caller ends it with HTML_FineTabella.
    ''' </summary>
    Private Sub HTML_TestaTabellaCommenti(ByVal fileWriter As System.IO.StreamWriter, _
                                          Optional ByVal titolo As String = "", _
                                          Optional ByVal commento As String = "", Optional ByVal coloreCommento As String = "#333333")

        If titolo <> "" Then fileWriter.WriteLine(String.Format("<p style='font-size:11px;'><b>&nbsp&nbsp{0}</b></p>", titolo))

        If widthHtml > 1200 Then
            Call HTML_ApriTabella(fileWriter, "")
        Else
            Call HTML_ApriTabella(fileWriter, widthHtml & "px")
        End If

        Call HTML_Apritr(fileWriter, "white")
        fileWriter.WriteLine("<td " & rigaSinistraDestraSopraSCURA_rigaSotto & " width='100%' align='left'><font color='" & coloreCommento & "'>&nbsp" & commento & "</td> ")

        Call HTML_Chiudi_tr(fileWriter)

    End Sub
    ''' <summary>
    ''' Adds a white row to the open comment table, with chiudi True giving the last row its dark
    ''' bottom border. The comment is written as markup, so &lt;b&gt; tags in it take effect.
    ''' </summary>
    Private Sub HTML_ScriviRigaCommento(ByVal fileWriter As System.IO.StreamWriter, ByVal commento As String, Optional ByVal chiudi As Boolean = False)
        HTML_Apritr(fileWriter, "white")
        fileWriter.WriteLine("<td " & IIf(chiudi, rigaSottoSinistraDestraSCURA, rigaSinistraDestraSCURA_rigaSotto) & " width='100%' align='left'>&nbsp" & commento & "</td> ")

        Call HTML_Chiudi_tr(fileWriter)
    End Sub
#End Region
    ''' <summary>
    ''' Writes the whole report for one scenario in this order: heading, input parameters, yearly
    ''' flows, indices and comments, the cost list, nominal values, discounting details, and finally
    ''' the chart script. The file is named from the GUID so MostraScenario can find it later. Under
    ''' On Error Resume Next, a failing step is skipped and writing continues with the next one.
    ''' </summary>
    Public Sub HTML_CreaConfronto_15459(pScenarioSelezionatoDallUtente As Certificazione.Scenario, ui As String)
        On Error Resume Next

        WebBrowser1.Visible = False
        WebBrowser1.Navigate("_blank")

        ' Starts as Nothing and goes to HTML_ScriviIntestazione together with the target file
        ' name; every later write goes through this same variable.
        Dim fileWriter As System.IO.StreamWriter = Nothing

        '==========================================================================================================
        'inizializzazione file Html
        Dim nomefilehtml As String = NomeHTML_Scenario(pScenarioSelezionatoDallUtente.GUID)
        Dim dic As String = ("Riassunto dei risultati della valutazione economica secondo UNI15459 dello scenario '" & _
                             System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione) & "'")

        HTML_ScriviIntestazione(fileWriter, nomefilehtml, dic.ToUpper,
                                IO.Path.GetFileName(Termolog.Strumenti.Programma.PathRelXCorrente), "")

        ' Now.ToString follows the current culture's date format.
        fileWriter.WriteLine(String.Format("<p style='font-size:10px;'><i>calcolo effettuato il {0}</i></p>", Now.ToString))


        Dim umEuro As String = "€"
        Dim periodo As Integer = pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Periodo


        ' Reset for every report so that a wide earlier report does not carry over. For example,
        ' periodo 8 gives 730/9 ≈ 81 px per column and keeps 930. Periodo 30 gives about 24, which
        ' is raised to 75 with widthHtml 75*31+200 = 2525.
        widthHtml = 930
        widthColonne = 730 / (periodo + 1)
        If widthColonne < 75 Then
            widthColonne = 75
            widthHtml = 75 * (periodo + 1) + 200
        End If

        Call HTML_Titolo(fileWriter, ui & ": " & System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Descrizione), System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.Note))

        'scrivo i dati di input
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput
            ' Input parameters; the last row passes True to close the table.
            Call HTML_RigaVuota(fileWriter, 1)
            Call HTML_TestaTabellaParametri(fileWriter)
            Call HTML_ScriviRigaParametro(fileWriter, "Tasso interesse mercato R", .R, "%")
            Call HTML_ScriviRigaParametro(fileWriter, "Tasso di inflazione Ri", .Ri, "%")
            Call HTML_ScriviRigaParametro(fileWriter, "Periodo di calcolo", periodo, "anni")
            Call HTML_ScriviRigaParametro(fileWriter, "Periodo di Payback", .Payback, "anni", True)
            Call HTML_FineTabella(fileWriter)
        End With

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
            Call HTML_RigaVuota(fileWriter, 1)
            ' Four rows of yearly flows under one header of periodo+1 year columns.
            Call HTML_TestaTabellaPeriodo(fileWriter, "Andamento annuale", periodo)

            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Costi", .CostiAnnuali.ToList, 2)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Benefici", .Benifici.ToList, 2)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Flussi di cassa", .FlussiCassa.ToList, 2)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Flusso di cassa cumulato", .FlussiCumulato.ToList, 2, True)

            Call HTML_FineTabella(fileWriter)

            'VALORE E IP
            Call HTML_RigaVuota(fileWriter, 1)
            ' Outer div sized to the report width. It floats the indices table on the left and the
            ' IP chart container beside it, and the clear:both div ends the floats.
            fileWriter.WriteLine("<div style='border: 0; margin: 0; width: " & widthHtml & "px'>")

            fileWriter.WriteLine("<div style='border: 0; margin: 0; width: 320px; display: inline-block; float:left;'>")
            Call HTML_TestaTabellaParametri(fileWriter, "Indici di valutazione")

            Call HTML_ScriviRigaParametro(fileWriter, "Costi residui e valori finali", .ValoreFinale.ToString("N2"), umEuro)
            Call HTML_ScriviRigaParametro(fileWriter, "IP", .IP.ToString("N3"), "")

            ' Rounded away from zero to one decimal, so 7.45 shows as 7.5.
            If .TempoRitornoRaggiunto Then
                Call HTML_ScriviRigaParametro(fileWriter, "TR att", Math.Round(.TempoRitornoEsatto, 1, MidpointRounding.AwayFromZero).ToString("N1"), "anni")
            Else
                Call HTML_ScriviRigaParametro(fileWriter, "TR att", "Non", "raggiunto")
            End If

            ' Red when Costo globale is positive and green otherwise, zero included.
            Call HTML_ScriviRigaParametro(fileWriter, "Costo globale", .CostoGlobale.ToString("N2"), umEuro, _
                       False, IIf(.CostoGlobale > 0, "#FF0000", "#00AA00"))

            'incentivi
            Dim incentivo As Double = 0
            ' Adds up each Incentivi cost with a negative amount as the negated discounted value
            ' in the final-year row (periodo) and column ca, so column ca is read as Costi(ca).
            ' For example, a discounted value of -1200 adds 1200 to the incentive.
            For ca As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
                If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(ca).Tipo = Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                    If pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(ca).Costo < 0 Then
                        incentivo -= .ValoriAttualizzati(periodo, ca)
                    End If
                End If
            Next
            Call HTML_ScriviRigaParametro(fileWriter, "Incentivo", incentivo.ToString("N2"), umEuro, True)

            Call HTML_FineTabella(fileWriter)
            ''========> SUBDIV
            fileWriter.WriteLine("</div>")


            'grafico ip
            fileWriter.WriteLine("<div id='containerIP' style='min-width: 350px; min-height: 160px; margin: 0 auto; float:left;'></div>")

            'fine subdiv
            fileWriter.WriteLine("<div style='clear:both;'></div>")
            fileWriter.WriteLine("</div>")

            'COMMENTI
            If .IP > 1 Then
                Call HTML_TestaTabellaCommenti(fileWriter, "Commento ai risultati della valutazione", "<b>Lo scenario di intervento proposto è economicamente conveniente</b>.", "#00AA00")
                Call HTML_ScriviRigaCommento(fileWriter, "L’indice di profitto IP superiore all’unità rivela che nella valutazione economica <b>i benefici superano i costi</b>.")
            Else
                Call HTML_TestaTabellaCommenti(fileWriter, "Commento ai risultati della valutazione", "<b>Lo scenario di intervento proposto non è economicamente conveniente</b>.", "#FF0000")
                Call HTML_ScriviRigaCommento(fileWriter, "L’indice di profitto IP inferiore all’unità rivela che nella valutazione economica <b>i costi superano i benefici</b>.")
            End If
            If .TempoRitornoRaggiunto Then
                ' TRatt is compared with the Payback input to choose the sentence about the
                ' payback period.
                If .TRatt <= pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiInput.Payback Then
                    Call HTML_ScriviRigaCommento(fileWriter, String.Format("I benefici superano i costi all’anno <b>{0}</b>, inferiore al pay back period indicato.", .TRatt))
                Else
                    Call HTML_ScriviRigaCommento(fileWriter, String.Format("I benefici superano i costi all’anno <b>{0}</b>, tuttavia l’investimento iniziale viene recuperato in un tempo superiore al pay back period indicato.", .TRatt))
                End If
            Else
                ' This branch covers a return time not reached within the period. For example,
                ' TRFuturo 23.4 shows 24 years as the needed period and 23.4 as the break-even
                ' year; a TRFuturo of zero or below gives the 50-year sentence.
                If .IP > 1 Then
                    Call HTML_ScriviRigaCommento(fileWriter, String.Format("Il periodo di calcolo di <b>{0} anni</b> non consente ai benefici derivati di superare i costi di investimento. Il tempo di ritorno è superiore al pay back period indicato.", periodo))
                    If .TRFuturo > 0 Then
                        Call HTML_ScriviRigaCommento(fileWriter, String.Format("È necessario estendere la valutazione almeno al periodo di <b>{0} anni</b> per raggiungere il punto di pareggio all'anno <b>{1}</b>.", Math.Ceiling(.TRFuturo).ToString("N0"),
                                                                               Math.Round(.TRFuturo, 1, MidpointRounding.AwayFromZero).ToString("N1")))
                    Else
                        Call HTML_ScriviRigaCommento(fileWriter, String.Format("Il tempo di ritorno dell'investimento supera i <b>50 anni</b>."))
                    End If
                End If
            End If

            If .IP > 1 Then
                If incentivo > 0 Then
                    ' Adding the incentive back gives the global cost without it. For example,
                    ' CostoGlobale -3000 with incentive 1000 gives -2000, still convenient;
                    ' CostoGlobale -500 gives +500, so the incentive is needed.
                    If .CostoGlobale + incentivo <= 0 Then
                        Call HTML_ScriviRigaCommento(fileWriter, String.Format("L’intervento risulta comunque conveniente anche senza considerare l’incentivo di <b>{0} €</b>.", incentivo.ToString("N2")))
                    Else
                        Call HTML_ScriviRigaCommento(fileWriter, String.Format("L’intervento necessita dell’incentivo per risultare conveniente. Il valore del costo globale assume infatti segno positivo nel caso in cui non si consideri il bonus di <b>{0} €</b>.", incentivo.ToString("N2")))
                    End If
                End If
                ' Rounds -CostoGlobale to two decimals by formatting it with N2 and parsing it
                ' back in the same culture. For example, CostoGlobale -1234.567 shows 1234.57.
                Call HTML_ScriviRigaCommento(fileWriter, String.Format("E’ possibile sostenere un ulteriore investimento pari a <b>{0} €</b> prima di raggiungere la non convenienza dell’intervento.", (-CDbl(.CostoGlobale.ToString("N2")))), True)
            Else
                ' The required annual saving is CostoGlobale divided by the discount factor of the
                ' last year, rounded up. For example, 1000 / 7.5 = 133.33 gives 134.
                Call HTML_ScriviRigaCommento(fileWriter, String.Format("E’ necessario un risparmio annuo pari ad almeno <b>{0} €</b> per raggiungere la convenienza economica dell’investimento.", Math.Ceiling(.CostoGlobale / .fpv(.Periodo)).ToString("N2")), True)
            End If
            Call HTML_FineTabella(fileWriter)

            Call HTML_RigaVuota(fileWriter, 1)
            ' Chart containers take the report width so the charts line up with the tables above
            ' them.
            fileWriter.WriteLine("<div id='containerAndamento' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")

            Call HTML_RigaVuota(fileWriter, 1)
            fileWriter.WriteLine("<div id='containerFlusso' style='width: " & widthHtml & "px; height: 250px; margin: 0;'></div>")

        End With

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Call HTML_RigaVuota(fileWriter, 2)

        Call HTML_Titolo(fileWriter, "Costi, ricavi e incentivi")

        Call HTML_TestaTabellaCosti(fileWriter)
        Dim tipostr As String = ""
        For ii As Integer = 0 To pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1
            With pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi(ii)
                ' Incentives get a fixed label. Other types use the enum description with every
                ' occurrence of "Costi " removed.
                If .Tipo = Archivi.Certificazione.clCosto_Calcolo.E_TIPO_COSTO.Incentivi Then
                    tipostr = "incentivi"
                Else
                    tipostr = Archivi.Globale.GetEnumDescription(.Tipo)
                    tipostr = tipostr.Replace("Costi ", "")
                End If

                ' Passes True only for the last cost, which closes the table's bottom border.
                Call HTML_ScriviRigaTabellaCosto(fileWriter, System.Net.WebUtility.HtmlEncode(.Descrizione), tipostr, .Costo, .AnnoInizio, .AnnoFine, .TassoCrescita, _
                                 ii = pScenarioSelezionatoDallUtente.ValutazioneEconomica.Costi.Count - 1)
            End With
        Next

        Call HTML_FineTabella(fileWriter)

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Dim VE As Archivi.Certificazione.ValutazioneEconomica = pScenarioSelezionatoDallUtente.ValutazioneEconomica
        Dim voci As New List(Of Double)

        Call HTML_RigaVuota(fileWriter, 1)
        Call HTML_TestaTabellaPeriodo(fileWriter, "Valori nominali", periodo)

        ' ValoriNominali has years on the first dimension and cost items on the second. Each table
        ' row is one item read down the years, so an (periodo+1)×n matrix gives n rows of
        ' periodo+1 cells.
        For ii As Integer = 0 To VE.ValoriNominali.GetLength(1) - 1
            voci.Clear()
            For jj As Integer = 0 To VE.ValoriNominali.GetLength(0) - 1
                voci.Add(VE.ValoriNominali(jj, ii))
            Next
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, System.Net.WebUtility.HtmlEncode(VE.NomeCostoCalcolo(ii)), voci, 2, ii = VE.ValoriNominali.GetLength(1) - 1)
        Next
        Call HTML_FineTabella(fileWriter)
        VE = Nothing

        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        With pScenarioSelezionatoDallUtente.ValutazioneEconomica.DatiOutput
            Call HTML_RigaVuota(fileWriter, 2)
            Call HTML_Titolo(fileWriter, "Dettagli di calcolo - Attualizzazione dei costi")

            Call HTML_TestaTabellaParametri(fileWriter, "Tassi di interesse e attualizzazione")
            Call HTML_ScriviRigaParametro(fileWriter, "Tasso interesse reale RR", .Rr.ToString("N3"), "%", True)
            Call HTML_FineTabella(fileWriter)

            Call HTML_RigaVuota(fileWriter, 1)
            Call HTML_TestaTabellaPeriodo(fileWriter, "", periodo)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Tasso di sconto  Rd", .Rd.ToList, 3)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Fattore d'attualizzazione fpv", .fpv.ToList, 3)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Tasso di annualizzazione a", .a.ToList, 3, True)
            Call HTML_FineTabella(fileWriter)

            Dim voci2 As New List(Of Double)
            Call HTML_RigaVuota(fileWriter, 1)
            Call HTML_TestaTabellaPeriodo(fileWriter, "Valori nominali attualizzati", periodo)

            ' Same transposed layout as the nominal values, with labels from NomeCostoCalcolo by
            ' item index.
            For ii As Integer = 0 To .ValoriAttualizzati.GetLength(1) - 1
                voci2.Clear()
                For jj As Integer = 0 To .ValoriAttualizzati.GetLength(0) - 1
                    voci2.Add(.ValoriAttualizzati(jj, ii))
                Next
                Call HTML_ScriviRigaTabellaPeriodo(fileWriter, _
                                System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.ValutazioneEconomica.NomeCostoCalcolo(ii)), voci2, 2, ii = .ValoriAttualizzati.GetLength(1) - 1)
            Next

            Call HTML_FineTabella(fileWriter)
            voci2.Clear()

            Call HTML_RigaVuota(fileWriter, 1)
            Call HTML_TestaTabellaPeriodo(fileWriter, "Valore annuale attualizzato", periodo)
            ' Same transposed reading of ValoriFinali, one row per item.
            For ii As Integer = 0 To .ValoriFinali.GetLength(1) - 1
                voci2.Clear()
                For jj As Integer = 0 To .ValoriFinali.GetLength(0) - 1
                    voci2.Add(.ValoriFinali(jj, ii))
                Next
                Call HTML_ScriviRigaTabellaPeriodo(fileWriter, _
                                System.Net.WebUtility.HtmlEncode(pScenarioSelezionatoDallUtente.ValutazioneEconomica.NomeCostoCalcolo(ii)), voci2, 2, ii = .ValoriAttualizzati.GetLength(1) - 1)
            Next
            Call HTML_FineTabella(fileWriter)

            '------------------------------------------------------------------
            'costo annuale attualizzato e costo attualizzato annuale
            Call HTML_RigaVuota(fileWriter, 1)
            Call HTML_TestaTabellaPeriodo(fileWriter, "", periodo)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "<b>Andamento Costo Globale</b>", .ValoreAttualeAnnuale.ToList, 2)
            Call HTML_ScriviRigaTabellaPeriodo(fileWriter, "Equivalente annuale", .EquivalenteAnnuale.ToList, 2, True)
            Call HTML_FineTabella(fileWriter)

            '++++++++++++++++++++++++++++++++++++++++++++++
            Dim nomeFileGrafico As String = System.IO.Path.Combine(pFoldertemp, "CONFRONTA_15459_GRAFICI.html")

            ' The chart generator writes a separate file whose script addresses the three
            ' container divs by id. The file is appended only when the generator returns True. Str
            ' always writes a period as the decimal separator, so the IP text does not depend on
            ' the culture.
            If Strumenti.Chart.ChartHelper.GeneraChart_Confronto_15459(nomeFileGrafico, "containerIP", Str(Math.Round(pScenarioSelezionatoDallUtente.IP, 3)), _
                                                                       "containerAndamento", .CostiAnnuali.ToList, .Benifici.ToList, _
                                                                       "containerFlusso", .FlussiCumulato.ToList, _
                                                                       .TempoRitornoEsatto, False, False, False, False, 700, 100) = True Then

                Using nuovoFW As New System.IO.StreamReader(nomeFileGrafico)
                    Dim stringa As String = nuovoFW.ReadToEnd()
                    nuovoFW.Close()

                    ' Appended after every table, so the containers already exist earlier in the
                    ' page.
                    fileWriter.Write(stringa)
                End Using

            End If
        End With

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'chiusura
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Call HTML_ScriviChiusura(fileWriter)

        WebBrowser1.Visible = True
        WebBrowser1.Navigate(nomefilehtml, False)
    End Sub

    ''' <summary>
    ''' Takes the text after the last "#", keeps the part before "|" with %20 turned into spaces,
    ''' and compares it in upper case. For example, ...HOME.html#SCENARIO|2 raises
    ''' CalcolaScenario(2). A URL with no "#" keeps its whole text, matches no case and navigates
    ''' normally.
    ''' </summary>
    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        On Error Resume Next

        Dim id As String = e.Url.OriginalString
        id = id.Substring(id.LastIndexOf("#") + 1)

        ''La stringa ha la forma "TIPO| indexSenario
        Dim tipoSelezionato As String

        If InStr(id, "|") > 0 Then
            tipoSelezionato = Replace(Strings.Left(id, InStr(id, "|") - 1), "%20", " ")
        Else
            tipoSelezionato = id
        End If

        Select Case tipoSelezionato.ToUpper
            Case "NUOVO"
                RaiseEvent NuovoScenario()
                ' Cancelled so that the browser stays on the home page while the handler of
                ' NuovoScenario reacts.
                e.Cancel = True

            Case "SCENARIO"
                ' The part after "|" becomes the index. This navigation is not cancelled, so the
                ' browser goes on to the fragment.
                RaiseEvent CalcolaScenario(CInt(Split(id, "|")(1)))

            Case Else
                ' Any other URL, such as a generated report file, is left to navigate normally.
                Return

        End Select

    End Sub
#End Region
End Class
