' Provides shared helpers for building printed reports in a TX Text Control editor. Files are
' loaded into or appended to the current document, joined by page breaks or by new sections with
' their own orientation. Other helpers add headers, footers with the studio details and page
' numbers, insert images, remove empty pages and fill table cells. GetStreamType maps a file
' extension to a TX format, and most load and save calls go through it. The finished document is
' saved with SalvaDOC and shown with ApriFile.
Imports TERMOLOG.Archivi
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TXTextControl
Namespace Global.TERMOLOG.Archivi
Public Module StampaGenerica
    ''' <summary>
    ''' Has no error handler, so a failed save raises to the caller; the format comes from the file
    ''' extension.
    ''' </summary>
    Public Sub SalvaDOC(txText As TextControl, NomeFileFinale As String)
        txText.Save(NomeFileFinale, GetStreamType(NomeFileFinale))
    End Sub

    Public Sub ApriFile(nomeFilefinale As String)
        On Error Resume Next

        ' When the system word processor is not chosen, the file opens modally in the built-in
        ' editor; otherwise the shell opens it with whatever program is associated with its
        ' extension.
        If Not Programma.UsaWpSistema_WORD() Then
            Dim frm As New Bralerex.WordProcessor.frmMain
            ' A trial copy with NGP at most 10 shows the document read-only with printing
            ' disabled.
            If Programma.IsProva() And Programma.NGP <= 10 Then
                frm.textControl1.EditMode = TXTextControl.EditMode.ReadOnly
                frm.NonStampare = True
            Else
                frm.NonStampare = False
            End If

            frm.Nome = nomeFilefinale
            frm.ShowDialog()
            frm.Dispose()
            frm = Nothing
        Else
            Dim p As System.Diagnostics.Process = System.Diagnostics.Process.Start(nomeFilefinale)
        End If

    End Sub

    ''' <summary>
    ''' Adds a left-aligned 7 pt Arial footer. When StampaRelativaAllaRelazione is set, it holds the
    ''' report folder name and project description; it always ends with the studio details, followed
    ''' by a centred page number when requested.
    ''' </summary>
    Public Sub AggiungiPieDiPagina(txText As TextControl, StampaRelativaAllaRelazione As Boolean, inserisciNumerazionePagina As Boolean, Optional progettoCorrente As clProgetto = Nothing)
        On Error Resume Next

        Dim stampaStudio As Boolean = True
        Dim stampaXcorrente As Boolean = True
        Dim stampaDescrizione As Boolean = True
        '''''''PIE' DI PAGINA''''''''
        If Not stampaStudio And Not stampaXcorrente Then Exit Sub

        ''''Header & Footer'''''
        txText.HeadersAndFooters.Add(HeaderFooterType.Footer)
        Dim pdp = txText.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
        pdp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
        pdp.Selection.FontName = "Arial"
        pdp.Selection.FontSize = 140 '7 pt

        Dim pdp_text As String = ""
        If StampaRelativaAllaRelazione Then
            If stampaXcorrente Then
                ' Takes the text after the last backslash, e.g. "C:\Lavori\Piano1" gives "Piano1".
                Dim nomePiano As String = Programma.PathRelXCorrente.Substring(Programma.PathRelXCorrente.LastIndexOf("\") + 1)
                pdp_text = nomePiano & vbNewLine
            End If
            If stampaDescrizione Then
                ' If progettoCorrente is Nothing this line raises and Resume Next leaves the
                ' description out.
                pdp_text &= " " & progettoCorrente.Descrizione & vbNewLine
            End If
        End If

        If stampaStudio Then
            ' With studio "Studio Rossi", Via Roma 5, 20100 Milano (MI), the first line reads
            ' "Studio Rossi - Via Roma, 5 20100 Milano (MI)", followed by the phone, fax and email
            ' line.
            Dim format As String = "{0} - {1}, {2} {3} {4} ({5})" & vbNewLine & "Tel: {6} Fax: {7} EMail: {8}" & vbNewLine
            With AnagraficaStudio.Studio
                pdp_text &= String.Format(format, .Text, .indirizzo_studio, .CivicoStudio, .cap_studio, .citta_studio, .prov_studio, .tel_studio, .fax_studio, .email)
            End With
        End If


        pdp.Selection.Text = pdp_text

        If inserisciNumerazionePagina Then
            ' The centred alignment and page number follow the footer text, because the selection
            ' is left after it.
            pdp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
            pdp.PageNumberFields.Add(New TXTextControl.PageNumberField(1, NumberFormat.ArabicNumbers))
        End If
    End Sub

    ''' <summary>
    ''' Same footer layout as AggiungiPieDiPagina, but the first line names the solar project type.
    ''' The studio block is added only when the studio has a name, and no page number is added.
    ''' </summary>
    Public Sub AggiungiPieDiPaginaSolare(txText As TextControl, solareTermico As Boolean)
        On Error Resume Next

        ''''Header & Footer'''''
        txText.HeadersAndFooters.Add(HeaderFooterType.Footer)
        Dim pdp = txText.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
        pdp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
        pdp.Selection.FontName = "Arial"
        pdp.Selection.FontSize = 140 '7 pt

        Dim pdp_text As String
        If solareTermico Then
            pdp_text = "Progetto solare termico" & vbNewLine
        Else
            pdp_text = "Progetto solare fotovoltaico" & vbNewLine
        End If

        If AnagraficaStudio.Studio.Nome <> "" Then
            Dim format As String = "{0} - {1}, {2} {3} {4} ({5})" & vbNewLine & "Tel: {6} Fax: {7} EMail: {8}" & vbNewLine
            With AnagraficaStudio.Studio
                pdp_text &= String.Format(format, .Text, .indirizzo_studio, .CivicoStudio, .cap_studio, .citta_studio, .prov_studio, .tel_studio, .fax_studio, .email)
            End With
        End If

        If pdp_text <> "" Then
            pdp.Selection.Text = pdp_text
        End If
        pdp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center

    End Sub

    ''' <summary>
    ''' Acts only on a document that has no headers or footers yet, so calling it again on the same
    ''' document changes nothing.
    ''' </summary>
    Public Sub Header_Footer(txText As TextControl, nomePiano As String, footer As String)
        On Error Resume Next
        If txText.HeadersAndFooters.Count = 0 Then
            ''''Header & Footer'''''
            txText.HeadersAndFooters.Add(HeaderFooterType.Header)
            Dim hhp = txText.HeadersAndFooters.GetItem(HeaderFooterType.Header)
            hhp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
            hhp.Selection.FontName = "Arial"
            hhp.Selection.FontSize = 140 '7 pt
            hhp.Selection.Text = nomePiano & vbNewLine

            ' The folder name is centred on its own line and the page number after it is
            ' right-aligned.
            hhp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
            hhp.PageNumberFields.Add(New TXTextControl.PageNumberField(1, NumberFormat.ArabicNumbers))

            If Not String.IsNullOrEmpty(footer) Then
                ' The footer goes on the first section, and is created there if that section has
                ' none.
                Dim firstSection As TXTextControl.Section = txText.Sections.GetItem()
                Dim fp As TXTextControl.HeaderFooter = firstSection.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
                If fp Is Nothing Then
                    firstSection.HeadersAndFooters.Add(HeaderFooterType.Footer)
                    fp = firstSection.HeadersAndFooters.GetItem(HeaderFooterType.Footer)
                End If

                fp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
                fp.Selection.FontName = "Arial"
                fp.Selection.FontSize = 140 '7 pt
                fp.Selection.Text = footer
                fp.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Center
            End If


        End If
    End Sub
    ''' <summary>
    ''' Uses the studio footer; when the studio has no name that footer is empty, so only the header
    ''' is added.
    ''' </summary>
    Public Sub Header_Footer(txText As TextControl, nomePiano As String)
        On Error Resume Next
        Dim footer As String = GetFooterStudio()
        Header_Footer(txText, nomePiano, footer)
    End Sub
    ''' <summary>
    ''' Returns the two-line studio block, or an empty string when the studio name is empty.
    ''' </summary>
    Public Function GetFooterStudio() As String
        On Error Resume Next
        Dim pdp_text As String = String.Empty
        If AnagraficaStudio.Studio.Nome <> "" Then
            Dim format As String = "{0} - {1}, {2} {3} {4} ({5})" & vbNewLine & "Tel: {6} Fax: {7} EMail: {8}" & vbNewLine
            With AnagraficaStudio.Studio
                pdp_text = String.Format(format, .Text, .indirizzo_studio, .CivicoStudio, .cap_studio, .citta_studio, .prov_studio, .tel_studio, .fax_studio, .email)
            End With
        End If
        Return pdp_text

    End Function
    Public Sub InterruzionePagina(txText As TextControl)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        ' Chr(12) is the form-feed character, which TX Text Control treats as a page break; the
        ' caret is moved past it so the next insertion follows it.
        txText.Selection.Text = Chr(12)
        txText.Selection.Start = txText.Text.Length
    End Sub

    Public Sub CaricaFile(txText As TextControl, nomeFile As String, Optional AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next
        Dim settings As New LoadSettings
        ' Keeps fields as field codes instead of converting them to plain text.
        settings.ApplicationFieldFormat = ApplicationFieldFormat.UseFieldCodes
        ' Inserts at the current selection; the caret is then moved to the end so later calls
        ' append.
        txText.Selection.Load(nomeFile, GetStreamType(nomeFile), settings)
        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina Then
            InterruzionePagina(txText)
        End If
    End Sub
    Public Sub CaricaFile_conSEZIONI(txText As TextControl, nomeFile As String, orizzontale As Boolean, Optional AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next
        Dim settings As New LoadSettings
        settings.ApplicationFieldFormat = ApplicationFieldFormat.UseFieldCodes

        txText.Selection.Load(nomeFile, GetStreamType(nomeFile), settings)
        ' The orientation is set on the loaded document's first section (numbered from 1).
        If txText.Sections(1) IsNot Nothing Then txText.Sections(1).Format.Landscape = orizzontale
        txText.Selection.Start = txText.Text.Length
        If AggiungiInterruzionePagina Then
            InterruzionePagina(txText)
        End If
    End Sub
    ''' <summary>
    ''' The first file is loaded at the caret and every later one is appended directly after it with
    ''' no break. The caret ends at the start of the document, and an empty list only moves the
    ''' caret.
    ''' </summary>
    Public Sub CaricaListaDocsNelTxtSenzaInterruzionePagina(txText As TextControl, nomiFilesInput As List(Of String))
        On Error Resume Next
        For c As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput(c)
            If c = 0 Then
                CaricaFile(txText, nomeFile, False)
            Else
                AccodaFileSenzaInterruzionePagina(txText, nomeFile)
            End If
        Next
        txText.Selection.Start = 0
    End Sub

    ''' <summary>
    ''' Appends every file at the end with a page break between files and none after the last: with
    ''' three files, breaks follow the first and second.
    ''' </summary>
    Public Sub AccodaListaDocsNelTxtConInterruzionePagina(txText As TextControl, nomiFilesInput As List(Of String))
        'NOTA: NON USARE MERGE!!!!!!! NON USARE SECTIONS!!!!!!!
        'se ci sono delle immagini o oggetti floating sfruttano l'ancio in pagina e generano problemi (sfarfallio o scompaiono!!)
        'usa invece INTERRUZIONE di PAGINA
        For c As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput(c)
            Dim ultimoFile As Boolean = (c = nomiFilesInput.Count - 1)
            AccodaFile(txText, nomeFile, ultimoFile)
        Next
        txText.Selection.Start = 0
    End Sub
    Public Sub AccodaFile(txText As TextControl, nomeFile As String, ultimoFile As Boolean)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length

        Dim settings As New LoadSettings
        settings.ApplicationFieldFormat = ApplicationFieldFormat.UseFieldCodes

        'NOTA: NON USARE MERGE!!!!!!! NON USARE SECTIONS!!!!!!!
        'se ci sono delle immagini o oggetti floating sfruttano l'ancio in pagina e generano problemi (sfarfallio o scompaiono!!)
        'usa invece INTERRUZIONE di PAGINA
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeFile, StreamType.WordprocessingML, settings)
        Else
            txText.Selection.Load(nomeFile, StreamType.MSWord, settings)
        End If

        txText.Selection.Start = txText.Text.Length

        If Not ultimoFile Then
            InterruzionePagina(txText)
        End If
    End Sub
    Public Sub AccodaFileSenzaInterruzionePagina(txText As TextControl, nomeFile As String)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length

        Dim settings As New LoadSettings
        settings.ApplicationFieldFormat = ApplicationFieldFormat.UseFieldCodes
        txText.Selection.Load(nomeFile, GetStreamType(nomeFile), settings)
        txText.Selection.Start = txText.Text.Length

    End Sub
    Public Sub AccodaFile_conSEZIONI(txText As TextControl, nomeFile As String, orizzontale As Boolean)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length

        Dim settings As New LoadSettings
        settings.ApplicationFieldFormat = ApplicationFieldFormat.UseFieldCodes

        ' Starts a new section on a new page and sets the orientation of that section, which is
        ' the last one (sections are numbered from 1), before the file is loaded into it.
        txText.Sections.Add(SectionBreakKind.BeginAtNewPage)
        txText.Sections(txText.Sections.Count).Format.Landscape = orizzontale

        txText.Selection.Load(nomeFile, GetStreamType(nomeFile), settings)

        txText.Selection.Start = txText.Text.Length

    End Sub
    Public Sub CaricaListaDocsNelTxt_conSEZIONI(txText As TextControl, nomiFilesInput As List(Of String), LandscapeOrizzontale As List(Of Boolean))
        On Error Resume Next
        For c As Integer = 0 To nomiFilesInput.Count - 1
            Dim nomeFile As String = nomiFilesInput(c)
            Dim orizzontale As Boolean = False
            ' Orientations match files by position; a missing or short list leaves the remaining
            ' files in portrait.
            If LandscapeOrizzontale IsNot Nothing AndAlso LandscapeOrizzontale.Count > c Then orizzontale = LandscapeOrizzontale(c)
            If c = 0 Then
                ' No page break follows a file: each later file starts its own section on a new
                ' page.
                CaricaFile_conSEZIONI(txText, nomeFile, orizzontale, False)
            Else
                AccodaFile_conSEZIONI(txText, nomeFile, orizzontale)
            End If
        Next
        txText.Selection.Start = 0
    End Sub


    ''' <summary>
    ''' Scaling values apply only when Ridimensiona is set; omitted scaling arguments are 0.
    ''' </summary>
    Public Sub InserisciImmagine(txText As TextControl, nomeImmagine As String, Optional Ridimensiona As Boolean = False, Optional HorizontalScaling As Integer = Nothing, Optional VerticalScaling As Integer = Nothing)
        On Error Resume Next
        ' An extension that is not listed gives filter index 0.
        Dim filterIndex As Integer = ricavaFilterIndexPerImmaginiStampa(nomeImmagine)

        Dim img As New TXTextControl.Image(nomeImmagine, filterIndex)
        img.Sizeable = False
        img.SaveMode = TXTextControl.ImageSaveMode.RtfWmf
        If Ridimensiona Then
            img.HorizontalScaling = HorizontalScaling
            img.VerticalScaling = VerticalScaling
        End If
        ' The image is placed at the text position just before the caret.
        txText.Images.Add(img, txText.Selection.Start - 1)

        img = Nothing
    End Sub
    ''' <summary>
    ''' Removes the single character before each page that holds only one character, so such pages
    ''' join the page before them.
    ''' </summary>
    Public Sub RimuoviPagineVuote(txText As TextControl)
        On Error Resume Next
        Dim ope As TXTextControl.PageCollection.PageEnumerator = txText.GetPages().GetEnumerator
        ope.MoveNext()
        Dim ultimaPagina As Integer = txText.GetPages().Count
        Dim currentPage As Page
        ' Each removed character moves the later pages, counted before any removal, back by one.
        Dim rimossi As Integer = 0
        For y As Integer = 0 To ultimaPagina - 1
            currentPage = ope.Current
            If currentPage.Length = 1 Then
                ' For example, with empty pages starting at 100 and 200, the first pass selects
                ' position 99 and the second selects 198.
                txText.Select(currentPage.Start - 1 - rimossi, 1)
                txText.Selection.Text = ""
                rimossi += 1
            End If
            ope.MoveNext()
        Next
    End Sub
    Public Sub ScriviCella_TabelleVariabili(txText As TextControl, tabella As TXTextControl.Table, x As Integer, y As Integer, valore As String)
        On Error Resume Next
        ' Writes only when the cell at x, y exists; the caret is moved into the cell and the cell
        ' is selected before its text is replaced.
        If tabella.Cells.GetItem(x, y) IsNot Nothing Then
            txText.Selection.Start = tabella.Cells.GetItem(x, y).Start
            tabella.Cells.GetItem(x, y).Select()
            tabella.Cells.GetItem(x, y).Text = valore
        End If
    End Sub
    ''' <summary>
    ''' Maps image extensions, in any letter case, to TX import filter indexes 1 to 6; any other
    ''' extension, or none, returns 0, the Integer default.
    ''' </summary>
    Public Function ricavaFilterIndexPerImmaginiStampa(nomeFile As String) As Integer
        On Error Resume Next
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

    ''' <summary>
    ''' Only the exact extensions listed are matched, in any letter case; anything else, including
    ''' ".htm" or a name without an extension, gets StreamType.All.
    ''' </summary>
    Public Function GetStreamType(nomeFile As String) As StreamType
        On Error Resume Next
        Select Case Path.GetExtension(nomeFile).ToLower
            Case ".docx"
                Return StreamType.WordprocessingML
            Case ".doc"
                Return StreamType.MSWord
            Case ".pdf"
                Return StreamType.AdobePDF
            Case ".html"
                Return StreamType.HTMLFormat
            Case ".xml"
                Return StreamType.XMLFormat
            Case ".rtf"
                Return StreamType.RichTextFormat
            Case ".css"
                Return StreamType.CascadingStyleSheet
            Case Else
                Return StreamType.All
        End Select
    End Function

End Module
End Namespace
