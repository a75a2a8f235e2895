' Builds one TX Text Control document out of several Word files, and writes table cells, images
' and output files through the same control. The list loaders load the first file, which replaces
' the control's content, then append later files at the caret, so each step relies on the step
' before having moved the caret to Text.Length. Files are kept apart either by appended Chr(12)
' breaks or, in the section variant, by a new page-starting section per file whose orientation
' comes from a parallel Boolean list. Most members use On Error Resume Next, so a failing
' statement is skipped and execution carries on with the next one.
Imports System.IO
Imports BRALEREX.Strumenti
Imports TXTextControl

Namespace TERMOLOG.RetiGas
Public Module StampaGenerica
    ''' <summary>
    ''' Moves the caret to the start of the cell at (x, y) and selects the cell before setting its
    ''' Text. A position with no cell is skipped by the Nothing check, and any other error is
    ''' ignored.
    ''' </summary>
    Public Sub ScriviCella_TabelleVariabili(ByVal txText As TXTextControl.TextControl, ByVal tabella As TXTextControl.Table, ByVal x As Integer, ByVal y As Integer, ByVal valore As String)
        'no gestione errori!!!
        On Error Resume Next
        If tabella.Cells.GetItem(x, y) IsNot Nothing Then
            txText.Selection.Start = tabella.Cells.GetItem(x, y).Start
            tabella.Cells.GetItem(x, y).Select()
            tabella.Cells.GetItem(x, y).Text = valore
        End If
    End Sub

    ''' <summary>
    ''' The first file replaces the content and each later one is appended in its own page-starting
    ''' section. LandscapeOrizzontale is read at the same index, so it needs at least as many items
    ''' as nomiFilesInput; a missing entry makes that call fail, and under Resume Next that file is
    ''' skipped. A Nothing name is skipped, and if entry 0 is Nothing, file 1 is appended to
    ''' whatever the control already held.
    ''' </summary>
    Public Sub CaricaListaDocsNelTxt_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomiFilesInput As List(Of String), ByVal LandscapeOrizzontale As List(Of Boolean))
        On Error Resume Next
        For x As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput.Item(x)
            If nomeFile Is Nothing Then Continue For
            If x = 0 Then
                ' No page break follows a file: each later file starts its own section on a new
                ' page.
                CaricaFile_conSEZIONI(txText, nomeFile, LandscapeOrizzontale.Item(x), False)
            Else
                Dim ultimoFile As Boolean = (x = nomiFilesInput.Count - 1)
                AccodaFile_conSEZIONI(txText, nomeFile, LandscapeOrizzontale.Item(x), ultimoFile)
            End If
        Next
        ' Puts the caret back at the start once all files are in; the other list loaders end the
        ' same way.
        txText.Selection.Start = 0
    End Sub
    ''' <summary>
    ''' Skips empty names and files that do not exist. If index 0 is skipped, file 1 is appended to
    ''' the existing content with a page break before it.
    ''' </summary>
    Public Sub CaricaListaDocsNelTxtConInterruzionePagina(ByVal txText As TXTextControl.TextControl, ByVal nomiFilesInput As List(Of String))
         On Error Resume Next
        For x As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput.Item(x)
            If nomeFile = "" OrElse Not File.Exists(nomeFile) Then Continue For
            If x = 0 Then
                ' A break follows the first file only when more than one name is given. For
                ' example, with three valid files the breaks come after files 0 and 1, and none
                ' after file 2, because ultimoFile is True there. If the last name is skipped, the
                ' break after the file before it stays at the end.
                CaricaFile(txText, nomeFile, IIf(nomiFilesInput.Count > 1, True, False))
            Else
                Dim ultimoFile As Boolean = (x = nomiFilesInput.Count - 1)
                AccodaFileConInterruzionePagina(txText, nomeFile, ultimoFile)
            End If
        Next
        txText.Selection.Start = 0
    End Sub
    ''' <summary>
    ''' There is no existence check here: every entry, including index 0, goes straight to the
    ''' loaders, whose own error handling absorbs a bad name.
    ''' </summary>
    Public Sub CaricaListaDocsNelTxtSenzaInterruzionePagina(ByVal txText As TXTextControl.TextControl, ByVal nomiFilesInput As List(Of String))
        On Error Resume Next
        For x As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput.Item(x)
            If x = 0 Then
                CaricaFile(txText, nomeFile, False)
            Else
                AccodaFileSenzaInterruzionePagina(txText, nomeFile)
            End If
        Next
        txText.Selection.Start = 0
    End Sub

    ''' <summary>
    ''' Merges the files into nomeFileWordFinale through a TextControl created here and disposed at
    ''' the end; Interrompi chooses whether page breaks separate the files. With Interrompi,
    ''' ultimoFile is always passed as False, so a break also follows the last appended file.
    ''' </summary>
    Public Sub AccodaFiles(ByVal nomiFilesInput As List(Of String), ByVal nomeFileWordFinale As String, Optional ByVal Interrompi As Boolean = True)
        On Error Resume Next
        Dim txText As New TXTextControl.TextControl
        ' Creates the control's handle even though the control is never placed on a form.
        txText.CreateControl()
        For x As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput.Item(x)

            If x = 0 Then
                CaricaFile(txText, nomeFile, False)
            Else
                If Interrompi Then
                    AccodaFileConInterruzionePagina(txText, nomeFile, False)
                Else
                    AccodaFileSenzaInterruzionePagina(txText, nomeFile)
                End If
            End If
        Next
        txText.Selection.Start = 0
        SalvaDOC(txText, nomeFileWordFinale)
        txText.Dispose()
    End Sub

    Public Sub ApriFile(ByVal nomeFilefinale As String)
        On Error Resume Next
        ' Opens the file with the program the shell associates with it; failures are ignored.
        Process.Start(nomeFilefinale)
    End Sub

    Public Sub InterruzionePagina(ByVal txText As TXTextControl.TextControl)
        On Error Resume Next
        ' Appends Chr(12) at the end and moves the caret past it, so the next appended file starts
        ' after the break.
        txText.Selection.Start = txText.Text.Length
        txText.Selection.Text = Chr(12)
        txText.Selection.Start = txText.Text.Length
    End Sub
    Public Sub InterruzionePaginaInizio(ByVal txText As TXTextControl.TextControl)
        On Error Resume Next
        ' Inserts Chr(12) at position 1, which is after the first character rather than at 0.
        txText.Selection.Start = 1
        txText.Selection.Text = Chr(12)
    End Sub

    ''' <summary>
    ''' Has no error handler of its own, so exceptions from SalvaFile reach the caller; the callers
    ''' in this module that use On Error Resume Next absorb them.
    ''' </summary>
    Public Sub SalvaDOC(ByVal txText As TXTextControl.TextControl, ByVal NomeFileFinale As String)
        GestoreTxtControl.SalvaFile(txText, NomeFileFinale)
    End Sub

    ''' <summary>
    ''' Load replaces the current content, and then section 1 takes the requested orientation. The
    ''' collection is indexed from 1, as the use of Sections.Count for the last section in
    ''' AccodaFile_conSEZIONI also shows. Unlike CaricaFile, this does not set LoadImages.
    ''' </summary>
    Public Sub CaricaFile_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Dim sett As New TXTextControl.LoadSettings
        sett.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergefieldFormat
        ' The reader is picked by extension: a .docx name in any case is read as WordprocessingML,
        ' and every other name as the binary MSWord format.
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, sett)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.MSWord, sett)
        End If
        If txText.Sections.Item(1) IsNot Nothing Then txText.Sections.Item(1).Format.Landscape = orizzontale
        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina Then InterruzionePagina(txText)
    End Sub

    ''' <summary>
    ''' Loads the same way as CaricaFile_conSEZIONI, but also loads images and sets no orientation.
    ''' The page break defaults to True, so callers pass False when nothing will follow.
    ''' </summary>
    Public Sub CaricaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next
        Dim sett As New TXTextControl.LoadSettings
        sett.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergefieldFormat
        sett.LoadImages = True
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, sett)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.MSWord, sett)
        End If
        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina Then InterruzionePagina(txText)
    End Sub

    Public Sub AccodaFile_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, ByVal ultimoFile As Boolean)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        Dim sett As New TXTextControl.LoadSettings
        sett.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergefieldFormat
        ' The caret is already at the end, so the new section begins after the existing text. Its
        ' orientation is then set through the last item, at index Sections.Count, before the file
        ' is loaded at the caret.
        txText.Sections.Add(TXTextControl.SectionBreakKind.BeginOnNewPage)
        txText.Sections.Item(txText.Sections.Count).Format.Landscape = orizzontale
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, sett)
        Else
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, sett)
        End If
        txText.Selection.Start = txText.Text.Length
        ' The next file starts its own section on a new page, so no page break is added here.
    End Sub
    ''' <summary>
    ''' Appends at the end of the text and adds a page break unless ultimoFile is True.
    ''' </summary>
    Public Sub AccodaFileConInterruzionePagina(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal ultimoFile As Boolean)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        Dim sett As New TXTextControl.LoadSettings
        sett.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergefieldFormat
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, sett)
        Else
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, sett)
        End If
        txText.Selection.Start = txText.Text.Length
        If Not ultimoFile Then InterruzionePagina(txText)
    End Sub

    ''' <summary>
    ''' Appends with no separator, so the file's text continues straight after the previous content.
    ''' </summary>
    Public Sub AccodaFileSenzaInterruzionePagina(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        Dim sett As New TXTextControl.LoadSettings
        sett.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MergefieldFormat
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, sett)
        Else
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, sett)
        End If
        txText.Selection.Start = txText.Text.Length
    End Sub

    ''' <summary>
    ''' Returns without doing anything when the image file is missing. The scaling values are
    ''' applied only when Ridimensiona is True; otherwise the image keeps its default scaling.
    ''' </summary>
    Public Sub InserisciImmagine(ByVal txText As TXTextControl.TextControl, ByVal nomeImmagine As String, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0)
        On Error Resume Next
        If Not File.Exists(nomeImmagine) Then Exit Sub
        Dim selTipo As Integer = ricavaFilterIndexPerImmaginiStampa(nomeImmagine)

        Dim img As TXTextControl.Image = New TXTextControl.Image(nomeImmagine, selTipo)
        img.Sizeable = False
        img.SaveMode = TXTextControl.ImageSaveMode.SaveAsData
        If Ridimensiona Then
            img.HorizontalScaling = HorizontalScaling
            img.VerticalScaling = VerticalScaling
        End If
        ' The image is added at one position before the caret's Start.
        txText.Images.Add(img, txText.Selection.Start - 1)
        img = Nothing

    End Sub

    ''' <summary>
    ''' When no control is passed, one is created here and disposed before returning; a control
    ''' passed in is reused and left to the caller. Only load errors are rethrown: Err is cleared
    ''' just before Load, and if Load sets it, the temporary control is disposed, error handling is
    ''' turned off with On Error GoTo 0 and the exception is thrown.
    ''' </summary>
    Public Sub CreaPDFdaDOC(ByVal nomefileDOC As String, ByVal nomefilePDF As String, Optional ByVal txText As TXTextControl.TextControl = Nothing)
        On Error Resume Next
        Dim texControlIniziale As Boolean = False
        If txText Is Nothing Then
            txText = New TXTextControl.TextControl
            txText.CreateControl()
            txText.AllowDrop = False
            texControlIniziale = True
        End If
        txText.ViewMode = TXTextControl.ViewMode.Normal
        Dim sett As New LoadSettings
        sett.LoadImages = True

        Err.Clear()
        ' The file is always read as MSWord, whatever its extension.
        txText.Load(nomefileDOC, StreamType.MSWord, sett)
        If Err.Number <> 0 Then
            Dim errore As Exception = Err.GetException()
            If texControlIniziale Then txText.Dispose()
            On Error GoTo 0
            Throw errore
        End If
        ' Applies to the control the page size and margins that Load placed in sett, before the
        ' control is saved under the target name.
        txText.PageSize = sett.PageSize
        txText.PageMargins = sett.PageMargins
        SalvaDOC(txText, nomefilePDF)
        If texControlIniziale Then txText.Dispose()
    End Sub

    Public Sub Aggiungi_Intestazione_PieDiPagina(ByVal txText As TXTextControl.TextControl, ByVal StampaRelativaAllaRelazione As Boolean, Optional ByVal nomeFile As String = "")
        On Error Resume Next
        Exit Sub


        Dim immagineLinea As String = Path.Combine(Programma.Folder_Immagini, "Linea.bmp")

        txText.Sections.GetItem().HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Header)
        Dim intest As TXTextControl.HeaderFooter = txText.Sections.GetItem().HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header)
        Dim immagine As TXTextControl.Image

        Dim txt As String = ""
        intest.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        intest.Selection.FontName = "Arial"
        intest.Selection.FontSize = 140
        intest.Selection.Text = txt
        intest.Selection.Text = vbNewLine

        immagine = New TXTextControl.Image(immagineLinea, 1)
        intest.Images.Add(immagine, TXTextControl.HorizontalAlignment.Justify, -1, TXTextControl.ImageInsertionMode.InFrontOfText)


        If StampaRelativaAllaRelazione Then
            txText.Sections.GetItem().HeadersAndFooters.Add(TXTextControl.HeaderFooterType.FirstPageHeader)
            Dim intestLast As TXTextControl.HeaderFooter = txText.Sections.GetItem().HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPageHeader)
            immagine = New TXTextControl.Image(immagineLinea, 1)
            intestLast.Images.Add(immagine, TXTextControl.HorizontalAlignment.Justify, -1, TXTextControl.ImageInsertionMode.InFrontOfText)
            intestLast.Selection.Text = " "
            intestLast.Selection.Text = vbNewLine

            txt = ""
            If nomeFile <> "" Then
                txt = vbNewLine & vbNewLine & txt & nomeFile & vbNewLine
            End If
            intestLast.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            intestLast.Selection.FontName = "Arial"
            intestLast.Selection.FontSize = 140
            intestLast.Selection.Text = txt

        End If
    End Sub

    ''' <summary>
    ''' Maps the extension, compared without regard to case, to the filter index that
    ''' InserisciImmagine passes to the Image constructor. .tif and .tiff share an index, as do .jpg
    ''' and .jpeg. Any other extension falls through the Select, so the function returns the Integer
    ''' default 0.
    ''' </summary>
    Public Function ricavaFilterIndexPerImmaginiStampa(ByVal nomeFile As String) As Integer
        On Error Resume Next
        Select Case Path.GetExtension(nomeFile).ToLower
            Case ".bmp"
                Return 1
            Case ".tif"
                Return 2
            Case ".tiff"
                Return 2
            Case ".wmf"
                Return 3
            Case ".png"
                Return 4
            Case ".jpg"
                Return 5
            Case ".jpeg"
                Return 5
            Case ".gif"
                Return 6
        End Select
    End Function
End Module
End Namespace
