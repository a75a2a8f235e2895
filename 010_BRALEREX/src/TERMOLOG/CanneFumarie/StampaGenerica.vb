' Builds a combined print document in a TX Text Control editor from a list of files. The list
' loader replaces the editor content with the first file. It then appends each later file after a
' next-page section break and sets landscape or portrait for each section. The loaders pick the
' Word (.docx) reader or the control's internal Unicode format from the file extension. Helpers
' write a value into a table cell, append a page break and save through GestoreTxtControl. The
' routines share only the editor passed in and its caret, which the loaders leave at the end of
' the text so the next insertion lands there.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports TERMOLOG.ArchiviUI
Imports System.Web.Util

Namespace TERMOLOG.CanneFumarie
Module StampaGenerica

    ''' <summary>
    ''' Writes valore into the cell found at position x, y using Arial. A missing cell is skipped,
    ''' and On Error Resume Next makes any other failure silent.
    ''' </summary>
    Public Sub ScriviCella_TabelleVariabili(ByVal txText As TXTextControl.TextControl, ByVal tabella As TXTextControl.Table, ByVal x As Integer, ByVal y As Integer, ByVal valore As String)
        On Error Resume Next

        If tabella.Cells.GetItem(x, y) Is Nothing = False Then

            ' The caret is placed on the cell and the cell is selected, so the Arial font name is
            ' applied to that selection before the cell text is replaced.
            txText.Selection.Start = tabella.Cells.GetItem(x, y).Start
            tabella.Cells.GetItem(x, y).Select()

            txText.Selection.FontName = "Arial"
            tabella.Cells.GetItem(x, y).Text = valore
            'ma tu lo vedi un tablesectionstart nel punto dove c'è il delimitatore
            'nella tabella dove è il delimitatore gli compaiono altre proprietà, tra cui la segnalazione che c'è un TabSS
        End If

        Return

    End Sub


    ''' <summary>
    ''' Builds one document from nomiFilesInput, where LandscapeOrizzontale(i) gives the orientation
    ''' of file i, so both lists must line up by index. Nothing entries are skipped. If the first
    ''' entry is Nothing, no file replaces the current content and the next file is appended to it
    ''' instead.
    ''' </summary>
    Public Sub CaricaListaDocsNelTxt_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomiFilesInput As List(Of String), ByVal LandscapeOrizzontale As List(Of Boolean))
        On Error Resume Next

        For numFile As Integer = 0 To nomiFilesInput.Count - 1
            Dim item As String

            item = nomiFilesInput.Item(numFile)

            If item Is Nothing = True Then Continue For
            ' Only index 0 loads by replacing the whole content. For three files, file 0 replaces
            ' the content, and files 1 and 2 each get their own next-page section.
            If numFile = 0 Then

                ' No page break follows a file: each later file starts its own section on a new
                ' page.
                CaricaFile_conSEZIONI(txText, item, LandscapeOrizzontale(numFile), False)
            Else

                Dim ultimoFile As Boolean = IIf(numFile = nomiFilesInput.Count - 1, True, False)
                AccodaFile_conSEZIONI(txText, item, LandscapeOrizzontale(numFile), ultimoFile)
            End If
        Next

        ' Returns the caret to the start of the combined document.
        txText.Selection.Start = 0

    End Sub

    ''' <summary>
    ''' Appends a form-feed character, Chr(12), at the very end as the page break and leaves the
    ''' caret after it. The length is read again after the insertion because the text has grown by
    ''' one character.
    ''' </summary>
    Public Sub InterruzionePagina(ByVal txText As TXTextControl.TextControl)

        On Error Resume Next

        txText.Selection.Start = txText.Text.Length
        txText.Selection.Text = Chr(12)
        txText.Selection.Start = txText.Text.Length
    End Sub

    ''' <summary>
    ''' Saving is delegated entirely to GestoreTxtControl.SalvaFile with the given file name.
    ''' </summary>
    Public Sub SalvaDOC(ByVal txText As TXTextControl.TextControl, ByVal NomeFileFinale As String)
        TERMOLOG.Strumenti.GestoreTxtControl.SalvaFile(txText, NomeFileFinale)

    End Sub


    ''' <summary>
    ''' Replaces the editor content with nomeFile, sets the orientation of section 1, puts the caret
    ''' at the end and can add a page break. Fields load in Word format. With On Error Resume Next,
    ''' a failed load still lets the later steps run on whatever content remains.
    ''' </summary>
    Public Sub CaricaFile_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Dim loadSettings As New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord

        ' The extension test is case-insensitive, so "A.DOCX" loads as WordprocessingML and any
        ' other name loads as the control's internal Unicode format.
        If nomeFile.ToLower.EndsWith(".docx") = True Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.InternalUnicodeFormat, loadSettings)
        End If
        ' The orientation is set on the loaded document's first section (numbered from 1).
        If txText.Sections.Item(1) Is Nothing = False Then txText.Sections.Item(1).Format.Landscape = orizzontale

        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina = True Then InterruzionePagina(txText)

    End Sub


    ''' <summary>
    ''' Performs the same replacing load as CaricaFile_conSEZIONI, but also loads images and leaves
    ''' the section orientation unchanged.
    ''' </summary>
    Public Sub CaricaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Dim loadSettings As New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
        loadSettings.LoadImages = True

        If nomeFile.ToLower.EndsWith(".docx") = True Then
            txText.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            txText.Load(nomeFile, TXTextControl.StreamType.InternalUnicodeFormat, loadSettings)
        End If

        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina = True Then InterruzionePagina(txText)

    End Sub
    ''' <summary>
    ''' Appends nomeFile after a next-page section break, so its content gets its own section and
    ''' orientation. The caret moves to the end first, so both the break and the inserted file land
    ''' after the existing text.
    ''' </summary>
    Public Sub AccodaFile_conSEZIONI(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, ByVal ultimoFile As Boolean)
        On Error Resume Next

        txText.Selection.Start = txText.Text.Length

        Dim loadSettings As New TXTextControl.LoadSettings
        loadSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord

        'qua ci metto in mezzo un bella sezione
        txText.Sections.Add(TXTextControl.SectionBreakKind.NextPage)
        ' Sections are numbered from 1, so Count addresses the section that was just added.
        txText.Sections.Item(txText.Sections.Count).Format.Landscape = orizzontale

        'nella selezione ci accodiamo la stabellona
        If nomeFile.ToLower.EndsWith(".docx") = True Then
            ' Selection.Load inserts at the caret, whereas txText.Load replaces the whole
            ' document.
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, loadSettings)
        Else
            txText.Selection.Load(nomeFile, TXTextControl.StreamType.InternalUnicodeFormat, loadSettings)
        End If

        txText.Selection.Start = txText.Text.Length
        ' The next file starts its own section on a new page, so no page break is added here.

    End Sub


    Public Sub Aggiungi_Intestazione_PieDiPagina(ByVal txText As TXTextControl.TextControl, ByVal StampaRelativaAllaRelazione As Boolean, Optional ByVal nomeFile As String = "")

        On Error Resume Next

        Return

        Dim nomeImgLinea As String = Path.Combine(Strumenti.Programma.Folder_Immagini(), "Linea.bmp")
        'intestazione e piè di pagina delle pagine
        txText.Sections.GetItem.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Even)
        Dim header As TXTextControl.HeaderFooter
        Dim footer As TXTextControl.HeaderFooter
        Dim image As TXTextControl.Image

        'mi creo il piè di pagina
        header = txText.Sections.GetItem.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Even)
        Dim txt_piePagina As String = ""

        header.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
        header.Selection.FontName = "Arial"
        header.Selection.FontSize = 140
        header.Selection.Text = txt_piePagina

        header.Selection.Text = vbCrLf

        'aggiungo l'immagine
        image = New TXTextControl.Image(nomeImgLinea, 1)
        header.Images.Add(image, TXTextControl.HorizontalAlignment.Right,
                              -1, TXTextControl.ImageInsertionMode.Paragraph)

        If StampaRelativaAllaRelazione = True Then

            'mi creo l'intestazione
            txText.Sections.GetItem.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.FirstPage)
            footer = txText.Sections.GetItem.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.FirstPage)

            'aggiunta linea
            Dim image1 As New TXTextControl.Image(nomeImgLinea, 1)
            footer.Images.Add(image1, TXTextControl.HorizontalAlignment.Right,
                                  -1, TXTextControl.ImageInsertionMode.Paragraph)

            footer.Selection.Text = " "

            footer.Selection.Text = vbCrLf

            Dim txt_intestazione As String = ""
            'Nella prima pagina ci metto il nomefile
            If nomeFile <> "" Then
                txt_intestazione &= vbCrLf & vbCrLf & txt_intestazione & nomeFile & vbCrLf
            End If

            footer.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
            footer.Selection.FontName = "Arial"
            footer.Selection.FontSize = 140
            footer.Selection.Text = txt_intestazione

        End If

    End Sub


End Module
End Namespace
