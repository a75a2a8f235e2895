' Builds chapter 5 of the diagnosis report from energy bills. It gathers the non-empty bill
' collections, one per fuel, either from the loaded diagnosis or from the current building. For
' each fuel it fills a mail-merged document with bill tables, notes, a per-bill usage chart, an
' annual chart and an inventory pie. A summary document then merges inventory tables for up to
' four fuels and a single cost pie across fuels. Chart PNGs are exported to the temp folder, then
' read back, placed at named fields through TX Text Control and deleted, so each export must
' precede its field loop. All produced files are concatenated in lstFile order into one document
' that replaces the Template file.
Imports Syncfusion.DocIO.DLS
Imports System.Drawing
Imports TERMOLOG.Archivi

Partial Public Class clDiagnosiPerStampa

    ''' <summary>
    ''' Template is both the per-fuel template and the destination: at the end it is deleted and
    ''' overwritten with the assembled chapter. Per-fuel file names are derived from it by removing
    ''' ".doc". A sibling whose name ends in "b.doc" must exist for bills with two time bands. The
    ''' result also depends on the shared fields pFoldertemp, pChiamatoDa and pDiagnosi and on
    ''' ClGlobal.edificio.
    ''' </summary>
    Private Sub stampaCap5Relazione(ByVal Template As String)
        ' Under this handler any failing statement is skipped and execution continues with the
        ' next one. A missing template, an absent image or a bad index therefore does not stop the
        ' chapter. Files that were never written are dropped by the existence check in the final
        ' loop.
        On Error Resume Next
        ' Accumulator for the whole chapter: the first existing file in lstFile is loaded into it,
        ' the others are appended, and it is then saved over Template.
        Dim txControl As TXTextControl.TextControl = New TXTextControl.TextControl
        txControl.CreateControl()
        ' Tells the final loop to load the first file found and append every later one.
        Dim primoFile As Boolean = True
        Dim lstFile As New List(Of String)
        ' The opening section is copied into the temp folder without the overwrite flag. If the
        ' file is already there the copy fails, the error is skipped and the existing file is
        ' used.
        Dim filecaveau As String = IO.Path.Combine(pFoldertemp, "Diagnosi_Cap05_1.doc")
        IO.File.Copy(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Diagnosi_Cap05_1.doc"), filecaveau) ' passo il cavedio
        ' Order in lstFile is the section order of the finished chapter: this opening part, then
        ' one section per fuel, then the inventory summary.
        lstFile.Add(filecaveau) ' inserisco il cavedio nella lista
        ' Each element is a whole bill collection for one fuel, added only when it holds at least
        ' one bill. The add order fixes the section order and the inventory slot (1 to 4) each
        ' fuel gets.
        Dim lstBollette As New List(Of TERMOLOG.Archivi.DIAGNOSI.clBollette)
        ' For any other caller type neither branch adds anything. The list stays empty and only
        ' the opening part and the summary are attempted.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            If pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa)
            If pDiagnosi.BolletteBIOMASSA_solida.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteBIOMASSA_solida)
            If pDiagnosi.BolletteCARBONE.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteCARBONE)
            If pDiagnosi.BolletteELETTRICITA.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteELETTRICITA)
            If pDiagnosi.BolletteGAS.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteGAS)
            If pDiagnosi.BolletteGASOLIO.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteGASOLIO)
            If pDiagnosi.BolletteGPL.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteGPL)
            If pDiagnosi.BolletteOLIO.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteOLIO)
            If pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI)
            If pDiagnosi.BolletteTELERAFFRESCAMENTO.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteTELERAFFRESCAMENTO)
            If pDiagnosi.BolletteTELERISCALDAMENTO.Count > 0 Then lstBollette.Add(pDiagnosi.BolletteTELERISCALDAMENTO)
        Else
            If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI_DINAMICA Then
                ' GetBolletta is called once for the Count test and again for the Add, so the
                ' stored collection is the one from the second call. This branch adds categories
                ' in a different order from the diagnosis branch, which changes slot assignment.
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.CARBONE, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GAS_NATURALE, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GASOLIO, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.GPL, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERISCALDAMENTO, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, ""))
                If ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, "").Count > 0 Then lstBollette.Add(ClGlobal.edificio.GetBolletta(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO, ""))
            End If
        End If

        ' lstKvp and serieColore are re-created for each fuel's inventory pie. Each finished
        ' lstKvp is kept in listaListaCoppie for the summary tables.
        Dim lstKvp As New List(Of KeyValuePair(Of String, Double))
        Dim kvp As KeyValuePair(Of String, Double)
        Dim serieColore As Dictionary(Of String, String) = New Dictionary(Of String, String) ' dizionario nome serie-colore
        ' prezzo holds each service's consumption in turn, and prezzoStimato is their running sum,
        ' checked against ConsumoTotale.
        Dim prezzo As Double ' mi servono per confronto tra costo kwh e costo totale registrato
        Dim prezzoStimato As Double
        ' These three lists grow in step: one entry per fuel in lstBollette order, then one entry
        ' for the cost pie. An index below the fuel count therefore matches lstBollette at the
        ' same index.
        Dim listaListaCoppie As New List(Of List(Of KeyValuePair(Of String, Double)))
        Dim listaUM As New List(Of String)
        Dim listaNomeCombustibile As New List(Of String)
        Dim fileBollette As String = ""
        Dim cwchartDiagnosi As TERMOLOG.Strumenti.Chart.ctrChartJS
        ' Each iteration writes one finished per-fuel document and appends it to lstFile.
        For Each cB As TERMOLOG.Archivi.DIAGNOSI.clBollette In lstBollette ' ciclo l istanza come lista

            ' The first bill alone decides the template for the whole collection; the Count tests
            ' above ensure it exists. Example: Template "C:\tmp\Cap5.doc" with fuel "GAS" gives
            ' "C:\tmp\Cap5b_GAS.doc", copied from "C:\tmp\Cap5b.doc", for two-band bills.
            ' Otherwise it gives "C:\tmp\Cap5_GAS.doc", copied from the template itself.
            If cB(0).FasciaBiOraria = True Then
                fileBollette = Template.Replace(".doc", "") & "b_" & cB.Combustibile & ".doc"
                ' A stale copy from an earlier run is removed first, because File.Copy without
                ' overwrite fails on an existing target.
                If IO.File.Exists(fileBollette) Then IO.File.Delete(fileBollette)
                IO.File.Copy(Template.Replace(".doc", "") & "b.doc", fileBollette)
            Else
                fileBollette = Template.Replace(".doc", "") & "_" & cB.Combustibile & ".doc"
                If IO.File.Exists(fileBollette) Then IO.File.Delete(fileBollette)
                IO.File.Copy(Template, fileBollette)
            End If

            ' DocIO fills the merge groups here. The same file is later reopened in TX Text
            ' Control for images, so it is saved and closed first.
            Dim document As WordDocument = New WordDocument

            document.Open(fileBollette, Syncfusion.DocIO.FormatType.Doc)
            ' With these flags, groups whose table has no rows and paragraphs left empty are
            ' removed, and unmatched fields are cleared. The notes placeholder and the unused
            ' inventory groups rely on this.
            document.MailMerge.RemoveEmptyGroup = True
            document.MailMerge.RemoveEmptyParagraphs = True
            document.MailMerge.ClearFields = True
            document.MailMerge.MappedFields.Clear()
            Dim gruppoName As ArrayList
            Dim coppia As System.Collections.DictionaryEntry           ' key = nome lista ; value = nome colonna chiave (identificativo del padre)

            Dim dsConsumi As System.Data.DataSet
            dsConsumi = New System.Data.DataSet
            dsConsumi.Tables.Add("gConsumi")
            dsConsumi.Tables("gConsumi").Columns.Add("combustibile", GetType(String))
            dsConsumi.Tables("gConsumi").Columns.Add("PCI", GetType(String))
            dsConsumi.Tables("gConsumi").Columns.Add("UMConsumo", GetType(String))

            ' ExecuteNestedGroup takes a list of (group name, parent key) entries. Here a single
            ' top-level group with an empty key is used, and the same list is cleared and refilled
            ' before every merge.
            gruppoName = New ArrayList
            gruppoName.Clear()
            coppia = New System.Collections.DictionaryEntry("gConsumi", String.Empty)
            gruppoName.Add(coppia)


            ' Single header row for the fuel. A positive PCI of 9.5 shows as "9.50" (current
            ' culture separators), a space and UMPCI_Combustibile. Zero or a negative PCI shows
            ' "-".
            dsConsumi.Tables("gConsumi").Rows.Add(cB.Combustibile, IIf(cB.PCI_Combustibile > 0, cB.PCI_Combustibile.ToString("N2") & " " & cB.UMPCI_Combustibile, "-"), cB.UMConsumo)
            document.MailMerge.ExecuteNestedGroup(dsConsumi, gruppoName)


            'Eseguo il merge
            Dim dsDatiConsumi As System.Data.DataSet
            ' The table name must equal the group name in the template. Every value goes in as a
            ' string already formatted with two decimals, so the template does no number
            ' formatting.
            dsDatiConsumi = New System.Data.DataSet
            dsDatiConsumi.Tables.Add("consumi")
            dsDatiConsumi.Tables("consumi").Columns.Add("Data_inizio", GetType(String))
            dsDatiConsumi.Tables("consumi").Columns.Add("Data_fine", GetType(String))

            dsDatiConsumi.Tables("consumi").Columns.Add("costo", GetType(String))
            dsDatiConsumi.Tables("consumi").Columns.Add("consumo", GetType(String))
            dsDatiConsumi.Tables("consumi").Columns.Add("costo2", GetType(String))
            dsDatiConsumi.Tables("consumi").Columns.Add("consumo2", GetType(String))
            dsDatiConsumi.Tables("consumi").Columns.Add("unitario", GetType(String))

            gruppoName.Clear()
            coppia = New System.Collections.DictionaryEntry("consumi", String.Empty)
            gruppoName.Add(coppia)

            ' Excluded bills are left out of this table, the notes, both charts and the annual
            ' totals. The second cost and consumption columns are filled for every bill, whatever
            ' the template shows.
            For Each C As TERMOLOG.Archivi.DIAGNOSI.clBolletta In cB
                If C.Esclusa = True Then Continue For
                dsDatiConsumi.Tables("consumi").Rows.Add(C.Dal.ToShortDateString, C.Al.ToShortDateString, C.Costo.ToString("N2") _
                                                                                           , C.Consumo.ToString("N2") _
                                                                                           , C.Costo2.ToString("N2") _
                                                                                           , C.Consumo2.ToString("N2") _
                                                                                           , C.CostoUnitario.ToString("N2"))

            Next

            document.MailMerge.ExecuteNestedGroup(dsDatiConsumi, gruppoName)


            Dim dsNote As System.Data.DataSet
            dsNote = New System.Data.DataSet
            dsNote.Tables.Add("tabNote")
            dsNote.Tables("tabNote").Columns.Add("Data_inizio", GetType(String))
            dsNote.Tables("tabNote").Columns.Add("Data_fine", GetType(String))
            dsNote.Tables("tabNote").Columns.Add("Note", GetType(String))

            ' Counting first lets the code choose between merging the real notes and merging the
            ' placeholder group.
            Dim numNote As Integer = 0
            For Each c As TERMOLOG.Archivi.DIAGNOSI.clBolletta In cB
                If c.Esclusa = True Then Continue For
                If c.Note <> "" Then numNote = numNote + 1
            Next
            ' With no notes, an empty table named "gruppoCancella" is merged, so that group has no
            ' rows and is removed. Any BeginGroup/EndGroup markers of it that remain are blanked
            ' later in the field loop.
            If numNote = 0 Then
                dsNote = New System.Data.DataSet
                dsNote.Tables.Add("gruppoCancella")
                gruppoName.Clear()
                coppia = New System.Collections.DictionaryEntry("gruppoCancella", String.Empty)
                gruppoName.Add(coppia)

            Else
                gruppoName.Clear()
                coppia = New System.Collections.DictionaryEntry("tabNote", String.Empty)
                gruppoName.Add(coppia)


                For Each c As TERMOLOG.Archivi.DIAGNOSI.clBolletta In cB
                    If c.Esclusa = True Then Continue For
                    If c.Note <> "" Then
                        dsNote.Tables("tabNote").Rows.Add(c.Dal.ToShortDateString, c.Al.ToShortDateString, c.Note)

                    End If

                Next

            End If


            ' dsNote and gruppoName point either to the notes table or to the empty placeholder,
            ' depending on the branch above.
            document.MailMerge.ExecuteNestedGroup(dsNote, gruppoName)

            'INSERISCO GRAFICO

            Dim diagnosiBolletta As New TERMOLOG.Strumenti.Chart.ctrChartJS
            Dim diagnosiAnnuale As New TERMOLOG.Strumenti.Chart.ctrChartJS
            ' These HTML names set the base names of the exported PNGs that the field loop later
            ' opens as imgBolletta and imgAnnuale.
            diagnosiBolletta.NomeFile = IO.Path.Combine(pFoldertemp, "DiagnosiBolletta_" & cB.NomeCombustibile & ".html")
            diagnosiAnnuale.NomeFile = IO.Path.Combine(pFoldertemp, "DiagnosiAnnuale_" & cB.NomeCombustibile & ".html")
            diagnosiBolletta.SvuotaGrafico()
            diagnosiAnnuale.SvuotaGrafico()

            'preparo array
            Dim lstBolletteEsistenti As New List(Of String)
            ' consumiAnall maps a calendar year to the consumption attributed to it. dati holds
            ' one series per service letter, with one value per charted bill.
            Dim consumiAnall As New Dictionary(Of Integer, Double)
            Dim dati As New Dictionary(Of String, List(Of Double))
            Dim coloreServizio As New Dictionary(Of String, String)
            ' Colours are stored already wrapped in single quotes, the same form used later for
            ' serieColore and the fixed colours of the inventory pie.
            coloreServizio.Add("H", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H) & "'")
            coloreServizio.Add("C", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C) & "'")
            coloreServizio.Add("W", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W) & "'")
            coloreServizio.Add("V", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V) & "'")
            coloreServizio.Add("L", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L) & "'")
            coloreServizio.Add("T", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T) & "'")
            coloreServizio.Add("A", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.ALTRO) & "'")

            dati.Add("H", New List(Of Double))
            dati.Add("C", New List(Of Double))
            dati.Add("W", New List(Of Double))
            dati.Add("V", New List(Of Double))
            dati.Add("L", New List(Of Double))
            dati.Add("T", New List(Of Double))
            dati.Add("A", New List(Of Double))

            ' X labels are a running count, not dates: the first charted bill is "1", the next
            ' "2", counting only bills that pass the two filters.
            Dim contatore As Integer = 1

            For Each c As TERMOLOG.Archivi.DIAGNOSI.clBolletta In cB 'preparo dati
                If c.Esclusa = True Then Continue For
                ' Bills with zero or negative consumption are left out of both charts and the
                ' annual table, though they still appear in the bill table.
                If c.Consumo <= 0 Then Continue For

                Dim anno As String = contatore.ToString
                lstBolletteEsistenti.Add(anno) ' FISSO LE X DEL GRAFICO
                contatore += 1

                ' Consumption is split by the bill's service percentages. For example, Consumo
                ' 1000 with PercRISC 60 and PercACS 25 gives H 600 and W 250. No rescaling is done
                ' here, so the stacked height equals Consumo only when the seven percentages sum
                ' to 100.
                Dim cistR As Double = c.Consumo * c.PercRISC / 100
                Dim cistF As Double = c.Consumo * c.PercRAFF / 100
                Dim cistA As Double = c.Consumo * c.PercACS / 100
                Dim cistV As Double = c.Consumo * c.PercVENT / 100
                Dim cistL As Double = c.Consumo * c.PercILL / 100
                Dim cistT As Double = c.Consumo * c.PercTRA / 100
                Dim cistAL As Double = c.Consumo * c.PercALTRO / 100

                ' All seven lists get a value for every charted bill, so each series has as many
                ' points as lstBolletteEsistenti has labels.
                dati("H").Add(cistR)
                dati("C").Add(cistF)
                dati("W").Add(cistA)
                dati("V").Add(cistV)
                dati("L").Add(cistL)
                dati("T").Add(cistT)
                dati("A").Add(cistAL)

                Dim annoIniConsumo As Integer = c.Dal.Year
                Dim annofinConsumo As Integer = c.Al.Year

                ' The start year is always registered. A bill that starts and ends in the same
                ' year adds its full consumption to that year.
                If consumiAnall.ContainsKey(annoIniConsumo) = False Then consumiAnall.Add(annoIniConsumo, 0)
                If annoIniConsumo = annofinConsumo Then
                    consumiAnall(annoIniConsumo) = consumiAnall(annoIniConsumo) + c.Consumo
                Else
                    If consumiAnall.ContainsKey(annofinConsumo) = False Then consumiAnall.Add(annofinConsumo, 0)
                    ' A bill crossing a year end is split by days between its start year and its
                    ' end year. Example: a 119-day bill with 60 days from Dal to the last day of
                    ' its start year and Consumo 1190 gives 600 to the start year and 590 to the
                    ' end year. Only these two years receive a share.
                    Dim numGiorniFull As Integer = Math.Abs(DateDiff(DateInterval.Day, c.Dal, c.Al))
                    Dim ggATermineAnno As Integer = Math.Abs(DateDiff(DateInterval.Day, c.Dal, New Date(annoIniConsumo, 12, 31)))
                    consumiAnall(annoIniConsumo) = consumiAnall(annoIniConsumo) + c.Consumo * ggATermineAnno / numGiorniFull
                    consumiAnall(annofinConsumo) = consumiAnall(annofinConsumo) + c.Consumo * (1 - (ggATermineAnno / numGiorniFull))
                End If
            Next

            ' Every chart here runs set, load, export in this order. The export is what leaves the
            ' PNG that the field loop later finds as imgBolletta.
            diagnosiBolletta.SetGrafico_Bollette("Consumi registrati", "", lstBolletteEsistenti.ToArray, dati, coloreServizio, cB.UMConsumo)
            diagnosiBolletta.CaricaGrafico(False, "", 0.0F)
            diagnosiBolletta.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

            Dim anni As New List(Of String)
            Dim consumi As New List(Of Double)
            Dim datiA As New Dictionary(Of String, List(Of Double))

            ' contatore now counts the years already placed and drives the zero padding below.
            contatore = 0

            ' Each year becomes its own series with its value at its own position and zeros
            ' elsewhere, so each bar carries its own series. With three years A, B and C the
            ' series are A=[a,0,0], B=[0,b,0], C=[0,0,c]. Year order follows the dictionary's
            ' enumeration, and the annual table below uses the same order.
            For Each kvpAnno As KeyValuePair(Of Integer, Double) In consumiAnall ' preparo dati per il grafico
                datiA.Add(kvpAnno.Key.ToString, New List(Of Double))

                anni.Add(kvpAnno.Key.ToString)
                consumi.Add(kvpAnno.Value)

                ' Leading zeros, one for each year already placed.
                For r As Integer = 1 To contatore
                    datiA(kvpAnno.Key.ToString()).Add(0)
                Next

                datiA(kvpAnno.Key.ToString()).Add(kvpAnno.Value)

                contatore += 1

                ' Trailing zeros bring the series to consumiAnall.Count values in total.
                For r As Integer = contatore To consumiAnall.Count - 1
                    datiA(kvpAnno.Key.ToString()).Add(0)
                Next

            Next

            ' No colour map is passed to the annual chart, unlike the per-bill chart.
            diagnosiAnnuale.SetGrafico_Bollette_Annuali("Consumo annuale", "", "", anni.ToArray(), datiA, Nothing)
            diagnosiAnnuale.CaricaGrafico(False, "", 0.0F)
            diagnosiAnnuale.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)
            ' Both chart controls are disposed right after export inside the loop, so nothing
            ' carries over to the next fuel.
            diagnosiBolletta.Dispose()
            diagnosiBolletta = Nothing
            diagnosiAnnuale.Dispose()
            diagnosiAnnuale = Nothing

            'grafici inventario

            cwchartDiagnosi = New TERMOLOG.Strumenti.Chart.ctrChartJS
            cwchartDiagnosi.NomeFile = IO.Path.Combine(pFoldertemp, "DiagnosiInventario_" & cB.NomeCombustibile & ".html")


            ' The inventory pie for this fuel starts from fresh lists and a zero running sum.
            lstKvp = New List(Of KeyValuePair(Of String, Double))
            serieColore = New Dictionary(Of String, String)
            prezzo = 0
            prezzoStimato = 0
            cwchartDiagnosi.SvuotaGrafico()

            ' insert servizi
            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.H)
            ' prezzoStimato adds every service value, positive or not, while only positive values
            ' get a slice and a colour.
            prezzoStimato += prezzo
            If prezzo > 0 Then
                ' Slices are added in the order H, W, C, V, L, T, then Altro and Non assegnato.
                ' That order is also the row order of this fuel's summary table.
                lstKvp.Add(New KeyValuePair(Of String, Double)("H", prezzo))
                serieColore.Add("H", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H) & "'")
            End If

            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.W)
            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("W", prezzo))
                serieColore.Add("W", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W) & "'")
            End If

            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.C)
            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("C", prezzo))
                serieColore.Add("C", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C) & "'")
            End If

            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.V)
            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("V", prezzo))
                serieColore.Add("V", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V) & "'")
            End If

            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.L)
            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("L", prezzo))
                serieColore.Add("L", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L) & "'")
            End If

            prezzo = cB.ConsumoServizio(clDati.E_SINGOLO_SERVIZIO.T)
            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("T", prezzo))
                serieColore.Add("T", "'" & clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T) & "'")
            End If

            ' The "Altro" share comes from ConsumoAltro rather than ConsumoServizio and has a
            ' fixed colour instead of a service colour.
            prezzo = cB.ConsumoAltro

            prezzoStimato += prezzo
            If prezzo > 0 Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("Altro", prezzo))
                serieColore.Add("Altro", "'#C8C8C8'")
            End If

            ' Consumption not covered by the services becomes an extra slice. Example:
            ' ConsumoTotale 1000 with H 600 and W 200 gives prezzoStimato 800 and a "Non
            ' assegnato" slice of 200. If the services reach or exceed the total, no slice is
            ' added.
            If prezzoStimato < cB.ConsumoTotale Then
                lstKvp.Add(New KeyValuePair(Of String, Double)("Non assegnato", cB.ConsumoTotale - prezzoStimato))
                serieColore.Add("Non assegnato", "'#EEEEEE'")

            End If

            ' Stored here so the summary tables list exactly the values drawn in this pie, with
            ' the fuel's unit and name at the same index.
            listaListaCoppie.Add(lstKvp)
            listaUM.Add(cB.UMConsumo)
            listaNomeCombustibile.Add(cB.NomeCombustibile)

            ' The PNG exported below takes the base name "DiagnosiInventario_" plus
            ' NomeCombustibile, which is what the summary field loop builds from lstBollette.
            cwchartDiagnosi.SetGrafico_Pie("Inventario energetico", cB.NomeCombustibile, cB.UMConsumo, lstKvp, serieColore)


            cwchartDiagnosi.CaricaGrafico(False, "", 0.0F)

            cwchartDiagnosi.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

            cwchartDiagnosi.Dispose()
            cwchartDiagnosi = Nothing


            'inserisco consumi annuali
            Dim dsDatiConsumiAnnuali As System.Data.DataSet
            dsDatiConsumiAnnuali = New System.Data.DataSet
            dsDatiConsumiAnnuali.Tables.Add("consAnnuali")
            dsDatiConsumiAnnuali.Tables("consAnnuali").Columns.Add("AnnoRif", GetType(String))
            dsDatiConsumiAnnuali.Tables("consAnnuali").Columns.Add("UMconsumo", GetType(String))
            dsDatiConsumiAnnuali.Tables("consAnnuali").Columns.Add("ConsumoAnno", GetType(String))

            gruppoName.Clear()
            coppia = New System.Collections.DictionaryEntry("consAnnuali", String.Empty)
            gruppoName.Add(coppia)


            ' anni and consumi were filled in the same loop, so index x pairs each year with its
            ' attributed consumption.
            For x As Integer = 0 To anni.Count - 1

                dsDatiConsumiAnnuali.Tables("consAnnuali").Rows.Add(anni(x), cB.UMConsumo, consumi(x).ToString("N2"))

            Next

            document.MailMerge.ExecuteNestedGroup(dsDatiConsumiAnnuali, gruppoName)


            ' Saving and closing releases the file before TX Text Control loads it below.
            document.Save(fileBollette)
            document.Close()

            ' These paths match the HTML names given to the two chart controls, with the extension
            ' changed to .png.
            Dim imgBolletta = IO.Path.Combine(pFoldertemp, "DiagnosiBolletta_" & cB.NomeCombustibile & ".png")
            Dim imgAnnuale = IO.Path.Combine(pFoldertemp, "DiagnosiAnnuale_" & cB.NomeCombustibile & ".png")

            Dim txBollette As New TXTextControl.TextControl
            txBollette.CreateControl()

            TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(txBollette, fileBollette, False)

            ' Field names are compared in upper case on both sides, so template field names match
            ' regardless of case.
            For Each currentField As TXTextControl.ApplicationField In txBollette.ApplicationFields
                Select Case currentField.Parameters(0).ToUpper
                    Case "grafico_ConsumiServ".ToUpper
                        ' If the image is missing the field is only blanked and no chart appears.
                        If IO.File.Exists(imgBolletta) Then
                            txBollette.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgBolletta)
                            Dim pageSize = (txBollette.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            ' Width derives from page width over image width. With img.Width 1600,
                            ' ow is 1600 × 0.026458 = 42.33. A pageSize of 12000 gives 0.85 ×
                            ' 12000 × 0.0254 = 259.08 and a ratio of 6.12. That ratio is
                            ' multiplied by MaggiorazioneCaratteri and by 100, then converted to
                            ' Integer and passed as both size arguments.
                            Dim w As Integer = 100 * (((0.85 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                            ' The image was opened only to read its width, so it is released
                            ' before the file is inserted.
                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txBollette, imgBolletta, True, w, w)
                            ' The PNG is deleted once placed, so each image is inserted at most
                            ' once.
                            eliminaFile(imgBolletta)
                        End If

                        ' Blanking the field removes its placeholder text; the image stays where
                        ' the selection was set to the field start.
                        currentField.Text = ""

                    Case "grafico_ConsumiAnno".ToUpper
                        If IO.File.Exists(imgAnnuale) Then
                            txBollette.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgAnnuale)
                            Dim pageSize = (txBollette.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            Dim w As Integer = 100 * (((0.85 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)

                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(txBollette, imgAnnuale, True, w, w)
                            eliminaFile(imgAnnuale)
                        End If

                        currentField.Text = ""
                    ' Leftover markers of the notes placeholder group are blanked so they do not
                    ' show in the output.
                    Case "EndGroup:gruppoCancella".ToUpper, "BeginGroup:gruppoCancella".ToUpper
                        currentField.Text = ""
                End Select
            Next

            ' Saved back to the same path, so the entry added to lstFile is the version with
            ' images.
            TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txBollette, fileBollette)

            txBollette.Dispose()

            lstFile.Add(fileBollette)

        Next

        ' The cost pie spans fuels. Its PNG, DiagnosiInventarioTot.png, goes into the summary slot
        ' right after the last fuel.
        Dim chart As TERMOLOG.Strumenti.Chart.ctrChartJS = New TERMOLOG.Strumenti.Chart.ctrChartJS
        chart.NomeFile = IO.Path.Combine(pFoldertemp, "DiagnosiInventarioTot.html")
        lstKvp = New List(Of KeyValuePair(Of String, Double))
        serieColore = New Dictionary(Of String, String)
        prezzo = 0
        prezzoStimato = 0
        ' Six slots are allocated. Unfilled slots keep 0 and fail the > 0 tests below, and only
        ' the first three fuels' costs are charted.
        Dim costoTotale() As Double = New Double(5) {}
        Dim nomeCombustibile() As String = New String(5) {}
        Dim categoria() As TERMOLOG.Archivi.clCombustibile.E_CATEGORIA = New clCombustibile.E_CATEGORIA(5) {}
        Dim cont As Integer = 0

        For Each cB As TERMOLOG.Archivi.DIAGNOSI.clBollette In lstBollette ' ciclo l istanza come lista
            ' CostoTotale is used here, so this pie shows money where the per-fuel pies show
            ' consumption.
            costoTotale(cont) = cB.CostoTotale
            nomeCombustibile(cont) = cB.Combustibile
            categoria(cont) = cB.Categoria
            cont += 1
        Next


        chart.SvuotaGrafico()

        ' A fuel with zero or negative cost gets no slice.
        prezzo = costoTotale(0)
        If prezzo > 0 Then
            lstKvp.Add(New KeyValuePair(Of String, Double)(nomeCombustibile(0), prezzo))
            serieColore.Add(nomeCombustibile(0), "'" & clDati.getColoreCombustibile_HEX(categoria(0)) & "'")
        End If
        prezzo = costoTotale(1)
        If prezzo > 0 Then
            lstKvp.Add(New KeyValuePair(Of String, Double)(nomeCombustibile(1), prezzo))
            serieColore.Add(nomeCombustibile(1), "'" & clDati.getColoreCombustibile_HEX(categoria(1)) & "'")
        End If
        prezzo = costoTotale(2)
        If prezzo > 0 Then
            lstKvp.Add(New KeyValuePair(Of String, Double)(nomeCombustibile(2), prezzo))
            serieColore.Add(nomeCombustibile(2), "'" & clDati.getColoreCombustibile_HEX(categoria(2)) & "'")
        End If


        ' Appended after all fuels, so its index equals the fuel count, which the header row and
        ' the field loop below rely on.
        listaListaCoppie.Add(lstKvp)
        listaUM.Add("€")
        listaNomeCombustibile.Add("Vettore")

        chart.SetGrafico_Pie("Costi", "", "€", lstKvp, serieColore)

        chart.CaricaGrafico(False, "", 0.0F)

        chart.EsportaPhantom(1600, 0, 0.0F, 0, "", False, False)

        chart.Dispose()
        chart = Nothing


        ' The summary comes from its own template, copied with overwrite into ClGlobal.folderTemp
        ' rather than pFoldertemp.
        Dim filebollette1 As String = IO.Path.Combine(ClGlobal.folderTemp, "Diagnosi_Cap05_3.doc")

        If IO.File.Exists(filebollette1) Then IO.File.Delete(filebollette1)

        IO.File.Copy(IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Diagnosi_Cap05_3.doc"), filebollette1, True)

        Dim document1 As WordDocument = New WordDocument

        document1.Open(filebollette1, Syncfusion.DocIO.FormatType.Doc)
        document1.MailMerge.RemoveEmptyGroup = True
        document1.MailMerge.RemoveEmptyParagraphs = True
        document1.MailMerge.ClearFields = True
        document1.MailMerge.MappedFields.Clear()
        Dim gruppoName1 As ArrayList
        Dim coppia1 As System.Collections.DictionaryEntry           ' key = nome lista ; value = nome colonna chiave (identificativo del padre)


        Dim dsInventario As System.Data.DataSet
        dsInventario = New System.Data.DataSet
        dsInventario.Tables.Add("gInventario")
        dsInventario.Tables("gInventario").Columns.Add("vettore1", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("vettore2", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("vettore3", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("vettore4", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("consumo1", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("consumo2", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("consumo3", GetType(String))
        dsInventario.Tables("gInventario").Columns.Add("consumo4", GetType(String))

        ' As in the per-fuel documents, each merge uses a single top-level group entry with an
        ' empty parent key.
        gruppoName1 = New ArrayList
        gruppoName1.Clear()
        coppia1 = New System.Collections.DictionaryEntry("gInventario", String.Empty)
        gruppoName1.Add(coppia1)

        Dim vettore3 As String = String.Empty
        Dim vettore4 As String = String.Empty
        ' Missing third or fourth names leave empty column titles.
        If listaNomeCombustibile.Count >= 3 Then vettore3 = listaNomeCombustibile(2)
        If listaNomeCombustibile.Count >= 4 Then vettore4 = listaNomeCombustibile(3)

        ' Column titles come from listaNomeCombustibile. The column holding "Vettore" is headed
        ' "Costo" and the others "Consumo". Example: with two fuels the names are fuel 1, fuel 2
        ' and "Vettore". Count is 3, so column 3 reads "Costo" and column 4 reads "Consumo" under
        ' an empty title. The row needs at least two entries, that is one fuel plus the cost
        ' entry.
        dsInventario.Tables("gInventario").Rows.Add(listaNomeCombustibile(0), listaNomeCombustibile(1), vettore3, vettore4, "Consumo", IIf(listaNomeCombustibile.Count = 2, "Costo", "Consumo"), IIf(listaNomeCombustibile.Count = 3, "Costo", "Consumo"), IIf(listaNomeCombustibile.Count = 4, "Costo", "Consumo"))
        document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)

        dsInventario = New System.Data.DataSet
        dsInventario.Tables.Add("inventario1")
        dsInventario.Tables("inventario1").Columns.Add("servizio", GetType(String))
        dsInventario.Tables("inventario1").Columns.Add("UMconsumo", GetType(String))
        dsInventario.Tables("inventario1").Columns.Add("ConsumoInventario", GetType(String))
        dsInventario.Tables("inventario1").Columns.Add("IndiceConsumo", GetType(String))

        gruppoName1.Clear()
        coppia1 = New System.Collections.DictionaryEntry("inventario1", String.Empty)
        gruppoName1.Add(coppia1)


        ' Each row gives the slice name, the unit, the value with two decimals and the value
        ' divided by Superficie_2013, unformatted. For example, 12000 over 400 gives 30.
        For Each kvp In listaListaCoppie(0)
            dsInventario.Tables("inventario1").Rows.Add(kvp.Key, listaUM(0), kvp.Value.ToString("N2"), kvp.Value / ClGlobal.edificio.Superficie_2013)
        Next
        document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)

        dsInventario = New System.Data.DataSet
        dsInventario.Tables.Add("inventario2")
        dsInventario.Tables("inventario2").Columns.Add("servizio", GetType(String))
        dsInventario.Tables("inventario2").Columns.Add("UMconsumo", GetType(String))
        dsInventario.Tables("inventario2").Columns.Add("ConsumoInventario", GetType(String))
        dsInventario.Tables("inventario2").Columns.Add("IndiceConsumo", GetType(String))

        gruppoName1.Clear()
        coppia1 = New System.Collections.DictionaryEntry("inventario2", String.Empty)
        gruppoName1.Add(coppia1)


        ' With one fuel, index 1 is the cost pie. This table then lists each fuel's cost in € with
        ' its per-area index.
        For Each kvp In listaListaCoppie(1)
            dsInventario.Tables("inventario2").Rows.Add(kvp.Key, listaUM(1), kvp.Value.ToString("N2"), kvp.Value / ClGlobal.edificio.Superficie_2013)
        Next
        document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)


        ' Tables 3 and 4 are merged only when those entries exist. Otherwise an empty placeholder
        ' group is merged so the matching section is removed, and its markers are blanked in the
        ' field loop. With four fuels, the cost entry at index 4 gets no table.
        If listaListaCoppie.Count >= 3 Then
            dsInventario = New System.Data.DataSet
            dsInventario.Tables.Add("inventario3")
            dsInventario.Tables("inventario3").Columns.Add("servizio", GetType(String))
            dsInventario.Tables("inventario3").Columns.Add("UMconsumo", GetType(String))
            dsInventario.Tables("inventario3").Columns.Add("ConsumoInventario", GetType(String))
            dsInventario.Tables("inventario3").Columns.Add("IndiceConsumo", GetType(String))

            gruppoName1.Clear()
            coppia1 = New System.Collections.DictionaryEntry("inventario3", String.Empty)
            gruppoName1.Add(coppia1)


            For Each kvp In listaListaCoppie(2)
                dsInventario.Tables("inventario3").Rows.Add(kvp.Key, listaUM(2), kvp.Value.ToString("N2"), kvp.Value / ClGlobal.edificio.Superficie_2013)
            Next
            document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)

        Else

            dsInventario = New System.Data.DataSet
            dsInventario.Tables.Add("cancInv1")
            dsInventario.Tables("cancInv1").Columns.Add("nullo", GetType(String))
            gruppoName1.Clear()
            coppia1 = New System.Collections.DictionaryEntry("cancInv1", String.Empty)
            gruppoName1.Add(coppia1)

            document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)

        End If

        ' Same rule as table 3, for the fourth entry, which is either a fourth fuel or, with three
        ' fuels, the cost pie.
        If listaListaCoppie.Count >= 4 Then
            dsInventario = New System.Data.DataSet
            dsInventario.Tables.Add("inventario4")
            dsInventario.Tables("inventario4").Columns.Add("servizio", GetType(String))
            dsInventario.Tables("inventario4").Columns.Add("UMconsumo", GetType(String))
            dsInventario.Tables("inventario4").Columns.Add("ConsumoInventario", GetType(String))
            dsInventario.Tables("inventario4").Columns.Add("IndiceConsumo", GetType(String))

            gruppoName1.Clear()
            coppia1 = New System.Collections.DictionaryEntry("inventario4", String.Empty)
            gruppoName1.Add(coppia1)


            For Each kvp In listaListaCoppie(3)
                dsInventario.Tables("inventario4").Rows.Add(kvp.Key, listaUM(3), kvp.Value.ToString("N2"), kvp.Value / ClGlobal.edificio.Superficie_2013)
            Next


            document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)
        Else

            dsInventario = New System.Data.DataSet
            dsInventario.Tables.Add("cancInv2")
            dsInventario.Tables("cancInv2").Columns.Add("nullo", GetType(String))
            gruppoName1.Clear()
            coppia1 = New System.Collections.DictionaryEntry("cancInv2", String.Empty)
            gruppoName1.Add(coppia1)

            document1.MailMerge.ExecuteNestedGroup(dsInventario, gruppoName1)

        End If

        ' Saved and closed before TX Text Control loads it.
        document1.Save(filebollette1)
        document1.Close()

        Dim TXControl1 As New TXTextControl.TextControl
        TXControl1.CreateControl()

        TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(TXControl1, filebollette1, False)

        ' The cost pie goes into the first free slot after the fuels: slot 2 with one fuel, slot 3
        ' with two, slot 4 with three. With four fuels there is no slot for it.
        Dim imgTot = IO.Path.Combine(pFoldertemp, "DiagnosiInventarioTot.png")

        For Each currentField As TXTextControl.ApplicationField In TXControl1.ApplicationFields
            Select Case currentField.Parameters(0).ToUpper
                Case "grafico_inventario1".ToUpper
                    ' Slot 1 takes the first fuel's pie whenever at least one fuel exists;
                    ' otherwise the field is only blanked.
                    If lstBollette.Count >= 1 Then
                        Dim imgInv1 = IO.Path.Combine(pFoldertemp, "DiagnosiInventario_" & lstBollette(0).NomeCombustibile & ".png")
                        If IO.File.Exists(imgInv1) Then
                            TXControl1.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgInv1)
                            Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            ' Inventory pies use a factor of 0.4 instead of the 0.85 used for the
                            ' bill charts, so they come out at under half that width.
                            Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)

                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgInv1, True, w, w)

                            eliminaFile(imgInv1)
                        End If
                    End If
                    currentField.Text = ""

                Case "grafico_inventario2".ToUpper
                    If lstBollette.Count >= 2 Then
                        Dim imgInv2 = IO.Path.Combine(pFoldertemp, "DiagnosiInventario_" & lstBollette(1).NomeCombustibile & ".png")
                        If IO.File.Exists(imgInv2) Then
                            TXControl1.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgInv2)
                            Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgInv2, True, w, w)
                            eliminaFile(imgInv2)
                        End If

                    Else
                        ' With exactly one fuel, slot 2 shows the cost pie.
                        If lstBollette.Count = 1 Then
                            If IO.File.Exists(imgTot) Then
                                TXControl1.Selection.Start = currentField.Start
                                Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgTot)
                                Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                                Dim ow = (img.Width * 0.026458)
                                Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                                img.Dispose()
                                TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgTot, True, w, w)
                                eliminaFile(imgTot)
                            End If
                        End If
                    End If
                    currentField.Text = ""


                Case "grafico_inventario3".ToUpper

                    If lstBollette.Count >= 3 Then
                        Dim imgInv3 = IO.Path.Combine(pFoldertemp, "DiagnosiInventario_" & lstBollette(2).NomeCombustibile & ".png")
                        If IO.File.Exists(imgInv3) Then
                            TXControl1.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgInv3)
                            Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgInv3, True, w, w)
                            eliminaFile(imgInv3)
                        End If
                    Else
                        ' With exactly two fuels, slot 3 shows the cost pie.
                        If lstBollette.Count = 2 Then
                            If IO.File.Exists(imgTot) Then
                                TXControl1.Selection.Start = currentField.Start
                                Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgTot)
                                Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                                Dim ow = (img.Width * 0.026458)
                                Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                                img.Dispose()
                                TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgTot, True, w, w)
                                eliminaFile(imgTot)
                            End If
                        End If
                    End If
                    currentField.Text = ""

                Case "grafico_inventario4".ToUpper
                    ' Slot 4 holds the fourth fuel's pie when that fuel exists, and the cost pie
                    ' when there are exactly three fuels.
                    If lstBollette.Count >= 4 Then
                        Dim imgInv4 = IO.Path.Combine(pFoldertemp, "DiagnosiInventario_" & lstBollette(3).NomeCombustibile & ".png")
                        If IO.File.Exists(imgInv4) Then
                            TXControl1.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgInv4)
                            Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgInv4, True, w, w)
                            eliminaFile(imgInv4)
                        End If
                    ElseIf lstBollette.Count = 3 Then
                        If IO.File.Exists(imgTot) Then
                            TXControl1.Selection.Start = currentField.Start
                            Dim img As Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(imgTot)
                            Dim pageSize = (TXControl1.Sections.GetItem.Format.PageSize.Width)

                            Dim ow = (img.Width * 0.026458)
                            Dim w As Integer = 100 * (((0.4 * (pageSize * 0.0254)) / ow) * TERMOLOG.Strumenti.GestoreTxtControl.MaggiorazioneCaratteri)
                            img.Dispose()
                            TERMOLOG.Strumenti.GestoreTxtControl.InserisciImmagine(TXControl1, imgTot, True, w, w)
                            eliminaFile(imgTot)
                        End If
                    End If
                    currentField.Text = ""


                ' Markers of the placeholder groups for tables 3 and 4 are blanked.
                Case "BeginGroup:cancInv1".ToUpper
                    currentField.Text = ""
                Case "EndGroup:cancInv1".ToUpper
                    currentField.Text = ""
                Case "BeginGroup:cancInv2".ToUpper
                    currentField.Text = ""
                Case "EndGroup:cancInv2".ToUpper
                    currentField.Text = ""

            End Select
        Next

        ' Saved back in place, so the summary entry in lstFile carries the images.
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(TXControl1, filebollette1)

        TXControl1.Dispose()

        ' The summary is always the last section of the chapter.
        lstFile.Add(filebollette1)

        ' Entries whose file does not exist are skipped, so a section that was never written is
        ' left out.
        For Each sF As String In lstFile
            If Not IO.File.Exists(sF) Then Continue For
            If primoFile Then
                ' Every entry is already a full path, so Path.Combine returns it unchanged and
                ' folderTemp does not affect it.
                TERMOLOG.Strumenti.GestoreTxtControl.CaricaFile(txControl, IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, sF), False)
                primoFile = False
            Else
                ' Appending keeps the sections loaded so far; only the first file is loaded with
                ' CaricaFile.
                TERMOLOG.Strumenti.GestoreTxtControl.AccodaFile(txControl, IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, sF), True) ' caricaFile prevedeva il clear
            End If
        Next
        ' From here the Template path holds the assembled chapter instead of the template.
        If IO.File.Exists(Template) Then IO.File.Delete(Template)

        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txControl, Template)
        txControl.Dispose()
        ' The full list of section files, including the opening part and the summary, is passed to
        ' pulisciTemp.
        pulisciTemp(lstFile)

    End Sub

End Class
