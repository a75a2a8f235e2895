' Fills a Word template with a report chapter comparing a building before and after a chosen
' scenario of interventions. It first loads ante and post results, then mail-merges one DataSet
' table per template region through Syncfusion DocIO. The regions cover fuel and cost variations,
' payback, each selected intervention type and the before/after envelope and plant indices. While
' the index tables are built, rounded values are collected into lists that feed a comparison chart
' page, which is exported to PNG images. The merged document is saved back over the template path
' and reopened with TX Text Control, where application fields named for the charts are replaced by
' those images. Order matters: results are read before any table, the document is saved and closed
' before Text Control loads it, and the images must exist before the field loop inserts and
' deletes them.
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS

Imports System
Imports System.Collections.Generic
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Imports TERMOLOG.Strumenti.PDF
Imports TERMOLOG.Strumenti.GestoreTxtControl

Imports System.Data

Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics

Imports TXTextControl
Imports TXTextControl.DocumentServer
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Strumenti.PDF.clDocumentoPDF
Imports TERMOLOG.Strumenti.Chart.ChartHelper

Imports TERMOLOG.Archivi.Ql
Imports TERMOLOG.Archivi.BD.clGestioneDB
Imports TERMOLOG.Archivi.ClGlobal

Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports TERMOLOG.Archivi.Certificazione.clVersatoreCertObject
Imports TERMOLOG.Archivi.Edificio
Imports controllocombustibile = TERMOLOG.Archivi.clCombustibile

Imports TERMOLOG.Archivi.Certificazione.clCalcoliCER

Partial Public Class clDiagnosiPerStampa

#Region " Classe di Stampa Scenari Intervento "

    ''' <summary>
    ''' Merges the chapter for one scenario into the Word file at template, which is both read and
    ''' overwritten. interventi is read by position: 0 opaque structures, 1 windows, 2 shading, 3
    ''' films, 4 heating generators, 5 regulation valves, 6 and 10 circulation pumps, 7 heating
    ''' air-handling units, 8 metering, 9 cooling generators, 11 cooling air-handling units, 12
    ''' mechanical ventilation, 13 lighting and 17 BACS; no other position is read. daRealizzare
    ''' only changes the intervention label, and iscened decides whether the ante results object
    ''' also receives the scenario GUID.
    ''' </summary>
    Private Sub stampaScenari(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal interventi() As Boolean, pGUID_SCENARIO_2013 As String, pGUID_Legge90 As String, iscened As Boolean, capitolo As String, daRealizzare As Boolean)

        ' Every runtime error in this method is ignored and execution continues with the next
        ' statement, so a step that throws leaves its value, row or section unfilled while the
        ' rest of the chapter is still merged, saved and charted.
        On Error Resume Next
        ' calcoloOrario is a class field used twice later: it hides the breakdown rows of the
        ' heating and cooling envelope tables, and it is passed to GeneraChart_Confronto.
        calcoloOrario = pProgettoCorrente.IsDinamicoOrario

        'carico variabili di output   
        Dim paramDefault As Archivi.ClGlobal.E_COSA_CALCOLO = Nothing
        ' paramDefault is handed to OutputXML_IMPIANTO_ParametriDefault and then passed to both
        ' results objects below, so both are built with the same output parameters.
        TERMOLOG.Archivi.ClGlobal.OutputXML_IMPIANTO_ParametriDefault(paramDefault)

        'carico oggetto xml con i risultati (risultati ante e post intervento)
        Dim pCertificazioneOutput_OrigineLegge90 As Archivi.clCertificazione_OUTPUT
        Dim pCertificazioneOutput As Archivi.clCertificazione_OUTPUT
        ' Two results objects are built from the same pGUID_Legge90. The first holds the ante
        ' values. The second holds the post values; it also gets True as its sixth argument and
        ' always receives the scenario GUID. In DIAGNOSI mode the seventh argument is True and
        ' normalizza is passed. In every other mode both are False.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            ' The ante object receives the scenario GUID only when iscened is True, otherwise an
            ' empty string. CaricaDaXML is called right after construction, before any property
            ' such as Qhnd or Ep_gl_ren is read in the tables below.
            pCertificazioneOutput_OrigineLegge90 = New Archivi.clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, False, True, If(iscened, pGUID_SCENARIO_2013, ""), paramDefault, normalizza)
            pCertificazioneOutput_OrigineLegge90.CaricaDaXML()
            ' Post-intervention results: the sixth argument True is the only constructor
            ' difference from the ante object apart from the scenario GUID.
            pCertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, True, True, pGUID_SCENARIO_2013, paramDefault, normalizza)
            pCertificazioneOutput.CaricaDaXML()
        Else
            ' Outside a diagnosis the same pair is built with the diagnosis-only flags off. The
            ' rest of the method uses both objects the same way whichever branch ran.
            pCertificazioneOutput_OrigineLegge90 = New Archivi.clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, False, False, If(iscened, pGUID_SCENARIO_2013, ""), paramDefault, False)
            pCertificazioneOutput_OrigineLegge90.CaricaDaXML()
            pCertificazioneOutput = New Archivi.clCertificazione_OUTPUT("", pFoldertemp, pGUID_Legge90, False, False, True, False, pGUID_SCENARIO_2013, paramDefault, False)
            pCertificazioneOutput.CaricaDaXML()
        End If

        ' Ante results are read with False and post results with True, both into the same scenario
        ' object. These reads and the consolidation run before any table is built. The tables then
        ' read that scenario's consumption, cost, CO2 and payback fields.
        CalcolaIntervento2013_Legge90_LeggiRisultati(False, pScenarioSelezionatoDallUtente, pCertificazioneOutput_OrigineLegge90)
        CalcolaIntervento2013_Legge90_LeggiRisultati(True, pScenarioSelezionatoDallUtente, pCertificazioneOutput)

        ' Consolidation runs only after both result reads have been applied to the scenario.
        Calcola_ConsolidaRisultati(pScenarioSelezionatoDallUtente)

        Dim doc As New WordDocument()
        ' The template is opened in binary Doc format. doc.Save near the end writes back to the
        ' same path, so the caller's file becomes the merged output.
        doc.Open(template, Syncfusion.DocIO.FormatType.Doc)

        ' With RemoveEmptyGroup, a region whose table has no rows is dropped instead of printing
        ' an empty table. This covers sections with no matching substitutions and BACS gates that
        ' stay closed. Empty paragraphs and unmatched fields are cleaned up as well.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' MappedFields is cleared so merge fields bind to DataSet column names directly. Each
        ' column name below therefore has to equal a field name inside the template region that
        ' carries the table's name.
        doc.MailMerge.MappedFields.Clear()

        ' alfields is the command list for ExecuteNestedGroup. Each section clears it and adds one
        ' DictionaryEntry whose key is the table (region) name and whose value is an empty
        ' expression.
        Dim alfields As New ArrayList()
        Dim hfields As New DictionaryEntry
        Dim pDataset As New DataSet

        ' p_Generale0 is a one-row heading table: chapter text, intervention label, the scenario
        ' notes as summary, and the calculation mode.
        pDataset.Tables.Add("p_Generale0")
        pDataset.Tables("p_Generale0").Columns.Add("capitolo", GetType(String))
        pDataset.Tables("p_Generale0").Columns.Add("intervento", GetType(String))
        pDataset.Tables("p_Generale0").Columns.Add("sintesi", GetType(String))
        pDataset.Tables("p_Generale0").Columns.Add("normalizza", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("p_Generale0", String.Empty)
        alfields.Add(hfields)

        ' Example: with Descrizione "Cappotto" and daRealizzare True, the intervento cell becomes
        ' "Cappotto - (Intervento consigliato)". normalizza True writes "standard"; False writes
        ' "reale".
        pDataset.Tables("p_Generale0").Rows.Add(capitolo, If(daRealizzare, pScenarioSelezionatoDallUtente.Descrizione & " - (Intervento consigliato)", pScenarioSelezionatoDallUtente.Descrizione), pScenarioSelezionatoDallUtente.Note, If(normalizza, "standard", "reale"))

        ' Each ExecuteNestedGroup fills only the region named in alfields, so sections merge one
        ' by one into the same open document. A new DataSet is created after every merge.
        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        pDataset = New DataSet

        ' risp.energia lists consumption per fuel: label with unit, ante value, post value,
        ' variation and percentage variation.
        pDataset.Tables.Add("risp.energia")
        pDataset.Tables("risp.energia").Columns.Add("vettore1", GetType(String))
        pDataset.Tables("risp.energia").Columns.Add("consumo1", GetType(String))
        pDataset.Tables("risp.energia").Columns.Add("consumo2", GetType(String))
        pDataset.Tables("risp.energia").Columns.Add("variazione", GetType(String))
        pDataset.Tables("risp.energia").Columns.Add("variazionePerc", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("risp.energia", String.Empty)
        alfields.Add(hfields)

        ' ch_kWh and ch_perc_kWh are overwritten by every Calcola_Variazione call and read right
        ' after it. They are also reused for cost rows and the index tables, so each row must be
        ' added before the next call.
        Dim ch_kWh As String = String.Empty
        Dim ch_perc_kWh As String = String.Empty

        ' Unit labels per fuel category are refreshed from the fuel archive into class fields on
        ' each print. They are used only inside the row labels, for example "Gas naturale [" &
        ' pUM_Gas & "]".
        pUM_Biomassa_solida = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Biomassa_solida)
        pUM_EnergiaElettrica = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Energia_elettrica)
        pUM_Gas = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Gas_naturale)
        pUM_Gasolio = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Gasolio)
        pUM_GPL = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.GPL)
        pUM_OlioComb = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Olio_combustibile)
        pUM_Teleriscaldamento = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Teleriscaldamento)
        pUM_Teleraffrescamento = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Teleraffrescamento)
        pUM_Carbone = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Carbone)
        pUM_Rifiuti_solidi_urbani = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Rifiuti_solidi_urbani)
        pUM_Biomassa_liquida_o_gassosa = controllocombustibile.UM_Consumo_PerCategoria(controllocombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa)

        'Biomassa solida
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2 > 0 Then
            ' A fuel gets a row when either side is positive: 1500 ante and 0 post prints a row,
            ' while 0 and 0 prints nothing. Values use "#,##0.0", so 1234.56 shows as 1,234.6
            ' under an English culture. The % sign is stripped from the percentage before it goes
            ' into its cell.
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Biomassa solida [" & pUM_Biomassa_solida & "]", (pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_BiomassaSolida2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Energia elettrica 
        If pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2 > 0 Then
            ' Every remaining category follows the same guard, variation call and row. Only the
            ' property pair and the unit label change, so adding a fuel means one more such block.
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Energia elettrica [" & pUM_EnergiaElettrica & "]", (pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_EnergiaElettrica2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Gas naturale
        If pScenarioSelezionatoDallUtente.Consumo_Gas1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Gas2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gas1, pScenarioSelezionatoDallUtente.Consumo_Gas2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Gas naturale [" & pUM_Gas & "]", (pScenarioSelezionatoDallUtente.Consumo_Gas1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Gas2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Gasolio
        If pScenarioSelezionatoDallUtente.Consumo_Gasolio1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Gasolio2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Gasolio1, pScenarioSelezionatoDallUtente.Consumo_Gasolio2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Gasolio [" & pUM_Gasolio & "]", (pScenarioSelezionatoDallUtente.Consumo_Gasolio1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Gasolio2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'GPL
        If pScenarioSelezionatoDallUtente.Consumo_GPL1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_GPL2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_GPL1, pScenarioSelezionatoDallUtente.Consumo_GPL2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("GPL [" & pUM_GPL & "]", (pScenarioSelezionatoDallUtente.Consumo_GPL1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_GPL2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'olio combustibile
        If pScenarioSelezionatoDallUtente.Consumo_OlioComb1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_OlioComb2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_OlioComb1, pScenarioSelezionatoDallUtente.Consumo_OlioComb2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Olio combustibile [" & pUM_OlioComb & "]", (pScenarioSelezionatoDallUtente.Consumo_OlioComb1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_OlioComb2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Teleriscaldamento
        If pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Teleriscaldamento [" & pUM_Teleriscaldamento & "]", (pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Teleriscaldamento2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Teleraffrescamento
        If pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Teleraffrescamento [" & pUM_Teleraffrescamento & "]", (pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Teleraffrescamento2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Carbone
        If pScenarioSelezionatoDallUtente.Consumo_Carbone1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Carbone2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Carbone1, pScenarioSelezionatoDallUtente.Consumo_Carbone2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Carbone [" & pUM_Carbone & "]", (pScenarioSelezionatoDallUtente.Consumo_Carbone1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Carbone2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Rifiuti solidi urbani
        If pScenarioSelezionatoDallUtente.Consumo_Rifiuti1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_Rifiuti2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_Rifiuti1, pScenarioSelezionatoDallUtente.Consumo_Rifiuti2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Rifiuti solidi urbani [" & pUM_Rifiuti_solidi_urbani & "]", (pScenarioSelezionatoDallUtente.Consumo_Rifiuti1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_Rifiuti2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Biomassa liquida o gassosa
        If pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1 > 0 OrElse pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.energia").Rows.Add("Biomassa liquida o gassosa [" & pUM_Biomassa_liquida_o_gassosa & "]", (pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Consumo_BiomassaLiquida2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If

        ' All fuel rows merge in one call. If no fuel passed its guard, the table is empty and the
        ' region is removed.
        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        pDataset = New DataSet

        ' risp.costo repeats the fuel list with costs and ends with an unconditional total row.
        pDataset.Tables.Add("risp.costo")
        pDataset.Tables("risp.costo").Columns.Add("vettore_costo", GetType(String))
        pDataset.Tables("risp.costo").Columns.Add("costo1", GetType(String))
        pDataset.Tables("risp.costo").Columns.Add("costo2", GetType(String))
        pDataset.Tables("risp.costo").Columns.Add("variazioneCosto", GetType(String))
        pDataset.Tables("risp.costo").Columns.Add("variazioneCostoPerc", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("risp.costo", String.Empty)
        alfields.Add(hfields)

        ' ch_euro is only a label suffix. The variation strings still go into ch_kWh and
        ' ch_perc_kWh, which here carry money values.
        Dim ch_euro As String = "€"

        'Biomassa solida
        If pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2 > 0 Then
            ' Same either-side-positive guard as the consumption table, applied to the cost pair
            ' of each fuel.
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1, pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Biomassa solida [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_BiomassaSolida1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_BiomassaSolida2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Energia elettrica 
        If pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1, pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Energia elettrica [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_EnergiaElettrica2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Gas naturale
        If pScenarioSelezionatoDallUtente.Costo_Gas1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Gas2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gas1, pScenarioSelezionatoDallUtente.Costo_Gas2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Gas naturale [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Gas1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Gas2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Gasolio
        If pScenarioSelezionatoDallUtente.Costo_Gasolio1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Gasolio2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Gasolio1, pScenarioSelezionatoDallUtente.Costo_Gasolio2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Gasolio [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Gasolio1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Gasolio2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'GPL
        If pScenarioSelezionatoDallUtente.Costo_GPL1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_GPL2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_GPL1, pScenarioSelezionatoDallUtente.Costo_GPL2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("GPL [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_GPL1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_GPL2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'olio combustibile
        If pScenarioSelezionatoDallUtente.Costo_OlioComb1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_OlioComb2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_OlioComb1, pScenarioSelezionatoDallUtente.Costo_OlioComb2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Olio combustibile [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_OlioComb1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_OlioComb2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Teleriscaldamento
        If pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1, pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Teleriscaldamento [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Teleriscaldamento2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Teleraffrescamento
        If pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1, pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Teleraffrescamento [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Teleraffrescamento2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Carbone
        If pScenarioSelezionatoDallUtente.Costo_Carbone1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Carbone2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Carbone1, pScenarioSelezionatoDallUtente.Costo_Carbone2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Carbone [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Carbone1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Carbone2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Rifiuti solidi urbani
        If pScenarioSelezionatoDallUtente.Costo_Rifiuti1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_Rifiuti2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_Rifiuti1, pScenarioSelezionatoDallUtente.Costo_Rifiuti2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Rifiuti solidi urbani [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_Rifiuti1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_Rifiuti2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If
        'Biomassa liquida o gassosa
        If pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1 > 0 OrElse pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2 > 0 Then
            Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1, pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("risp.costo").Rows.Add("Biomassa liquida o gassosa [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo_BiomassaLiquida2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))
        End If

        ' The total row is added even when both totals are zero. The cost region therefore always
        ' has at least this row and is never removed as empty.
        Calcola_Variazione(pScenarioSelezionatoDallUtente.Costo1, pScenarioSelezionatoDallUtente.Costo2, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("risp.costo").Rows.Add("Costo complessivo [" & ch_euro & "]", (pScenarioSelezionatoDallUtente.Costo1).ToString("#,##0.0"), (pScenarioSelezionatoDallUtente.Costo2).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""))

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        ' Six chart series are gathered while the envelope and plant tables are built below. Two
        ' are envelope series (ante and post). Four are primary-energy series: renewable and
        ' non-renewable, each ante and post. Only GeneraChart_Confronto uses them.
        Dim pListaDatiGrafici_InvolucroOriginale As New List(Of Double)
        Dim pListaDatiGrafici_Involucro As New List(Of Double)
        Dim pListaDatiGrafici_EPren_Originale As New List(Of Double)
        Dim pListaDatiGrafici_EPnren_Originale As New List(Of Double)
        Dim pListaDatiGrafici_EPren As New List(Of Double)
        Dim pListaDatiGrafici_EPnren As New List(Of Double)

        pDataset = New DataSet
        ' t_ritorno is a single-row payback table: investment cost, economic saving, simple
        ' payback time and CO2 reduction.
        pDataset.Tables.Add("t_ritorno")
        pDataset.Tables("t_ritorno").Columns.Add("costoint", GetType(String))
        pDataset.Tables("t_ritorno").Columns.Add("rispecon", GetType(String))
        pDataset.Tables("t_ritorno").Columns.Add("tritsemp", GetType(String))
        pDataset.Tables("t_ritorno").Columns.Add("CO2", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("t_ritorno", String.Empty)
        alfields.Add(hfields)

        ' The CO2 reduction is ante minus post, positive when emissions drop: CO2_1 12.4 and CO2_2
        ' 8.9 print 3.5.
        Dim pDifferenzaCO2 As Double = pScenarioSelezionatoDallUtente.CO2_1 - pScenarioSelezionatoDallUtente.CO2_2
        ' The row is passed as one Object array, which Rows.Add accepts in place of separate
        ' arguments. The array order must follow the column order declared above.
        pDataset.Tables("t_ritorno").Rows.Add({pScenarioSelezionatoDallUtente.Costo.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.CostoDif.ToString("#,##0.0"), pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico.ToString("#,##0.0"), pDifferenzaCO2.ToString("#,##0.0")})

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        'INVOLUCRO OPACO
        If interventi(0) Then
            ' Opaque structures are E_STRUTTURA substitutions whose structure type is anything
            ' except E_FINESTRA. Two regions are merged: one with the before/after construction
            ' and one with area, U values and costs.
            pDataset = New DataSet

            pDataset.Tables.Add("opaco")
            pDataset.Tables("opaco").Columns.Add("intervento", GetType(String))
            pDataset.Tables("opaco").Columns.Add("StruAnte", GetType(String))
            pDataset.Tables("opaco").Columns.Add("StruPost", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("opaco", String.Empty)
            alfields.Add(hfields)

            ' The same type filter is repeated in both loops, so opaco and opaco2 list the same
            ' substitutions in the same order.
            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pSostituzione.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    pDataset.Tables("opaco").Rows.Add(pSostituzione.TestoSostituzione, pSostituzione.DescPrima, pSostituzione.DescDopo)
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet
            pDataset.Tables.Add("opaco2")
            pDataset.Tables("opaco2").Columns.Add("StruPost", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("SupInt", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("TrasmStruttAnte", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("TrasmStruttPost", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("opaco2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("opaco2", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pSostituzione.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    ' Area, U before, U after and the three costs use "N2", so 0.2849 prints 0.28.
                    ' CostoFisso comes from CostoAggiuntivo and CostoTot from CostoOutput.
                    pDataset.Tables("opaco2").Rows.Add(pSostituzione.DescDopo, _
                                                       pSostituzione.Area.ToString("N2"), _
                                                       pSostituzione.Uprima.ToString("N2"), pSostituzione.Udopo.ToString("N2"), _
                                                   pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'FINESTRE

        If interventi(1) Then

            ' Windows use the opposite filter to the opaque section: E_STRUTTURA substitutions
            ' whose structure type is E_FINESTRA. They fill fin and fin2, which have the same
            ' columns as opaco and opaco2.
            pDataset = New DataSet

            pDataset.Tables.Add("fin")
            pDataset.Tables("fin").Columns.Add("intervento", GetType(String))
            pDataset.Tables("fin").Columns.Add("StruAnte", GetType(String))
            pDataset.Tables("fin").Columns.Add("StruPost", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("fin", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pSostituzione.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    pDataset.Tables("fin").Rows.Add(pSostituzione.TestoSostituzione, pSostituzione.DescPrima, pSostituzione.DescDopo)
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet
            pDataset.Tables.Add("fin2")
            pDataset.Tables("fin2").Columns.Add("StruPost", GetType(String))
            pDataset.Tables("fin2").Columns.Add("SupInt", GetType(String))
            pDataset.Tables("fin2").Columns.Add("TrasmStruttAnte", GetType(String))
            pDataset.Tables("fin2").Columns.Add("TrasmStruttPost", GetType(String))
            pDataset.Tables("fin2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("fin2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("fin2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("fin2", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso pSostituzione.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                    pDataset.Tables("fin2").Rows.Add(pSostituzione.DescDopo, _
                                                 pSostituzione.Area.ToString("N2"), _
                                                  pSostituzione.Uprima.ToString("N2"), pSostituzione.Udopo.ToString("N2"), _
                                                  pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))

                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'SCHERMATURA
        If interventi(2) Then

            ' Shading compares, for each window, the solar factor with its existing shading
            ' against the factor after the proposed shading. It then lists each shading
            ' substitution with its costs.
            pDataset = New DataSet

            pDataset.Tables.Add("schermatura")
            pDataset.Tables("schermatura").Columns.Add("serramento", GetType(String))
            pDataset.Tables("schermatura").Columns.Add("SchermaturaAnte", GetType(String))
            pDataset.Tables("schermatura").Columns.Add("Trasp_gglshAnte", GetType(String))
            pDataset.Tables("schermatura").Columns.Add("SchermaturaPost", GetType(String))
            pDataset.Tables("schermatura").Columns.Add("Trasp_gglshPost", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("schermatura", String.Empty)
            alfields.Add(hfields)

            ' Maps window GUID to the shading to apply; the empty-string key stands for every
            ' window. The map stays Nothing when no shading substitution exists, which skips the
            ' window loop and leaves the first region empty.
            Dim pSchermatureFinestre As Dictionary(Of String, SostituzioneSchermatura) = Nothing

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then

                    If pSchermatureFinestre Is Nothing Then
                        pSchermatureFinestre = New Dictionary(Of String, SostituzioneSchermatura)
                    End If

                    ' For all-windows substitutions, only the first one is kept under the empty
                    ' key. For a list of windows, each GUID keeps the first substitution that
                    ' named it, and later duplicates are ignored.
                    If pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                        'tutti
                        If Not pSchermatureFinestre.ContainsKey("") Then pSchermatureFinestre.Add("", pSostituzione.Schermatura)
                    Else
                        For Each pGUIDFinestra As String In pSostituzione.Estensione
                            If Not pSchermatureFinestre.ContainsKey(pGUIDFinestra) Then pSchermatureFinestre.Add(pGUIDFinestra, pSostituzione.Schermatura)
                        Next
                    End If
                End If
            Next

            Dim pStringaPosizinoeAnte As String = ""
            Dim pStringaPosizionePost As String = ""
            If pSchermatureFinestre IsNot Nothing Then
                Dim pCollezionefinestre As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
                ' Windows are reloaded from the project database with sort mode 2 each time this
                ' section runs. Only windows present in the map produce rows, or every window when
                ' the empty key exists.
                pCollezionefinestre.RetrieveFromDB(pNomeDB, pProgettoCorrente, CType(2, Archivi.Elementi.clCollezioneFinestre.E_ORDINA), "", False, False)

                Dim Fggln As Double
                Dim Fggln2 As Double
                For Each pFinestra As Archivi.Elementi.Finestra In pCollezionefinestre

                    If pSchermatureFinestre.ContainsKey("") OrElse pSchermatureFinestre.ContainsKey(pFinestra.GUID) Then
                        ' The ante shading label is captured before the window object is changed
                        ' below.
                        Dim pSchermaturaAnte As String = SchermaturaDaIndiceAStringa(pFinestra.cmbTipoSchermaturaSolare)
                        ' A window-specific entry wins over the all-windows entry. A window named
                        ' in one substitution and also covered by an all-windows substitution gets
                        ' the specific shading.
                        If pSchermatureFinestre.ContainsKey(pFinestra.GUID) Then
                            'schermatura specifica finestra
                            settaSchermature(pStringaPosizinoeAnte, pStringaPosizionePost, pSchermatureFinestre(pFinestra.GUID))

                            ' Fggln is computed while the window still carries its current
                            ' shading. The shading type and ggl_sh_su_ggl are then overwritten in
                            ' memory, and the same call yields Fggln2. The two calls must stay on
                            ' either side of those assignments.
                            Fggln = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, pFinestra.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, pFinestra)

                            pFinestra.cmbTipoSchermaturaSolare = pSchermatureFinestre(pFinestra.GUID).TipoSchermatura
                            ' ggl_sh_su_ggl is recomputed from the new shading's curtain type,
                            ' transmission coefficient and curtain position.
                            pFinestra.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(pSchermatureFinestre(pFinestra.GUID).TipoTenda, pSchermatureFinestre(pFinestra.GUID).CoefficienteTrasmissione, pSchermatureFinestre(pFinestra.GUID).PosizioneTenda)
                            Fggln2 = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, pFinestra.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, pFinestra)
                        Else
                            ' Same ante-then-post sequence, using the all-windows shading instead.
                            If pSchermatureFinestre.ContainsKey("") Then
                                settaSchermature(pStringaPosizinoeAnte, pStringaPosizionePost, pSchermatureFinestre(""))

                                Fggln = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, pFinestra.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, pFinestra)

                                pFinestra.cmbTipoSchermaturaSolare = pSchermatureFinestre("").TipoSchermatura
                                pFinestra.ggl_sh_su_ggl = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(pSchermatureFinestre("").TipoTenda, pSchermatureFinestre("").CoefficienteTrasmissione, pSchermatureFinestre("").PosizioneTenda)
                                Fggln2 = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(6, pFinestra.primoCoeffTrasmSolare.g_gl_n * 0.9, pProgettoCorrente, pFinestra)
                            End If
                        End If

                        ' The SchermaturaPost cell takes the first string produced by
                        ' settaSchermature for the shading applied to this window. Both solar
                        ' factors are shown with "N2".
                        pDataset.Tables("schermatura").Rows.Add(pFinestra.Nome, pSchermaturaAnte, Fggln.ToString("N2"), pStringaPosizinoeAnte, Fggln2.ToString("N2"))

                    End If
                Next
            End If

            ' Merges one row per affected window; the region is empty when no shading substitution
            ' exists.
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            ' schermatura2 has one row per shading substitution, not per window: the two strings
            ' from settaSchermature plus the costs.
            pDataset = New DataSet
            pDataset.Tables.Add("schermatura2")
            pDataset.Tables("schermatura2").Columns.Add("SchermaturaPost", GetType(String))
            pDataset.Tables("schermatura2").Columns.Add("Posizione", GetType(String))
            pDataset.Tables("schermatura2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("schermatura2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("schermatura2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("schermatura2", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then

                    ' settaSchermature is called again for each substitution, so the strings
                    ' reflect this substitution rather than the last window processed above.
                    settaSchermature(pStringaPosizinoeAnte, pStringaPosizionePost, pSostituzione.Schermatura)

                    pDataset.Tables("schermatura2").Rows.Add(pStringaPosizinoeAnte, pStringaPosizionePost, _
                                                    pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))

                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'PELLICOLE
        If interventi(3) Then

            ' Films: for each affected window, the current g value and the value after the film.
            pDataset = New DataSet

            pDataset.Tables.Add("pellicole")
            pDataset.Tables("pellicole").Columns.Add("serramento", GetType(String))
            pDataset.Tables("pellicole").Columns.Add("Trasp_gglnAnte", GetType(String))
            pDataset.Tables("pellicole").Columns.Add("Trasp_gglnPost", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pellicole", String.Empty)
            alfields.Add(hfields)

            ' Same first-wins map as for shading: an empty key for all windows, GUID keys for
            ' listed windows.
            Dim pPellicoleFinestre As Dictionary(Of String, ApplicazionePellicola) = Nothing

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
                    If pPellicoleFinestre Is Nothing Then pPellicoleFinestre = New Dictionary(Of String, ApplicazionePellicola)
                    If pSostituzione.EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                        'tutti
                        If Not pPellicoleFinestre.ContainsKey("") Then pPellicoleFinestre.Add("", pSostituzione.Pellicola)
                    Else
                        For Each pGUIDFinestra As String In pSostituzione.Estensione
                            If Not pPellicoleFinestre.ContainsKey(pGUIDFinestra) Then pPellicoleFinestre.Add(pGUIDFinestra, pSostituzione.Pellicola)
                        Next
                    End If
                End If
            Next

            If pPellicoleFinestre IsNot Nothing Then
                Dim pTrasp_Ggln As String = ""
                Dim pCollezionefinestre As New Archivi.Elementi.clCollezioneFinestre(pFoldertemp)
                pCollezionefinestre.RetrieveFromDB(pNomeDB, pProgettoCorrente, CType(2, Archivi.Elementi.clCollezioneFinestre.E_ORDINA), "", False, False)
                For Each pFinestra As Archivi.Elementi.Finestra In pCollezionefinestre

                    If pPellicoleFinestre.ContainsKey("") OrElse pPellicoleFinestre.ContainsKey(pFinestra.GUID) Then

                        If pPellicoleFinestre.ContainsKey(pFinestra.GUID) Then
                            ' With Ggln_Fisso the film's own Ggln is used; otherwise the window's
                            ' g is reduced by the percentage. Example: Ggln_Percentuale 30 and
                            ' g_gl_n 0.60 give (100 − 30) × 0.60 / 100 = 0.42. IIf evaluates both
                            ' branches. CStr is applied without "N2", so this value is not rounded
                            ' like the ante column.
                            pTrasp_Ggln = CStr(IIf(pPellicoleFinestre(pFinestra.GUID).Ggln_Fisso, pPellicoleFinestre(pFinestra.GUID).Ggln, (100.0 - pPellicoleFinestre(pFinestra.GUID).Ggln_Percentuale) * pFinestra.primoCoeffTrasmSolare.g_gl_n / 100))

                        Else
                            If pPellicoleFinestre.ContainsKey("") Then
                                pTrasp_Ggln = CStr(IIf(pPellicoleFinestre("").Ggln_Fisso, pPellicoleFinestre("").Ggln, (100.0 - pPellicoleFinestre("").Ggln_Percentuale) * pFinestra.primoCoeffTrasmSolare.g_gl_n / 100))
                            End If
                        End If
                        ' The ante g is printed with "N2". pTrasp_Ggln is always set for a window
                        ' that reaches this line, because one of the two keys is present.
                        pDataset.Tables("pellicole").Rows.Add(pFinestra.Nome, _
                                                              pFinestra.primoCoeffTrasmSolare.g_gl_n.ToString("N2"), pTrasp_Ggln)
                    End If
                Next

            End If

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            'legenda capitoli pellicole

            pDataset = New DataSet

            ' pellicole2 lists each film substitution with its costs, however many windows it
            ' covers.
            pDataset.Tables.Add("pellicole2")
            pDataset.Tables("pellicole2").Columns.Add("intervento", GetType(String))
            pDataset.Tables("pellicole2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("pellicole2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("pellicole2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pellicole2", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then

                    pDataset.Tables("pellicole2").Rows.Add(pSostituzione.TestoSostituzione, _
                                                    pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'GENERATORI DI CALORE
        If interventi(4) Then

            ' Heating generator replacements: each E_GENERATORE substitution whose existing plant
            ' serves heating or DHW fills three regions in turn (costs, ante generators, post
            ' generators). The template groups are therefore filled once per qualifying
            ' substitution.
            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then

                    ' Both plants are found in the building's plant list by GUID.
                    ' Carica_INPUT_Generatori is called before Serve_H and Serve_W are read and
                    ' before generatori_XML is iterated.
                    Dim pCentrale_Ante As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire)
                    pCentrale_Ante.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)
                    ' Plants serving neither heating nor DHW are skipped here. The interventi(9)
                    ' section applies a Serve_C test to the same substitutions, so a plant serving
                    ' both appears in both sections.
                    If Not (pCentrale_Ante.Serve_H OrElse pCentrale_Ante.Serve_W) Then Continue For

                    Dim pCentrale_Dopo As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleNuova)
                    pCentrale_Dopo.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)

                    ' A fresh DataSet is built inside the loop, so each substitution's cost row
                    ' merges on its own.
                    pDataset = New DataSet

                    pDataset.Tables.Add("gen_risc")
                    pDataset.Tables("gen_risc").Columns.Add("intervento", GetType(String))
                    pDataset.Tables("gen_risc").Columns.Add("CostoUnitario", GetType(String))
                    pDataset.Tables("gen_risc").Columns.Add("CostoFisso", GetType(String))
                    pDataset.Tables("gen_risc").Columns.Add("CostoTot", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_risc", String.Empty)
                    alfields.Add(hfields)

                    pDataset.Tables("gen_risc").Rows.Add(pSostituzione.TestoSostituzione, _
                                       pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))

                    ' Merges this substitution's cost row before its generator tables are built.
                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

                    pDataset = New DataSet

                    pDataset.Tables.Add("gen_risc1")
                    pDataset.Tables("gen_risc1").Columns.Add("Nomegeneratore", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("MarcaCaldaia", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("ModelloCaldaia", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("CombustGen", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("FluidoGen", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("PnGen", GetType(String))
                    pDataset.Tables("gen_risc1").Columns.Add("Rend100", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_risc1", String.Empty)
                    alfields.Add(hfields)

                    ' pStringaTipoSI is not reset for each generator. A generator whose plant or
                    ' system is not found repeats the previous label, which is empty for the first
                    ' generator.
                    Dim pStringaTipoSI As String = ""

                    'schermata temperature
                    If Not IsNothing(pCentrale_Ante.generatori_XML) Then
                        For Each pGenerator As Archivi.clGeneratoreBase_XML In pCentrale_Ante.generatori_XML

                            ' Two nested searches resolve the distribution type. The first finds
                            ' the plant whose GUID equals the generator's GUID_appartenenza. The
                            ' second finds the heating system referenced by that plant's
                            ' GUID_SI_H.
                            For Each pCentrale As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If pCentrale.GUID = pGenerator.GUID_appartenenza Then

                                    For Each pSistema As Archivi.cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                                        If pSistema.GUID = pCentrale.GUID_SI_H Then

                                            ' Aeraulico maps to "Aria", Idronico to "Acqua" and
                                            ' Diretto to "Diretto"; any other type keeps the
                                            ' previous label.
                                            Select Case pSistema.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    pStringaTipoSI = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    pStringaTipoSI = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    pStringaTipoSI = "Diretto"
                                            End Select
                                            ' This Exit For stops at the first matching system;
                                            ' the outer one stops at the first matching plant.
                                            Exit For
                                        End If
                                    Next
                                    Exit For

                                End If
                            Next

                            ' Pn(False, False) and Eta100() come from the generator object and are
                            ' shown with "N2".
                            pDataset.Tables("gen_risc1").Rows.Add(pGenerator.NomeGeneratore,
                                                           pGenerator.Marca,
                                                           pGenerator.Modello,
                                                           pGenerator.Combustibile,
                                                           pStringaTipoSI,
                                                           pGenerator.Pn(False, False).ToString("N2"),
                                                           pGenerator.Eta100().ToString("N2"))

                        Next
                    End If

                    ' Merges the generators of the plant being replaced.
                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

                    'generatore opzione 2

                    pDataset = New DataSet

                    ' gen_risc2 repeats the same columns for the generators of the new plant,
                    ' using the same plant and system lookups.
                    pDataset.Tables.Add("gen_risc2")
                    pDataset.Tables("gen_risc2").Columns.Add("Nomegeneratore", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("MarcaCaldaia", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("ModelloCaldaia", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("CombustGen", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("FluidoGen", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("PnGen", GetType(String))
                    pDataset.Tables("gen_risc2").Columns.Add("Rend100", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_risc2", String.Empty)
                    alfields.Add(hfields)

                    ' A plant with no loaded generators leaves this table empty, and its region is
                    ' removed.
                    If Not IsNothing(pCentrale_Dopo.generatori_XML) Then
                        For Each pGenerator As Archivi.clGeneratoreBase_XML In pCentrale_Dopo.generatori_XML

                            For Each pCentrale As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If pCentrale.GUID = pGenerator.GUID_appartenenza Then

                                    For Each pSistema As Archivi.cl_SistemaImpiantistico_H In ClGlobal.edificio.SistemiImpiantistici_H
                                        If pSistema.GUID = pCentrale.GUID_SI_H Then

                                            Select Case pSistema.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    pStringaTipoSI = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    pStringaTipoSI = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    pStringaTipoSI = "Diretto"
                                            End Select
                                            Exit For
                                        End If
                                    Next
                                    Exit For

                                End If
                            Next

                            pDataset.Tables("gen_risc2").Rows.Add(pGenerator.NomeGeneratore,
                                                           pGenerator.Marca,
                                                           pGenerator.Modello,
                                                           pGenerator.Combustibile,
                                                           pStringaTipoSI,
                                                           pGenerator.Pn(False, False).ToString("N2"),
                                                           pGenerator.Eta100().ToString("N2"))

                        Next
                    End If

                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'VALVOLE REGOLAZIONE
        If interventi(5) Then

            ' Regulation valves: one descriptive row and one technical row per E_VALVOLE
            ' substitution.
            pDataset = New DataSet

            pDataset.Tables.Add("Termreg")
            pDataset.Tables("Termreg").Columns.Add("intervento", GetType(String))
            pDataset.Tables("Termreg").Columns.Add("DescSistTermreg", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("Termreg", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE Then
                    pDataset.Tables("Termreg").Rows.Add(pSostituzione.TestoSostituzione, pSostituzione.Descrizione)
                End If

            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet

            pDataset.Tables.Add("Termreg2")
            pDataset.Tables("Termreg2").Columns.Add("n_valvole", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("Tipo_Termreg", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("SistTermreg", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("eta_Termreg", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("Termreg2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("Termreg2", String.Empty)
            alfields.Add(hfields)

            ' A single clValvoleRegolazione instance is reloaded from each substitution's file.
            ' str_Termreg and str_SistTermreg keep the previous substitution's text when an enum
            ' value has no Case.
            Dim pValvolaremp As New clValvoleRegolazione
            Dim str_Termreg As String = ""
            Dim str_SistTermreg As String = ""
            Dim num_eta_Termreg As Double

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE Then
                    pValvolaremp.Carica(pSostituzione.fileValvoleRegolazione)

                    '   valori dal file caricato

                    Select Case pValvolaremp.cmbTipoRegolazione
                        Case clValvoleRegolazione.E_TIPO_REGOLAZIONEs.PerZona : str_Termreg = "Solo di zona"
                        Case clValvoleRegolazione.E_TIPO_REGOLAZIONEs.PerSingoloAmbiente : str_Termreg = "solo per singolo ambiente"
                    End Select

                    ' Maps the control characteristic to text; the proportional variants carry
                    ' their band in °C.
                    Select Case pValvolaremp.cmbCaratteristicheRegolazione
                        Case clValvoleRegolazione.E_TIPO_SISTEMA_REGOLAZIONEs.On_Off : str_SistTermreg = "On off"
                        Case clValvoleRegolazione.E_TIPO_SISTEMA_REGOLAZIONEs.PI_o_PID : str_SistTermreg = "PI o PID"
                        Case clValvoleRegolazione.E_TIPO_SISTEMA_REGOLAZIONEs.P_05 : str_SistTermreg = "P banda prop. 0,5 °C"
                        Case clValvoleRegolazione.E_TIPO_SISTEMA_REGOLAZIONEs.P_1 : str_SistTermreg = "P banda prop. 1 °C"
                        Case clValvoleRegolazione.E_TIPO_SISTEMA_REGOLAZIONEs.P_2 : str_SistTermreg = "P banda prop. 2 °C"
                    End Select

                    ' The regulation efficiency is computed from the loaded regulation type and
                    ' characteristic, with True and 0 as fixed extra arguments. It is printed with
                    ' three decimals, so 0.9949 prints 0.995.
                    num_eta_Termreg = Archivi.cl_Ramificazione_H.Calcola_EtaRg_2013(pValvolaremp.cmbTipoRegolazione, pValvolaremp.cmbCaratteristicheRegolazione, True, 0)
                    ' Quantita is passed unformatted, so its text follows the default conversion
                    ' of its type rather than a format string.
                    pDataset.Tables("Termreg2").Rows.Add(pSostituzione.CostoIntervento.Quantita, _
                                                         str_Termreg, _
                                                         str_SistTermreg, _
                                                         num_eta_Termreg.ToString("N3"), _
                                                         pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'POMPE DI CIRCOLAZIONE
        If interventi(6) Then

            ' Circulation pumps: a name row per E_POMPE_CIRCOLAZIONE substitution, then operating
            ' mode, auxiliary power and costs.
            pDataset = New DataSet

            pDataset.Tables.Add("pompe_circ")
            pDataset.Tables("pompe_circ").Columns.Add("intervento", GetType(String))
            pDataset.Tables("pompe_circ").Columns.Add("NomeSistema", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pompe_circ", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    pDataset.Tables("pompe_circ").Rows.Add(pSostituzione.TestoSostituzione, pSostituzione.DescPrima)
                End If

            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet

            pDataset.Tables.Add("pompe_circ2")
            pDataset.Tables("pompe_circ2").Columns.Add("Funz_pompe_circ", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("Wauxd", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pompe_circ2", String.Empty)
            alfields.Add(hfields)

            Dim Aux_Funz As String = ""

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then

                    ' Only two operating modes have text. Any other value keeps the previous
                    ' substitution's Aux_Funz, which is empty for the first.
                    Select Case pSostituzione.Ausiliari_Funzionamento
                        Case Archivi.cl_SistemaAusiliariBase.E_AUSILIARI_FUNZIONAMENTO.FunzionamentoContinuoPortataCostante
                            Aux_Funz = "Funzionamento continuo a portata costante"
                        Case Archivi.cl_SistemaAusiliariBase.E_AUSILIARI_FUNZIONAMENTO.FunzionamentoIntermittentePortataCostanteOcontinuoPortataVariabile
                            Aux_Funz = "Funzionamento intermittente a portata costante o continuo a portata variabile"
                    End Select

                    pDataset.Tables("pompe_circ2").Rows.Add(Aux_Funz, _
                                                          pSostituzione.Ausiliari_Potenza.ToString("N2"), _
                                                          pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If

            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'UNITA’ TRATTAMENTO ARIA
        If interventi(7) Then

            ' Heating air-handling units: one wide row per E_UTA substitution whose existing unit
            ' serves heating. Ante columns come first, then the same columns with suffix 2 for the
            ' new unit, then costs.
            pDataset = New DataSet

            pDataset.Tables.Add("UTA_risc")
            pDataset.Tables("UTA_risc").Columns.Add("intervento", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("UTAname", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("portataUTA", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Sirecupero", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Etarecup", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Auxmand", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Auxrit", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Tipobattrisc", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Tipobattraff", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("UTAname2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("portataUTA2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Sirecupero2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Etarecup2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Auxmand2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Auxrit2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Tipobattrisc2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("Tipobattraff2", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("UTA_risc").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("UTA_risc", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then

                    ' Units are looked up in the building's UTA list. The Serve_H test runs before
                    ' the new unit is looked up.
                    Dim pCentrale_Ante As Archivi.cl_UTA = ClGlobal.edificio.UTA.Find(pSostituzione.GUIDCentraleDaSostuire)
                    If Not pCentrale_Ante.Serve_H Then Continue For

                    Dim pCentrale_Dopo As Archivi.cl_UTA = ClGlobal.edificio.UTA.Find(pSostituzione.GUIDCentraleNuova)
                    ' Helper methods of this class turn pre/post-heating and pre-cooling types
                    ' into text for both units.
                    Dim PreRiscal_ante As String = tipoPreriscUTAdaIndiceAStringa(pCentrale_Ante.PrePostRiscaldamento_Tipo)
                    Dim PreRiscal_dopo As String = tipoPreriscUTAdaIndiceAStringa(pCentrale_Dopo.PrePostRiscaldamento_Tipo)
                    Dim PreRaffre_ante As String = tipoPreraffUTAdaIndiceAStringa(pCentrale_Ante.PreRaffrescamento_Tipo)
                    Dim PreRaffre_dopo As String = tipoPreraffUTAdaIndiceAStringa(pCentrale_Dopo.PreRaffrescamento_Tipo)

                    ' Heat recovery prints "SI" with its nominal efficiency in "N2", or "NO" with
                    ' "-" when the unit has none.
                    pDataset.Tables("UTA_risc").Rows.Add(pSostituzione.TestoSostituzione, _
                                                      pCentrale_Ante.Nome, _
                                                      pCentrale_Ante.VentilatoreMandata_PortataNom.ToString("N2"), _
                                                      If(pCentrale_Ante.boolRecuperoCalore, "SI", "NO"), _
                                                    If(pCentrale_Ante.boolRecuperoCalore, pCentrale_Ante.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), _
                                                    pCentrale_Ante.VentilatoreMandata_AssEle.ToString("N2"), _
                                                    pCentrale_Ante.VentilatoreRipresa_AssEle.ToString("N2"), _
                                                     PreRiscal_ante, PreRaffre_ante, _
                                                      pCentrale_Dopo.Nome, _
                                                      pCentrale_Dopo.VentilatoreMandata_PortataNom.ToString("N2"), _
                                                       If(pCentrale_Dopo.boolRecuperoCalore, "SI", "NO"), _
                                                   If(pCentrale_Dopo.boolRecuperoCalore, pCentrale_Dopo.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), _
                                                    pCentrale_Dopo.VentilatoreMandata_AssEle.ToString("N2"), _
                                                    pCentrale_Dopo.VentilatoreRipresa_AssEle.ToString("N2"), _
                                                     PreRiscal_dopo, PreRaffre_dopo, _
                                                  pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'CONTABILIZZAZIONE
        If interventi(8) Then
            ' Metering: one row per E_CONTABILIZZAZIONE substitution. desc_contab always receives
            ' the literal text "Descrizione".
            pDataset = New DataSet

            pDataset.Tables.Add("contab")
            pDataset.Tables("contab").Columns.Add("intervento", GetType(String))
            pDataset.Tables("contab").Columns.Add("desc_contab", GetType(String))
            pDataset.Tables("contab").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("contab").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("contab").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("contab", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE Then

                    pDataset.Tables("contab").Rows.Add(pSostituzione.TestoSostituzione, "Descrizione", pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        ' Cooling generators follow the same structure as the heating generator block but test
        ' Serve_C. They fill gen_raff, gen_raff1 and gen_raff2, and resolve the distribution type
        ' through the cooling systems via GUID_SI_C.
        If interventi(9) Then

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    ' As in the heating block, generators are loaded before Serve_C is tested.
                    Dim pCentrale_Ante As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleDaSostuire)
                    pCentrale_Ante.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)
                    If Not pCentrale_Ante.Serve_C Then Continue For

                    Dim pCentrale_Dopo As Archivi.cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(pSostituzione.GUIDCentraleNuova)
                    pCentrale_Dopo.Carica_INPUT_Generatori(ClGlobal.edificio, pProgettoCorrente, pFoldertemp)

                    pDataset = New DataSet

                    pDataset.Tables.Add("gen_raff")
                    pDataset.Tables("gen_raff").Columns.Add("intervento", GetType(String))
                    pDataset.Tables("gen_raff").Columns.Add("CostoUnitario", GetType(String))
                    pDataset.Tables("gen_raff").Columns.Add("CostoFisso", GetType(String))
                    pDataset.Tables("gen_raff").Columns.Add("CostoTot", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_raff", String.Empty)
                    alfields.Add(hfields)

                    pDataset.Tables("gen_raff").Rows.Add(pSostituzione.TestoSostituzione, _
                                       pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))

                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

                    ' One pStringaTipoSI serves both the ante and post tables of a substitution,
                    ' so a failed lookup in gen_raff2 shows the last value from gen_raff1.
                    Dim pStringaTipoSI As String = ""

                    'generatore opzione 1
                    pDataset = New DataSet

                    pDataset.Tables.Add("gen_raff1")
                    pDataset.Tables("gen_raff1").Columns.Add("Nomegeneratore", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("MarcaCaldaia", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("ModelloCaldaia", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("CombustGen", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("FluidoGen", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("PnGen", GetType(String))
                    pDataset.Tables("gen_raff1").Columns.Add("Rend100", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_raff1", String.Empty)
                    alfields.Add(hfields)

                    If Not IsNothing(pCentrale_Ante.generatori_XML) Then
                        For Each pGenerator As Archivi.clGeneratoreBase_XML In pCentrale_Ante.generatori_XML

                            For Each pCentrale As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If pCentrale.GUID = pGenerator.GUID_appartenenza Then

                                    ' The system search here uses SistemiImpiantistici_C and the
                                    ' plant's GUID_SI_C instead of the heating references.
                                    For Each pSistema As Archivi.cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                                        If pSistema.GUID = pCentrale.GUID_SI_C Then

                                            Select Case pSistema.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    pStringaTipoSI = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    pStringaTipoSI = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    pStringaTipoSI = "Diretto"
                                            End Select
                                            Exit For
                                        End If
                                    Next
                                    Exit For

                                End If
                            Next

                            pDataset.Tables("gen_raff1").Rows.Add(pGenerator.NomeGeneratore,
                                                           pGenerator.Marca,
                                                           pGenerator.Modello,
                                                           pGenerator.Combustibile,
                                                           pStringaTipoSI,
                                                           pGenerator.Pn(False, False).ToString("N2"),
                                                           pGenerator.Eta100().ToString("N2"))

                        Next
                    End If

                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

                    'generatore opzione 2
                    pDataset = New DataSet

                    pDataset.Tables.Add("gen_raff2")
                    pDataset.Tables("gen_raff2").Columns.Add("Nomegeneratore", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("MarcaCaldaia", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("ModelloCaldaia", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("CombustGen", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("FluidoGen", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("PnGen", GetType(String))
                    pDataset.Tables("gen_raff2").Columns.Add("Rend100", GetType(String))

                    alfields.Clear()
                    hfields = New DictionaryEntry("gen_raff2", String.Empty)
                    alfields.Add(hfields)

                    If Not IsNothing(pCentrale_Dopo.generatori_XML) Then
                        ' The loop variable is named pPompa, but it walks the new plant's
                        ' generators exactly like the gen_raff1 loop.
                        For Each pPompa As Archivi.clGeneratoreBase_XML In pCentrale_Dopo.generatori_XML

                            For Each pCentrale As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
                                If pCentrale.GUID = pPompa.GUID_appartenenza Then

                                    For Each pSistema As Archivi.cl_SistemaImpiantistico_C In ClGlobal.edificio.SistemiImpiantistici_C
                                        If pSistema.GUID = pCentrale.GUID_SI_C Then

                                            Select Case pSistema.Tipologia
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                                                    pStringaTipoSI = "Aria"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                                                    pStringaTipoSI = "Acqua"
                                                Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                                                    pStringaTipoSI = "Diretto"
                                            End Select
                                            Exit For
                                        End If
                                    Next
                                    Exit For

                                End If
                            Next

                            pDataset.Tables("gen_raff2").Rows.Add(pPompa.NomeGeneratore,
                                                           pPompa.Marca,
                                                           pPompa.Modello,
                                                           pPompa.Combustibile,
                                                           pStringaTipoSI,
                                                           pPompa.Pn(False, False).ToString("N2"),
                                                           pPompa.Eta100().ToString("N2"))

                        Next
                    End If
                    doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'POMPE DI CIRCOLAZIONE
        If interventi(10) Then

            ' interventi(10) builds the same pompe_circ and pompe_circ2 tables as interventi(6),
            ' from the same substitutions and with the same columns.
            pDataset = New DataSet

            pDataset.Tables.Add("pompe_circ")
            pDataset.Tables("pompe_circ").Columns.Add("intervento", GetType(String))
            pDataset.Tables("pompe_circ").Columns.Add("NomeSistema", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pompe_circ", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
                    pDataset.Tables("pompe_circ").Rows.Add(pSostituzione.TestoSostituzione, pSostituzione.DescPrima)
                End If

            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet

            pDataset.Tables.Add("pompe_circ2")
            pDataset.Tables("pompe_circ2").Columns.Add("Funz_pompe_circ", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("Wauxd", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("pompe_circ2").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("pompe_circ2", String.Empty)
            alfields.Add(hfields)

            Dim Aux_Funz As String = ""

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then

                    Select Case pSostituzione.Ausiliari_Funzionamento
                        Case Archivi.cl_SistemaAusiliariBase.E_AUSILIARI_FUNZIONAMENTO.FunzionamentoContinuoPortataCostante
                            Aux_Funz = "Funzionamento continuo a portata costante"
                        Case Archivi.cl_SistemaAusiliariBase.E_AUSILIARI_FUNZIONAMENTO.FunzionamentoIntermittentePortataCostanteOcontinuoPortataVariabile
                            Aux_Funz = "Funzionamento intermittente a portata costante o continuo a portata variabile"
                    End Select

                    pDataset.Tables("pompe_circ2").Rows.Add(Aux_Funz, _
                                                          pSostituzione.Ausiliari_Potenza.ToString("N2"), _
                                                          pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If

            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'UNITA’ TRATTAMENTO ARIA
        If interventi(11) Then

            ' Cooling air-handling units: the same columns as UTA_risc, but in table UTA_raff. A
            ' unit is kept only when the existing one serves cooling.
            pDataset = New DataSet

            pDataset.Tables.Add("UTA_raff")
            pDataset.Tables("UTA_raff").Columns.Add("intervento", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("UTAname", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("portataUTA", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Sirecupero", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Etarecup", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Auxmand", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Auxrit", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Tipobattrisc", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Tipobattraff", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("UTAname2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("portataUTA2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Sirecupero2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Etarecup2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Auxmand2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Auxrit2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Tipobattrisc2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("Tipobattraff2", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("UTA_raff").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("UTA_raff", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni

                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then

                    Dim pCentrale_Ante As Archivi.cl_UTA = ClGlobal.edificio.UTA.Find(pSostituzione.GUIDCentraleDaSostuire)
                    ' Serve_C replaces the Serve_H test used by the heating version.
                    If Not pCentrale_Ante.Serve_C Then Continue For
                    Dim pCentrale_Dopo As Archivi.cl_UTA = ClGlobal.edificio.UTA.Find(pSostituzione.GUIDCentraleNuova)
                    Dim PreRiscal_ante As String = tipoPreriscUTAdaIndiceAStringa(pCentrale_Ante.PrePostRiscaldamento_Tipo)
                    Dim PreRiscal_dopo As String = tipoPreriscUTAdaIndiceAStringa(pCentrale_Dopo.PrePostRiscaldamento_Tipo)
                    Dim PreRaffre_ante As String = tipoPreraffUTAdaIndiceAStringa(pCentrale_Ante.PreRaffrescamento_Tipo)
                    Dim PreRaffre_dopo As String = tipoPreraffUTAdaIndiceAStringa(pCentrale_Dopo.PreRaffrescamento_Tipo)

                    pDataset.Tables("UTA_raff").Rows.Add(pSostituzione.TestoSostituzione, _
                                                      pCentrale_Ante.Nome, _
                                                      pCentrale_Ante.VentilatoreMandata_PortataNom.ToString("N2"), _
                                                      If(pCentrale_Ante.boolRecuperoCalore, "SI", "NO"), _
                                                    If(pCentrale_Ante.boolRecuperoCalore, pCentrale_Ante.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), _
                                                    pCentrale_Ante.VentilatoreMandata_AssEle.ToString("N2"), _
                                                    pCentrale_Ante.VentilatoreRipresa_AssEle.ToString("N2"), _
                                                     PreRiscal_ante, PreRaffre_ante, _
                                                      pCentrale_Dopo.Nome, _
                                                      pCentrale_Dopo.VentilatoreMandata_PortataNom.ToString("N2"), _
                                                      If(pCentrale_Dopo.boolRecuperoCalore, "SI", "NO"), _
                                                    If(pCentrale_Dopo.boolRecuperoCalore, pCentrale_Dopo.RecuperoCalore_PercEfficienzaNom.ToString("N2"), "-"), _
                                                    pCentrale_Dopo.VentilatoreMandata_AssEle.ToString("N2"), _
                                                    pCentrale_Dopo.VentilatoreRipresa_AssEle.ToString("N2"), _
                                                     PreRiscal_dopo, PreRaffre_dopo, _
                                                  pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'VENTILAZIONE MECCANICA
        If interventi(12) Then

            ' Mechanical ventilation: one row per E_VENTILAZIONE_MECCANICA substitution, read from
            ' the XML of the proposed ventilation model.
            pDataset = New DataSet

            pDataset.Tables.Add("gVMC")
            pDataset.Tables("gVMC").Columns.Add("intervento", GetType(String))
            pDataset.Tables("gVMC").Columns.Add("Tipo_diffusore", GetType(String))
            pDataset.Tables("gVMC").Columns.Add("Funz_ventilatori", GetType(String))
            pDataset.Tables("gVMC").Columns.Add("Pot_el_ventilatori", GetType(String)) 'Wfan,pre
            pDataset.Tables("gVMC").Columns.Add("portata_in", GetType(String)) 'Qve_sup
            pDataset.Tables("gVMC").Columns.Add("u.m.imm", GetType(String)) 'm3/h
            pDataset.Tables("gVMC").Columns.Add("portata_ext", GetType(String)) 'Qve_ext
            pDataset.Tables("gVMC").Columns.Add("u.m.ext", GetType(String)) 'm3/h
            pDataset.Tables("gVMC").Columns.Add("etaH_vmc", GetType(String)) 'eta_hru_eff
            pDataset.Tables("gVMC").Columns.Add("etaC_vmc", GetType(String)) 'eta_hru_eff
            pDataset.Tables("gVMC").Columns.Add("etaV_vmc", GetType(String)) 'eta_hru_eff
            pDataset.Tables("gVMC").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("gVMC").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("gVMC").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("gVMC", String.Empty)
            alfields.Add(hfields)

            Dim n_precool_nu As String = ""
            Dim tipobatt_nu As String = ""
            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA Then
                    ' A new collection is created for each substitution and filled from
                    ' VentilazioneGenerale. Entry 0 supplies the diffuser, fan mode, power and
                    ' flows. Entries 0, 1 and 2 supply the three recovery efficiencies for the
                    ' etaH, etaC and etaV columns.
                    Dim ventelle As New Archivi.Edificio.clLocale_Ventilazione_Collezione_Servizio(False)

                    ventelle.FromXML(pSostituzione.VentilazioneGenerale) 'modello
                    ' Flows are multiplied by 3600 and labelled m³/h when mch is set; otherwise
                    ' they are shown unscaled as m³/s. For example, qve_sup 0.05 becomes 180 m³/h.
                    ' The IIf result is an Object, so the flow is not formatted with "N2" like the
                    ' other numbers.
                    pDataset.Tables("gVMC").Rows.Add(pSostituzione.TestoSostituzione, _
                                                          ventelle(0).PortataDiretta.PortataMeccanica.Stringa_TipologiaDiffusore, _
                                                          Archivi.Edificio.clLocale_Ventilazione_PortataMeccanica.Stringa_FunzionamentoVentilatori(ventelle(0).PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori), _
                                                          ventelle(0).Waux.ToString("N2"), _
                                                          ventelle(0).PortataDiretta.PortataMeccanica.qve_sup * IIf(ventelle(0).PortataDiretta.PortataMeccanica.mch, 3600, 1), _
                                                          IIf(ventelle(0).PortataDiretta.PortataMeccanica.mch, "m³/h", "m³/s"), _
                                                          ventelle(0).PortataDiretta.PortataMeccanica.qve_ext * IIf(ventelle(0).PortataDiretta.PortataMeccanica.mch, 3600, 1), _
                                                          IIf(ventelle(0).PortataDiretta.PortataMeccanica.mch, "m³/h", "m³/s"), _
                                                          ventelle(0).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), _
                                                          ventelle(1).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), _
                                                          ventelle(2).PortataDiretta.PortataMeccanica.Eta_hru_eff.ToString("N2"), _
                                                          pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), _
                                                           pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If


        'RIQUALIFICAZIONE ILLUMINAZIONE
        If interventi(13) Then

            ' Lighting: a summary row per RELAMPING substitution, then interior and exterior lamp
            ' tables with type and efficiency before and after.
            pDataset = New DataSet

            pDataset.Tables.Add("gILL")
            pDataset.Tables("gILL").Columns.Add("intervento", GetType(String))
            pDataset.Tables("gILL").Columns.Add("Relamp_Int", GetType(String))
            pDataset.Tables("gILL").Columns.Add("Controllo_luce", GetType(String))
            pDataset.Tables("gILL").Columns.Add("Controllo_presenza", GetType(String))
            pDataset.Tables("gILL").Columns.Add("Relamp_Est", GetType(String))
            pDataset.Tables("gILL").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("gILL").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("gILL").Columns.Add("CostoTot", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("gILL", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then

                    ' Interior and exterior relamping are marked "X" when active, otherwise a
                    ' single space. Static helpers of cl_INPUT_Illuminazione turn the control
                    ' systems into text.
                    pDataset.Tables("gILL").Rows.Add(pSostituzione.TestoSostituzione, _
                                                          If(pSostituzione.Relamping_Interno, "X", " "), _
                                                          Archivi.cl_INPUT_Illuminazione.SISTEMA_CONTROLLO_LUCE_ARTIFICIALE_Da_Enum_a_String(pSostituzione.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno), _
                                                          Archivi.cl_INPUT_Illuminazione.TIPO_SISTEMA_CONTROLLO_PRESENZA_Da_Enum_a_String(pSostituzione.Relamping_SistemaControlloPresenza_Interno), _
                                                          If(pSostituzione.Relamping_Esterno, "X", " "), _
                                                          pSostituzione.CostoIntervento.CostoUnitario.ToString("N2"), pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2"), pSostituzione.CostoOutput.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            pDataset = New DataSet

            pDataset.Tables.Add("Ill_int")
            pDataset.Tables("Ill_int").Columns.Add("Tipo_lampade_ante", GetType(String))
            pDataset.Tables("Ill_int").Columns.Add("eff_lampade_ante", GetType(String))
            pDataset.Tables("Ill_int").Columns.Add("Tipo_lampade_post", GetType(String))
            pDataset.Tables("Ill_int").Columns.Add("eff_lampade_post", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("Ill_int", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then

                    ' tipoLampadaDaIndiceAString converts lamp types, and efficiencies use "N2". A
                    ' row is written for every relamping substitution even when interior relamping
                    ' is off; the exterior table works the same way.
                    pDataset.Tables("Ill_int").Rows.Add(tipoLampadaDaIndiceAString(pSostituzione.Relamping_Interno_StatoDiFatto), _
                                                        pSostituzione.Relamping_Interno_Efficienza_Prima.ToString("N2"), _
                                                        tipoLampadaDaIndiceAString(pSostituzione.Relamping_Interno_New), _
                                                           pSostituzione.Relamping_Interno_Efficienza_Dopo.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet

            pDataset.Tables.Add("Ill_ext")
            pDataset.Tables("Ill_ext").Columns.Add("Tipo_lampade_ante", GetType(String))
            pDataset.Tables("Ill_ext").Columns.Add("eff_lampade_ante", GetType(String))
            pDataset.Tables("Ill_ext").Columns.Add("Tipo_lampade_post", GetType(String))
            pDataset.Tables("Ill_ext").Columns.Add("eff_lampade_post", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("Ill_ext", String.Empty)
            alfields.Add(hfields)

            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING Then

                    pDataset.Tables("Ill_ext").Rows.Add(tipoLampadaDaIndiceAString(pSostituzione.Relamping_Esterno_StatoDiFatto), _
                                                        pSostituzione.Relamping_Esterno_Efficienza_Prima.ToString("N2"), _
                                                        tipoLampadaDaIndiceAString(pSostituzione.Relamping_Esterno_New), _
                                                           pSostituzione.Relamping_Esterno_Efficienza_Dopo.ToString("N2"))
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        End If

        'SISTEMA BACS
        If interventi(17) Then

            ' BACS: a summary row for the first E_BACS substitution, then one gate table per
            ' service (heating, DHW, cooling, ventilation, lighting, shading). Each gate table is
            ' filled only if the building has that service.
            pDataset = New DataSet
            pDataset.Tables.Add("gBACS")
            pDataset.Tables("gBACS").Columns.Add("intervento", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_SP", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_SP", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_RT", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_RT", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_FD", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_FD", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_RPR", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_RPR", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_RES", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_RES", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_HRC", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_HRC", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("BMS_SG", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("classe_BMS_SG", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("CostoUnitario", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("CostoFisso", GetType(String))
            pDataset.Tables("gBACS").Columns.Add("CostoTot", GetType(String))
            ' The last column holds an Image object rather than text, so the merge can place the
            ' efficiency-class picture. varBACS puts the image in that last position.
            pDataset.Tables("gBACS").Columns.Add("ClasseEfficienza", GetType(System.Drawing.Image))

            alfields.Clear()
            hfields = New DictionaryEntry("gBACS", String.Empty)
            alfields.Add(hfields)

            Dim varBACS As Object() = Nothing
            Dim pimmagine As System.Drawing.Image
            For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                    Dim pPathClasseEfficienza As String
                    ' The computed efficiency-table image in folderTemp is used when that file
                    ' exists; otherwise the not-calculated image is used. Either image is then
                    ' resized through Ridimensiona with 400.
                    pPathClasseEfficienza = Archivi.BACS.BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(folderTemp)
                    If Not IO.File.Exists(pPathClasseEfficienza) Then pPathClasseEfficienza = Archivi.BACS.BACS_Immagini.INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO()
                    pimmagine = Strumenti.Immagini.Ridimensiona(Strumenti.Immagini.CaricaImmagine(pPathClasseEfficienza), 400)

                    ' GetValuesBACS_TBM supplies the function and class pairs that sit between the
                    ' intervention text and the costs.
                    Dim pValueBACS As Object() = clStampaBACS.GetValuesBACS_TBM(pSostituzione.BACS).ToArray

                    ' ReDim with upper bound Length + 4 gives Length + 5 slots. With 14 values:
                    ' slot 0 holds the text, slots 1–14 the values, 15–17 the unit, fixed and
                    ' total cost, and 18 the image. That matches the 19 columns of gBACS, so the
                    ' columns line up only when 14 values come back.
                    ReDim Preserve varBACS(pValueBACS.Length + 4)
                    ' ConstrainedCopy places the values starting at slot 1, leaving slot 0 for the
                    ' intervention text.
                    Array.ConstrainedCopy(pValueBACS, 0, varBACS, 1, pValueBACS.Length)
                    varBACS(0) = pSostituzione.TestoSostituzione
                    varBACS(varBACS.Length - 4) = pSostituzione.CostoIntervento.CostoUnitario.ToString("N2")
                    varBACS(varBACS.Length - 3) = pSostituzione.CostoIntervento.CostoAggiuntivo.ToString("N2")
                    varBACS(varBACS.Length - 2) = pSostituzione.CostoOutput.ToString("N2")
                    varBACS(varBACS.Length - 1) = pimmagine
                    pDataset.Tables("gBACS").Rows.Add(varBACS)

                    ' Only the first BACS substitution is printed.
                    Exit For
                End If
            Next

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

            'Riscaldamento
            pDataset = New DataSet
            ' Heating gate table, filled only when the heating flag shows the building has a
            ' heating plant.
            pDataset.Tables.Add("CancBACS_H")
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_DEF", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_DEF", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_EMIS_CTRL_TABS", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_EMIS_CTRL_TABS", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_TMP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_TMP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_PMP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_PMP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL_HYDR", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL_HYDR", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_DISTR_CTRL", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_DISTR_CTRL", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_CD", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_CD", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_HP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_HP", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_OU", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_OU", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_GEN_CTRL_SEQ", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_GEN_CTRL_SEQ", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("HEAT_TES_CTRL", GetType(String))
            pDataset.Tables("CancBACS_H").Columns.Add("classe_HEAT_TES_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_H", String.Empty)
            alfields.Add(hfields)

            Dim varBACS_Cancello As Object() = Nothing
            ' The flag comes from pDiagnosi when it exists, otherwise from prog. Each half of the
            ' non-short-circuit Or carries its own Nothing test, so no member of a Nothing
            ' pDiagnosi is read.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_RISC_2013) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        ' The returned array is added as a whole row, so its order and length
                        ' follow the 22 columns declared above.
                        varBACS_Cancello = clStampaBACS.GetValuesBACS_H(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_H").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If
            ' When the gate is closed the table stays empty and the region is removed by the
            ' RemoveEmptyGroup setting.
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet
            ' DHW gate table, controlled by the ACS flag.
            pDataset.Tables.Add("CancBACS_W")
            pDataset.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_EL", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_EL", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_HG", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_HG", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("DHW_STRG_CTRL_SOL", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("classe_DHW_STRG_CTRL_SOL", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("DHW_CIRC_CTRL", GetType(String))
            pDataset.Tables("CancBACS_W").Columns.Add("classe_DHW_CIRC_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_W", String.Empty)
            alfields.Add(hfields)

            ' Same source choice as the heating gate, reading the ACS flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_ACS_2013) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        varBACS_Cancello = clStampaBACS.GetValuesBACS_W(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_W").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet
            ' Cooling gate table, controlled by the RAFF flag.
            pDataset.Tables.Add("CancBACS_C")
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_DEF", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_DEF", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_EMIS_CTRL_TABS", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_EMIS_CTRL_TABS", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_TMP", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_TMP", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL_PMP", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL_PMP", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_DISTR _CTRL _HYDR", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR _CTRL _HYDR", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_DISTR_CTRL", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_DISTR_CTRL", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_HC", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_HC", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_GEN_CTRL_SEQ", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_GEN_CTRL_SEQ", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("CLG_TES_CTRL", GetType(String))
            pDataset.Tables("CancBACS_C").Columns.Add("classe_CLG_TES_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_C", String.Empty)
            alfields.Add(hfields)

            ' Same source choice, reading the RAFF flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        varBACS_Cancello = clStampaBACS.GetValuesBACS_C(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_C").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet
            ' Ventilation gate table, controlled by the VENT flag.
            pDataset.Tables.Add("CancBACS_V")
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_RMFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_RMFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_RTEMP_COORD", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_RTEMP_COORD", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_OAFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_OAFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_AHUFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUFLOW_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_HRICE_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_HRICE_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_HRHEAT_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_HRHEAT_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_FREECOOL_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_FREECOOL_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_AHUSAT_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_AHUSAT_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("VENT_HUM_CTRL", GetType(String))
            pDataset.Tables("CancBACS_V").Columns.Add("classe_VENT_HUM_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_V", String.Empty)
            alfields.Add(hfields)

            ' Same source choice, reading the VENT flag.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_VENT_2013) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        varBACS_Cancello = clStampaBACS.GetValuesBACS_V(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_V").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet
            ' Lighting gate table, controlled by the ILL flag.
            pDataset.Tables.Add("CancBACS_L")
            pDataset.Tables("CancBACS_L").Columns.Add("LIGHT_OCC_CTRL", GetType(String))
            pDataset.Tables("CancBACS_L").Columns.Add("classe_LIGHT_OCC_CTRL", GetType(String))
            pDataset.Tables("CancBACS_L").Columns.Add("LIGHT_LEVEL_CTRL", GetType(String))
            pDataset.Tables("CancBACS_L").Columns.Add("classe_LIGHT_LEVEL_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_L", String.Empty)
            alfields.Add(hfields)

            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_ILL_2013) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        varBACS_Cancello = clStampaBACS.GetValuesBACS_L(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_L").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


            pDataset = New DataSet
            ' Shading-control gate table with a single function/class pair.
            pDataset.Tables.Add("CancBACS_scherm")
            pDataset.Tables("CancBACS_scherm").Columns.Add("BLIND_CTRL", GetType(String))
            pDataset.Tables("CancBACS_scherm").Columns.Add("classe_BLIND_CTRL", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("CancBACS_scherm", String.Empty)
            alfields.Add(hfields)

            ' Shading controls are printed when the building has heating or cooling, using the
            ' same source choice per flag as the other gates.
            If ((pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_RISC_2013)) _
                OrElse _
                ((pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or (pDiagnosi Is Nothing AndAlso Not prog.EdificioNonDotatoDiImpianto_RAFF_2013)) Then
                For Each pSostituzione As Sostituzione In pScenarioSelezionatoDallUtente.Sostituzioni
                    If pSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS Then

                        varBACS_Cancello = clStampaBACS.GetValuesBACS_Fin(pSostituzione.BACS).ToArray
                        pDataset.Tables("CancBACS_scherm").Rows.Add(varBACS_Cancello)
                        Exit For
                    End If
                Next
            End If
            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)


        End If

        ' inv_risc: the heating envelope balance ante versus post, in kWh.
        pDataset = New DataSet

        pDataset.Tables.Add("inv_risc")
        pDataset.Tables("inv_risc").Columns.Add("desc_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("UM_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("Ante_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("Post_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("var_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("var%_inv_risc", GetType(String))
        pDataset.Tables("inv_risc").Columns.Add("legenda_inv_risc", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("inv_risc", String.Empty)
        alfields.Add(hfields)

        Dim ch_kWh_m2 As String = String.Empty

        ' 0.2777… is 1/3.6, the megajoule-to-kWh factor, so 3600 becomes 1000.
        Dim cambio_kWh As Double = 0.2777777777777778
        Dim um_kWh As String = "kWh"

        ' With the hourly calculation the five breakdown rows are skipped and only QH,nd is
        ' printed. The chart lists below are filled in either case.
        If Not calcoloOrario Then
            ' Both sides are converted before the variation is computed, so the variation is in
            ' kWh as well.
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qh_tr * cambio_kWh, pCertificazioneOutput.Qh_tr * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_risc").Rows.Add("QH,tr", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qh_tr * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qh_tr * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per trasmissione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qh_ve * cambio_kWh, pCertificazioneOutput.Qh_ve * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_risc").Rows.Add("QH,ve", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qh_ve * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qh_ve * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per ventilazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qsol_e_H * cambio_kWh, pCertificazioneOutput.Qsol_e_H * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_risc").Rows.Add("Qsol,op", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qsol_e_H * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qsol_e_H * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti solari sulle superfici opache in riscaldamento")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qsol_i_H * cambio_kWh, pCertificazioneOutput.Qsol_i_H * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_risc").Rows.Add("Qsol,w", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qsol_i_H * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qsol_i_H * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti solari sulle superfici trasparenti in riscaldamento")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qi_H * cambio_kWh, pCertificazioneOutput.Qi_H * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_risc").Rows.Add("Qint", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qi_H * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qi_H * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti interni in riscaldamento")
        End If

        ' QH,nd is printed in both calculation modes.
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qhnd * cambio_kWh, pCertificazioneOutput.Qhnd * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_risc").Rows.Add("QH,nd", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qhnd * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qhnd * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per il riscaldamento")

        ' The heating chart order is transmission, ventilation, opaque solar, glazed solar,
        ' internal gains. Losses stay positive and gains are negated, so Qi_H 36000 becomes
        ' −10000.0.
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qh_tr * cambio_kWh, 1))
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qh_tr * cambio_kWh, 1))
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qh_ve * cambio_kWh, 1))
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qh_ve * cambio_kWh, 1))
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qsol_e_H * cambio_kWh, 1) * -1)
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qsol_e_H * cambio_kWh, 1) * -1)
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qsol_i_H * cambio_kWh, 1) * -1)
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qsol_i_H * cambio_kWh, 1) * -1)
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qi_H * cambio_kWh, 1) * -1)
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qi_H * cambio_kWh, 1) * -1)

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        ' inv_raff: the cooling envelope balance, built the same way as the heating table.
        pDataset = New DataSet

        pDataset.Tables.Add("inv_raff")
        pDataset.Tables("inv_raff").Columns.Add("desc_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("UM_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("Ante_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("Post_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("var_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("var%_inv_raff", GetType(String))
        pDataset.Tables("inv_raff").Columns.Add("legenda_inv_raff", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("inv_raff", String.Empty)
        alfields.Add(hfields)

        ' As for heating, the hourly calculation leaves only QC,nd.
        If Not calcoloOrario Then
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qc_tr * cambio_kWh, pCertificazioneOutput.Qc_tr * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_raff").Rows.Add("QC,tr", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qc_tr * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qc_tr * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per trasmissione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qc_ve * cambio_kWh, pCertificazioneOutput.Qc_ve * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_raff").Rows.Add("QC,ve", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qc_ve * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qc_ve * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per ventilazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qsol_e_C * cambio_kWh, pCertificazioneOutput.Qsol_e_C * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_raff").Rows.Add("Qsol,op", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qsol_e_C * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qsol_e_C * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti solari sulle superfici opache in raffrescamento")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qsol_i_C * cambio_kWh, pCertificazioneOutput.Qsol_i_C * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_raff").Rows.Add("Qsol,w", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qsol_i_C * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qsol_i_C * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti solari sulle superfici trasparenti in raffrescamento")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qi_C * cambio_kWh, pCertificazioneOutput.Qi_C * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("inv_raff").Rows.Add("Qint", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qi_C * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qi_C * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Apporti interni in raffrescamento")
        End If

        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qcnd * cambio_kWh, pCertificazioneOutput.Qcnd * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_raff").Rows.Add("QC,nd", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qcnd * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qcnd * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per il raffrescamento")

        ' Cooling signs are the reverse: transmission and ventilation are negated, solar and
        ' internal gains stay positive. After this block each envelope list holds 10 values, five
        ' for heating followed by five for cooling.
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qc_tr * cambio_kWh, 1) * -1)
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qc_tr * cambio_kWh, 1) * -1)
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qc_ve * cambio_kWh, 1) * -1)
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qc_ve * cambio_kWh, 1) * -1)
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qsol_e_C * cambio_kWh, 1))
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qsol_e_C * cambio_kWh, 1))
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qsol_i_C * cambio_kWh, 1))
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qsol_i_C * cambio_kWh, 1))
        pListaDatiGrafici_InvolucroOriginale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Qi_C * cambio_kWh, 1))
        pListaDatiGrafici_Involucro.Add(Math.Round(pCertificazioneOutput.Qi_C * cambio_kWh, 1))

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        pDataset = New DataSet

        ' DHW has a single row and adds nothing to the chart lists.
        pDataset.Tables.Add("inv_acs")
        pDataset.Tables("inv_acs").Columns.Add("desc_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("UM_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("Ante_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("Post_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("var_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("var%_inv_acs", GetType(String))
        pDataset.Tables("inv_acs").Columns.Add("legenda_inv_acs", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("inv_acs", String.Empty)
        alfields.Add(hfields)

        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qhw * cambio_kWh, pCertificazioneOutput.Qhw * cambio_kWh, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_acs").Rows.Add("QW", um_kWh, (pCertificazioneOutput_OrigineLegge90.Qhw * cambio_kWh).ToString("#,##0.0"), (pCertificazioneOutput.Qhw * cambio_kWh).ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Fabbisogno di energia termica per ACS")

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        ' Unit label for the per-area index tables that follow.
        ch_kWh_m2 = "kWh/m²"

        pDataset = New DataSet

        ' inv_dett: useful envelope indices, solar area ratio and periodic transmittance.
        pDataset.Tables.Add("inv_dett")
        pDataset.Tables("inv_dett").Columns.Add("desc_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("UM_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("Ante_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("Post_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("var_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("var%_inv_dett", GetType(String))
        pDataset.Tables("inv_dett").Columns.Add("legenda_inv_dett", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("inv_dett", String.Empty)
        alfields.Add(hfields)

        ' Indices are printed as stored, without the kWh conversion.
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_invol_H, pCertificazioneOutput.Ep_invol_H, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_dett").Rows.Add("EPH,nd", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_invol_H.ToString("#,##0.0"), pCertificazioneOutput.Ep_invol_H.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione termica utile di riscaldamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_invol_C, pCertificazioneOutput.Ep_invol_C, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_dett").Rows.Add("EPC,nd", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_invol_C.ToString("#,##0.0"), pCertificazioneOutput.Ep_invol_C.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione termica utile di raffrescamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_invol_W, pCertificazioneOutput.Ep_invol_W, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("inv_dett").Rows.Add("EPW,nd", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_invol_W.ToString("#,##0.0"), pCertificazioneOutput.Ep_invol_W.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione termica utile di acs")

        ' The integer passed to Calcola_Variazione (1, 2 or 3) matches the decimals of the row's
        ' formatted values: three for the solar area ratio, two for YIE.
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.ASolEst_ASupUtile, pCertificazioneOutput.ASolEst_ASupUtile, ch_kWh, ch_perc_kWh, 3, False, Nothing)
        pDataset.Tables("inv_dett").Rows.Add("Asol est/A sup utile ", "-", pCertificazioneOutput_OrigineLegge90.ASolEst_ASupUtile.ToString("#,##0.000"), pCertificazioneOutput.ASolEst_ASupUtile.ToString("#,##0.000"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Area solare estiva equivalente")

        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Yie, pCertificazioneOutput.Yie, ch_kWh, ch_perc_kWh, 2, False, Nothing)
        pDataset.Tables("inv_dett").Rows.Add("YIE", "W/m²K", pCertificazioneOutput_OrigineLegge90.Yie.ToString("#,##0.00"), pCertificazioneOutput.Yie.ToString("#,##0.00"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Trasmittanza termica periodica media")

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        pDataset = New DataSet

        ' imp_risc: heating plant indices, efficiency and renewable share.
        pDataset.Tables.Add("imp_risc")
        pDataset.Tables("imp_risc").Columns.Add("desc_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("UM_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("Ante_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("Post_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("var_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("var%_imp_risc", GetType(String))
        pDataset.Tables("imp_risc").Columns.Add("legenda_imp_risc", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("imp_risc", String.Empty)
        alfields.Add(hfields)

        ' The boolean argument is True for the renewable, efficiency and renewable-share rows and
        ' False for the non-renewable and total rows. The efficiency rows also pass 1000 where the
        ' others pass Nothing.
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_H_ren, pCertificazioneOutput.Ep_H_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
        pDataset.Tables("imp_risc").Rows.Add("EPH,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_H_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_H_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per riscaldamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_H_nren, pCertificazioneOutput.Ep_H_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("imp_risc").Rows.Add("EPH,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_H_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_H_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per riscaldamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_H_tot, pCertificazioneOutput.Ep_H_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("imp_risc").Rows.Add("EPH,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_H_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_H_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per riscaldamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Eta_g_H_nren, pCertificazioneOutput.Eta_g_H_nren, ch_kWh, ch_perc_kWh, 3, True, 1000)
        pDataset.Tables("imp_risc").Rows.Add("ηH,nren", "-", pCertificazioneOutput_OrigineLegge90.Eta_g_H_nren.ToString("#,##0.000"), pCertificazioneOutput.Eta_g_H_nren.ToString("#,##0.000"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Efficienza globale stagionale di riscaldamento")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.QrH, pCertificazioneOutput.QrH, ch_kWh, ch_perc_kWh, 1, True, Nothing)
        pDataset.Tables("imp_risc").Rows.Add("QR,H", "%", pCertificazioneOutput_OrigineLegge90.QrH.ToString("#,##0.0"), pCertificazioneOutput.QrH.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Quota rinnovabile per riscaldamento ")

        ' Heating is the first element of all four EP lists and is always added.
        pListaDatiGrafici_EPren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_H_ren, 1))
        pListaDatiGrafici_EPnren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_H_nren, 1))
        pListaDatiGrafici_EPren.Add(Math.Round(pCertificazioneOutput.Ep_H_ren, 1))
        pListaDatiGrafici_EPnren.Add(Math.Round(pCertificazioneOutput.Ep_H_nren, 1))

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        ' Cooling rows appear only when the project has a cooling plant. These service gates read
        ' pProgettoCorrente, while the BACS gates above read pDiagnosi or prog.
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            pDataset = New DataSet

            pDataset.Tables.Add("imp_raff")
            pDataset.Tables("imp_raff").Columns.Add("desc_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("UM_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("Ante_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("Post_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("var_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("var%_imp_raff", GetType(String))
            pDataset.Tables("imp_raff").Columns.Add("legenda_imp_raff", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("imp_raff", String.Empty)
            alfields.Add(hfields)

            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_C_ren, pCertificazioneOutput.Ep_C_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_raff").Rows.Add("EPC,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_C_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_C_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per raffrescamento ")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_C_nren, pCertificazioneOutput.Ep_C_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_raff").Rows.Add("EPC,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_C_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_C_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per raffrescamento ")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_C_tot, pCertificazioneOutput.Ep_C_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_raff").Rows.Add("EPC,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_C_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_C_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per raffrescamento ")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Eta_g_C_nren, pCertificazioneOutput.Eta_g_C_nren, ch_kWh, ch_perc_kWh, 3, True, 1000)
            pDataset.Tables("imp_raff").Rows.Add("ηC,nren", "-", pCertificazioneOutput_OrigineLegge90.Eta_g_C_nren.ToString("#,##0.000"), pCertificazioneOutput.Eta_g_C_nren.ToString("#,##0.000"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Efficienza globale stagionale di raffrescamento")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.QrC, pCertificazioneOutput.QrC, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_raff").Rows.Add("QR,C", "%", pCertificazioneOutput_OrigineLegge90.QrC.ToString("#,##0.0"), pCertificazioneOutput.QrC.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Quota rinnovabile per raffrescamento ")

            pListaDatiGrafici_EPren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_C_ren, 1))
            pListaDatiGrafici_EPnren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_C_nren, 1))
            pListaDatiGrafici_EPren.Add(Math.Round(pCertificazioneOutput.Ep_C_ren, 1))
            pListaDatiGrafici_EPnren.Add(Math.Round(pCertificazioneOutput.Ep_C_nren, 1))

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        Else
            ' −1 keeps the cooling slot filled so later services do not shift. Each EP list always
            ' ends with six entries in the order H, C, W, V, L, T.
            pListaDatiGrafici_EPren_Originale.Add(-1)
            pListaDatiGrafici_EPnren_Originale.Add(-1)
            pListaDatiGrafici_EPren.Add(-1)
            pListaDatiGrafici_EPnren.Add(-1)
        End If

        ' DHW plant table and chart slot, with the same −1 fallback.
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then
            pDataset = New DataSet

            pDataset.Tables.Add("imp_acs")
            pDataset.Tables("imp_acs").Columns.Add("desc_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("UM_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("Ante_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("Post_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("var_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("var%_imp_acs", GetType(String))
            pDataset.Tables("imp_acs").Columns.Add("legenda_imp_acs", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("imp_acs", String.Empty)
            alfields.Add(hfields)

            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_W_ren, pCertificazioneOutput.Ep_W_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_acs").Rows.Add("EPW,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_W_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_W_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per ACS ")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_W_nren, pCertificazioneOutput.Ep_W_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_acs").Rows.Add("EPW,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_W_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_W_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per ACS")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_W_tot, pCertificazioneOutput.Ep_W_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_acs").Rows.Add("EPW,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_W_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_W_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per ACS")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Eta_g_W_nren, pCertificazioneOutput.Eta_g_W_nren, ch_kWh, ch_perc_kWh, 3, True, 1000)
            pDataset.Tables("imp_acs").Rows.Add("ηW,nren", "-", pCertificazioneOutput_OrigineLegge90.Eta_g_W_nren.ToString("#,##0.000"), pCertificazioneOutput.Eta_g_W_nren.ToString("#,##0.000"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Efficienza globale stagionale di ACS")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.QrW, pCertificazioneOutput.QrW, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_acs").Rows.Add("QR,W", "%", pCertificazioneOutput_OrigineLegge90.QrW.ToString("#,##0.0"), pCertificazioneOutput.QrW.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Quota rinnovabile per ACS")

            pListaDatiGrafici_EPren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_W_ren, 1))
            pListaDatiGrafici_EPnren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_W_nren, 1))
            pListaDatiGrafici_EPren.Add(Math.Round(pCertificazioneOutput.Ep_W_ren, 1))
            pListaDatiGrafici_EPnren.Add(Math.Round(pCertificazioneOutput.Ep_W_nren, 1))

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)
        Else
            pListaDatiGrafici_EPren_Originale.Add(-1)
            pListaDatiGrafici_EPnren_Originale.Add(-1)
            pListaDatiGrafici_EPren.Add(-1)
            pListaDatiGrafici_EPnren.Add(-1)
        End If

        ' Ventilation plant table and chart slot; this table has no efficiency or renewable-share
        ' rows.
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            pDataset = New DataSet

            pDataset.Tables.Add("imp_vmc")
            pDataset.Tables("imp_vmc").Columns.Add("desc_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("UM_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("Ante_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("Post_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("var_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("var%_imp_vmc", GetType(String))
            pDataset.Tables("imp_vmc").Columns.Add("legenda_imp_vmc", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("imp_vmc", String.Empty)
            alfields.Add(hfields)

            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_V_ren, pCertificazioneOutput.Ep_V_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_vmc").Rows.Add("EPV,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_V_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_V_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per ventilazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_V_nren, pCertificazioneOutput.Ep_V_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_vmc").Rows.Add("EPV,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_V_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_V_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per ventilazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_V_tot, pCertificazioneOutput.Ep_V_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_vmc").Rows.Add("EPV,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_V_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_V_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per ventilazione")

            pListaDatiGrafici_EPren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_V_ren, 1))
            pListaDatiGrafici_EPnren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_V_nren, 1))
            pListaDatiGrafici_EPren.Add(Math.Round(pCertificazioneOutput.Ep_V_ren, 1))
            pListaDatiGrafici_EPnren.Add(Math.Round(pCertificazioneOutput.Ep_V_nren, 1))

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)
        Else
            pListaDatiGrafici_EPren_Originale.Add(-1)
            pListaDatiGrafici_EPnren_Originale.Add(-1)
            pListaDatiGrafici_EPren.Add(-1)
            pListaDatiGrafici_EPnren.Add(-1)
        End If

        ' Lighting plant table and chart slot, with the same three index rows as ventilation.
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            pDataset = New DataSet

            pDataset.Tables.Add("imp_ill")
            pDataset.Tables("imp_ill").Columns.Add("desc_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("UM_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("Ante_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("Post_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("var_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("var%_imp_ill", GetType(String))
            pDataset.Tables("imp_ill").Columns.Add("legenda_imp_ill", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("imp_ill", String.Empty)
            alfields.Add(hfields)

            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_L_ren, pCertificazioneOutput.Ep_L_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_ill").Rows.Add("EPL,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_L_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_L_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per illuminazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_L_nren, pCertificazioneOutput.Ep_L_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_ill").Rows.Add("EPL,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_L_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_L_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per illuminazione")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_L_tot, pCertificazioneOutput.Ep_L_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_ill").Rows.Add("EPL,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_L_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_L_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per illuminazione")

            pListaDatiGrafici_EPren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_L_ren, 1))
            pListaDatiGrafici_EPnren_Originale.Add(Math.Round(pCertificazioneOutput_OrigineLegge90.Ep_L_nren, 1))
            pListaDatiGrafici_EPren.Add(Math.Round(pCertificazioneOutput.Ep_L_ren, 1))
            pListaDatiGrafici_EPnren.Add(Math.Round(pCertificazioneOutput.Ep_L_nren, 1))

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)
        Else
            pListaDatiGrafici_EPren_Originale.Add(-1)
            pListaDatiGrafici_EPnren_Originale.Add(-1)
            pListaDatiGrafici_EPren.Add(-1)
            pListaDatiGrafici_EPnren.Add(-1)
        End If

        ' Transport plant table and the last chart slot.
        If Not pProgettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then

            pDataset = New DataSet

            pDataset.Tables.Add("imp_tra")
            pDataset.Tables("imp_tra").Columns.Add("desc_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("UM_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("Ante_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("Post_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("var_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("var%_imp_tra", GetType(String))
            pDataset.Tables("imp_tra").Columns.Add("legenda_imp_tra", GetType(String))

            alfields.Clear()
            hfields = New DictionaryEntry("imp_tra", String.Empty)
            alfields.Add(hfields)

            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_T_ren, pCertificazioneOutput.Ep_T_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
            pDataset.Tables("imp_tra").Rows.Add("EPT,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_T_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_T_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione rinnovabile per trasporto")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_T_nren, pCertificazioneOutput.Ep_T_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_tra").Rows.Add("EPT,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_T_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_T_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile per trasporto")
            Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_T_tot, pCertificazioneOutput.Ep_T_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
            pDataset.Tables("imp_tra").Rows.Add("EPT,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_T_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_T_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione totale per trasporto")

            ' CDbl is applied to the transport values before rounding; the other services round
            ' without it.
            pListaDatiGrafici_EPren_Originale.Add(Math.Round(CDbl(pCertificazioneOutput_OrigineLegge90.Ep_T_ren), 1))
            pListaDatiGrafici_EPnren_Originale.Add(Math.Round(CDbl(pCertificazioneOutput_OrigineLegge90.Ep_T_nren), 1))
            pListaDatiGrafici_EPren.Add(Math.Round(CDbl(pCertificazioneOutput.Ep_T_ren), 1))
            pListaDatiGrafici_EPnren.Add(Math.Round(CDbl(pCertificazioneOutput.Ep_T_nren), 1))

            doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)
        Else
            pListaDatiGrafici_EPren_Originale.Add(-1)
            pListaDatiGrafici_EPnren_Originale.Add(-1)
            pListaDatiGrafici_EPren.Add(-1)
            pListaDatiGrafici_EPnren.Add(-1)
        End If


        ' imp_tot: global indices and the overall renewable share, always printed.
        pDataset = New DataSet

        pDataset.Tables.Add("imp_tot")
        pDataset.Tables("imp_tot").Columns.Add("desc_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("UM_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("Ante_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("Post_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("var_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("var%_imp_tot", GetType(String))
        pDataset.Tables("imp_tot").Columns.Add("legenda_imp_tot", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("imp_tot", String.Empty)
        alfields.Add(hfields)

        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_gl_ren, pCertificazioneOutput.Ep_gl_ren, ch_kWh, ch_perc_kWh, 1, True, Nothing)
        pDataset.Tables("imp_tot").Rows.Add("EPgl,ren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_gl_ren.ToString("#,##0.0"), pCertificazioneOutput.Ep_gl_ren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione globale rinnovabile")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_gl_nren, pCertificazioneOutput.Ep_gl_nren, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("imp_tot").Rows.Add("EPgl,nren", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_gl_nren.ToString("#,##0.0"), pCertificazioneOutput.Ep_gl_nren.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione globale non rinnovabile")
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_gl_tot, pCertificazioneOutput.Ep_gl_tot, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("imp_tot").Rows.Add("EPgl,tot", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_gl_tot.ToString("#,##0.0"), pCertificazioneOutput.Ep_gl_tot.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione globale dell'edificio")

        ' The QR,HWC row takes Qrgl with a % unit.
        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Qrgl, pCertificazioneOutput.Qrgl, ch_kWh, ch_perc_kWh, 1, True, Nothing)
        pDataset.Tables("imp_tot").Rows.Add("QR,HWC", "%", pCertificazioneOutput_OrigineLegge90.Qrgl.ToString("#,##0.0"), pCertificazioneOutput.Qrgl.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Quota rinnovabile per risc., acs e raff.")

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        pDataset = New DataSet

        ' imp_rif: the reference non-renewable limit, ante versus post.
        pDataset.Tables.Add("imp_rif")
        pDataset.Tables("imp_rif").Columns.Add("desc_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("UM_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("Ante_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("Post_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("var_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("var%_imp_rif", GetType(String))
        pDataset.Tables("imp_rif").Columns.Add("legenda_imp_rif", GetType(String))

        alfields.Clear()
        hfields = New DictionaryEntry("imp_rif", String.Empty)
        alfields.Add(hfields)

        Calcola_Variazione(pCertificazioneOutput_OrigineLegge90.Ep_gl_Limite_nren_CER, pCertificazioneOutput.Ep_gl_Limite_nren_CER, ch_kWh, ch_perc_kWh, 1, False, Nothing)
        pDataset.Tables("imp_rif").Rows.Add("EPgl,nren,rif", ch_kWh_m2, pCertificazioneOutput_OrigineLegge90.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), pCertificazioneOutput.Ep_gl_Limite_nren_CER.ToString("#,##0.0"), ch_kWh, ch_perc_kWh.Replace("%", ""), "Indice di prestazione non rinnovabile")

        doc.MailMerge.ExecuteNestedGroup(pDataset, alfields)

        ' Save writes the merged document over the template path, and Close releases it. Text
        ' Control reopens that same path below, so this step must come first.
        doc.Save(template)
        doc.Close()

        ' The comparison charts are rendered through an HTML chart page and exported to images.
        Dim pChart As New Strumenti.Chart.ctrChartJS
        ' The chart page is written to CONFRONTA_GRAFICI.html in folderTemp. SvuotaGrafico runs
        ' before the three containers are generated into it.
        pChart.NomeFile = IO.Path.Combine(folderTemp, "CONFRONTA_GRAFICI.html")
        pChart.SvuotaGrafico()
        ' Payback is passed as text through Str after rounding to one decimal, so 7.46 becomes "
        ' 7.5" with Str's leading space for non-negative numbers.
        GeneraChart_Confronto(pChart.NomeFile, "containerRitorno", Str(Math.Round(pScenarioSelezionatoDallUtente.TempoAmmortamento_numerico, 1)), "containerInvolucro", pListaDatiGrafici_InvolucroOriginale, pListaDatiGrafici_Involucro, "containerImpianto", pListaDatiGrafici_EPren_Originale, pListaDatiGrafici_EPnren_Originale, pListaDatiGrafici_EPren, pListaDatiGrafici_EPnren, calcoloOrario)
        ' Export index 1 uses width 800; indices 2 and 3 use 1600.
        pChart.EsportaPhantom(800, 0, 0, 1, "", False, False)
        ' Index 2 is exported only in DIAGNOSI mode, matching the placeholder branch that inserts
        ' CONFRONTA_GRAFICI2.png only in that mode.
        If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI Then
            pChart.EsportaPhantom(1600, 0, 0, 2, "", False, False)
        End If
        pChart.EsportaPhantom(1600, 0, 0, 3, "", False, False)

        Dim pTemp As String
        ' An in-memory TextControl is created in code. CreateControl forces creation of its handle
        ' so it can load and edit the document.
        Dim pTextControl As New TextControl
        pTextControl.CreateControl()
        GestoreTxtControl.CaricaFile(pTextControl, template, False)

        ' Each application field is matched case-insensitively on its first parameter by
        ' upper-casing both sides.
        For Each pTextField As ApplicationField In pTextControl.ApplicationFields

            Select Case pTextField.Parameters(0).ToUpper

                Case "immagine_t.ritorno".ToUpper

                    ' CONFRONTA_GRAFICI1.png in pFoldertemp is the payback chart. When it is
                    ' missing nothing is inserted, but the field text is still cleared.
                    pTemp = IO.Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI1.png")
                    If File.Exists(pTemp) Then

                        ' The image is inserted at the field start through the selection.
                        pTextControl.Selection.Start = pTextField.Start
                        Dim pImage2 As System.Drawing.Image = Immagini.CaricaImmagine(pTemp)
                        Dim Width As Object = pTextControl.Sections.GetItem.Format.PageSize.Width
                        Dim nWidth As Object = pImage2.Width * 0.026458
                        ' Scales the image to a quarter of the page width: newWidthPerc = 100 ×
                        ' 0.25 × (Width × 0.0254) / (pixels × 0.026458) ×
                        ' MaggiorazioneCaratteri(). Example: Width 827, 800 px and a factor of 1
                        ' give 21.01 / 21.17 × 25 ≈ 24.8, passed as 25 for both dimensions.
                        Dim newWidthPerc As Object = 100 * (0.25 * (Width * 0.0254) / nWidth) * MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(pTextControl, pTemp, True, CInt(newWidthPerc), CInt(newWidthPerc))
                        ' The PNG is deleted after insertion, so a later run needs a fresh export.
                        eliminaFile(pTemp)

                    End If
                    ' Clearing Text removes the placeholder whether or not an image was inserted.
                    pTextField.Text = ""

                Case "grafico_involucro".ToUpper 'scenario legge

                    pTemp = IO.Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI2.png")
                    ' This chart is inserted only in DIAGNOSI mode, at 0.85 of the page width.
                    If pChiamatoDa = E_TIPO_STAMPA.DIAGNOSI AndAlso File.Exists(pTemp) Then
                        pTextControl.Selection.Start = pTextField.Start
                        Dim pImage2 As System.Drawing.Image = Immagini.CaricaImmagine(pTemp)
                        Dim Width As Object = pTextControl.Sections.GetItem.Format.PageSize.Width
                        Dim nWidth As Object = pImage2.Width * 0.026458
                        Dim newWidthPerc As Object = 100 * (0.85 * (Width * 0.0254) / nWidth) * MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(pTextControl, pTemp, True, CInt(newWidthPerc), CInt(newWidthPerc))
                        eliminaFile(pTemp)
                    End If
                    pTextField.Text = ""

                ' Same sizing as grafico_involucro (0.85 of the page width), but without the mode
                ' check.
                Case "grafico_EP".ToUpper  'scenario 2013
                    pTemp = IO.Path.Combine(pFoldertemp, "CONFRONTA_GRAFICI3.png")
                    If File.Exists(pTemp) Then
                        pTextControl.Selection.Start = pTextField.Start
                        Dim pImage2 As System.Drawing.Image = Immagini.CaricaImmagine(pTemp)
                        Dim Width As Object = pTextControl.Sections.GetItem.Format.PageSize.Width
                        Dim nWidth As Object = pImage2.Width * 0.026458
                        Dim newWidthPerc As Object = 100 * (0.85 * (Width * 0.0254) / nWidth) * MaggiorazioneCaratteri()
                        GestoreTxtControl.InserisciImmagine(pTextControl, pTemp, True, CInt(newWidthPerc), CInt(newWidthPerc))
                        eliminaFile(pTemp)
                    End If
                    pTextField.Text = ""

            End Select

        Next

        ' Saves the document with the inserted images back to the template path, then disposes the
        ' control.
        GestoreTxtControl.SalvaFile(pTextControl, template)
        pTextControl.Dispose()

    End Sub

#End Region



End Class
