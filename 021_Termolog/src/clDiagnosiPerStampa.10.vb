' Builds the summary diagnosis report as a single document by mail-merging several Word templates
' one section at a time and then joining the results. Syncfusion DocIO fills each template's merge
' groups from small DataSets and saves the file. TX Text Control then reopens that file, places
' chart images exported by ctrChartJS at named application fields, and saves it again. Each
' section file is added to listFiles in print order: cover and scenario summary, one section per
' fuel with bills, the energy inventory, then one section per scenario. At the end the files are
' appended into one control and saved over the template path, and the remaining section files are
' passed to pulisciTemp.
Imports System.IO
Imports System.Math


Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.DIAGNOSI
Imports Termolog.Archivi.Interventi.GruppoIntervento
Imports TXTextControl

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TERMOLOG.Strumenti.Chart
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO


Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Template is both input and output. It is the first template merged, it is overwritten with
    ''' the cover and scenario summary, and at the end it is overwritten again with the whole
    ''' assembled report. The routine reads class state (pScenari, pChiamatoDa, pDiagnosi,
    ''' pFoldertemp, pGUID_CERTIFICAZIONE, GUIDScenarioDaRealizzare, pProgettoCorrente) and the
    ''' globals ClGlobal.prog and ClGlobal.edificio, and it writes the pUM_* unit fields.
    ''' </summary>
    Private Sub stampaRelazioneSintetica(ByVal Template As String)

        ' With On Error Resume Next, any runtime error sends execution to the next statement. A
        ' failing merge, load or image step is left undone and the remaining sections are still
        ' produced and assembled.
        On Error Resume Next


        ' Loop index over pScenari for the scenario summary table.
        Dim pg As Integer


        ' tx1 receives the final assembled report. It is created here but used only in the
        ' concatenation loop at the end, after every section file exists on disk.
        Dim tx1 As New TXTextControl.TextControl
        tx1.CreateControl()
        ' primo makes the first existing file in listFiles get loaded into tx1 rather than
        ' appended to it.
        Dim primo As Boolean = True
        ' listFiles keeps the section files in the order they are concatenated. Its first entry is
        ' always Template, which is why that entry is removed before the cleanup call at the end.
        Dim listFiles As New List(Of String)

        ' The template is opened in the legacy .doc format. Every later per-section template is
        ' opened the same way.
        Dim wDOC As New Syncfusion.DocIO.DLS.WordDocument
        wDOC.Open(Template, Syncfusion.DocIO.FormatType.Doc)


        ' RemoveEmptyGroup drops merge regions that receive no rows. The routine relies on this to
        ' delete optional sections (cancInv1, cancInv2, canc_scenario) by merging a table with no
        ' rows into them. RemoveEmptyParagraphs also removes paragraphs left empty by the merge.
        wDOC.MailMerge.RemoveEmptyGroup = True
        wDOC.MailMerge.RemoveEmptyParagraphs = True

        ' ClearFields blanks any merge field that has no matching column, so placeholders with no
        ' data do not show field names in the output. MappedFields is emptied so column names map
        ' directly to field names.
        wDOC.MailMerge.ClearFields = True
        wDOC.MailMerge.MappedFields.Clear()

        ' Scoll is the command list passed to ExecuteNestedGroup. Each DictionaryEntry names a
        ' table and carries an empty expression, so every row of that table is merged into the
        ' group of the same name. The list is cleared and refilled before every merge.
        Dim Scoll As New ArrayList
        Dim Collezi As DictionaryEntry


        'copertina
        Dim DA As New DataSet
        '
        DA.Tables.Add("copertina")
        '
        DA.Tables("copertina").Columns.Add("diagnosticatore", GetType(String))
        ' The copertina table has a single row. Its column names must match the merge fields
        ' inside the template's copertina group, otherwise those fields are simply cleared.
        DA.Tables("copertina").Columns.Add("committente", GetType(String))
        DA.Tables("copertina").Columns.Add("DescrizioneEdificio", GetType(String))
        DA.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        DA.Tables("copertina").Columns.Add("Comune", GetType(String))
        DA.Tables("copertina").Columns.Add("Provincia", GetType(String))
        DA.Tables("copertina").Columns.Add("Data", GetType(String))
        '
        Scoll.Clear()
        Collezi = New DictionaryEntry("copertina", String.Empty)
        Scoll.Add(Collezi)
        ' The cover row holds the author and client from dictDatiForm, the diagnosis description,
        ' the address as street plus house number joined by a space, the municipality, the
        ' province, and today's date in the current culture's short format.
        DA.Tables("copertina").Rows.Add(dictDatiForm("Redattore"), dictDatiForm("Committente"), dictDatiForm("DescrizioneDiagnosi"), ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico, ClGlobal.prog.istanzaComune.Nome,
                                   ClGlobal.prog.istanzaComune.Provincia, Date.Now.ToShortDateString)

        ' This merge fills only the copertina group. The same wDOC is merged again with
        ' riassuntoScen before it is saved.
        wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)


        '
        'riassuntoScen
        DA = New DataSet
        '
        DA.Tables.Add("riassuntoScen")
        '
        DA.Tables("riassuntoScen").Columns.Add("intervento", GetType(String))
        ' The summary table gets one row per eligible scenario. Every value is stored as
        ' preformatted text because the template only displays strings.
        DA.Tables("riassuntoScen").Columns.Add("costoint", GetType(String))
        DA.Tables("riassuntoScen").Columns.Add("rispecon", GetType(String))
        DA.Tables("riassuntoScen").Columns.Add("CO2", GetType(String))
        DA.Tables("riassuntoScen").Columns.Add("15459Complessivo", GetType(String))
        DA.Tables("riassuntoScen").Columns.Add("tritsemp", GetType(String))
        '
        Scoll.Clear()
        Collezi = New DictionaryEntry("riassuntoScen", String.Empty)
        Scoll.Add(Collezi)
        ' The cell values live outside the loop and are reassigned for each scenario before the
        ' row is added.
        Dim pscenario As String = ""
        Dim pCosto As String = ""
        Dim pCostoDif As String = ""
        Dim pEpgnRen2 As String = ""
        Dim pCO2 As String = ""
        Dim p15459Complessivo As String = ""
        Dim TRS As String = ""
        ' sCostoTotale and sCostoDifferenziale add up Costo and CostoDif over the scenarios that
        ' are not precomputed for VAN.
        Dim sCostoTotale As Double = 0
        Dim sCostoDifferenziale As Double = 0
        Dim appo As Double
        For pg = 0 To pScenari.Count - 1

            ' A scenario flagged PrecalcolatoPerVAN is left out of the summary when
            ' AbilitazioneCache reports the diagnosi feature as not enabled.
            If Strumenti.AbilitazioneCache.Cache.AbilitatoDiagnosi(True) = False AndAlso pScenari(pg).PrecalcolatoPerVAN Then Continue For

            Dim scen As Scenario = pScenari(pg)

            ' Together with the next check, this keeps a scenario only when its Dinamico flag
            ' equals the project's isDinamico. A static project lists only static scenarios and a
            ' dynamic project lists only dynamic ones. The same pair of checks is repeated
            ' wherever pScenari is enumerated below.
            If ClGlobal.prog.isDinamico OrElse (ClGlobal.prog.isDinamico = False AndAlso scen.Dinamico = False) Then
            Else
                Continue For
            End If
            If ClGlobal.prog.isDinamico AndAlso scen.Dinamico = False Then Continue For
            pscenario = scen.Descrizione
            ' A scenario precomputed for VAN gets empty cost, saving and CO2 cells and "-" as its
            ' payback time. Only its VAN value is shown.
            If scen.PrecalcolatoPerVAN Then
                pCosto = ""
                pCostoDif = ""
                pEpgnRen2 = ""
                pCO2 = ""
                p15459Complessivo = ""

            Else
                ' N0 formats whole numbers with group separators in the current culture. For
                ' example, 12345.6 becomes "12,346" in an English culture.
                pCosto = scen.Costo.ToString("N0")
                pCostoDif = scen.CostoDif.ToString("N0")
                pEpgnRen2 = scen.EpglNRen2.ToString("N2")
                ' CO2 is shown as the percentage change from CO2_1 to CO2_2. For example, 200 and
                ' 150 give ((150-200)/200)*100 = -25, shown as "-25.00". A zero baseline would
                ' divide by zero, so 0 is shown instead.
                If (scen.CO2_1 <> 0) Then
                    appo = ((scen.CO2_2 - scen.CO2_1) / scen.CO2_1) * 100
                Else
                    appo = 0
                End If
                pCO2 = appo.ToString("N2")
                sCostoTotale += scen.Costo
                sCostoDifferenziale += scen.CostoDif
            End If

            ' VAN is always printed with one decimal, including for precomputed scenarios.
            p15459Complessivo = scen.VAN.ToString("N1")
            If scen.PrecalcolatoPerVAN Then
                TRS = "-"
            Else
                TRS = scen.TempoAmmortamento_numerico.ToString("N1")
            End If

            ' appo is reset so that a value from this scenario cannot carry over into the next
            ' one.
            appo = 0
            scen = Nothing


            ' Values follow the table's column order: intervento, costoint, rispecon, CO2,
            ' 15459Complessivo, tritsemp.
            DA.Tables("riassuntoScen").Rows.Add(pscenario, pCosto, pCostoDif, pCO2, p15459Complessivo, TRS)


        Next


        ' All summary rows are merged in one call into the riassuntoScen group.
        wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

        ' Template is overwritten with the merged cover and summary, then closed. Adding it to
        ' listFiles next makes it the first section of the report.
        wDOC.Save(Template)
        wDOC.Close()


        listFiles.Add(Template)

        '------------------------------------------------------------------------------------

        'In caso di diagnosi energetica standard, le bollette vanno recuperate dal clDiagnosi(), altrimenti in caso di diagnosi energetica dinamica vanno recuperate le bollette
        'legate al concetto di scenario dinamico, ovvero a quelle bollette importate all'interno degli interventi sull'edificio. La classe clDiagnosi() contiene l'intera
        'collezione delle bollette presenti in tutte le schede bollette della diagnosi, sia dinamiche, sia standard, ma non è adatta all'utilizzo dello scenario dinamico!!

        Dim bollette As New List(Of clBollette)
        ' Builds the list of bill collections in a fixed order of fuel categories, keeping only
        ' those that are not empty. A collection's position in this list is the slot it takes in
        ' the inventory section (inventario1, inventario2, and so on). A standard diagnosis reads
        ' the collections from pDiagnosi, a dynamic one reads them per category from the building.
        ' Any other pChiamatoDa leaves the list empty, and no fuel sections are produced.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            If pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa.Count > 0 Then bollette.Add(pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa)
            If pDiagnosi.BolletteBIOMASSA_solida.Count > 0 Then bollette.Add(pDiagnosi.BolletteBIOMASSA_solida)
            If pDiagnosi.BolletteCARBONE.Count > 0 Then bollette.Add(pDiagnosi.BolletteCARBONE)
            If pDiagnosi.BolletteELETTRICITA.Count > 0 Then bollette.Add(pDiagnosi.BolletteELETTRICITA)
            If pDiagnosi.BolletteGAS.Count > 0 Then bollette.Add(pDiagnosi.BolletteGAS)
            If pDiagnosi.BolletteGASOLIO.Count > 0 Then bollette.Add(pDiagnosi.BolletteGASOLIO)
            If pDiagnosi.BolletteGPL.Count > 0 Then bollette.Add(pDiagnosi.BolletteGPL)
            If pDiagnosi.BolletteOLIO.Count > 0 Then bollette.Add(pDiagnosi.BolletteOLIO)
            If pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI.Count > 0 Then bollette.Add(pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI)
            If pDiagnosi.BolletteTELERAFFRESCAMENTO.Count > 0 Then bollette.Add(pDiagnosi.BolletteTELERAFFRESCAMENTO)
            If pDiagnosi.BolletteTELERISCALDAMENTO.Count > 0 Then bollette.Add(pDiagnosi.BolletteTELERISCALDAMENTO)

        ElseIf pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
            ' GetBolletta is called twice per category: once for the count test and once to add
            ' the collection.
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_solida, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_solida, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Carbone, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Carbone, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Energia_elettrica, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Energia_elettrica, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gas_naturale, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gas_naturale, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gasolio, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gasolio, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GPL, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GPL, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Olio_combustibile, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Olio_combustibile, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleraffrescamento, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleraffrescamento, ""))
            If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleriscaldamento, "").Count > 0 Then bollette.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleriscaldamento, ""))
        End If


        ' DatiGrafici, baseTempl and colonna2 are parallel lists. They are filled once per fuel in
        ' the loop below and once more for the cost pie. Index k holds the pie slices, unit and
        ' name of the k-th fuel, and the last index holds the cost data.
        Dim DatiValore As New List(Of KeyValuePair(Of String, Double)) 'Una collezione di coppie tipo KeyValuePair per ciascuna categoria combustibile
        Dim Categoria As New Dictionary(Of String, String) 'servizio e colore del grafico annuale
        Dim DatiGrafici As New List(Of List(Of KeyValuePair(Of String, Double))) 'Lista di coppie tipo "anno, consumo" per ciascun vettore
        Dim colonna2 As New List(Of String)
        Dim baseTempl As New List(Of String)
        ' fileDaCancellare is reused for every per-fuel and per-scenario temporary document path.
        Dim fileDaCancellare As String = ""

        For Each bolletta In bollette

            ' Each fuel gets its own temporary document, named after its Combustibile. Any
            ' leftover copy is deleted and the fuel template is copied fresh, so the merge fields
            ' exist again for this fuel.
            fileDaCancellare = Path.Combine(pFoldertemp, "Diagnosi_sintesi_consumi_" & bolletta.Combustibile & ".doc")

            If File.Exists(fileDaCancellare) Then File.Delete(fileDaCancellare)
            File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Diagnosi_sintesi_2.doc"), fileDaCancellare, True)

            'chiusura e riapertura del word document per cambiare template
            wDOC = New Syncfusion.DocIO.DLS.WordDocument
            ' A new DocIO document is opened on the copy, because the previous one was closed
            ' after saving.
            wDOC.Open(fileDaCancellare, Syncfusion.DocIO.FormatType.Doc)

            wDOC.MailMerge.RemoveEmptyGroup = True
            wDOC.MailMerge.RemoveEmptyParagraphs = True

            wDOC.MailMerge.ClearFields = True
            wDOC.MailMerge.MappedFields.Clear()
            ' Scoll and DA are recreated for the new document. The gConsumi group receives one row
            ' holding the fuel name.
            Scoll = New ArrayList
            DA = New DataSet
            '
            DA.Tables.Add("gConsumi")
            '
            DA.Tables("gConsumi").Columns.Add("combustibile", GetType(String))
            '
            Scoll.Clear()
            Collezi = New DictionaryEntry("gConsumi", String.Empty)
            Scoll.Add(Collezi)
            DA.Tables("gConsumi").Rows.Add(bolletta.Combustibile)
            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

            ' Builds the annual consumption bar chart. The insertion step below looks for
            ' DiagnosiAnnuale_<NomeCombustibile>.png in pFoldertemp, so the base name set here
            ' must match it.
            Dim chT As New ctrChartJS
            chT.NomeFile = Path.Combine(pFoldertemp, "DiagnosiAnnuale_" & bolletta.NomeCombustibile & ".html")
            chT.SvuotaGrafico()

            Dim colonna1 As New List(Of String)
            ' baseTempl_Dati maps each calendar year to this fuel's consumption. datiTot and
            ' coloriTot collect the split per service and the colour per service, keyed by single
            ' letters (H, C, W, V, L, T, A).
            Dim baseTempl_Dati As New Dictionary(Of Integer, Double)
            Dim datiTot As New Dictionary(Of String, List(Of Double))
            Dim coloriTot As New Dictionary(Of String, String)
            coloriTot.Add("H", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H)))
            coloriTot.Add("C", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C)))
            coloriTot.Add("W", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W)))
            coloriTot.Add("V", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V)))
            coloriTot.Add("L", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L)))
            coloriTot.Add("T", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T)))
            coloriTot.Add("A", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.ALTRO)))
            datiTot.Add("H", New List(Of Double))
            datiTot.Add("C", New List(Of Double))
            datiTot.Add("W", New List(Of Double))
            datiTot.Add("V", New List(Of Double))
            datiTot.Add("L", New List(Of Double))
            datiTot.Add("T", New List(Of Double))
            datiTot.Add("A", New List(Of Double))
            Dim contaColon2 As Integer = 1
            ' Each bill that is not excluded and has positive consumption adds one running column
            ' number to colonna1 and one value per service, computed from the bill's percentage
            ' split. For example, Consumo 1000 with PercRISC 60 gives RISC 600.
            For Each voce As clBolletta In bolletta
                If voce.Esclusa = True Then Continue For
                If voce.Consumo <= 0 Then Continue For
                Dim coppiaDatiGrafico As String

                coppiaDatiGrafico = contaColon2.ToString
                colonna1.Add(coppiaDatiGrafico)


                Dim RISC As Double = voce.Consumo * voce.PercRISC / 100
                Dim RAFF As Double = voce.Consumo * voce.PercRAFF / 100
                Dim ACS As Double = voce.Consumo * voce.PercACS / 100
                Dim VENT As Double = voce.Consumo * voce.PercVENT / 100
                Dim ILL As Double = voce.Consumo * voce.PercILL / 100
                Dim TRA As Double = voce.Consumo * voce.PercTRA / 100
                Dim ALT As Double = voce.Consumo * voce.PercALTRO / 100


                datiTot("H").Add(RISC)
                datiTot("C").Add(RAFF)
                datiTot("W").Add(ACS)
                datiTot("V").Add(VENT)
                datiTot("L").Add(ILL)
                datiTot("T").Add(TRA)
                datiTot("A").Add(ALT)

                ' A bill that starts and ends in the same year is credited wholly to that year.
                ' Otherwise its consumption is split by days between the start year and the end
                ' year.
                Dim anno1 As Integer = voce.Dal.Year
                Dim anno2 As Integer = voce.Al.Year

                If Not baseTempl_Dati.ContainsKey(anno1) Then
                    baseTempl_Dati.Add(anno1, 0)
                End If

                If anno1 = anno2 Then
                    baseTempl_Dati(anno1) += voce.Consumo
                Else
                    If Not baseTempl_Dati.ContainsKey(anno2) Then baseTempl_Dati.Add(anno2, 0)
                    ' Split example: Dal 1 Nov 2021, Al 28 Feb 2022, Consumo 1190. nDay is 119 and
                    ' nDayA is 60 (to 31 Dec 2021), so 2021 gets 1190*60/119 = 600 and 2022 gets
                    ' 1190*(1-60/119) = 590. The two shares always add up to Consumo. nDay cannot
                    ' be zero here because the two years differ.
                    Dim nDay As Integer = Abs(DateAndTime.DateDiff(DateInterval.Day, voce.Dal, voce.Al))
                    Dim nDayA As Integer = Abs(DateAndTime.DateDiff(DateInterval.Day, voce.Dal, New Date(anno1, 12, 31)))
                    baseTempl_Dati(anno1) += (voce.Consumo * nDayA) / nDay
                    baseTempl_Dati(anno2) += (voce.Consumo * (1 - (nDayA / nDay)))

                End If

                contaColon2 += 1


            Next

            ' baseTepl (years as text) and datiTempl (year totals) are parallel lists, reused
            ' below for the consAnnuali table. sTempl holds one chart series per year.
            Dim baseTepl As New List(Of String)
            Dim datiTempl As New List(Of Double)
            Dim sTempl As New Dictionary(Of String, List(Of Double))
            contaColon2 = 0

            ' Each year's series has one value per year: the year's total at its own position and
            ' zeros elsewhere. With years 2020, 2021 and 2022 the series are [v,0,0], [0,v,0] and
            ' [0,0,v]. Years come in the order the dictionary enumerates them, and nothing sorts
            ' them.
            For Each rKey As KeyValuePair(Of Integer, Double) In baseTempl_Dati
                sTempl.Add(rKey.Key.ToString, New List(Of Double))
                baseTepl.Add(rKey.Key.ToString)
                datiTempl.Add(rKey.Value)
                For i = 1 To contaColon2
                    sTempl(rKey.Key.ToString).Add(0)
                Next
                sTempl(rKey.Key.ToString).Add(rKey.Value)
                contaColon2 += 1
                For i = contaColon2 To baseTempl_Dati.Count - 1
                    sTempl(rKey.Key.ToString).Add(0)
                Next
            Next
            ' The year labels and the per-year series are passed as the bar data. The last
            ' argument is Nothing.
            chT.SetGrafico_Bollette_Annuali("Consumo annuale", "", "", baseTepl.ToArray, sTempl, Nothing)

            ' CaricaGrafico renders the chart and EsportaPhantom exports it 1600 wide. The chart
            ' control is disposed right after, since only the exported file is used later.
            chT.CaricaGrafico(False, "", 0)
            chT.EsportaPhantom(1600, 0, 0, 0, "", False, False)

            chT.Dispose()
            chT = Nothing

            ' Builds the per-fuel inventory pie: one slice per service with positive consumption,
            ' coloured by service, plus "Altro" in light grey.
            Dim chTta As New ctrChartJS
            chTta.NomeFile = Path.Combine(pFoldertemp, "DiagnosiInventario_" & bolletta.NomeCombustibile & ".html")
            DatiValore = New List(Of KeyValuePair(Of String, Double))
            Categoria = New Dictionary(Of String, String)
            Dim VAL_TOT As Double = 0
            Dim ValoreS As Double = 0
            chTta.SvuotaGrafico()


            ' VAL_TOT adds every service value, zero ones included, so that it can be compared
            ' with the bill's total afterwards.
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Risc", ValoreS))
                Categoria.Add("Risc", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H)))
            End If
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("ACS", ValoreS))
                Categoria.Add("ACS", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W)))
            End If
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Raff", ValoreS))
                Categoria.Add("Raff", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C)))
            End If
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Vent", ValoreS))
                Categoria.Add("Vent", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V)))
            End If
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Ill", ValoreS))
                Categoria.Add("Ill", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L)))
            End If
            ValoreS = bolletta.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Trasp", ValoreS))
                Categoria.Add("Trasp", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T)))
            End If
            ValoreS = bolletta.ConsumoAltro
            VAL_TOT += ValoreS
            If ValoreS > 0 Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Altro", ValoreS))
                Categoria.Add("Altro", "'#C8C8C8'")
            End If
            ' Consumption not attributed to any service becomes a "Non assegnato" slice. For
            ' example, a total of 1000 with services summing to 850 gives a slice of 150. When the
            ' services add up to the total or more, no such slice is added.
            If VAL_TOT < bolletta.ConsumoTotale Then
                DatiValore.Add(New KeyValuePair(Of String, Double)("Non assegnato", bolletta.ConsumoTotale - VAL_TOT))
                Categoria.Add("Non assegnato", "'#EEEEEE'")
            End If


            ' These three Adds keep DatiGrafici, baseTempl and colonna2 aligned with this fuel's
            ' position in bollette, which the inventory slots rely on.
            DatiGrafici.Add(DatiValore)
            baseTempl.Add(bolletta.UMConsumo)
            colonna2.Add(bolletta.NomeCombustibile)
            ' The title, fuel name and unit label the pie. DatiValore supplies the slice values
            ' and Categoria the colour for each slice key. The keys are distinct literals, so
            ' Categoria.Add never meets a duplicate.
            chTta.SetGrafico_Pie("Inventario energetico", bolletta.NomeCombustibile, bolletta.UMConsumo, DatiValore, Categoria)


            chTta.CaricaGrafico(False, "", 0)
            chTta.EsportaPhantom(1600, 0, 0, 0, "", False, False)

            chTta.Dispose()
            chTta = Nothing


            '
            'consAnnuali
            DA = New DataSet
            '
            DA.Tables.Add("consAnnuali")
            '
            DA.Tables("consAnnuali").Columns.Add("AnnoRif", GetType(String))
            DA.Tables("consAnnuali").Columns.Add("UMconsumo", GetType(String))
            DA.Tables("consAnnuali").Columns.Add("ConsumoAnno", GetType(String))
            '
            Scoll.Clear()
            Collezi = New DictionaryEntry("consAnnuali", String.Empty)
            Scoll.Add(Collezi)
            ' consAnnuali gets one row per year: the year, the fuel's unit, and the year total
            ' with two decimals. baseTepl and datiTempl are read at the same index.
            For index As Integer = 0 To baseTepl.Count - 1

                DA.Tables("consAnnuali").Rows.Add(baseTepl(index), bolletta.UMConsumo, datiTempl(index).ToString("N2"))
            Next

            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

            'Prima di salvare il file è opportuno inserire i grafici:
            wDOC.Save(fileDaCancellare)
            wDOC.Close()

            '------------------------ Inserimento grafici
            Dim nomeImmagineAnnuale As String = Path.Combine(pFoldertemp, "DiagnosiAnnuale_" & bolletta.NomeCombustibile & ".png")
            ' The saved file is reopened in TX Text Control because the chart image is placed at
            ' an application field. DocIO works on its own in-memory document, so the merged file
            ' must be saved and closed first.
            Dim tx2 As New TXTextControl.TextControl
            tx2.CreateControl()
            Strumenti.GestoreTxtControl.CaricaFile(tx2, fileDaCancellare, False)

            ' Every application field is visited. Parameters(0) holds the field name, and both
            ' sides are upper-cased so the template's casing does not matter.
            Dim e As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = tx2.ApplicationFields.GetEnumerator()
            While e.MoveNext()

                Dim aF As ApplicationField = e.Current


                Select Case aF.Parameters(0).ToUpper

                    Case "grafico_ConsumiAnno".ToUpper

                        If File.Exists(nomeImmagineAnnuale) Then

                            ' The cursor is moved to the field's start so that InserisciImmagine
                            ' places the image where the field sits.
                            tx2.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagineAnnuale)
                            ' ri is a percentage scale. img.Width*0.026458 converts pixels to
                            ' centimetres at 96 dpi, and PS*0.0254 converts the page width to the
                            ' same unit. ri therefore makes the image 85% of the page width, then
                            ' multiplies by MaggiorazioneCaratteri. Example with PS 827 and a
                            ' 1600-pixel image: 0.85*21.0 = 17.86, 1600*0.026458 = 42.33, so ri ≈
                            ' 42.2 before the multiplier. The same ri is used for width and
                            ' height, which keeps the aspect ratio.
                            Dim PS = tx2.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            img.Dispose()
                            Dim ri = 100 * ((0.85 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx2, nomeImmagineAnnuale, True, ri, ri)
                            eliminaFile(nomeImmagineAnnuale)

                        End If
                        ' The field text is cleared whether or not the image file was found, so
                        ' the field name never appears in print.
                        aF.Text = ""

                End Select

            End While
            ' The fuel document is saved with its chart and then listed after the previous
            ' sections.
            GestoreTxtControl.SalvaFile(tx2, fileDaCancellare)
            tx2.Dispose()
            '-------------------------- Fine inserimento grafici

            listFiles.Add(fileDaCancellare)

        Next

        '------------------------------------------------------------------------------------
        '------------------------ Inventario energetico dei vettori
        Dim chTtot As New ctrChartJS
        ' Builds the cost pie across fuels: one slice per fuel with positive CostoTotale, coloured
        ' by fuel category through getColoreCombustibile_HEX.
        chTtot.NomeFile = Path.Combine(pFoldertemp, "DiagnosiInventarioTot.html")
        Dim DatiValoreS As New List(Of KeyValuePair(Of String, Double)) 'Una collezione di coppie tipo KeyValuePair per ciascuna categoria combustibile
        Dim CategoriaS As New Dictionary(Of String, String) 'servizio e colore del grafico
        Dim ValoreTotS As Double = 0
        Dim ValoreDaAggiungereS As Double = 0

        ' Each of these arrays has six slots, indices 0 to 5, filled in bollette order. Slots that
        ' stay unfilled keep 0, so they never pass the positive-value test.
        Dim valorevet As Double() = New Double(5) {}
        Dim nomecomb As String() = New String(5) {}
        Dim vetcategoria As clCombustibile.E_CATEGORIA() = New clCombustibile.E_CATEGORIA(5) {}
        '
        Dim c0 As Integer = 0
        For Each bolletta In bollette
            ' Each bill collection contributes its total cost, display name and category at the
            ' same index c0.
            valorevet(c0) = bolletta.CostoTotale
            nomecomb(c0) = bolletta.Combustibile
            vetcategoria(c0) = bolletta.Categoria
            c0 += 1
        Next
        '
        chTtot.SvuotaGrafico()
        '
        ValoreDaAggiungereS = valorevet(0)
        ' Only the first three slots become slices. A slot is skipped when its cost is zero or
        ' negative.
        If (ValoreDaAggiungereS > 0) Then
            DatiValoreS.Add(New KeyValuePair(Of String, Double)(nomecomb(0), ValoreDaAggiungereS))
            CategoriaS.Add(nomecomb(0), String.Format("'{0}'", clDati.getColoreCombustibile_HEX(vetcategoria(0))))
        End If
        '
        ValoreDaAggiungereS = valorevet(1)
        If (ValoreDaAggiungereS > 0) Then
            DatiValoreS.Add(New KeyValuePair(Of String, Double)(nomecomb(1), ValoreDaAggiungereS))
            CategoriaS.Add(nomecomb(1), String.Format("'{0}'", clDati.getColoreCombustibile_HEX(vetcategoria(1))))
        End If
        '
        ValoreDaAggiungereS = valorevet(2)
        If (ValoreDaAggiungereS > 0) Then
            DatiValoreS.Add(New KeyValuePair(Of String, Double)(nomecomb(2), ValoreDaAggiungereS))
            CategoriaS.Add(nomecomb(2), String.Format("'{0}'", clDati.getColoreCombustibile_HEX(vetcategoria(2))))
        End If

        ' The cost pie is appended after all fuel pies, with "€" as its unit and "Vettore" as its
        ' header name. With n fuels it therefore sits at index n of the parallel lists.
        DatiGrafici.Add(DatiValoreS)
        baseTempl.Add("€")
        colonna2.Add("Vettore")
        ' The export below is expected as DiagnosiInventarioTot.png, which is the nomeImmagineTot
        ' used in the inventory slots.
        chTtot.SetGrafico_Pie("Costi", "", "€", DatiValoreS, CategoriaS)
        chTtot.CaricaGrafico(False, "", 0)
        chTtot.EsportaPhantom(1600, 0, 0, 0, "", False, False)
        chTtot.Dispose()
        chTtot = Nothing


        '------------------------- Stampa dei grafici nella relazione «Diagnosi_sintesi_inventario.doc» 

        Dim templateInventario As String = Path.Combine(ClGlobal.folderTemp, "Diagnosi_sintesi_inventario.doc")

        ' The inventory document is rebuilt from its template in ClGlobal.folderTemp every time,
        ' so results from a previous run are not reused.
        If File.Exists(templateInventario) Then File.Delete(templateInventario)
        File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Diagnosi_sintesi_3.doc"), templateInventario, True)
        wDOC = New Syncfusion.DocIO.DLS.WordDocument
        wDOC.Open(templateInventario, Syncfusion.DocIO.FormatType.Doc)


        wDOC.MailMerge.RemoveEmptyGroup = True
        wDOC.MailMerge.RemoveEmptyParagraphs = True

        wDOC.MailMerge.ClearFields = True
        wDOC.MailMerge.MappedFields.Clear()
        'sezione inventario energetico servizi
        Scoll = New ArrayList
        DA = New DataSet

        ' gInventario is the header row for up to four inventory slots. The vettore names come
        ' from colonna2, and the third and fourth stay empty when colonna2 has fewer entries.
        DA.Tables.Add("gInventario")

        DA.Tables("gInventario").Columns.Add("vettore1", GetType(String))
        DA.Tables("gInventario").Columns.Add("vettore2", GetType(String))
        DA.Tables("gInventario").Columns.Add("vettore3", GetType(String))
        DA.Tables("gInventario").Columns.Add("vettore4", GetType(String))
        DA.Tables("gInventario").Columns.Add("consumo1", GetType(String))
        DA.Tables("gInventario").Columns.Add("consumo2", GetType(String))
        DA.Tables("gInventario").Columns.Add("consumo3", GetType(String))
        DA.Tables("gInventario").Columns.Add("consumo4", GetType(String))

        Scoll.Clear()
        Collezi = New DictionaryEntry("gInventario", String.Empty)
        Scoll.Add(Collezi)

        Dim co3 As String = String.Empty
        Dim co4 As String = String.Empty
        ' co3 and co4 are read only when colonna2 has that many entries, so short lists leave
        ' those headers empty.
        If colonna2.Count >= 3 Then
            co3 = colonna2(2)
        End If
        If colonna2.Count >= 4 Then
            co4 = colonna2(3)
        End If

        ' With one to three fuels, exactly one consumo header reads "Costo": the slot where the
        ' cost pie lands. colonna2.Count is the number of fuels plus one, so one fuel marks slot
        ' 2, two fuels mark slot 3 and three fuels mark slot 4. The first slot is always
        ' "Consumo".
        DA.Tables("gInventario").Rows.Add(colonna2(0), colonna2(1), co3, co4, "Consumo", IIf(colonna2.Count = 2, "Costo", "Consumo"), IIf(colonna2.Count = 3, "Costo", "Consumo"), IIf(colonna2.Count = 4, "Costo", "Consumo"))
        '' empty merge fields gets deleted

        wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

        'Inventario Vettore 1
        DA = New DataSet

        ' Inventory tables 1 and 2 are always merged. Slot k lists the slices of DatiGrafici(k)
        ' with unit baseTempl(k) and values with two decimals. With a single fuel, slot 2
        ' therefore lists the cost per fuel in €.
        DA.Tables.Add("inventario1")

        DA.Tables("inventario1").Columns.Add("servizio", GetType(String))
        DA.Tables("inventario1").Columns.Add("UMconsumo", GetType(String))
        DA.Tables("inventario1").Columns.Add("ConsumoInventario", GetType(String))

        Scoll.Clear()
        Collezi = New DictionaryEntry("inventario1", String.Empty)
        Scoll.Add(Collezi)

        ' Rows follow the slice order built earlier: Risc, ACS, Raff, Vent, Ill, Trasp, Altro, Non
        ' assegnato, each only when present.
        For Each graf As KeyValuePair(Of String, Double) In DatiGrafici(0)
            DA.Tables("inventario1").Rows.Add(graf.Key, baseTempl(0), graf.Value.ToString("N2"))
        Next

        wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

        'Inventario Vettore 2
        DA = New DataSet

        DA.Tables.Add("inventario2")

        DA.Tables("inventario2").Columns.Add("servizio", GetType(String))
        DA.Tables("inventario2").Columns.Add("UMconsumo", GetType(String))
        DA.Tables("inventario2").Columns.Add("ConsumoInventario", GetType(String))

        Scoll.Clear()
        Collezi = New DictionaryEntry("inventario2", String.Empty)
        Scoll.Add(Collezi)

        For Each graf As KeyValuePair(Of String, Double) In DatiGrafici(1)
            DA.Tables("inventario2").Rows.Add(graf.Key, baseTempl(1), graf.Value.ToString("N2"))
        Next

        wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

        ' Slots 3 and 4 are filled only when that many pies exist. Otherwise a table with no rows
        ' is merged into cancInv1 or cancInv2, and RemoveEmptyGroup drops that region of the
        ' template.
        If DatiGrafici.Count >= 3 Then

            'Inventario Vettore 3
            DA = New DataSet

            DA.Tables.Add("inventario3")

            DA.Tables("inventario3").Columns.Add("servizio", GetType(String))
            DA.Tables("inventario3").Columns.Add("UMconsumo", GetType(String))
            DA.Tables("inventario3").Columns.Add("ConsumoInventario", GetType(String))

            Scoll.Clear()
            Collezi = New DictionaryEntry("inventario3", String.Empty)
            Scoll.Add(Collezi)

            For Each graf As KeyValuePair(Of String, Double) In DatiGrafici(2)
                DA.Tables("inventario3").Rows.Add(graf.Key, baseTempl(2), graf.Value.ToString("N2"))
            Next

            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

        Else

            'creazione inventario vuoto

            DA = New DataSet

            DA.Tables.Add("cancInv1")

            ' The nullo column only gives the empty table a schema; no row is ever added.
            DA.Tables("cancInv1").Columns.Add("nullo", GetType(String))

            Scoll.Clear()
            Collezi = New DictionaryEntry("cancInv1", String.Empty)
            Scoll.Add(Collezi)

            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)
        End If

        If DatiGrafici.Count >= 4 Then

            'Inventario Vettore 4
            DA = New DataSet

            DA.Tables.Add("inventario4")

            DA.Tables("inventario4").Columns.Add("servizio", GetType(String))
            DA.Tables("inventario4").Columns.Add("UMconsumo", GetType(String))
            DA.Tables("inventario4").Columns.Add("ConsumoInventario", GetType(String))

            Scoll.Clear()
            Collezi = New DictionaryEntry("inventario4", String.Empty)
            Scoll.Add(Collezi)

            For Each graf As KeyValuePair(Of String, Double) In DatiGrafici(3)
                DA.Tables("inventario4").Rows.Add(graf.Key, baseTempl(3), graf.Value.ToString("N2"))
            Next

            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)
        Else

            'creazione inventario vuoto

            DA = New DataSet

            DA.Tables.Add("cancInv2")

            DA.Tables("cancInv2").Columns.Add("nullo", GetType(String))

            Scoll.Clear()
            Collezi = New DictionaryEntry("cancInv2", String.Empty)
            Scoll.Add(Collezi)

            wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)
        End If


        'Prima di salvare il file è opportuno inserire i grafici:
        wDOC.Save(templateInventario)
        wDOC.Close()

        '------------------------ Inserimento grafici
        Dim tx3 As New TXTextControl.TextControl
        tx3.CreateControl()
        Strumenti.GestoreTxtControl.CaricaFile(tx3, templateInventario, False)
        ' The total cost pie image goes into whichever slot follows the last fuel pie.
        Dim nomeImmagineTot As String = Path.Combine(pFoldertemp, "DiagnosiInventarioTot.png")

        Dim ft As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = tx3.ApplicationFields.GetEnumerator()
        While ft.MoveNext()

            Dim aF As ApplicationField = ft.Current

            Select Case aF.Parameters(0).ToUpper

                ' Slot N shows the pie of the N-th fuel when that fuel exists. Slots 2 and 3 fall
                ' back to the cost pie when there are exactly N-1 fuels, and slot 4 takes the cost
                ' pie once there are at least three fuels. Here ri targets 40% of the page width,
                ' using the same conversion as the annual chart.
                Case "grafico_inventario1".ToUpper

                    If bollette.Count >= 1 Then

                        Dim nomeImmagine As String = Path.Combine(pFoldertemp, "DiagnosiInventario_" & bollette(0).NomeCombustibile & ".png")

                        If File.Exists(nomeImmagine) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagine)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagine, True, ri, ri)
                            eliminaFile(nomeImmagine)
                        End If
                    End If
                    aF.Text = ""
                Case "grafico_inventario2".ToUpper

                    If bollette.Count >= 2 Then

                        Dim nomeImmagine As String = Path.Combine(pFoldertemp, "DiagnosiInventario_" & bollette(1).NomeCombustibile & ".png")

                        If File.Exists(nomeImmagine) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagine)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagine, True, ri, ri)
                            eliminaFile(nomeImmagine)
                        End If

                    ElseIf bollette.Count = 1 Then

                        If File.Exists(nomeImmagineTot) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagineTot)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagineTot, True, ri, ri)
                            eliminaFile(nomeImmagineTot)

                        End If


                    End If
                    aF.Text = ""
                Case "grafico_inventario3".ToUpper

                    If bollette.Count >= 3 Then

                        Dim nomeImmagine As String = Path.Combine(pFoldertemp, "DiagnosiInventario_" & bollette(2).NomeCombustibile & ".png")

                        If File.Exists(nomeImmagine) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagine)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagine, True, ri, ri)
                            eliminaFile(nomeImmagine)
                        End If

                    ElseIf bollette.Count = 2 Then

                        If File.Exists(nomeImmagineTot) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagineTot)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagineTot, True, ri, ri)
                            eliminaFile(nomeImmagineTot)

                        End If
                    End If
                    aF.Text = ""
                Case "grafico_inventario4".ToUpper

                    ' From three fuels on, slot 4 shows the cost pie. The File.Exists test still
                    ' guards the insertion.
                    If bollette.Count >= 3 Then

                        If File.Exists(nomeImmagineTot) Then

                            tx3.Selection.Start = aF.Start
                            Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagineTot)
                            Dim PS = tx3.Sections.GetItem.Format.PageSize.Width
                            Dim LL = img.Width * 0.026458
                            Dim ri = 100 * ((0.4 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                            GestoreTxtControl.InserisciImmagine(tx3, nomeImmagineTot, True, ri, ri)
                            eliminaFile(nomeImmagineTot)

                        End If
                    End If
                    aF.Text = ""
                ' Fields named after the cancInv1 and cancInv2 group markers are blanked so that
                ' their names do not print.
                Case "BeginGroup:cancInv1".ToUpper
                    aF.Text = ""
                Case "EndGroup:cancInv1".ToUpper
                    aF.Text = ""
                Case "BeginGroup:cancInv2".ToUpper
                    aF.Text = ""
                Case "EndGroup:cancInv2".ToUpper
                    aF.Text = ""

            End Select

        End While

        ' The inventory document is saved with its pies and listed after the fuel sections.
        GestoreTxtControl.SalvaFile(tx3, templateInventario)
        tx3.Dispose()
        '-------------------------- Fine inserimento grafici

        listFiles.Add(templateInventario)

        '------------------------ Fine Inventario energetico dei vettori
        '------------------------------------------------------------------------------------
        '------------------------ Consumo annuale
        ' Effettuato nell'ambito del ciclo di creazione dei grafici basato sulla classe ctrChartJS.vb

        '------------------------ Fine Consumo annuale
        '-----------------------------------------------------------------------------------

        Dim colonne As New List(Of String)

        ' colonne is the print order of the scenario sections. The scenario to be realised comes
        ' first when it is set, followed by every other eligible scenario once, in pScenari order.
        If GUIDScenarioDaRealizzare <> "" Then
            colonne.Add(GUIDScenarioDaRealizzare)
        End If

        For Each ScenarioUnico In pScenari

            If ClGlobal.prog.isDinamico OrElse (ClGlobal.prog.isDinamico = False AndAlso ScenarioUnico.Dinamico = False) Then
            Else
                Continue For
            End If
            If ClGlobal.prog.isDinamico AndAlso ScenarioUnico.Dinamico = False Then Continue For

            ' GUIDs already listed are skipped, including the one added first, so each scenario
            ' gets a single section.
            If colonne.Contains(ScenarioUnico.GUID) Then Continue For
            colonne.Add(ScenarioUnico.GUID)

        Next
        'Stampa singolo scenario eseguita in ciclo
        For Each colonna In colonne

            ' For each GUID, the scenarios are scanned again with the same Dinamico filter. A
            ' GUIDScenarioDaRealizzare whose scenario fails the filter therefore produces no
            ' section.
            For Each ScenarioUnico In pScenari

                If ClGlobal.prog.isDinamico OrElse (ClGlobal.prog.isDinamico = False AndAlso ScenarioUnico.Dinamico = False) Then
                Else
                    Continue For
                End If
                If ClGlobal.prog.isDinamico AndAlso ScenarioUnico.Dinamico = False Then Continue For

                If colonna <> ScenarioUnico.GUID Then Continue For

                ' originale marks the recommended scenario. Its title gets " - (Intervento
                ' consigliato)", it keeps the canc_scenario region, and it gets the VAN chart.
                Dim originale As Boolean = (GUIDScenarioDaRealizzare = ScenarioUnico.GUID)


                Dim parametriOutput As Archivi.ClGlobal.E_COSA_CALCOLO
                'passo d.t.d'ingresso principali:	
                Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(parametriOutput)
                Dim datiSDF As clCertificazione_OUTPUT
                Dim datiOUT As clCertificazione_OUTPUT
                If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
                    ' datiSDF and datiOUT are loaded from XML in pFoldertemp for the same
                    ' certification, and they differ in the sixth flag (False or True). datiOUT
                    ' always gets the scenario GUID, while datiSDF gets it only for Lombardia
                    ' projects. A standard diagnosis passes True as the seventh flag and
                    ' normalizza as the last argument; the other branch passes False for both.
                    datiSDF = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, False, True, IIf(pProgettoCorrente.IsLombardia, ScenarioUnico.GUID, ""), parametriOutput, normalizza)
                    datiSDF.CaricaDaXML()
                    datiOUT = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, True, True, ScenarioUnico.GUID, parametriOutput, normalizza)
                    datiOUT.CaricaDaXML()
                Else
                    datiSDF = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, False, False, IIf(pProgettoCorrente.IsLombardia, ScenarioUnico.GUID, ""), parametriOutput, False)
                    datiSDF.CaricaDaXML()
                    datiOUT = New clCertificazione_OUTPUT("", pFoldertemp, pGUID_CERTIFICAZIONE, False, False, True, False, ScenarioUnico.GUID, parametriOutput, False)
                    datiOUT.CaricaDaXML()
                End If

                'Passaggio a ScenarioUnico.TempoAmmortamento_numerico (valore arrotondato) dell'output della procedura CalcolaIntervento2013_Legge90_LeggiRisultati()
                CalcolaIntervento2013_Legge90_LeggiRisultati(False, ScenarioUnico, datiSDF)
                ' CalcolaIntervento2013_Legge90_LeggiRisultati reads datiSDF with False and
                ' datiOUT with True, and the results are then consolidated on ScenarioUnico. The
                ' tables and charts below read the scenario's values afterwards, so these calls
                ' must stay before the merges.
                CalcolaIntervento2013_Legge90_LeggiRisultati(True, ScenarioUnico, datiOUT)
                Calcola_ConsolidaRisultati(ScenarioUnico)

                '-------------------------------------------------------------------

                fileDaCancellare = Path.Combine(pFoldertemp, "Diagnosi_sintesi_scenario_" & ScenarioUnico.GUID & ".doc")

                ' Each scenario gets a temporary document named by its GUID, copied fresh from
                ' Diagnosi_sintesi_4.doc.
                If File.Exists(fileDaCancellare) Then File.Delete(fileDaCancellare)
                File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates(), "Diagnosi_sintesi_4.doc"), fileDaCancellare, True)


                'chiusura e riapertura del word document per cambiare template
                wDOC = New Syncfusion.DocIO.DLS.WordDocument
                ' A new DocIO document is opened on the copy, because the previous one was closed
                ' after saving.
                wDOC.Open(fileDaCancellare, Syncfusion.DocIO.FormatType.Doc)

                wDOC.MailMerge.RemoveEmptyGroup = True
                wDOC.MailMerge.RemoveEmptyParagraphs = True

                wDOC.MailMerge.ClearFields = True
                wDOC.MailMerge.MappedFields.Clear()

                'p_Generale0
                Scoll = New ArrayList
                DA = New DataSet
                '
                DA.Tables.Add("p_Generale0")
                '
                DA.Tables("p_Generale0").Columns.Add("intervento", GetType(String))
                DA.Tables("p_Generale0").Columns.Add("sintesi", GetType(String))
                '
                Scoll.Clear()
                Collezi = New DictionaryEntry("p_Generale0", String.Empty)
                Scoll.Add(Collezi)
                ' The scenario title and the scenario's Note fill p_Generale0. For the recommended
                ' scenario the title is extended with the consigliato suffix.
                DA.Tables("p_Generale0").Rows.Add(IIf(originale = True, ScenarioUnico.Descrizione & " - (Intervento consigliato)", ScenarioUnico.Descrizione), ScenarioUnico.Note)

                wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

                '
                'risp. energetica
                DA = New DataSet
                '
                DA.Tables.Add("risp.energia")
                '
                DA.Tables("risp.energia").Columns.Add("vettore1", GetType(String))
                DA.Tables("risp.energia").Columns.Add("consumo1", GetType(String))
                DA.Tables("risp.energia").Columns.Add("consumo2", GetType(String))
                DA.Tables("risp.energia").Columns.Add("variazione", GetType(String))
                DA.Tables("risp.energia").Columns.Add("variazionePerc", GetType(String))
                '
                Scoll.Clear()
                ' risp.energia gets one row per fuel whose consumption is positive in either state
                ' (suffixes 1 and 2). The values are formatted "#,##0.0" and the change comes from
                ' Calcola_Variazione.
                Collezi = New DictionaryEntry("risp.energia", String.Empty)
                Scoll.Add(Collezi)
                '
                Dim variaz As String = String.Empty
                Dim variazPerc As String = String.Empty

                'Biomassa solida
                pUM_Biomassa_solida = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Biomassa_solida)
                'Energia elettrica
                pUM_EnergiaElettrica = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Energia_elettrica)
                'Gas naturale
                pUM_Gas = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Gas_naturale)
                'Gasolio
                pUM_Gasolio = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Gasolio)
                'GPL
                pUM_GPL = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.GPL)
                'Olio combustibile
                pUM_OlioComb = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Olio_combustibile)
                'Teleriscaldamento
                pUM_Teleriscaldamento = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Teleriscaldamento)
                'Teleraffrescamento
                pUM_Teleraffrescamento = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Teleraffrescamento)
                'Carbone
                pUM_Carbone = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Carbone)
                'Rifiuti_solidi_urbani
                pUM_Rifiuti_solidi_urbani = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
                'Biomassa liquida
                pUM_Biomassa_liquida_o_gassosa = clCombustibile.UM_Consumo_PerCategoria(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)

                ' The pUM_* units are refreshed for every scenario just before they go into row
                ' labels such as "Gas naturale [unit]".
                If (ScenarioUnico.Consumo_BiomassaSolida1 > 0 OrElse ScenarioUnico.Consumo_BiomassaSolida2 > 0) Then
                    ' Calcola_Variazione receives variaz and variazPerc to fill for this row. The
                    ' percent sign is stripped from the percentage before it reaches the cell.
                    Calcola_Variazione(ScenarioUnico.Consumo_BiomassaSolida1, ScenarioUnico.Consumo_BiomassaSolida2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Biomassa solida [" & pUM_Biomassa_solida & "]",
                                                       ScenarioUnico.Consumo_BiomassaSolida1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_BiomassaSolida2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_EnergiaElettrica1 > 0 OrElse ScenarioUnico.Consumo_EnergiaElettrica2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_EnergiaElettrica1, ScenarioUnico.Consumo_EnergiaElettrica2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Energia elettrica [" & pUM_EnergiaElettrica & "]",
                                                       ScenarioUnico.Consumo_EnergiaElettrica1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_EnergiaElettrica2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Gas1 > 0 OrElse ScenarioUnico.Consumo_Gas2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Gas1, ScenarioUnico.Consumo_Gas2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Gas naturale [" & pUM_Gas & "]",
                                                       ScenarioUnico.Consumo_Gas1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Gas2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Gasolio1 > 0 OrElse ScenarioUnico.Consumo_Gasolio2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Gasolio1, ScenarioUnico.Consumo_Gasolio2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Gasolio [" & pUM_Gasolio & "]",
                                                       ScenarioUnico.Consumo_Gasolio1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Gasolio2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_GPL1 > 0 OrElse ScenarioUnico.Consumo_GPL2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_GPL1, ScenarioUnico.Consumo_GPL2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("GPL [" & pUM_GPL & "]",
                                                       ScenarioUnico.Consumo_GPL1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_GPL2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_OlioComb1 > 0 OrElse ScenarioUnico.Consumo_OlioComb2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_OlioComb1, ScenarioUnico.Consumo_OlioComb2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Olio combustibile [" & pUM_OlioComb & "]",
                                                       ScenarioUnico.Consumo_OlioComb1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_OlioComb2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Teleriscaldamento1 > 0 OrElse ScenarioUnico.Consumo_Teleriscaldamento2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Teleriscaldamento1, ScenarioUnico.Consumo_Teleriscaldamento2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Teleriscaldamento [" & pUM_Teleriscaldamento & "]",
                                                       ScenarioUnico.Consumo_Teleriscaldamento1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Teleriscaldamento2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Teleraffrescamento1 > 0 OrElse ScenarioUnico.Consumo_Teleraffrescamento2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Teleraffrescamento1, ScenarioUnico.Consumo_Teleraffrescamento2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Teleraffrescamento [" & pUM_Teleraffrescamento & "]",
                                                       ScenarioUnico.Consumo_Teleraffrescamento1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Teleraffrescamento2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Carbone1 > 0 OrElse ScenarioUnico.Consumo_Carbone2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Carbone1, ScenarioUnico.Consumo_Carbone2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Carbone [" & pUM_Carbone & "]",
                                                       ScenarioUnico.Consumo_Carbone1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Carbone2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_Rifiuti1 > 0 OrElse ScenarioUnico.Consumo_Rifiuti2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_Rifiuti1, ScenarioUnico.Consumo_Rifiuti2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Rifiuti solidi urbani [" & pUM_Rifiuti_solidi_urbani & "]",
                                                       ScenarioUnico.Consumo_Rifiuti1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_Rifiuti2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                If (ScenarioUnico.Consumo_BiomassaLiquida1 > 0 OrElse ScenarioUnico.Consumo_BiomassaLiquida2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Consumo_BiomassaLiquida1, ScenarioUnico.Consumo_BiomassaLiquida2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.energia").Rows.Add("Biomassa liquida o gassosa [" & pUM_Biomassa_liquida_o_gassosa & "]",
                                                       ScenarioUnico.Consumo_BiomassaLiquida1.ToString("#,##0.0"),
                                                       ScenarioUnico.Consumo_BiomassaLiquida2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If


                ' All energy rows are merged in one call. A fuel with zero consumption in both
                ' states produces no row.
                wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

                '
                'risp. economica
                DA = New DataSet
                '
                DA.Tables.Add("risp.costo")
                '
                DA.Tables("risp.costo").Columns.Add("vettore_costo", GetType(String))
                ' risp.costo follows the same pattern as the energy table, with "€" as the unit in
                ' every label.
                DA.Tables("risp.costo").Columns.Add("costo1", GetType(String))
                DA.Tables("risp.costo").Columns.Add("costo2", GetType(String))
                DA.Tables("risp.costo").Columns.Add("variazioneCosto", GetType(String))
                DA.Tables("risp.costo").Columns.Add("variazioneCostoPerc", GetType(String))
                '
                Scoll.Clear()
                Collezi = New DictionaryEntry("risp.costo", String.Empty)
                Scoll.Add(Collezi)
                '
                Dim u_COsto As String = "€"

                'Biomassa solida
                If (ScenarioUnico.Costo_BiomassaSolida1 > 0 OrElse ScenarioUnico.Costo_BiomassaSolida2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_BiomassaSolida1, ScenarioUnico.Costo_BiomassaSolida2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Biomassa solida [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_BiomassaSolida1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_BiomassaSolida2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Energia elettrica
                If (ScenarioUnico.Costo_EnergiaElettrica1 > 0 OrElse ScenarioUnico.Costo_EnergiaElettrica2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_EnergiaElettrica1, ScenarioUnico.Costo_EnergiaElettrica2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Energia elettrica [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_EnergiaElettrica1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_EnergiaElettrica2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Gas
                If (ScenarioUnico.Costo_Gas1 > 0 OrElse ScenarioUnico.Costo_Gas2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Gas1, ScenarioUnico.Costo_Gas2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Gas naturale [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Gas1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Gas2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Gasolio
                If (ScenarioUnico.Costo_Gasolio1 > 0 OrElse ScenarioUnico.Costo_Gasolio2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Gasolio1, ScenarioUnico.Costo_Gasolio2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Gasolio [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Gasolio1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Gasolio2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'GPL
                If (ScenarioUnico.Costo_GPL1 > 0 OrElse ScenarioUnico.Costo_GPL2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_GPL1, ScenarioUnico.Costo_GPL2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("GPL [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_GPL1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_GPL2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Olio combustibile
                If (ScenarioUnico.Costo_OlioComb1 > 0 OrElse ScenarioUnico.Costo_OlioComb2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_OlioComb1, ScenarioUnico.Costo_OlioComb2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Olio combustibile [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_OlioComb1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_OlioComb2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Teleriscaldamento
                If (ScenarioUnico.Costo_Teleriscaldamento1 > 0 OrElse ScenarioUnico.Costo_Teleriscaldamento2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Teleriscaldamento1, ScenarioUnico.Costo_Teleriscaldamento2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Teleriscaldamento [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Teleriscaldamento1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Teleriscaldamento2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Teleraffrescamento
                If (ScenarioUnico.Costo_Teleraffrescamento1 > 0 OrElse ScenarioUnico.Costo_Teleraffrescamento2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Teleraffrescamento1, ScenarioUnico.Costo_Teleraffrescamento2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Teleraffrescamento [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Teleraffrescamento1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Teleraffrescamento2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Carbone
                If (ScenarioUnico.Costo_Carbone1 > 0 OrElse ScenarioUnico.Costo_Carbone2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Carbone1, ScenarioUnico.Costo_Carbone2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Carbone [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Carbone1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Carbone2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Rifiuti solidi urbani
                If (ScenarioUnico.Costo_Rifiuti1 > 0 OrElse ScenarioUnico.Costo_Rifiuti2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_Rifiuti1, ScenarioUnico.Costo_Rifiuti2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Rifiuti solidi urbani [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_Rifiuti1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_Rifiuti2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Biomassa liquida
                If (ScenarioUnico.Costo_BiomassaLiquida1 > 0 OrElse ScenarioUnico.Costo_BiomassaLiquida2 > 0) Then
                    Calcola_Variazione(ScenarioUnico.Costo_BiomassaLiquida1, ScenarioUnico.Costo_BiomassaLiquida2, variaz, variazPerc, 1, False, Nothing)
                    DA.Tables("risp.costo").Rows.Add("Biomassa liquida o gassosa [" & u_COsto & "]",
                                                       ScenarioUnico.Costo_BiomassaLiquida1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo_BiomassaLiquida2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))
                End If
                'Totale costo
                Calcola_Variazione(ScenarioUnico.Costo1, ScenarioUnico.Costo2, variaz, variazPerc, 1, False, Nothing)
                ' The "Costo complessivo" row is added without a condition, unlike the per-fuel
                ' rows, so the total always appears even when both costs are zero.
                DA.Tables("risp.costo").Rows.Add("Costo complessivo [" & u_COsto & "]",
                                                       ScenarioUnico.Costo1.ToString("#,##0.0"),
                                                       ScenarioUnico.Costo2.ToString("#,##0.0"),
                                                       variaz, variazPerc.Replace("%", ""))


                ' The cost group is merged before t_ritorno, which starts from a new DataSet.
                wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

                'Rendimenti impianti TH RISC  RAFF  ACS  VENT  ILL  TRA 

                ' Energia Termica utile 
                ' Ren = (QTR + QVE ) - (QSOL,i + Qi )    
                ' Fabb = (QTR + QVE ) - (QSOL,i + Qi ) + (QSOL,e-v + Qe-v )
                'Fabb non determinabile per il raffrescamento ==> Si considera Qsol +qi=0


                'Fabbisogni di Energia Utile
                Dim vect_Fab1 As New List(Of Double)
                ' vect_Fab1 and vect_Fab2 hold useful-energy terms for datiSDF and datiOUT.
                ' vect_ren1/vect_nren1 and vect_ren2/vect_nren2 hold renewable and non-renewable
                ' primary energy for the same two result sets.
                Dim vect_Fab2 As New List(Of Double)
                'Fabbisogni di Energia Primaria
                Dim vect_ren1 As New List(Of Double)
                Dim vect_nren1 As New List(Of Double)
                Dim vect_ren2 As New List(Of Double)
                Dim vect_nren2 As New List(Of Double)
                'Potenza per mesi in kW
                Dim Fattore_47 As Double = (1 / 3.6)

                DA = New DataSet
                '
                DA.Tables.Add("t_ritorno")
                '
                DA.Tables("t_ritorno").Columns.Add("costoint", GetType(String))
                ' t_ritorno has one row: intervention cost, differential cost, payback time and
                ' CO2 reduction, each formatted "#,##0.0".
                DA.Tables("t_ritorno").Columns.Add("rispecon", GetType(String))
                DA.Tables("t_ritorno").Columns.Add("tritsemp", GetType(String))
                DA.Tables("t_ritorno").Columns.Add("CO2", GetType(String))
                '
                Scoll.Clear()
                Collezi = New DictionaryEntry("t_ritorno", String.Empty)
                Scoll.Add(Collezi)
                ' risCO2 is the absolute reduction CO2_1 - CO2_2. For example, 200 and 150 give
                ' 50.0, positive when the scenario emits less. Unlike the summary table, this is a
                ' difference rather than a percentage.
                Dim risCO2 As Double = ScenarioUnico.CO2_1 - ScenarioUnico.CO2_2
                DA.Tables("t_ritorno").Rows.Add(ScenarioUnico.Costo.ToString("#,##0.0"),
                                                ScenarioUnico.CostoDif.ToString("#,##0.0"),
                                                ScenarioUnico.TempoAmmortamento_numerico.ToString("#,##0.0"),
                                                risCO2.ToString("#,##0.0"))


                '
                wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)

                ' For scenarios other than the recommended one, a table with no rows is merged
                ' into canc_scenario, and RemoveEmptyGroup removes that region.
                If originale = False Then
                    'Cancellazione della tabella relativa a scen_originale
                    DA = New DataSet

                    DA.Tables.Add("canc_scenario")

                    DA.Tables("canc_scenario").Columns.Add("nullo", GetType(String))

                    Scoll.Clear()
                    Collezi = New DictionaryEntry("canc_scenario", String.Empty)
                    Scoll.Add(Collezi)

                    wDOC.MailMerge.ExecuteNestedGroup(DA, Scoll)
                End If


                'Prima di salvare il file è opportuno inserire i grafici:
                wDOC.Save(fileDaCancellare)
                ' The scenario document must be saved and closed before TX Text Control reloads it
                ' to place the charts.
                wDOC.Close()

                '-----------------------------------------
                'passaggio dei nuovi fabbisogni in kW/mese
                vect_Fab1.Add(Round(datiSDF.Qh_tr * Fattore_47, 1))
                ' Fattore_47 is 1/3.6, which converts MJ to kWh; for example, 3600 becomes 1000.0
                ' after rounding to one decimal. The ten terms come in a fixed order. For heating,
                ' transmission and ventilation are positive while external solar, internal solar
                ' and internal gains are negative. For cooling, transmission and ventilation are
                ' negative while solar and internal gains are positive. Both lists get the same
                ' order, so the chart can pair them by position.
                vect_Fab2.Add(Round(datiOUT.Qh_tr * Fattore_47, 1))
                vect_Fab1.Add(Round(datiSDF.Qh_ve * Fattore_47, 1))
                vect_Fab2.Add(Round(datiOUT.Qh_ve * Fattore_47, 1))
                vect_Fab1.Add(Round(datiSDF.Qsol_e_H * Fattore_47, 1) * -1)
                vect_Fab2.Add(Round(datiOUT.Qsol_e_H * Fattore_47, 1) * -1)
                vect_Fab1.Add(Round(datiSDF.Qsol_i_H * Fattore_47, 1) * -1)
                vect_Fab2.Add(Round(datiOUT.Qsol_i_H * Fattore_47, 1) * -1)
                vect_Fab1.Add(Round(datiSDF.Qi_H * Fattore_47, 1) * -1)
                vect_Fab2.Add(Round(datiOUT.Qi_H * Fattore_47, 1) * -1)
                vect_Fab1.Add(Round(datiSDF.Qc_tr * Fattore_47, 1) * -1)
                vect_Fab2.Add(Round(datiOUT.Qc_tr * Fattore_47, 1) * -1)
                vect_Fab1.Add(Round(datiSDF.Qc_ve * Fattore_47, 1) * -1)
                vect_Fab2.Add(Round(datiOUT.Qc_ve * Fattore_47, 1) * -1)
                vect_Fab1.Add(Round(datiSDF.Qsol_e_C * Fattore_47, 1))
                vect_Fab2.Add(Round(datiOUT.Qsol_e_C * Fattore_47, 1))
                vect_Fab1.Add(Round(datiSDF.Qsol_i_C * Fattore_47, 1))
                vect_Fab2.Add(Round(datiOUT.Qsol_i_C * Fattore_47, 1))
                vect_Fab1.Add(Round(datiSDF.Qi_C * Fattore_47, 1))
                vect_Fab2.Add(Round(datiOUT.Qi_C * Fattore_47, 1))

                'Fabbisogni di Energia Primaria invernale ed estiva in Kilowattora/mesi:
                'Per il riscaldamento
                vect_ren1.Add(Round(datiSDF.Ep_H_ren, 1))
                ' Primary energy is added per service in the order H, C, W, V, L, T, split into
                ' renewable and non-renewable, for datiSDF (lists 1) and datiOUT (lists 2).
                vect_nren1.Add(Round(datiSDF.Ep_H_nren, 1))
                vect_ren2.Add(Round(datiOUT.Ep_H_ren, 1))
                vect_nren2.Add(Round(datiOUT.Ep_H_nren, 1))

                'Per il raffrescamento
                If (pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False) Then
                    ' When the building has no cooling system, -1 is stored in all four lists
                    ' instead. Each list still gets six entries, so positions keep matching
                    ' services. ACS, ventilation, lighting and transport are handled the same way.
                    vect_ren1.Add(Round(datiSDF.Ep_C_ren, 1))
                    vect_nren1.Add(Round(datiSDF.Ep_C_nren, 1))
                    vect_ren2.Add(Round(datiOUT.Ep_C_ren, 1))
                    vect_nren2.Add(Round(datiOUT.Ep_C_nren, 1))
                Else
                    'Essendo presente solo l'impianto di RISCALDAMENTO non si riportano i dati relativi
                    vect_ren1.Add(-1)
                    vect_nren1.Add(-1)
                    vect_ren2.Add(-1)
                    vect_nren2.Add(-1)
                End If
                'Per l'ACS
                If (pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = False) Then
                    vect_ren1.Add(Round(datiSDF.Ep_W_ren, 1))
                    vect_nren1.Add(Round(datiSDF.Ep_W_nren, 1))
                    vect_ren2.Add(Round(datiOUT.Ep_W_ren, 1))
                    vect_nren2.Add(Round(datiOUT.Ep_W_nren, 1))
                Else
                    'Essendo presente solo l'impianto di RISCALDAMENTO non si riportano i dati relativi
                    vect_ren1.Add(-1)
                    vect_nren1.Add(-1)
                    vect_ren2.Add(-1)
                    vect_nren2.Add(-1)
                End If
                'Per la Ventilazione
                If (pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False) Then
                    vect_ren1.Add(Round(datiSDF.Ep_V_ren, 1))
                    vect_nren1.Add(Round(datiSDF.Ep_V_nren, 1))
                    vect_ren2.Add(Round(datiOUT.Ep_V_ren, 1))
                    vect_nren2.Add(Round(datiOUT.Ep_V_nren, 1))
                Else
                    'Essendo presente solo l'impianto di RISCALDAMENTO non si riportano i dati relativi
                    vect_ren1.Add(-1)
                    vect_nren1.Add(-1)
                    vect_ren2.Add(-1)
                    vect_nren2.Add(-1)
                End If
                'Per l'Illuminazione
                If (pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False) Then
                    vect_ren1.Add(Round(datiSDF.Ep_L_ren, 1))
                    vect_nren1.Add(Round(datiSDF.Ep_L_nren, 1))
                    vect_ren2.Add(Round(datiOUT.Ep_L_ren, 1))
                    vect_nren2.Add(Round(datiOUT.Ep_L_nren, 1))
                Else
                    'Essendo presente solo l'impianto di RISCALDAMENTO non si riportano i dati relativi
                    vect_ren1.Add(-1)
                    vect_nren1.Add(-1)
                    vect_ren2.Add(-1)
                    vect_nren2.Add(-1)
                End If
                'Per il Trasporto
                If (pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False) Then
                    vect_ren1.Add(Round(datiSDF.Ep_T_ren, 1))
                    vect_nren1.Add(Round(datiSDF.Ep_T_nren, 1))
                    vect_ren2.Add(Round(datiOUT.Ep_T_ren, 1))
                    vect_nren2.Add(Round(datiOUT.Ep_T_nren, 1))
                Else
                    'Essendo presente solo l'impianto di RISCALDAMENTO non si riportano i dati relativi
                    vect_ren1.Add(-1)
                    vect_nren1.Add(-1)
                    vect_ren2.Add(-1)
                    vect_nren2.Add(-1)
                End If


                'Grafici
                Dim chT1 As New ctrChartJS
                ' The comparison chart's HTML goes to ClGlobal.folderTemp. The insertion step
                ' later reads CONFRONTA_GRAFICI1.png from pFoldertemp for the immagine_t.ritorno
                ' field.
                chT1.NomeFile = Path.Combine(ClGlobal.folderTemp, "CONFRONTA_GRAFICI.html")

                ' GeneraChart_Confronto receives the payback time rounded to one decimal as text
                ' via Str, which uses a period as the decimal separator and a leading space for
                ' non-negative numbers. It also receives the two useful-energy lists, the four
                ' primary-energy lists, and calcoloOrario.
                chT1.SvuotaGrafico()
                'Creazione del grafico
                strumenti.Chart.ChartHelper.GeneraChart_Confronto(chT1.NomeFile,
                                                                  "containerRitorno", Str(Round(ScenarioUnico.TempoAmmortamento_numerico, 1)), 'Scen1
                                                                  "containerInvolucro", vect_Fab1, vect_Fab2, 'Tot H, C
                                                                  "containerImpianto", vect_ren1, vect_nren1, vect_ren2, vect_nren2, calcoloOrario)

                ' The comparison chart is exported 800 wide. Unlike the other charts,
                ' CaricaGrafico is not called first.
                chT1.EsportaPhantom(800, 0, 0.0, 1, "", False, False)
                chT1.Dispose()
                chT1 = Nothing


                If originale = True Then


                    ' The VAN chart is built only for the recommended scenario. It uses the first
                    ' ten yearly values, indices 0 to 9, of SpesaCombustibileSDF and CostiAnnuali,
                    ' so both need at least ten entries.
                    Dim ch4 As New ctrChartJS
                    ch4.NomeFile = Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN_" & ScenarioUnico.GUID & ".html")

                    ch4.SvuotaGrafico()

                    Dim CostiAnnuiScontati As New List(Of Double)
                    Dim costi_Non_Scontati As New List(Of Double)

                    ' Year 0 to 9 gives ten points per series. The two lists are passed to
                    ' SetGrafico_VAN in this order.
                    For anno As Integer = 0 To 9
                        CostiAnnuiScontati.Add(ScenarioUnico.TempoRitornoSemplice.DatiOutput.SpesaCombustibileSDF(anno))

                        costi_Non_Scontati.Add(ScenarioUnico.TempoRitornoSemplice.DatiOutput.CostiAnnuali(anno))

                    Next

                    ch4.SetGrafico_VAN(CostiAnnuiScontati, costi_Non_Scontati)
                    ch4.CaricaGrafico(False, "", 0)
                    ch4.EsportaPhantom(1600, 0, 0, 0, "", False, False)

                    CostiAnnuiScontati.Clear()
                    CostiAnnuiScontati = Nothing
                    costi_Non_Scontati.Clear()
                    costi_Non_Scontati = Nothing

                    ch4.Dispose()
                    ch4 = Nothing
                End If



                'Caricamento dell'immagine


                Dim nomeImmagineDiagnosi As String = Path.Combine(pFoldertemp, "CHART_DIAGNOSI_VAN_" & ScenarioUnico.GUID & ".png")

                ' tx4 reopens the merged scenario document so that the two charts can be placed at
                ' their fields.
                Dim tx4 As New TXTextControl.TextControl
                tx4.CreateControl()
                Strumenti.GestoreTxtControl.CaricaFile(tx4, fileDaCancellare, False)

                Dim ete4 As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = tx4.ApplicationFields.GetEnumerator()
                While ete4.MoveNext()

                    Dim aF As ApplicationField = ete4.Current

                    Select Case aF.Parameters(0).ToUpper

                        ' immagine_t.ritorno receives the comparison chart at 25% of the page
                        ' width, using the same pixel-to-centimetre conversion as the other
                        ' charts.
                        Case "immagine_t.ritorno".ToUpper
                            Dim nomeImmagine As String = Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI1.png")
                            If File.Exists(nomeImmagine) Then
                                tx4.Selection.Start = aF.Start
                                Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagine)
                                Dim PS = tx4.Sections.GetItem.Format.PageSize.Width
                                Dim LL = img.Width * 0.026458
                                img.Dispose()
                                Dim ri = 100 * ((0.25 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                                GestoreTxtControl.InserisciImmagine(tx4, nomeImmagine, True, ri, ri)
                                eliminaFile(nomeImmagine)
                            End If
                            aF.Text = ""
                        ' grafico receives the VAN chart at 85% of the page width, but only for
                        ' the recommended scenario. For other scenarios the field is just blanked.
                        Case "grafico".ToUpper

                            If originale = True Then
                                If File.Exists(nomeImmagineDiagnosi) Then
                                    tx4.Selection.Start = aF.Start
                                    Dim img As System.Drawing.Image = Immagini.CaricaImmagine(nomeImmagineDiagnosi)
                                    Dim PS = tx4.Sections.GetItem.Format.PageSize.Width
                                    Dim LL = img.Width * 0.026458
                                    Dim ri = 100 * ((0.85 * (PS * 0.0254)) / (LL)) * MaggiorazioneCaratteri()

                                    GestoreTxtControl.InserisciImmagine(tx4, nomeImmagineDiagnosi, True, ri, ri)
                                    eliminaFile(nomeImmagineDiagnosi)
                                End If
                            End If
                            aF.Text = ""

                        ' Fields named after the canc_scenario group markers are blanked so that
                        ' their names do not print.
                        Case "BeginGroup:canc_scenario".ToUpper
                            aF.Text = ""
                        Case "EndGroup:canc_scenario".ToUpper
                            aF.Text = ""
                    End Select

                End While

                ' The scenario document is saved with its charts and appended to listFiles after
                ' the inventory section.
                GestoreTxtControl.SalvaFile(tx4, fileDaCancellare)
                tx4.Dispose()

                '-------------------------- Fine inserimento grafici

                listFiles.Add(fileDaCancellare)

            Next

        Next

        ' Files missing on disk are skipped. The first existing file is loaded; after that, each
        ' scenario file is preceded by a page break and each per-fuel file is followed by one. As
        ' a result, the section after a fuel file and every scenario section start on a new page.
        For Each XX As String In listFiles

            If File.Exists(XX) = False Then Continue For

            If primo = True Then
                Strumenti.GestoreTxtControl.CaricaFile(tx1, Path.Combine(ClGlobal.folderTemp, XX), False)
                primo = False
            Else
                If XX.Contains("Diagnosi_sintesi_scenario_") = True Then
                    Strumenti.GestoreTxtControl.InterruzionePagina(tx1)
                End If
                Strumenti.GestoreTxtControl.AccodaFile(tx1, Path.Combine(ClGlobal.folderTemp, XX), True)

                If XX.Contains("Diagnosi_sintesi_consumi_") = True Then
                    Strumenti.GestoreTxtControl.InterruzionePagina(tx1)
                End If

            End If

        Next

        ' When the assembled report has an odd page count, one more page break is added so it ends
        ' on an even count; for example, 7 pages become 8.
        If tx1.Pages() Mod 2 = 1 Then
            Strumenti.GestoreTxtControl.InterruzionePagina(tx1)
        End If

        ' The template path is replaced by the full assembled report.
        If File.Exists(Template) Then File.Delete(Template)
        Strumenti.GestoreTxtControl.SalvaFile(tx1, Template)

        tx1.Dispose()

        ' Removing the first entry, Template, leaves only the per-section files in the list given
        ' to pulisciTemp, so the finished report is not among them.
        listFiles.RemoveAt(0)

        pulisciTemp(listFiles)


    End Sub

End Class
