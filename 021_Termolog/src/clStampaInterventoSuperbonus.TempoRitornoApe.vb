' Fills the simple-payback and energy-certificate sections of a Superbonus report by mail-merging
' DataSets into a Word template with Syncfusion DocIO, then saving the template back in place.
' Each DataTable is named after a merge group in the template, and each ExecuteNestedGroup call
' fills the group named by the single entry in the ArrayList. Chart pictures come from ctrChartJS,
' which is given an HTML file name, filled with data and exported; the PNG files are then read
' from pFoldertemp. The APE method relies on shared state: CaricaDati fills OutCertUI and
' OutCertEdificio, with an empty key for the pre-intervention state and the scenario GUID for the
' post-intervention one, so every read of those members depends on the last CaricaDati call.
Imports TERMOLOG.Archivi
Imports Syncfusion.Grid
Imports Syncfusion.Grid.Windows
Imports TERMOLOG.Archivi.Certificazione.Configurazione
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90
Imports TERMOLOG.Strumenti.Immagini
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TXTextControl
Imports rensaTra
Imports TERMOLOG.Archivi.Certificazione.Stampa
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Chart
Imports TERMOLOG.Archivi.Certificazione
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO

Partial Public Class clStampaInterventoSuperbonus



    ''' <summary>
    ''' Merges the payback inputs and the ten-year tables into template, then puts the annual
    ''' spending chart at fields tagged grafico. The file is written twice: first by DocIO after the
    ''' merges, then by TextControl after the picture step. The second step reopens what the first
    ''' one saved, so the order cannot be swapped.
    ''' </summary>
    Private Sub stampaTempoRitornoSemplice(ByVal template As String, pScenarioSelezionatoDallUtente As Scenario, capitolo As String)
        Dim wordDocument As New WordDocument
        wordDocument.Open(template, FormatType.Automatic)
        ' With On Error Resume Next, any failing statement is skipped and execution continues with
        ' the next line. A missing value or image only leaves its part of the report empty, while
        ' a failed merge is passed to the caller before the template is saved.
        On Error Resume Next
        ' Holds a merge failure. Each merge clears Err first, so only its own error is captured,
        ' and a later failing merge replaces an earlier one.
        Dim erroreUnione As Exception = Nothing
        ' These options drop merge groups and paragraphs that end up empty and clear fields left
        ' unmerged, so a table without rows disappears from the output instead of leaving
        ' placeholder markup.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()

        ' listaCampi is reused for every merge. Before each merge it is cleared and given one
        ' DictionaryEntry whose key is the table and group to fill and whose value is left empty.
        Dim listaCampi As New ArrayList
        Dim campistr As DictionaryEntry
        Dim ds As New DataSet


        ' gTRS gets a single row: the chapter title, the unit price of each of the two fuels and
        ' the fuel increase. Rows.Add fills columns by position, so the value order must follow
        ' the order of these Columns.Add calls.
        ds.Tables.Add("gTRS")
        ds.Tables("gTRS").Columns.Add("capitolo", GetType(String))
        ds.Tables("gTRS").Columns.Add("cc", GetType(String))
        ds.Tables("gTRS").Columns.Add("PERCCOMB", GetType(String))
        ds.Tables("gTRS").Columns.Add("cc2", GetType(String))
        listaCampi.Clear()

        campistr = New DictionaryEntry("gTRS", String.Empty)
        listaCampi.Add(campistr)
        Dim pInput As Input_TempoRitornoSemplice = pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiInput
        ' Unit price = cost / consumption, formatted with three decimals in the current culture.
        ' For example, 1500 / 1000 gives 1.500, shown as 1,500 under an Italian culture.
        Dim pCosto1 = (pScenarioSelezionatoDallUtente.Costo1 / pScenarioSelezionatoDallUtente.Consumo1).ToString("N3")
        Dim pCosto2 = (pScenarioSelezionatoDallUtente.Costo2 / pScenarioSelezionatoDallUtente.Consumo2).ToString("N3")
        ds.Tables("gTRS").Rows.Add(capitolo, pCosto1, pInput.IncrementoCombustibile.ToString("N2"), pCosto2)

        pInput = Nothing

        ' Clearing Err just before the merge discards errors left by the skipped statements above,
        ' so erroreUnione reflects only the merge itself.
        Err.Clear()
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)
        If Err.Number <> 0 Then erroreUnione = Err.GetException()



        'RICALCOLI TEMPO RITORNO SEMPLICE 
        ds = New DataSet
        ' TRSsdf has a title column, ten yearly columns s1 to s10 and tot. Its one row is the fuel
        ' spending before the work: SpesaCombustibileSDF(0) to (9) and its total. If the array has
        ' fewer than ten items, the Rows.Add statement fails and is skipped, and the group is
        ' merged with no rows.
        ds.Tables.Add("TRSsdf")
        ds.Tables("TRSsdf").Columns.Add("titolo", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s1", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s2", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s3", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s4", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s5", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s6", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s7", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s8", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s9", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("s10", GetType(String))
        ds.Tables("TRSsdf").Columns.Add("tot", GetType(String))
        listaCampi.Clear()
        campistr = New DictionaryEntry("TRSsdf", String.Empty)
        listaCampi.Add(campistr)
        Dim pOutput As Output_TempoRitornoSemplice = pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput
        ds.Tables("TRSsdf").Rows.Add("Spesa combustibile €/anno",
                    pOutput.SpesaCombustibileSDF(0).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(1).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(2).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(3).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(4).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(5).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(6).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(7).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(8).ToString("N2"),
                    pOutput.SpesaCombustibileSDF(9).ToString("N2"),
                    pOutput.TotaleCombustibileSDF.ToString("N2")
            )
        pOutput = Nothing

        ' The same Err.Clear and capture pattern guards each of the three merges.
        Err.Clear()
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)
        If Err.Number <> 0 Then erroreUnione = Err.GetException()

        ' TRSpost uses the same eleven-column layout and gets five rows in a fixed order: fuel
        ' spending after the work, instalments, tax recovery, heating spending and the difference
        ' on the instalment. Each row is added by its own statement, so a row that fails is
        ' skipped while the others still print.
        ds = New DataSet
        ds.Tables.Add("TRSpost")
        ds.Tables("TRSpost").Columns.Add("titolo", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s1", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s2", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s3", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s4", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s5", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s6", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s7", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s8", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s9", GetType(String))
        ds.Tables("TRSpost").Columns.Add("s10", GetType(String))
        ds.Tables("TRSpost").Columns.Add("tot", GetType(String))
        listaCampi.Clear()
        campistr = New DictionaryEntry("TRSpost", String.Empty)
        listaCampi.Add(campistr)
        Dim po As Output_TempoRitornoSemplice = pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput
        ds.Tables("TRSpost").Rows.Add("Spesa combustibile €/anno",
                    po.SpesaCombustibileINTERVENTO(0).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(1).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(2).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(3).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(4).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(5).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(6).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(7).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(8).ToString("N2"),
                    po.SpesaCombustibileINTERVENTO(9).ToString("N2"),
                    po.TotaleCombustibileINTERVENTO.ToString("N2")
            )
        ds.Tables("TRSpost").Rows.Add("Ipotesi rateizzazione anni",
                    po.Rate(0).ToString("N2"),
                    po.Rate(1).ToString("N2"),
                    po.Rate(2).ToString("N2"),
                    po.Rate(3).ToString("N2"),
                    po.Rate(4).ToString("N2"),
                    po.Rate(5).ToString("N2"),
                    po.Rate(6).ToString("N2"),
                    po.Rate(7).ToString("N2"),
                    po.Rate(8).ToString("N2"),
                    po.Rate(9).ToString("N2"),
                    po.TotaleRate.ToString("N2")
            )
        ds.Tables("TRSpost").Rows.Add("Recupero fiscale €",
                    po.RecuperoFiscale(0).ToString("N2"),
                    po.RecuperoFiscale(1).ToString("N2"),
                    po.RecuperoFiscale(2).ToString("N2"),
                    po.RecuperoFiscale(3).ToString("N2"),
                    po.RecuperoFiscale(4).ToString("N2"),
                    po.RecuperoFiscale(5).ToString("N2"),
                    po.RecuperoFiscale(6).ToString("N2"),
                    po.RecuperoFiscale(7).ToString("N2"),
                    po.RecuperoFiscale(8).ToString("N2"),
                    po.RecuperoFiscale(9).ToString("N2"),
                    po.TotaleRecuperoFiscale.ToString("N2")
            )
        ds.Tables("TRSpost").Rows.Add("Spesa riscaldamento €",
                    po.CostiAnnuali(0).ToString("N2"),
                    po.CostiAnnuali(1).ToString("N2"),
                    po.CostiAnnuali(2).ToString("N2"),
                    po.CostiAnnuali(3).ToString("N2"),
                    po.CostiAnnuali(4).ToString("N2"),
                    po.CostiAnnuali(5).ToString("N2"),
                    po.CostiAnnuali(6).ToString("N2"),
                    po.CostiAnnuali(7).ToString("N2"),
                    po.CostiAnnuali(8).ToString("N2"),
                    po.CostiAnnuali(9).ToString("N2"),
                    po.TotaleCosti.ToString("N2")
            )
        ds.Tables("TRSpost").Rows.Add("Differenza sulla rata  €",
                    po.Differenza(0).ToString("N2"),
                    po.Differenza(1).ToString("N2"),
                    po.Differenza(2).ToString("N2"),
                    po.Differenza(3).ToString("N2"),
                    po.Differenza(4).ToString("N2"),
                    po.Differenza(5).ToString("N2"),
                    po.Differenza(6).ToString("N2"),
                    po.Differenza(7).ToString("N2"),
                    po.Differenza(8).ToString("N2"),
                    po.Differenza(9).ToString("N2"),
                    po.TotaleDifferenza.ToString("N2")
            )
        po = Nothing

        Err.Clear()
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)
        If Err.Number <> 0 Then erroreUnione = Err.GetException()

        ' A merge failure closes the document without saving, so the template on disk keeps its
        ' content from before the merge. On Error GoTo 0 must come first: under Resume Next the
        ' Throw would itself be skipped and the method would carry on.
        If erroreUnione IsNot Nothing Then
            wordDocument.Close()
            On Error GoTo 0
            Throw erroreUnione
        End If
        ' Saved over the template itself, because TextControl below reopens that same path for the
        ' chart picture.
        wordDocument.Save(template)
        wordDocument.Close()

        Dim ctrlChart As New ctrChartJS
        ' The chart page name includes the scenario GUID, so each scenario has its own file. The
        ' PNG looked for below has the same base name but sits under pFoldertemp.
        ctrlChart.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN_" & pScenarioSelezionatoDallUtente.GUID & ".html")
        ctrlChart.SvuotaGrafico()
        Dim pres As New List(Of Double)
        Dim post As New List(Of Double)
        ' Ten points per series, by year index 0 to 9: fuel spending before the work and annual
        ' heating cost after it. These are the same values as the TRSsdf row and the Spesa
        ' riscaldamento row of TRSpost.
        For i As Integer = 0 To 9
            pres.Add(pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput.SpesaCombustibileSDF(i))
            post.Add(pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput.CostiAnnuali(i))
        Next
        ctrlChart.SetGrafico_VAN(pres, post)
        ctrlChart.CaricaGrafico()
        ctrlChart.EsportaPhantom()


        ' The lists are emptied only after SetGrafico_VAN, CaricaGrafico and EsportaPhantom have
        ' run.
        pres.Clear()
        pres = Nothing
        post.Clear()
        post = Nothing

        ctrlChart.Dispose()
        ctrlChart = Nothing

        ' If no PNG exists at this path, grafico fields are still emptied but get no picture.
        Dim immagine As String = IO.Path.Combine(pFoldertemp, "CHART_DIAGNOSI_VAN_" & pScenarioSelezionatoDallUtente.GUID & ".png")
        Dim txControl As New TextControl

        ' CreateControl gives the TextControl a handle, so it can load and edit the document
        ' without being placed on a form.
        txControl.CreateControl()

        CaricaFile(txControl, template)

        Dim enumeratore As TextFieldCollectionBase.TextFieldEnumerator = txControl.ApplicationFields.GetEnumerator()

        ' Walks every application field in the reloaded template; the Select only handles some of
        ' them.
        While enumeratore.MoveNext
            Dim ca As ApplicationField = enumeratore.Current            'CASO IMMAGINE GRAFICO------------------------------------------
            ' Only fields whose first parameter is grafico, in any letter case, are handled. Other
            ' application fields are left as they are.
            Select Case ca.Parameters(0).ToUpper
                Case "grafico".ToUpper
                    If IO.File.Exists(immagine) Then
                        txControl.Selection.Start = ca.Start
                        Dim imgLoc As Drawing.Image
                        imgLoc = CaricaImmagine(immagine)
                        ' Scale = 100 × 0.85 × (page width × 0.0254) / (image width × 0.026458) ×
                        ' MaggiorazioneCaratteri, used for both axes so the picture keeps its
                        ' aspect ratio. For example, a page width of 827 and an 800-pixel image
                        ' give 21.006 / 21.166 × 0.85 × 100 ≈ 84.4, then times the factor. The
                        ' image is loaded only to read its width and is disposed before the
                        ' insert.
                        Dim dimensione = 100 * (0.85 * (txControl.Sections.GetItem.Format.PageSize.Width * 0.0254) / (imgLoc.Width * 0.026458)) * GestoreTxtControl.MaggiorazioneCaratteri()
                        imgLoc.Dispose()
                        InserisciImmagine(txControl, immagine, True, dimensione, dimensione)
                        ' The PNG is deleted right after insertion, so a second grafico field
                        ' finds no file and is only emptied.
                        eliminaFile(immagine)
                    End If
                    ' Clearing the field text removes the placeholder whether or not a picture
                    ' went in.
                    ca.Text = ""
            End Select
        End While
        SalvaFile(txControl, template)
        txControl.Dispose()


    End Sub

    ''' <summary>
    ''' Fills the apeconvenevlarix, APEpre and APEpost groups of Template with certificate pictures
    ''' and per-unit energy tables for before and after the work, then saves the template in place.
    ''' On Error Resume Next stays in force to the end and nothing captures errors, so any failing
    ''' statement, merges included, is skipped and the file is still saved.
    ''' </summary>
    Private Sub stampaApeConvenevlarix(Template As String, scenario As TERMOLOG.Archivi.Certificazione.Scenario, capitolo As String)
        Dim wordDocument As New WordDocument
        wordDocument.Open(Template, FormatType.Automatic)
        On Error Resume Next
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        wordDocument.MailMerge.MappedFields.Clear()

        Dim listaCampi As New ArrayList
        Dim campistr As DictionaryEntry
        Dim ds As New DataSet


        'APE CONVENEVLARIX

        ds.Tables.Add("apeconvenevlarix")
        ds.Tables("apeconvenevlarix").Columns.Add("capitolo", GetType(String))
        ds.Tables("apeconvenevlarix").Columns.Add("APEpre", GetType(Drawing.Image))
        ds.Tables("apeconvenevlarix").Columns.Add("APEpost", GetType(Drawing.Image))
        ds.Tables("apeconvenevlarix").Columns.Add("apeconvenevlarixPRE", GetType(Drawing.Image))
        ds.Tables("apeconvenevlarix").Columns.Add("apeconvenevlarixPOST", GetType(Drawing.Image))

        listaCampi.Clear()

        campistr = New DictionaryEntry("apeconvenevlarix", String.Empty)          'APE CONVENEVLARIX
        listaCampi.Add(campistr)

        ' The cfr1_ and cfr2_ pictures are keyed by the scenario GUID and are optional. A missing
        ' file leaves its Image column as Nothing, and Ridimensiona is given 300 here against 600
        ' for the charts below.
        Dim sA = IO.Path.Combine(pFoldertemp, "cfr1_" & scenario.GUID & ".png")                     'APE CONVENEVLARIX
        Dim sP = IO.Path.Combine(pFoldertemp, "cfr2_" & scenario.GUID & ".png")                     'APE CONVENEVLARIX

        Dim fA As Drawing.Image = Nothing                                           'APE CONVENEVLARIX
        If IO.File.Exists(sA) Then
            fA = CaricaImmagine(sA)
            fA = Ridimensiona(fA, 300)
        End If
        Dim fP As Drawing.Image = Nothing                                           'APE CONVENEVLARIX
        If IO.File.Exists(sP) Then
            fP = CaricaImmagine(sP)
            fP = Ridimensiona(fP, 300)
        End If
        ' An empty key loads the pre-intervention results into OutCertUI and OutCertEdificio.
        ' nCertificazioni is counted from this load and reused for the post chart, so both charts
        ' make the same layout choice.
        CaricaDati("")
        Dim nCertificazioni As Integer = OutCertUI.Count
        Dim ctrlChart As New ctrChartJS                                         'APE CONVENEVLARIX
        'PRE INTERVENTO
        ctrlChart.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_APE_CONVENEVLARIX.html")     'APE CONVENEVLARIX
        ctrlChart.SvuotaGrafico()                                               'APE CONVENEVLARIX
        Dim nomi As New List(Of String)
        Dim ph As New List(Of Double)
        Dim cl As New List(Of Double)
        ' One entry per certified unit: the name passed through controlloStringaDaRegistrare, plus
        ' Ep_gl_nren and its limit rounded to two decimals. The whole-building limit is passed as
        ' a separate value.
        For Each oc As clCertificazione_OUTPUT In OutCertUI
            nomi.Add(controlloStringaDaRegistrare(oc.Nome_Certificazione))
            ph.Add(Math.Round(oc.Ep_gl_nren, 2))
            cl.Add(Math.Round(oc.Ep_gl_Limite_nren_CER, 2))
        Next
        ctrlChart.SetGrafico_APE_convenevlarix(nomi.ToArray, ph, cl, Math.Round(OutCertEdificio.Ep_gl_Limite_nren_CER, 2))     'APE CONVENEVLARIX
        ' With exactly one unit, the chart is loaded with False and "200" instead of the default
        ' arguments.
        If nCertificazioni = 1 Then
            ctrlChart.CaricaGrafico(False, "200")
        Else
            ctrlChart.CaricaGrafico()
        End If
        ctrlChart.EsportaPhantom()

        Dim cfr1 As String                                                      'APE CONVENEVLARIX
        ' The pre chart's files carry no GUID, so every call reuses the same names. The post chart
        ' below adds the GUID to its names.
        cfr1 = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_APE_CONVENEVLARIX.png")     'APE CONVENEVLARIX
        Dim cfr11 As Drawing.Image = Nothing                                    'APE CONVENEVLARIX
        If IO.File.Exists(cfr1) Then                                            'APE CONVENEVLARIX
            cfr11 = CaricaImmagine(cfr1)                                        'APE CONVENEVLARIX
            cfr11 = Ridimensiona(cfr11, 600)                                    'APE CONVENEVLARIX
        End If                                                                  'APE CONVENEVLARIX

        'POST INTERVENTO
        CaricaDati(scenario.GUID)
        ' The first chart control is disposed only here, after its PNG has been read, and a fresh
        ' one is built for the post chart.
        ctrlChart.Dispose()
        ctrlChart = New ctrChartJS                                              'APE CONVENEVLARIX
        ctrlChart.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_APE_CONVENEVLARIX" & scenario.GUID & ".html")               'APE CONVENEVLARIX
        ctrlChart.SvuotaGrafico()                                               'APE CONVENEVLARIX
        nomi = New List(Of String)
        ph = New List(Of Double)
        cl = New List(Of Double)
        For Each oc As clCertificazione_OUTPUT In OutCertUI
            nomi.Add(controlloStringaDaRegistrare(oc.Nome_Certificazione))
            ph.Add(Math.Round(oc.Ep_gl_nren, 2))
            cl.Add(Math.Round(oc.Ep_gl_Limite_nren_CER, 2))
        Next
        ctrlChart.SetGrafico_APE_convenevlarix(nomi.ToArray, ph, cl, Math.Round(OutCertEdificio.Ep_gl_Limite_nren_CER, 2))     'APE CONVENEVLARIX
        If nCertificazioni = 1 Then
            ctrlChart.CaricaGrafico(False, "200")
        Else
            ctrlChart.CaricaGrafico()
        End If
        ctrlChart.EsportaPhantom()
        ctrlChart.Dispose()
        Dim cfr2 As String                                                      'APE CONVENEVLARIX
        cfr2 = IO.Path.Combine(pFoldertemp, "RISULTATI_CHART_APE_CONVENEVLARIX" & scenario.GUID & ".png")             'APE CONVENEVLARIX
        Dim cfr22 As Drawing.Image = Nothing                                    'APE CONVENEVLARIX
        If IO.File.Exists(cfr2) Then                                            'APE CONVENEVLARIX
            cfr22 = CaricaImmagine(cfr2)                                        'APE CONVENEVLARIX
            cfr22 = Ridimensiona(cfr22, 600)                                    'APE CONVENEVLARIX
        End If                                                                  'APE CONVENEVLARIX


        ' Image-typed columns make the merge insert pictures rather than text. Everything goes
        ' into one row of the apeconvenevlarix region.
        ds.Tables("apeconvenevlarix").Rows.Add(capitolo, fA, fP, cfr11, cfr22)   'APE CONVENEVLARIX
        ' This merge fills the picture group only; the APEpre and APEpost tables come from
        ' separate DataSets merged below.
        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)

        ' The pictures are released once the merge has used them. With Resume Next in force, a
        ' picture that was never loaded does not stop the remaining Dispose calls.
        fA.Dispose()                                                            'APE CONVENEVLARIX
        fP.Dispose()                                                            'APE CONVENEVLARIX
        cfr11.Dispose()                                                         'APE CONVENEVLARIX
        cfr22.Dispose()                                                         'APE CONVENEVLARIX


        '*****************************************************************************************
        'fine parte APE convenevlarix
        '*****************************************************************************************

        ds = New DataSet
        ' APEpre has one row per unit in OutCertUI order, then a final whole-building row. Each
        ' value is rounded by Math.Round and then formatted with N2; Math.Round rounds halves to
        ' even, so 0.125 prints as 0.12.
        ds.Tables.Add("APEpre")
        ds.Tables("APEpre").Columns.Add("nome_unita", GetType(String))
        ds.Tables("APEpre").Columns.Add("superficie_utile_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("ephnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("ephnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epwnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epwnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epcnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epcnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epvnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epvnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("eplnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("eplnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("eptnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("eptnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epglnren_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("epglnrenrif_ante", GetType(String))
        ds.Tables("APEpre").Columns.Add("classe_ante", GetType(String))

        listaCampi.Clear()

        campistr = New DictionaryEntry("APEpre", String.Empty)
        listaCampi.Add(campistr)
        ' Reloading with the empty key is needed because the post load above replaced the shared
        ' collections.
        CaricaDati("")
        For Each certUI As clCertificazione_OUTPUT In OutCertUI
            ' Unit names go into the table as stored; only the chart labels pass through
            ' controlloStringaDaRegistrare.
            ds.Tables("APEpre").Rows.Add(certUI.Nome_Certificazione,
                                       Math.Round(certUI.SNetta_H, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_H_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_H_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_W_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_W_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_C_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_C_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_V_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_V_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_L_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_L_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_T_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_T_limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_gl_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_gl_Limite_nren_CER, 2).ToString("N2"),
                                       E_CLASSE_GetDescriptionFromEnum(certUI.Certificazione_Legge90.Classe))
        Next

        ' The OutCertEdificio row closes the table with whole-building values, using the same
        ' column order as the unit rows.
        ds.Tables("APEpre").Rows.Add(OutCertEdificio.Nome_Certificazione,
                                   Math.Round(OutCertEdificio.SNetta_H, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_H_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_H_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_W_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_W_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_C_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_C_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_V_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_V_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_L_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_L_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_T_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_T_limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_gl_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_gl_Limite_nren_CER, 2).ToString("N2"),
                                   E_CLASSE_GetDescriptionFromEnum(OutCertEdificio.Certificazione_Legge90.Classe))

        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)

        'post
        ds = New DataSet
        ' APEpost mirrors APEpre column for column, with _post names, and is filled from the
        ' post-intervention load.
        ds.Tables.Add("APEpost")
        ds.Tables("APEpost").Columns.Add("nome_unita", GetType(String))
        ds.Tables("APEpost").Columns.Add("superficie_utile_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("ephnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("ephnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epwnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epwnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epcnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epcnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epvnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epvnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("eplnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("eplnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("eptnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("eptnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epglnren_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("epglnrenrif_post", GetType(String))
        ds.Tables("APEpost").Columns.Add("classe_post", GetType(String))

        listaCampi.Clear()

        campistr = New DictionaryEntry("APEpost", String.Empty)
        listaCampi.Add(campistr)
        ' Loading the scenario GUID again makes this table show post-intervention values, and
        ' leaves the shared collections in the post state when the method returns.
        CaricaDati(scenario.GUID)
        For Each certUI As clCertificazione_OUTPUT In OutCertUI
            ds.Tables("APEpost").Rows.Add(certUI.Nome_Certificazione,
                                       Math.Round(certUI.SNetta_H, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_H_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_H_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_W_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_W_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_C_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_C_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_V_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_V_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_L_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_L_Limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_T_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_T_limite_nren_CER, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_gl_nren, 2).ToString("N2"),
                                       Math.Round(certUI.Ep_gl_Limite_nren_CER, 2).ToString("N2"),
                                       E_CLASSE_GetDescriptionFromEnum(certUI.Certificazione_Legge90.Classe))
        Next

        ds.Tables("APEpost").Rows.Add(OutCertEdificio.Nome_Certificazione,
                                   Math.Round(OutCertEdificio.SNetta_H, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_H_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_H_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_W_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_W_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_C_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_C_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_V_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_V_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_L_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_L_Limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_T_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_T_limite_nren_CER, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_gl_nren, 2).ToString("N2"),
                                   Math.Round(OutCertEdificio.Ep_gl_Limite_nren_CER, 2).ToString("N2"),
                                   E_CLASSE_GetDescriptionFromEnum(OutCertEdificio.Certificazione_Legge90.Classe))

        wordDocument.MailMerge.ExecuteNestedGroup(ds, listaCampi)
        ' Saved over the template; unlike the payback method, nothing here reopens the file
        ' afterwards.
        wordDocument.Save(Template)
        wordDocument.Close()
    End Sub
End Class
