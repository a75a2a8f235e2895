' Static helpers drive a TX Text Control editor: they load, append and save documents, insert page
' breaks, images and table cell values, build headers and footers with page numbers, and remove
' empty pages. Loading and appending follow one pattern. The file's extension picks the stream
' type, fields are read as merge fields, and the caret is then moved to the end of the text so the
' next append, page break or image lands there. CaricaListaDocsNelTxt chains CaricaFile and
' AccodaFile, and both of those can call InterruzionePagina. Many methods use On Error Resume
' Next, so a failing step is skipped and the remaining steps still run; those without it, such as
' SalvaFile and aggiungiNumeroDiPagina, let errors reach the caller.
Imports System.Collections.Generic
Imports System.IO
Imports TERMOLOG.Strumenti.Programma

Imports TXTextControl
Imports System.Runtime.InteropServices


Public Class GestoreTxtControl

    ''' <summary>
    ''' Win32 GDI call that reads one capability value of a device context; in this class only
    ''' MaggiorazioneCaratteri calls it, on the screen's context.
    ''' </summary>
    <DllImport("gdi32.dll")> _
    Private Shared Function GetDeviceCaps(ByVal hdc As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    Public Shared Function ErroreSalvataggio(ByVal errore As String) As Boolean
        ' A Nothing message makes Contains fail, and Resume Next then skips each failing If until
        ' Return False, so only a message that contains one of the two codes gives True.
        On Error Resume Next
        If errore.Contains("01-243D") Then Return True
        If errore.Contains("01-2408") Then Return True
        Return False
    End Function


    ''' <summary>
    ''' Extension with its leading dot, read from the program setting on every access: ".docx" when
    ''' StampaConEstensioneDOCX is on, ".doc" otherwise.
    ''' </summary>
    Public Shared ReadOnly Property puntoESTENSIONE_DOC() As String
        Get
            If Programma.StampaConEstensioneDOCX() Then
                Return ".docx"
            Else
                Return ".doc"
            End If
        End Get
    End Property


    Public Shared Sub ScriviCella_TabelleVariabili(ByVal txText As TextControl, ByVal tabella As TXTextControl.Table, ByVal x As Integer, ByVal y As Integer, ByVal valore As String)

        'Con questa funzione sostituisco allo schema semplificato $x,y$
        ' con il valore indicato

        On Error Resume Next

        ' x is checked against the row count and y against the column count, so GetItem receives
        ' (row, column); a placeholder outside the table, e.g. y = 4 in a 3-column table, leaves
        ' the table unchanged.
        If tabella.Columns.Count >= y Then

            If tabella.Rows.Count >= x Then


                Dim c As TXTextControl.TableCell = tabella.Cells.GetItem(x, y)


                If IsNothing(c) = False Then

                    ' The cell is centered vertically before the value is written, so the new text
                    ' appears in the middle of the cell.
                    c.CellFormat.VerticalAlignment = TXTextControl.VerticalAlignment.Center

                    ' The editor's caret and selection are moved onto the cell first; setting the
                    ' cell's Text then replaces the cell's whole content with valore.
                    txText.Selection.Start = c.Start

                    c.Select()

                    c.Text = valore


                End If

            End If

        End If

    End Sub


    ''' <summary>
    ''' Splits a project text (one entry a line) into the entries of a two-column table, as the
    ''' callers write them: "first cell|second cell". A blank line gives "-", which the callers
    ''' skip; a line with no "|" gets one at its end, so its text goes to the first cell and the
    ''' second stays empty. An empty text gives no entries.
    ''' </summary>
    Public Shared Function StringForTabelle(ByVal testo As String) As String()
        Dim lista As New List(Of String)
        If String.IsNullOrEmpty(testo) Then Return lista.ToArray

        ' All line endings become LF before the split, e.g. "a" CRLF "b|c" CRLF CRLF gives lines
        ' "a", "b|c", "", "" and entries "a|", "b|c", "-", "-", and the trailing "-" entries are
        ' then removed.
        For Each riga As String In testo.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
            riga = riga.Trim
            If riga = "" Then
                lista.Add("-")
            ElseIf riga.Contains("|") Then
                ' A line that already holds "|" is kept unchanged, even with several, e.g.
                ' "a|b|c"; how those parts are split is up to the caller.
                lista.Add(riga)
            Else
                lista.Add(riga & "|")
            End If
        Next
        ' Blank lines at the end of the text add no rows.
        While lista.Count > 0 AndAlso lista(lista.Count - 1) = "-"
            lista.RemoveAt(lista.Count - 1)
        End While
        Return lista.ToArray
    End Function


    Public Shared Sub CaricaFile_conSEZIONI(ByVal txText As TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean)

        On Error Resume Next

        Dim loadsettings As LoadSettings
        loadsettings = New LoadSettings
        ' Fields in the file are read as merge fields; every load and append in this class uses
        ' this setting.
        loadsettings.ApplicationFieldFormat = ApplicationFieldFormat.MergeField

        ' Only a ".docx" name, in any case, is read as WordprocessingML; every other name, ".rtf"
        ' included, is read as binary Word here, unlike in CaricaFile.
        If nomeFile.ToLower.EndsWith(".docx") Then

            ' Load replaces the editor's whole content with the file.
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadsettings)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.MSWord, loadsettings)
        End If

        ' The orientation is set on the loaded document's first section (numbered from 1).
        If IsNothing(txText.Sections(1)) = False Then txText.Sections(1).Format.Landscape = orizzontale

        ' The caret goes to the end so a following AccodaFile_conSEZIONI appends after this
        ' content.
        txText.Selection.Start = txText.Text.Length


    End Sub

    Public Shared Sub AccodaFile_conSEZIONI(ByVal txText As TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, ByVal ultimoFile As Boolean)

        On Error Resume Next

        'jump to the end of the text
        txText.Selection.Start = txText.Text.Length

        Dim loadsettings As LoadSettings
        loadsettings = New LoadSettings
        loadsettings.ApplicationFieldFormat = ApplicationFieldFormat.MergeField

        'aggiungo sezione
        txText.Sections.Add(TXTextControl.SectionBreakKind.BeginAtNewPage)

        'Devo anche modificare l'orientamento del testo

        If orizzontale Then
            Dim mTrueLandscapeMargin As TXTextControl.PageMargins = New TXTextControl.PageMargins(100, 100, 100, 100)

        Else

            Dim mTrueLandscapeMargin As TXTextControl.PageMargins = New TXTextControl.PageMargins(100, 100, 100, 100)
        End If

        ' The section just added is the last one, at index Count because sections are numbered
        ' from 1; only its orientation changes, and earlier sections keep theirs.
        txText.Sections(txText.Sections.Count).Format.Landscape = orizzontale


        If nomeFile.ToLower.EndsWith(".docx") Then

            ' Selection.Load inserts the file at the caret, which is at the end and inside the new
            ' section, instead of replacing the text as Load does.
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadsettings)
        Else

            txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, loadsettings)
        End If

        txText.Selection.Start = txText.Text.Length

    End Sub
    Public Shared Sub AccodaFile(ByVal txText As TextControl, ByVal nomeFile As String, Optional ByVal ultimoFile As Boolean = False)
        'Metto il file nella posizione finale
        On Error Resume Next

        txText.Selection.Start = txText.Text.Length

        Dim loadsettings As LoadSettings
        loadsettings = New LoadSettings
        loadsettings.ApplicationFieldFormat = ApplicationFieldFormat.MergeField


        If nomeFile.ToLower.EndsWith(".docx") Then

            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadsettings)
        Else

            txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, loadsettings)
        End If

        txText.Selection.Start = txText.Text.Length

        ' Every file except the last is followed by a page break, so the next appended file starts
        ' on a new page; ultimoFile defaults to False.
        If ultimoFile = False Then
            GestoreTxtControl.InterruzionePagina(txText)

        End If

    End Sub

    Public Shared Sub CaricaListaDocsNelTxt(ByVal txText As TextControl, ByVal nomiFilesInput As List(Of String))

        '02 - Carico Documenti appesi all'attestazione caricato da noi


        Dim nomeFile As String

        On Error Resume Next
        'metto i files in txt
        For t = 0 To nomiFilesInput.Count - 1

            ' file/percorso completo
            nomeFile = nomiFilesInput(t)

            ' The first file replaces the editor's content and gets no trailing break; each later
            ' file is appended with ultimoFile True, so no page breaks are added between files. An
            ' empty list loads nothing and keeps the current content.
            If t = 0 Then

                GestoreTxtControl.CaricaFile(txText, nomeFile, False)

            Else
                'accodo
                GestoreTxtControl.AccodaFile(txText, nomeFile, True)

            End If


        Next

        ' The caret returns to the start of the combined text once all files are in.
        txText.Selection.Start = 0

    End Sub


    Public Shared Sub InterruzionePagina(ByVal txText As TextControl)

        'se sono alla fine del file inserisco un page break
        On Error Resume Next

        txText.Selection.Start = txText.Text.Length

        ' Writing the form-feed character at the end inserts the break; the caret then moves past
        ' it so later text follows the break.
        txText.Selection.Text = vbFormFeed

        txText.Selection.Start = txText.Text.Length

    End Sub

    Public Shared Sub CaricaFile(ByVal txText As TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)

        On Error Resume Next
        Dim loadsettings As LoadSettings
        loadsettings = New LoadSettings
        loadsettings.ApplicationFieldFormat = ApplicationFieldFormat.MergeField

        ' The extension test ignores case: ".docx" and ".rtf" get their own formats, and any other
        ' name is read as binary Word.
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadsettings)
        ElseIf nomeFile.ToLower.EndsWith(".rtf") Then
            txText.Load(nomeFile, TXTextControl.StreamType.RichTextFormat, loadsettings)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.MSWord, loadsettings)
        End If


        txText.Selection.Start = txText.Text.Length

        ' With the default True, a page break follows the loaded content, so a later AccodaFile
        ' starts on a new page.
        If AggiungiInterruzionePagina Then
            InterruzionePagina(txText)
        End If

    End Sub

    Public Shared Sub SalvaFile(ByVal txText As TextControl, ByVal NomeFileFinale As String)

        ' The format comes from the extension, e.g. "Report.PDF" gives ".pdf" and then AdobePDF;
        ' an extension that GetStreamType does not list gives StreamType.All. Errors are not
        ' caught, so a failed save reaches the caller.
        txText.Save(NomeFileFinale, GetStreamType(NomeFileFinale))


    End Sub

    Public Shared Sub InserisciImmagine(ByVal txText As TextControl, ByVal nomeImmagine As String, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0)

        'Carica immagine file 

        On Error Resume Next

        If File.Exists(nomeImmagine) = False Then
            Exit Sub
        End If
        Dim curImage As TXTextControl.Image
        ' The filter index comes from the extension and is passed to the Image constructor.
        Dim filter As Integer = ricavaFilterIndexPerImmaginiStampa(nomeImmagine)
        curImage = New TXTextControl.Image(nomeImmagine, filter)
        curImage.Sizeable = False
        curImage.SaveMode = ImageSaveMode.RenderSpecialFormats

        If Ridimensiona Then
            curImage.HorizontalScaling = HorizontalScaling
            curImage.VerticalScaling = VerticalScaling
        End If

        ' The image is anchored one position before the caret, not at the caret as in
        ' InserisciImmagine2.
        txText.Images.Add(curImage, txText.Selection.Start - 1)
        curImage = Nothing

    End Sub
    Public Shared Sub InserisciImmagine2(ByVal txText As TextControl, ByVal nomeImmagine As String, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0, Optional posizione As Integer = 0)

        On Error Resume Next

        If File.Exists(nomeImmagine) = False Then
            Exit Sub
        End If
        Dim curImage As TXTextControl.Image
        Dim filter As Integer = ricavaFilterIndexPerImmaginiStampa(nomeImmagine)

        ' A position of 0 means "at the caret", so text position 0 cannot be requested explicitly.
        If posizione = 0 Then posizione = txText.Selection.Start

        curImage = New TXTextControl.Image(Immagini.CaricaImmagine(nomeImmagine))
        curImage.Sizeable = False
        curImage.SaveMode = ImageSaveMode.RenderSpecialFormats

        If Ridimensiona Then
            curImage.HorizontalScaling = HorizontalScaling
            curImage.VerticalScaling = VerticalScaling
        End If

        txText.Images.Add(curImage, posizione)
        curImage = Nothing

    End Sub
    Public Shared Sub InserisciImmagine2(ByVal txText As TextControl, ByVal Immagine As System.Drawing.Image, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0, Optional posizione As Integer = 0)

        On Error Resume Next

        If (Immagine Is Nothing) Then Exit Sub

        ' As in the file overload, 0 stands for the current caret position.
        If posizione = 0 Then posizione = txText.Selection.Start

        Dim curImage As TXTextControl.Image
        curImage = New TXTextControl.Image(Immagine)
        curImage.Sizeable = False
        curImage.SaveMode = ImageSaveMode.RenderSpecialFormats

        If Ridimensiona Then
            curImage.HorizontalScaling = HorizontalScaling
            curImage.VerticalScaling = VerticalScaling
        End If

        txText.Images.Add(curImage, posizione)
        curImage = Nothing

    End Sub


    Private Shared Function ricavaFilterIndexPerImmaginiStampa(ByVal nomeFile As String) As Integer

        On Error Resume Next

        ' Case-insensitive match on the extension; an extension not listed matches no Case and the
        ' function ends without a Return, so it yields 0.
        Select Case Path.GetExtension(nomeFile).ToLower

            Case ".bmp"
                Return 1

            Case ".tif", ".tiff"
                Return 2

            Case ".wmf"
                Return 3

            Case ".png"
                Return 4

            Case ".jpg", ".jpeg"
                Return 5

            Case ".gif"
                Return 6
        End Select

    End Function

    Public Shared Function GetStreamType(ByVal nomeFile As String) As TXTextControl.StreamType
        On Error Resume Next
        ' Only the exact extensions listed are recognized, e.g. ".htm" is not ".html" and falls to
        ' StreamType.All.
        Select Case Path.GetExtension(nomeFile).ToLower

            Case ".docx"
                Return TXTextControl.StreamType.WordprocessingML
            Case ".doc"
                Return TXTextControl.StreamType.MSWord
            Case ".pdf"
                Return TXTextControl.StreamType.AdobePDF
            Case ".html"
                Return TXTextControl.StreamType.HTMLFormat

            Case ".xml"
                Return TXTextControl.StreamType.XMLFormat

            Case ".rtf"
                Return TXTextControl.StreamType.RichTextFormat

            Case ".css"
                Return TXTextControl.StreamType.CSSFormat

            Case Else
                Return TXTextControl.StreamType.All

        End Select

    End Function

    Public Shared Sub RemoveEmptyPages(ByVal txText As TextControl)

        ''rimuove pagine vuote
        On Error Resume Next

        Dim pages_enum As PageCollection.PageEnumerator = txText.GetPages.GetEnumerator()
        ' The enumerator is placed on the first page before the loop reads Current.
        pages_enum.MoveNext()

        ' The loop count is fixed from the starting page count. After a deletion the pages are
        ' read again and the enumerator is placed on the page that now has the same number.
        Dim cou As Integer = txText.GetPages.Count

        For s = 0 To cou - 1


            ' iterate from the first to the end page
            Dim currentPage As Page = pages_enum.Current

            ' A page whose Length is 1 counts as empty. Deleting the character just before its
            ' start removes the page. E.g. with pages 1 to 3 and page 2 empty, the character at
            ' page 2's Start - 1 is removed, the pages are read again, MoveNext runs twice, and
            ' Current becomes the new page 2, formerly page 3.
            If currentPage.Length = 1 Then
                'Delete the current page
                Dim numeroPagina As Integer = currentPage.Number
                txText.Select(currentPage.Start - 1, 1)
                txText.Selection.Text = ""
                pages_enum = txText.GetPages.GetEnumerator()
                For p As Integer = 1 To numeroPagina
                    pages_enum.MoveNext()
                Next

            Else
                pages_enum.MoveNext()
            End If

        Next

    End Sub

    Public Shared Sub aggiungiNumeroDiPagina(ByVal txText As TextControl)

        ' get the header/footer from the current section
        Dim hf As HeaderFooter = txText.Sections.GetItem().HeadersAndFooters.GetItem(HeaderFooterType.Footer)

        ' With no footer in the current section, one is added. An existing footer is removed and
        ' added again, so the page numbers are written into an empty footer and not after old
        ' text.
        If IsNothing(hf) Then
            txText.HeadersAndFooters.Add(HeaderFooterType.Footer)
            hf = txText.Sections.GetItem().HeadersAndFooters.GetItem(HeaderFooterType.Footer)

        Else
            txText.Sections.GetItem().HeadersAndFooters.Remove(HeaderFooterType.Footer)
            txText.HeadersAndFooters.Add(HeaderFooterType.Footer)
            hf = txText.Sections.GetItem().HeadersAndFooters.GetItem(HeaderFooterType.Footer)


        End If

        ' The footer is right-aligned and reads: page number in uppercase roman numerals, " di ",
        ' then the page count field.
        hf.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

        ' create a page number field
        Dim pnf1 As New PageNumberField(1, NumberFormat.UppercaseRoman)

        ' insert the page number field in header or footer
        hf.PageNumberFields.Add(pnf1)

        ' insert some text between the page number fields
        hf.Selection.Text = " di "

        ' create a page number field
        ' starting with page 1
        Dim pnf2 As New PageNumberField()

        'create second page number field with string format "page 1/n"
        pnf2.ShowNumberOfPages = True

        ' insert the page number field in header or footer
        hf.PageNumberFields.Add(pnf2)
    End Sub

    Public Shared Sub Header_Footer(ByVal txText As TextControl, ByVal nomePiano As String, ByVal footer As String)

        'header

        On Error Resume Next


        'SE L'HEADER NON ESISTE LO CREO!!!
        If txText.HeadersAndFooters.Count() = 0 Then

            ''HEADER -----------------------------
            txText.HeadersAndFooters.Add(HeaderFooterType.Header)
            ' Everything below runs only when the document has no header or footer at all;
            ' otherwise the method changes nothing, even when footer has text.
            Dim hf As HeaderFooter = txText.HeadersAndFooters.GetItem(HeaderFooterType.Header)
            hf.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

            hf.Selection.FontName = "Arial"
            hf.Selection.FontSize = 140

            ' The name ends with a line break, so the alignment set next applies to a new
            ' left-aligned paragraph that holds the roman page number.
            hf.Selection.Text = nomePiano & vbNewLine

            hf.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Left

            Dim pnf21 As New PageNumberField(1, NumberFormat.UppercaseRoman)
            hf.PageNumberFields.Add(pnf21)


            'FOOTER --------------------------------------------
            If String.IsNullOrEmpty(footer) = False Then

                ' The footer goes into the section that holds the caret and is created there if
                ' missing; an empty or Nothing footer argument leaves the footer untouched.
                Dim currentSection As Section = txText.Sections.GetItem()


                ' get the header/footer from the current section
                Dim hf2 As HeaderFooter = currentSection.HeadersAndFooters.GetItem(HeaderFooterType.Footer)

                If IsNothing(hf2) Then
                    currentSection.HeadersAndFooters.Add(HeaderFooterType.Footer)
                    hf2 = currentSection.HeadersAndFooters.GetItem(HeaderFooterType.Footer)

                End If

                hf2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right

                hf2.Selection.FontName = "Arial"
                hf2.Selection.FontSize = 140
                hf2.Selection.Text = footer

                hf2.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Right
            End If
        End If

    End Sub

    Public Shared Function MaggiorazioneCaratteri() As Single

        ' A Graphics on the desktop (handle zero) supplies the screen's device context. The result
        ' is the ratio of two of its GetDeviceCaps values, as a Single, and the context is
        ' released before the Graphics is disposed.
        Dim gg As Graphics = Graphics.FromHwnd(IntPtr.Zero)

        Dim desktop As IntPtr = gg.GetHdc()
        Dim fattore As Single = ((GetDeviceCaps(desktop, 118) / GetDeviceCaps(desktop, 8)))
        gg.ReleaseHdc(desktop)
        gg.Dispose()
        Return fattore


    End Function

End Class
