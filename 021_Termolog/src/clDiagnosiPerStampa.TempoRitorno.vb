' Fills a Word template in place with the simple payback section of an energy-diagnosis report,
' then puts a chart image into it. The template is first opened with Syncfusion DocIO and merged
' with three nested groups: the header values, yearly fuel spend before the intervention, and five
' yearly rows after it. It is then saved back to the same path. A chart is built from ten yearly
' values and exported. The saved file is reopened in TX Text Control, and the PNG image goes where
' a "grafico" application field sits. The same path is the input and the output, so the DocIO save
' must happen before TX Text Control loads the file.
Imports System.IO
Imports Syncfusion.Grid.Design
Imports System.Security.Cryptography
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging
Imports System.Math

Partial Public Class clDiagnosiPerStampa

#Region "TempoRitornoSemplice"
    ''' <summary>
    ''' The template path is overwritten with the finished section, and capitolo becomes the first
    ''' merged column of the header group.
    ''' </summary>
    Private Sub stampaTempoRitornoSemplice(ByVal template As String, ByVal pScenarioSelezionatoDallUtente As Archivi.Certificazione.Scenario, ByVal capitolo As String)
        ' A failing statement stops the run: template is deleted, so the caller's File.Exists check
        ' leaves it out of the report, and the error is passed on to the caller.
        On Error GoTo Fallita

        Dim doc As New WordDocument
        doc.Open(template, Syncfusion.DocIO.FormatType.Automatic)
        ' With these settings, groups and paragraphs with no data are dropped and any merge field
        ' left without a value is cleared from the output.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' With no mappings left, each merge field is filled from the column with the same name.
        doc.MailMerge.MappedFields.Clear()

        ' fields is reused by all three merges; each merge clears it and adds one entry, whose key
        ' must match both the table name and the group region in the template.
        Dim fields As New ArrayList
        Dim entry As DictionaryEntry
        Dim dataSet1 As DataSet

        '########################################################################################################
        '########################################################################################################
        'Tempo ritorno semplice
        '########################################################################################################
        '########################################################################################################

        dataSet1 = New DataSet
        dataSet1.Tables.Add("gTRS")
        dataSet1.Tables("gTRS").Columns.Add("capitolo", GetType(String))

        ' cc and cc2 hold the unit cost before and after, and PERCCOMB holds the fuel increase;
        ' the template's merge fields must use these names.
        dataSet1.Tables("gTRS").Columns.Add("cc", GetType(String))
        dataSet1.Tables("gTRS").Columns.Add("PERCCOMB", GetType(String))
        dataSet1.Tables("gTRS").Columns.Add("cc2", GetType(String))

        fields.Clear()
        entry = New DictionaryEntry("gTRS", String.Empty)
        fields.Add(entry)
        With pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiInput
            ' Unit cost is cost divided by consumption, with three decimals: for example, 1200 /
            ' 1000 = 1.2 is shown as 1.200, using the current culture's separators.
            Dim pConstoIniziale As Object = (pScenarioSelezionatoDallUtente.Costo1 / pScenarioSelezionatoDallUtente.Consumo1).ToString("N3")
            Dim pCostoFinale As Object = (pScenarioSelezionatoDallUtente.Costo2 / pScenarioSelezionatoDallUtente.Consumo2).ToString("N3")
            ' Values are passed in the same order as the columns were added: capitolo, cc,
            ' PERCCOMB, cc2.
            dataSet1.Tables("gTRS").Rows.Add(capitolo, pConstoIniziale, .IncrementoCombustibile.ToString("N2"), pCostoFinale)
        End With
        doc.MailMerge.ExecuteNestedGroup(dataSet1, fields)

        dataSet1 = New DataSet
        ' Baseline table: one row with ten yearly amounts (s1 to s10) and a total.
        dataSet1.Tables.Add("TRSsdf")
        dataSet1.Tables("TRSsdf").Columns.Add("titolo", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s1", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s2", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s3", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s4", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s5", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s6", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s7", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s8", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s9", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("s10", GetType(String))
        dataSet1.Tables("TRSsdf").Columns.Add("tot", GetType(String))

        fields.Clear()
        entry = New DictionaryEntry("TRSsdf", String.Empty)
        fields.Add(entry)
        With pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput
            ' Indices 0 to 9 are read, so each array needs at least ten elements; a shorter one
            ' raises an error and jumps to Fallita.
            dataSet1.Tables("TRSsdf").Rows.Add("Spesa combustibile €/anno", .SpesaCombustibileSDF(0).ToString("N2"), .SpesaCombustibileSDF(1).ToString("N2"), .SpesaCombustibileSDF(2).ToString("N2"), .SpesaCombustibileSDF(3).ToString("N2"), .SpesaCombustibileSDF(4).ToString("N2"), .SpesaCombustibileSDF(5).ToString("N2"), .SpesaCombustibileSDF(6).ToString("N2"), .SpesaCombustibileSDF(7).ToString("N2"), .SpesaCombustibileSDF(8).ToString("N2"), .SpesaCombustibileSDF(9).ToString("N2"), .TotaleCombustibileSDF.ToString("N2"))
        End With
        doc.MailMerge.ExecuteNestedGroup(dataSet1, fields)

        dataSet1 = New DataSet
        ' Post-intervention table: the same twelve columns, filled with five labelled rows, one
        ' row per cell of values in the template group.
        dataSet1.Tables.Add("TRSpost")
        dataSet1.Tables("TRSpost").Columns.Add("titolo", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s1", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s2", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s3", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s4", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s5", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s6", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s7", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s8", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s9", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("s10", GetType(String))
        dataSet1.Tables("TRSpost").Columns.Add("tot", GetType(String))

        fields.Clear()
        entry = New DictionaryEntry("TRSpost", String.Empty)
        fields.Add(entry)
        With pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput
            ' Rows are added in the order they should appear: fuel spend, instalments, tax
            ' recovery, heating cost and the difference on the instalment.
            dataSet1.Tables("TRSpost").Rows.Add("Spesa combustibile €/anno", .SpesaCombustibileINTERVENTO(0).ToString("N2"), .SpesaCombustibileINTERVENTO(1).ToString("N2"), .SpesaCombustibileINTERVENTO(2).ToString("N2"), .SpesaCombustibileINTERVENTO(3).ToString("N2"), .SpesaCombustibileINTERVENTO(4).ToString("N2"), .SpesaCombustibileINTERVENTO(5).ToString("N2"), .SpesaCombustibileINTERVENTO(6).ToString("N2"), .SpesaCombustibileINTERVENTO(7).ToString("N2"), .SpesaCombustibileINTERVENTO(8).ToString("N2"), .SpesaCombustibileINTERVENTO(9).ToString("N2"), .TotaleCombustibileINTERVENTO.ToString("N2"))
            dataSet1.Tables("TRSpost").Rows.Add("Ipotesi rateizzazione anni", .Rate(0).ToString("N2"), .Rate(1).ToString("N2"), .Rate(2).ToString("N2"), .Rate(3).ToString("N2"), .Rate(4).ToString("N2"), .Rate(5).ToString("N2"), .Rate(6).ToString("N2"), .Rate(7).ToString("N2"), .Rate(8).ToString("N2"), .Rate(9).ToString("N2"), .TotaleRate.ToString("N2"))
            dataSet1.Tables("TRSpost").Rows.Add("Recupero fiscale €", .RecuperoFiscale(0).ToString("N2"), .RecuperoFiscale(1).ToString("N2"), .RecuperoFiscale(2).ToString("N2"), .RecuperoFiscale(3).ToString("N2"), .RecuperoFiscale(4).ToString("N2"), .RecuperoFiscale(5).ToString("N2"), .RecuperoFiscale(6).ToString("N2"), .RecuperoFiscale(7).ToString("N2"), .RecuperoFiscale(8).ToString("N2"), .RecuperoFiscale(9).ToString("N2"), .TotaleRecuperoFiscale.ToString("N2"))
            dataSet1.Tables("TRSpost").Rows.Add("Spesa riscaldamento €", .CostiAnnuali(0).ToString("N2"), .CostiAnnuali(1).ToString("N2"), .CostiAnnuali(2).ToString("N2"), .CostiAnnuali(3).ToString("N2"), .CostiAnnuali(4).ToString("N2"), .CostiAnnuali(5).ToString("N2"), .CostiAnnuali(6).ToString("N2"), .CostiAnnuali(7).ToString("N2"), .CostiAnnuali(8).ToString("N2"), .CostiAnnuali(9).ToString("N2"), .TotaleCosti.ToString("N2"))
            dataSet1.Tables("TRSpost").Rows.Add("Differenza sulla rata  €", .Differenza(0).ToString("N2"), .Differenza(1).ToString("N2"), .Differenza(2).ToString("N2"), .Differenza(3).ToString("N2"), .Differenza(4).ToString("N2"), .Differenza(5).ToString("N2"), .Differenza(6).ToString("N2"), .Differenza(7).ToString("N2"), .Differenza(8).ToString("N2"), .Differenza(9).ToString("N2"), .TotaleDifferenza.ToString("N2"))
        End With
        doc.MailMerge.ExecuteNestedGroup(dataSet1, fields)

        ' Saving before Close writes the merged content to disk, where TX Text Control reads it
        ' below.
        doc.Save(template)
        doc.Close()

        '--------------------- GRAFICO ----------------------------
        Dim pChart As New Strumenti.Chart.ctrChartJS
        ' The scenario GUID in the file name keeps chart files of different scenarios apart in the
        ' temp folder.
        pChart.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_DIAGNOSI_VAN_" & pScenarioSelezionatoDallUtente.GUID & ".html")
        ' Any series left over from a previous use is removed before new data is set.
        pChart.SvuotaGrafico()
        Dim SpeseCombustibile As New List(Of Double)
        Dim CostiAnnuali As New List(Of Double)
        ' The chart uses the same first ten years of baseline fuel spend and post-intervention
        ' annual costs that were merged into the tables above.
        For i As Integer = 0 To 9
            SpeseCombustibile.Add(pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput.SpesaCombustibileSDF(i))
            CostiAnnuali.Add(pScenarioSelezionatoDallUtente.TempoRitornoSemplice.DatiOutput.CostiAnnuali(i))
        Next
        pChart.SetGrafico_VAN(SpeseCombustibile, CostiAnnuali)
        pChart.CaricaGrafico(False)


        pChart.EsportaPhantom(1600)

        SpeseCombustibile.Clear()
        SpeseCombustibile = Nothing
        CostiAnnuali.Clear()
        CostiAnnuali = Nothing

        pChart.Dispose()
        pChart = Nothing

        ' The PNG is looked up in pFoldertemp under the chart's base name; if it is not there, the
        ' placeholder is only cleared.
        Dim pFileImmagine As String = Path.Combine(pFoldertemp, "CHART_DIAGNOSI_VAN_" & pScenarioSelezionatoDallUtente.GUID & ".png")

        Dim pTxtControl As New TXTextControl.TextControl
        pTxtControl.CreateControl()

        Strumenti.GestoreTxtControl.CaricaFile(pTxtControl, template)

        ' Each application field is matched by its first parameter, compared in upper case, so
        ' "grafico" matches in any letter case.
        Dim fe = pTxtControl.ApplicationFields.GetEnumerator()
        While fe.MoveNext
            Dim af As TXTextControl.ApplicationField = fe.Current
            Select Case af.Parameters(0).ToUpper
                Case "grafico".ToUpper
                    If File.Exists(pFileImmagine) Then
                        pTxtControl.Selection.Start = af.Start
                        Dim pImmagine As Image = Strumenti.Immagini.CaricaImmagine(pFileImmagine)
                        ' The image is scaled to 85% of the page width: 0.026458 turns pixels into
                        ' centimetres at 96 dpi, and 0.0254 turns inches into metres.
                        Dim pLarghezza = pTxtControl.Sections.GetItem.Format.PageSize.Width
                        Dim pDimImg = pImmagine.Width * 0.026458
                        ' Worked numbers: a page width of 827 and a 1600-pixel image give 1600 ×
                        ' 0.026458 = 42.33 and 100 × 0.85 × 827 × 0.0254 = 1785.5, so 1785.5 /
                        ' 42.33 ≈ 42.2, which is then multiplied by MaggiorazioneCaratteri.
                        Dim dimensioneImmagine = 100 * (0.85 * pLarghezza * 0.0254) / pDimImg * Strumenti.GestoreTxtControl.MaggiorazioneCaratteri
                        ' The same value is passed for both scale arguments, so the image keeps
                        ' its aspect ratio.
                        Strumenti.GestoreTxtControl.InserisciImmagine(pTxtControl, pFileImmagine, True, dimensioneImmagine, dimensioneImmagine)
                        ' The PNG is deleted once it is inserted, so it is not left behind in the
                        ' temp folder.
                        eliminaFile(pFileImmagine)
                    End If
                    ' The placeholder text is cleared whether or not an image was found.
                    af.Text = ""
            End Select
        End While
        ' The document with the image is written back over the merged template, which becomes the
        ' finished section.
        Strumenti.GestoreTxtControl.SalvaFile(pTxtControl, template)
        pTxtControl.Dispose()
        ' Exit Sub keeps a successful run from falling through into the Fallita handler.
        Exit Sub
Fallita:
        If File.Exists(template) Then File.Delete(template)
        Throw Err.GetException()

    End Sub
#End Region

End Class
