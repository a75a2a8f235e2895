' Shared helpers for building documents in a text control: loading RTF or DOCX files, appending
' further files as new page sections with their own orientation, inserting page breaks, writing
' table cells and saving. Most helpers run under On Error Resume Next, so a failing step is
' skipped and the rest still runs. Every loader and appender ends with the caret at the end of the
' text, which is where the next appended file, section or page break goes.
Imports System.IO
Imports System.Drawing.Printing
Imports TXTextControl
Imports TERMOLOG.Strumenti

Module StampaGenerica

    Public Sub ScriviCella_TabelleVariabili(ByVal txText As TextControl, ByVal tabella As Table, ByVal x As Integer, ByVal y As Integer, ByVal valore As String)
        ' The cell is selected before writing so that formatting the caller then applies to
        ' txText.Selection lands on this cell. A cell position outside the table is silently
        ' ignored.
        On Error Resume Next
        If tabella.Cells.GetItem(x, y) IsNot Nothing Then
            txText.Selection.Start = tabella.Cells.GetItem(x, y).Start
            tabella.Cells.GetItem(x, y).Select()
            tabella.Cells.GetItem(x, y).Text = valore
        End If
    End Sub



    Public Sub CaricaListaDocsNelTxt_conSEZIONI(ByVal txText As TextControl, ByVal nomiFilesInput As List(Of String), ByVal LandscapeOrizzontale As List(Of Boolean))
        On Error Resume Next
        ' Null names are skipped. LandscapeOrizzontale is read at the same index, so it needs at
        ' least one entry per file. If the first name is null, the next file is appended to
        ' whatever the control already holds.
        For i = 0 To nomiFilesInput.Count - 1
            Dim nomefile As String = nomiFilesInput(i)
            If nomefile Is Nothing Then
                Continue For
            End If
            If i = 0 Then
                ' No page break follows a file: each later file starts its own section on a new
                ' page.
                CaricaFile_conSEZIONI(txText, nomefile, LandscapeOrizzontale(i), False)
            Else
                Dim ultimo As Boolean = (i = nomiFilesInput.Count - 1)
                AccodaFile_conSEZIONI(txText, nomefile, LandscapeOrizzontale(i), ultimo)
            End If
        Next

        txText.Selection.Start = 0
    End Sub
    Public Sub InterruzionePagina(ByVal txText As TextControl)
        On Error Resume Next
        txText.Selection.Start = txText.Text.Length
        txText.Selection.Text = TextControl.ControlChars.PageBreak
        ' The caret is moved to the end again after the break so that text which follows goes onto
        ' the new page.
        txText.Selection.Start = txText.Text.Length
    End Sub


    Public Sub SalvaDOC(ByVal txText As TextControl, ByVal NomeFileFinale As String)
        GestoreTxtControl.SalvaFile(txText, NomeFileFinale)
    End Sub


    Public Sub CaricaFile_conSEZIONI(ByVal txText As TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Dim ls As New LoadSettings()
        ls.ApplicationFieldFormat = ApplicationFieldFormat.FieldValues


        ' Only the .docx extension, in any case, selects WordprocessingML; every other name,
        ' including .doc, is loaded as RTF. Load replaces the whole current content.
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, StreamType.WordprocessingML, ls)
        Else
            txText.Load(nomeFile, StreamType.RichTextFormat, ls)
        End If
        ' The orientation is set on the loaded document's first section (numbered from 1).
        txText.Sections(1).Format.Landscape = orizzontale

        txText.Selection.Start = txText.Text.Length

        If AggiungiInterruzionePagina Then
            InterruzionePagina(txText)
        End If

    End Sub

    ''' <summary>
    ''' Works like CaricaFile_conSEZIONI, but also loads images and leaves the section orientation
    ''' as the file has it.
    ''' </summary>
    Public Sub CaricaFile(ByVal txText As TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Dim ls As New LoadSettings()
        ls.ApplicationFieldFormat = ApplicationFieldFormat.FieldValues
        ls.LoadImages = True

        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Load(nomeFile, StreamType.WordprocessingML, ls)
        Else
            txText.Load(nomeFile, StreamType.RichTextFormat, ls)
        End If

        txText.Selection.Start = txText.Text.Length

        If AggiungiInterruzionePagina Then
            InterruzionePagina(txText)
        End If

    End Sub

    Public Sub AccodaFile_conSEZIONI(ByVal txText As TextControl, ByVal nomeFile As String, ByVal orizzontale As Boolean, ByVal ultimoFile As Boolean)
        On Error Resume Next

        txText.Selection.Start = txText.Text.Length

        Dim ls As New LoadSettings()
        ls.ApplicationFieldFormat = ApplicationFieldFormat.FieldValues

        ' The caret was put at the end first, so the next-page section is added there and becomes
        ' the last one. Sections(Count) then reaches it because numbering starts at 1.
        txText.Sections.Add(SectionBreakKind.NextPage)

        txText.Sections(txText.Sections.Count).Format.Landscape = orizzontale

        ' Selection.Load inserts at the caret instead of replacing the document, so the file's
        ' content lands inside the new section.
        If nomeFile.ToLower.EndsWith(".docx") Then
            txText.Selection.Load(nomeFile, StreamType.WordprocessingML, ls)
        Else
            txText.Selection.Load(nomeFile, StreamType.RichTextFormat, ls)
        End If

        txText.Selection.Start = txText.Text.Length

    End Sub

    Public Sub Aggiungi_Intestazione_PieDiPagina(ByVal txText As TextControl, ByVal StampaRelativaAllaRelazione As Boolean, Optional ByVal nomeFile As String = "")
        On Error Resume Next


        'PER EVITARE DI STAMPARE SEMPRE L'INTESTAZIONE E IL FOOTER DELLE VARIE SEZIONI, BASTEREBBE DISABILITARE LA PROPRIETA' HeadersAndFooters.Linked = True alla CREAZIONE DELLE STESSE SOLO LA PRIMA VOLTA (OTTIZZATO CONTROLLANDO txText.Sections.GetItem().HeadersAndFooters.HeadersAndFooters.Count = 0)
        Return

    End Sub


    Public Function ricavaFilterIndexPerImmaginiStampa(ByVal nomeFile As String) As Integer
        On Error Resume Next
        ' Extensions map to 1 through 6. An unlisted or missing extension falls through, so the
        ' function returns the Integer default of 0.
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


End Module
