' Shared helpers built on Syncfusion DocIO that create or load Word documents with mail-merge
' settings preset, append other files or documents to them, show or hide merge groups, recolor
' TERMOLOG styles, add page-number footers, turn fields into plain text and save. A typical path
' is NewWordDocument or CaricaFile to get a document, AccodaFile or AccodaFileNew to add content,
' then styling, numbering and SalvaFile. The table helpers add rows and cells 530 points wide,
' with fixed fonts and colors, to a table the caller already has. CaricaFile, AccodaFile,
' AccodaFileNew and SalvaFile catch exceptions and only write them to Trace, so callers get no
' error and a document in whatever state it reached. AggiungiNumerazionePagine drops exceptions
' silently, two methods use On Error Resume Next, and the other methods let exceptions through.
Imports System.Data
Imports System.IO
Imports Syncfusion.DocIO.DLS

Partial Public Class GestoreSyncfusion
    ''' <summary>
    ''' Returns an empty document set up for mail merge: empty groups and empty paragraphs are
    ''' removed, unmerged fields are cleared, and no field-name mappings remain.
    ''' </summary>
    Public Shared Function NewWordDocument() As WordDocument
        Dim WordDoc As New Syncfusion.DocIO.DLS.WordDocument
        WordDoc.MailMerge.RemoveEmptyGroup = True
        WordDoc.MailMerge.RemoveEmptyParagraphs = True
        WordDoc.MailMerge.ClearFields = True
        WordDoc.MailMerge.MappedFields.Clear()
        Return WordDoc
    End Function
    ''' <summary>
    ''' Loads a file into a new preset document. If the file is missing or opening fails, the caller
    ''' still gets the blank preset document, not Nothing.
    ''' </summary>
    Public Shared Function CaricaFile(ByVal fileName As String) As WordDocument
        Dim WordDoc As Syncfusion.DocIO.DLS.WordDocument = NewWordDocument()
        CaricaFile(WordDoc, fileName)
        Return WordDoc
    End Function

    ''' <summary>
    ''' Because doc is ByRef, a Nothing argument is replaced by a new preset document the caller can
    ''' see. A missing file leaves doc as it was, without an error.
    ''' </summary>
    Public Shared Sub CaricaFile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal fileName As String)
        Try
            If doc Is Nothing Then
                doc = NewWordDocument()
            End If

            If File.Exists(fileName) Then
                doc.Open(fileName)
            End If

            ' The merge settings are applied again after opening, so a document passed in by the
            ' caller gets them too, not only one made here.
            doc.MailMerge.RemoveEmptyGroup = True
            doc.MailMerge.RemoveEmptyParagraphs = True
            doc.MailMerge.ClearFields = True
            doc.MailMerge.MappedFields.Clear()
        Catch ex As Exception
            ' Gestione dell'eccezione se si verifica un'eccezione non gestita in questo metodo.
            System.Diagnostics.Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante CaricaFile {fileName}: {ex.Message}")
        End Try
    End Sub
    ''' <summary>
    ''' Appends the files in list order. breakPage is matched to the files by index, and a file with
    ''' no matching flag gets the default, a new page. For example, three files with breakPage
    ''' {False} give no break before the first file and a new page before the second and third.
    ''' </summary>
    Public Shared Sub AccodaFile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal fileName As List(Of String), Optional ByVal breakPage As List(Of Boolean) = Nothing)
        If fileName Is Nothing OrElse fileName.Count = 0 Then
            Return
        End If

        For i As Integer = 0 To fileName.Count - 1
            If breakPage Is Nothing OrElse breakPage.Count <= i Then
                AccodaFile(doc, fileName(i))
            Else
                AccodaFile(doc, fileName(i), breakPage(i))
            End If
        Next
    End Sub
    ''' <summary>
    ''' If doc is Nothing, the file becomes the document itself through CaricaFile, so no break is
    ''' applied to it.
    ''' </summary>
    Public Shared Sub AccodaFile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal fileName As String, Optional ByVal breakPage As Boolean = True)
        Try
            If doc Is Nothing Then
                CaricaFile(doc, fileName)
                Exit Sub
            End If

            ' The file is loaded into a separate document so its first section break can be
            ' changed before the import. Only Sections(0) is changed; any later sections keep
            ' their own break codes.
            Dim findDoc = CaricaFile(fileName)
            If Not breakPage Then
                findDoc.Sections(0).BreakCode = SectionBreakCode.NoBreak
            Else
                findDoc.Sections(0).BreakCode = SectionBreakCode.NewPage
            End If

            ' With UseDestinationStyles, imported text that uses a style name already in doc takes
            ' doc's definition. The loaded copy is then closed, because only doc is kept.
            doc.ImportContent(findDoc, ImportOptions.UseDestinationStyles)
            findDoc.Close()
        Catch ex As Exception
            ' Gestione dell'eccezione se si verifica un'eccezione non gestita in questo metodo.
            System.Diagnostics.Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante AccodaFile {fileName}: {ex.Message}")
        End Try
    End Sub
    ''' <summary>
    ''' Same as the file overload, but it takes an open document. It changes that document's first
    ''' section break and closes it after the import, so the caller must not use sourceDocument
    ''' afterwards. If doc is Nothing, nothing happens and sourceDocument is left open.
    ''' </summary>
    Public Shared Sub AccodaFile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal sourceDocument As Syncfusion.DocIO.DLS.WordDocument, Optional ByVal breakPage As Boolean = True)
        Try
            If doc Is Nothing Then Exit Sub

            If Not breakPage Then
                sourceDocument.Sections(0).BreakCode = SectionBreakCode.NoBreak
            Else
                sourceDocument.Sections(0).BreakCode = SectionBreakCode.NewPage
            End If

            doc.ImportContent(sourceDocument, ImportOptions.UseDestinationStyles)
            sourceDocument.Close()
        Catch ex As Exception
            ' Gestione dell'eccezione se si verifica un'eccezione non gestita in questo metodo.
            System.Diagnostics.Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante AccodaFile {sourceDocument}: {ex.Message}")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike AccodaFile, every section of the appended file is set to NoBreak, so its content runs
    ''' on with no section breaks. A page break is then needed when breakPage is True.
    ''' </summary>
    Public Shared Sub AccodaFileNew(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal fileName As String, Optional ByVal breakPage As Boolean = True)
        Try
            If doc Is Nothing Then
                CaricaFile(doc, fileName)
                Exit Sub
            End If

            Dim findDoc = CaricaFile(fileName)
            For i As Integer = 0 To findDoc.Sections.Count - 1
                findDoc.Sections(i).BreakCode = SectionBreakCode.NoBreak
            Next

            ' When breakPage is False, nothing is added and the next content continues on the same
            ' page.
            If Not breakPage Then
            Else
                ' The page break goes at the end of the appended file's last paragraph, so it
                ' separates this file from whatever is appended next, not from what came before.
                findDoc.LastParagraph.AppendBreak(BreakType.PageBreak)
            End If

            doc.ImportContent(findDoc, ImportOptions.UseDestinationStyles)
            findDoc.Close()
        Catch ex As Exception
            ' Gestione dell'eccezione se si verifica un'eccezione non gestita in questo metodo.
            System.Diagnostics.Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante AccodaFile {fileName}: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing document is skipped without a trace message, and save errors are only traced.
    ''' </summary>
    Public Shared Sub SalvaFile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal fileName As String)
        Try
            If doc Is Nothing Then Exit Sub
            doc.Save(fileName)
        Catch ex As Exception
            ' Gestione dell'eccezione se si verifica un'eccezione non gestita in questo metodo.
            System.Diagnostics.Trace.WriteLine($"[{DateTime.Now}] Errore non gestito durante SalvaFile {fileName}: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file, recolors every style whose name contains TERMOLOG in any letter case to
    ''' Programma.StileStampa_Color, then saves back to the same path and closes. There is no error
    ''' handling, so a failed open or save reaches the caller.
    ''' </summary>
    Public Shared Sub ApplicaStile(ByVal percorsoDoc As String)
        Dim word As New Syncfusion.DocIO.DLS.WordDocument()
        word.Open(percorsoDoc)

        For Each styleItem As Syncfusion.DocIO.DLS.Style In word.Styles
            If styleItem.Name.ToUpper.Contains("TERMOLOG") Then
                styleItem.CharacterFormat.TextColor = Programma.StileStampa_Color
            End If
        Next

        ' Besides the document's style list, each paragraph's resolved style is checked and
        ' recolored if its name matches. This covers paragraphs directly in each section and in
        ' cells of tables directly in each section; tables nested inside cells are not visited.
        For Each sec As Syncfusion.DocIO.DLS.WSection In word.Sections
            For Each bodyItem As Syncfusion.DocIO.DLS.WParagraph In sec.Paragraphs
                Dim StylePara As Syncfusion.DocIO.DLS.IWParagraphStyle = bodyItem.GetStyle()
                If StylePara.Name.ToUpper.Contains("TERMOLOG") Then
                    StylePara.CharacterFormat.TextColor = Programma.StileStampa_Color
                End If
            Next

            For Each tab As Syncfusion.DocIO.DLS.WTable In sec.Tables
                For Each rig As Syncfusion.DocIO.DLS.WTableRow In tab.Rows
                    For Each cl As Syncfusion.DocIO.DLS.WTableCell In rig.Cells
                        For Each bodyItem As Syncfusion.DocIO.DLS.WParagraph In cl.Paragraphs
                            Dim StylePara As Syncfusion.DocIO.DLS.IWParagraphStyle = bodyItem.GetStyle()
                            If StylePara.Name.ToUpper.Contains("TERMOLOG") Then
                                StylePara.CharacterFormat.TextColor = Programma.StileStampa_Color
                            End If
                        Next
                    Next
                Next
            Next
        Next

        word.Save(percorsoDoc)
        word.Close()
    End Sub
    ''' <summary>
    ''' In-memory version of the path overload: same recoloring, but nothing is saved or closed. On
    ''' Error Resume Next skips any statement that fails and goes on with the next one.
    ''' </summary>
    Public Shared Sub ApplicaStile(ByVal worddoc As Syncfusion.DocIO.DLS.WordDocument)
        On Error Resume Next

        For Each styleItem As Syncfusion.DocIO.DLS.Style In worddoc.Styles
            If styleItem.Name.ToUpper.Contains("TERMOLOG") Then
                styleItem.CharacterFormat.TextColor = Programma.StileStampa_Color
            End If
        Next

        For Each sec As Syncfusion.DocIO.DLS.WSection In worddoc.Sections
            For Each bodyItem As Syncfusion.DocIO.DLS.WParagraph In sec.Paragraphs
                Dim StylePara As Syncfusion.DocIO.DLS.IWParagraphStyle = bodyItem.GetStyle()
                If StylePara.Name.ToUpper.Contains("TERMOLOG") Then
                    StylePara.CharacterFormat.TextColor = Programma.StileStampa_Color
                End If
            Next

            For Each tab As Syncfusion.DocIO.DLS.WTable In sec.Tables
                For Each rig As Syncfusion.DocIO.DLS.WTableRow In tab.Rows
                    For Each cl As Syncfusion.DocIO.DLS.WTableCell In rig.Cells
                        For Each bodyItem As Syncfusion.DocIO.DLS.WParagraph In cl.Paragraphs
                            Dim StylePara As Syncfusion.DocIO.DLS.IWParagraphStyle = bodyItem.GetStyle()
                            If StylePara.Name.ToUpper.Contains("TERMOLOG") Then
                                StylePara.CharacterFormat.TextColor = Programma.StileStampa_Color
                            End If
                        Next
                    Next
                Next
            Next
        Next

        ' This only sets an option used when the caller later saves worddoc.
        worddoc.SaveOptions.MaintainCompatibilityMode = True
    End Sub
    ''' <summary>
    ''' Each section gets a footer paragraph showing the current page number, the text " di " and
    ''' the total page count, in Arabic numerals. A failure leaves the footers added so far and is
    ''' dropped silently.
    ''' </summary>
    Public Shared Sub AggiungiNumerazionePagine(ByRef doc As Syncfusion.DocIO.DLS.WordDocument)
        Try
            If doc Is Nothing Then Exit Sub
            Dim paragraph As Syncfusion.DocIO.DLS.IWParagraph = Nothing
            For i As Integer = 0 To doc.Sections.Count - 1
                Dim section As Syncfusion.DocIO.DLS.WSection = doc.Sections(i)
                section.PageSetup.PageStartingNumber = 1
                ' Only the first section restarts at 1. Later sections continue the count, so
                ' numbering runs across the whole document even when it was assembled from several
                ' files.
                section.PageSetup.RestartPageNumbering = (i = 0)
                section.PageSetup.PageNumberStyle = Syncfusion.DocIO.DLS.PageNumberStyle.Arabic

                paragraph = doc.Sections(i).HeadersFooters.Footer.AddParagraph()
                ' The paragraph gets a right tab stop at 523 points, but its text is centered by
                ' the alignment set below.
                paragraph.ParagraphFormat.Tabs.AddTab(523, TabJustification.Right, TabLeader.NoLeader)
                'Add text and page numbers in the footer.
                paragraph.AppendField("CurrentPageNumber", Syncfusion.DocIO.FieldType.FieldPage)
                paragraph.AppendText(" di ")
                paragraph.AppendField("TotalNumberOfPages", Syncfusion.DocIO.FieldType.FieldNumPages)
                paragraph.ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Center

                ' After the footer is filled in, an empty paragraph is appended to the end of each
                ' section body.
                paragraph = doc.Sections(i).AddParagraph()
                section = Nothing
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces every field in the document's sections with plain text. The walk goes into
    ''' paragraphs, tables and block content controls; headers and footers are not visited.
    ''' </summary>
    Public Shared Sub rimuoviTuttiICampi(ByVal document As WordDocument)
        Dim section As WSection
        For Each section In document.Sections
            RemoveFieldsInTextBody(section.Body)
        Next
    End Sub
    ''' <summary>
    ''' Index-based loop over the body's direct children. The child count stays the same, because
    ''' changes happen inside paragraphs, not in the body list. Other entity types are skipped.
    ''' </summary>
    Private Shared Sub RemoveFieldsInTextBody(ByVal textBody As WTextBody)
        For i As Integer = 0 To textBody.ChildEntities.Count - 1
            Dim bodyItem As IEntity = textBody.ChildEntities(i)
            If bodyItem.EntityType = EntityType.Paragraph Then
                Dim paragraph As WParagraph = bodyItem
                RemoveFieldsFromParagrap(paragraph.Items)
            ElseIf bodyItem.EntityType = EntityType.Table Then
                RemoveFieldsFromTable(bodyItem)
            ElseIf bodyItem.EntityType = EntityType.BlockContentControl Then
                Dim bc As BlockContentControl = bodyItem
                RemoveFieldsInTextBody(bc.TextBody)
            End If
        Next
    End Sub
    ''' <summary>
    ''' A WTableCell is itself a text body, so each cell goes back through RemoveFieldsInTextBody,
    ''' and nested tables are handled by recursion.
    ''' </summary>
    Private Shared Sub RemoveFieldsFromTable(ByVal table As WTable)
        Dim row As WTableRow
        For Each row In table.Rows
            Dim cell As WTableCell
            For Each cell In row.Cells
                RemoveFieldsInTextBody(cell)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Each field of the paragraph becomes plain text: its last result stays, the field goes.
    ''' </summary>
    Private Shared Sub RemoveFieldsFromParagrap(ByVal items As ParagraphItemCollection)
        ' Each field is removed and a text range is inserted at the same index, so the item count
        ' stays the same and the indexes still to be visited remain valid.
        For i As Integer = items.Count - 1 To 0 Step -1
            Dim field As WField = TryCast(items(i), WField)
            If field Is Nothing Then Continue For
            items.RemoveAt(i)
            items.Insert(i, New WTextRange With {.Text = field.Text})
        Next
    End Sub
    ''' <summary>
    ''' Builds a DataSet with one table named after the group, holding a single dummy column
    ''' "nullo". When visibile is True, one empty row makes the group merge once, so it stays. When
    ''' it is False, the table has no rows and the group has nothing to merge; documents made by
    ''' NewWordDocument or CaricaFile have RemoveEmptyGroup set, which removes empty groups. Errors
    ''' are ignored through On Error Resume Next.
    ''' </summary>
    Public Shared Sub GruppoVisibile(ByRef doc As Syncfusion.DocIO.DLS.WordDocument, ByVal group As String, ByVal visibile As Boolean)
        On Error Resume Next
        Dim source As New DataSet()
        source.Tables.Add(group)
        source.Tables(group).Columns.Add("nullo", GetType(System.String))
        Dim mergeLst As New ArrayList()
        ' The DictionaryEntry pairs the group name with an empty command string for
        ' ExecuteNestedGroup.
        mergeLst.Add(New System.Collections.DictionaryEntry(group, String.Empty))
        If visibile Then source.Tables(group).Rows.Add(New Object() {""})
        doc.MailMerge.ExecuteNestedGroup(CType(source, DataSet), mergeLst)
    End Sub

    ''' <summary>
    ''' Adds a full-width title row: one 530-point cell, white background and white borders so no
    ''' frame shows, bold black Segoe UI 11 text, left aligned.
    ''' </summary>
    Public Shared Sub aggiungiTitoloVerde(table As IWTable, titolo As String)
        ' AddRow(True, False) copies the previous row's format but creates no cells, so the one
        ' cell is added by hand.
        Dim Titolorow As WTableRow = table.AddRow(True, False)
        Dim TitoloCella As WTableCell = Titolorow.AddCell
        TitoloCella.Width = 530
        TitoloCella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.BorderType = BorderStyle.Single
        TitoloCella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Dim para As IWParagraph = CType(TitoloCella.AddParagraph(), IWParagraph)
        Dim TitoloTxt As IWTextRange = para.AppendText(titolo)
        TitoloTxt.CharacterFormat.TextColor = System.Drawing.Color.FromArgb(0, 0, 0)
        TitoloTxt.CharacterFormat.FontName = "Segoe UI"
        TitoloTxt.CharacterFormat.FontSize = 11
        TitoloTxt.CharacterFormat.Bold = True
        TitoloCella.Paragraphs(0).ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Same layout as aggiungiTitoloVerde, but the text is 10 points instead of 11.
    ''' </summary>
    Public Shared Sub aggiungiTitoloCommento(table As IWTable, titolo As String)
        Dim Titolorow As WTableRow = table.AddRow(True, False)
        Dim TitoloCella As WTableCell = Titolorow.AddCell
        TitoloCella.Width = 530
        TitoloCella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.BorderType = BorderStyle.Single
        TitoloCella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Dim para As IWParagraph = CType(TitoloCella.AddParagraph(), IWParagraph)
        Dim TitoloTxt As IWTextRange = para.AppendText(titolo)
        TitoloTxt.CharacterFormat.TextColor = System.Drawing.Color.FromArgb(0, 0, 0)
        TitoloTxt.CharacterFormat.FontName = "Segoe UI"
        TitoloTxt.CharacterFormat.FontSize = 10
        TitoloTxt.CharacterFormat.Bold = True
        TitoloCella.Paragraphs(0).ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Same layout again, with bold green (0,166,0) text at 8 points for a smaller table heading.
    ''' </summary>
    Public Shared Sub titoloTabella(table As IWTable, Titolo As String)
        Dim Titolorow As WTableRow = table.AddRow(True, False)
        Dim TitoloCella As WTableCell = Titolorow.AddCell
        TitoloCella.Width = 530
        TitoloCella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.BorderType = BorderStyle.Single
        TitoloCella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        TitoloCella.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Dim para As IWParagraph = CType(TitoloCella.AddParagraph(), IWParagraph)
        Dim TitoloTxt As IWTextRange = para.AppendText(Titolo)
        TitoloTxt.CharacterFormat.TextColor = System.Drawing.Color.FromArgb(0, 166, 0)
        TitoloTxt.CharacterFormat.FontName = "Segoe UI"
        TitoloTxt.CharacterFormat.FontSize = 8
        TitoloTxt.CharacterFormat.Bold = True
        TitoloCella.Paragraphs(0).ParagraphFormat.HorizontalAlignment = HorizontalAlignment.Left
    End Sub

    ''' <summary>
    ''' Adds a thin spacer row fixed at exactly 5 points. Its one text range is set to font size 3
    ''' so its line does not ask for more height than the row allows.
    ''' </summary>
    Public Shared Sub rigaVuotaPiccola(table As IWTable)
        Dim Rowblank As WTableRow = table.AddRow(True, False)
        Rowblank.HeightType = TableRowHeightType.Exactly
        Rowblank.Height = 5
        Dim cellblank As WTableCell = Rowblank.AddCell
        cellblank.Width = 530
        cellblank.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.BorderType = BorderStyle.Single
        cellblank.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Dim para As IWParagraph = CType(cellblank.AddParagraph(), IWParagraph)
        Dim Blank As IWTextRange = para.AppendText("")
        Blank.CharacterFormat.FontSize = 3
    End Sub

    ''' <summary>
    ''' Adds a full-width spacer row with white borders whose only content is a single space.
    ''' </summary>
    Public Shared Sub rigaVuota(table As IWTable)
        Dim Rowblank As WTableRow = table.AddRow(True, False)
        Rowblank.HeightType = TableRowHeightType.Exactly
        Dim cellblank As WTableCell = Rowblank.AddCell
        cellblank.Width = 530
        cellblank.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.BorderType = BorderStyle.Single
        cellblank.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        cellblank.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Dim para As IWParagraph = CType(cellblank.AddParagraph(), IWParagraph)
        Dim Blank As IWTextRange = para.AppendText(" ")
    End Sub

    ''' <summary>
    ''' Adds one cell with black borders and vertically centered Segoe UI text. A backColor left at
    ''' its default is Color.Empty, and in that case the cell is white.
    ''' </summary>
    Public Shared Sub scriviCella(row As WTableRow, testo As String, fontSize As Single, width As Single, Optional backColor As System.Drawing.Color = Nothing, Optional allineamento As HorizontalAlignment = HorizontalAlignment.Left)
        Dim Cella As WTableCell = row.AddCell
        Cella.Width = width
        Cella.CellFormat.Borders.BorderType = BorderStyle.Single
        Cella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(0, 0, 0)
        Cella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(0, 0, 0)
        Cella.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(0, 0, 0)
        Cella.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(0, 0, 0)

        If backColor.IsEmpty Then
            Cella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Else
            Cella.CellFormat.BackColor = backColor
        End If
        Cella.CellFormat.VerticalAlignment = VerticalAlignment.Middle
        Dim para As IWParagraph = CType(Cella.AddParagraph(), IWParagraph)
        para.ParagraphFormat.HorizontalAlignment = allineamento
        Dim testoRange As IWTextRange = para.AppendText(testo)
        testoRange.CharacterFormat.FontSize = fontSize
        testoRange.CharacterFormat.FontName = "Segoe UI"
    End Sub

    ''' <summary>
    ''' Same as scriviCella, but with white borders so the frame does not show, for legend rows.
    ''' </summary>
    Public Shared Sub scriviCellaLegenda(row As WTableRow, testo As String, fontSize As Single, width As Single, Optional backColor As System.Drawing.Color = Nothing, Optional allineamento As HorizontalAlignment = HorizontalAlignment.Left)
        Dim Cella As WTableCell = row.AddCell
        Cella.Width = width
        Cella.CellFormat.Borders.BorderType = BorderStyle.Single
        Cella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Cella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Cella.CellFormat.Borders.Left.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Cella.CellFormat.Borders.Right.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        ' Right-aligned text gets 1.75 points of right padding so it does not touch the cell edge.
        If allineamento = HorizontalAlignment.Right Then
            Cella.CellFormat.Paddings.Right = 1.75
        End If

        If backColor.IsEmpty Then
            Cella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Else
            Cella.CellFormat.BackColor = backColor
        End If
        Cella.CellFormat.VerticalAlignment = VerticalAlignment.Middle
        Dim para As IWParagraph = CType(Cella.AddParagraph(), IWParagraph)
        para.ParagraphFormat.HorizontalAlignment = allineamento
        Dim testoRange As IWTextRange = para.AppendText(testo)
        testoRange.CharacterFormat.FontSize = fontSize
        testoRange.CharacterFormat.FontName = "Segoe UI"
    End Sub

    ''' <summary>
    ''' Adds an empty white cell. Only its top and bottom borders are set, both in white, so they do
    ''' not show.
    ''' </summary>
    Public Shared Sub scriviCellaVuota(row As WTableRow, width As Single)
        Dim Cella As WTableCell = row.AddCell
        Cella.Width = width
        Cella.CellFormat.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Cella.CellFormat.Borders.Top.BorderType = BorderStyle.Single
        Cella.CellFormat.Borders.Bottom.BorderType = BorderStyle.Single
        Cella.CellFormat.Borders.Top.Color = System.Drawing.Color.FromArgb(255, 255, 255)
        Cella.CellFormat.Borders.Bottom.Color = System.Drawing.Color.FromArgb(255, 255, 255)
    End Sub
End Class
