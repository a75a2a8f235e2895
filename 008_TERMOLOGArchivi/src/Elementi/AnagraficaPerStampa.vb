' Fills a Word template with one anagrafica record's data and saves the result as a document in
' the print archive folder. The constructor loads the record by id and sets the output path, which
' callers may change before calling Stampa. Stampa loads the template and walks its application
' fields, matching each field's first parameter to a record property or to the logo image. It then
' adds a footer built from the studio's own anagrafica and saves the document to NomeFileFinale.
' InserisciImmagine and AggiungiPieDiPagina are the helpers Stampa uses, and both write into the
' control it passes them.
Imports TERMOLOG.Strumenti
Imports RensaTra.HelperImmagini

Namespace Elementi
Public Class AnagraficaPerStampa
    Inherits clAnagrafica

    ''' <summary>
    ''' The template path is built from the shared templates folder; Stampa picks the load format
    ''' from this path's extension.
    ''' </summary>
    Dim nomeTemplate As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_anagrafica.doc")

    Private _NomeFileFinale As String = ""

    ''' <summary>
    ''' The base constructor runs first, then the record is loaded by id, then the output name is
    ''' built from the same id, so id 42 gives Anagrafica_42.doc in the print archive folder.
    ''' </summary>
    Sub New(ByVal id As Integer)
        MyBase.New()
        Me.RetrieveFromDbSqlce(id, False)
        NomeFileFinale = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_StampeArchivio, "Anagrafica_" & id & ".doc")
    End Sub

    ''' <summary>
    ''' Stampa reads this at save time, so a path set after construction and before Stampa replaces
    ''' the default name.
    ''' </summary>
    Public Property NomeFileFinale As String
        Get
            Return _NomeFileFinale
        End Get
        Set(value As String)
            _NomeFileFinale = value
        End Set
    End Property

    Public Sub Stampa()
        ' Under Resume Next, errors while filling fields, adding the footer or saving do not stop
        ' the method; only a template load failure is rethrown.
        On Error Resume Next
        Dim Txt As New TXTextControl.TextControl

        Txt.CreateControl()
        Dim LoadSettings1 As New TXTextControl.LoadSettings

        LoadSettings1.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        ' Clears any error left by the earlier statements, so the check after loading reflects
        ' only the Load call.
        Err.Clear()
        ' The extension test ignores case: a name ending in ".docx" loads as WordprocessingML, and
        ' any other name loads as MSWord.
        If nomeTemplate.ToLower.EndsWith(".docx") Then
            Txt.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, LoadSettings1)
        Else
            Txt.Load(nomeTemplate, TXTextControl.StreamType.MSWord, LoadSettings1)
        End If
        ' On a load failure the exception is captured first, Resume Next is switched off so the
        ' throw reaches the caller, and the control is disposed; no file is saved.
        If Err.Number <> 0 Then
            Dim erroreCaricamento As Exception = Err.GetException()
            On Error GoTo 0
            Txt.Dispose()
            Throw erroreCaricamento
        End If

        ' Every field is cleared first, so a field whose parameter matches no case stays empty.
        ' Both sides are uppercased, so "anNome" in the template matches AnNome.
        For Each campo As TXTextControl.ApplicationField In Txt.ApplicationFields
            campo.Text = ""
            Select Case campo.Parameters(0).ToUpper

                ' The selection is moved to the field start because InserisciImmagine places the
                ' image relative to the selection; the image is scaled to 25 on both axes. With no
                ' image, the field stays empty.
                Case "AnLogo".ToUpper
                    If Me.Immagine IsNot Nothing Then
                        Txt.Selection.Start = campo.Start
                        InserisciImmagine(Txt, Me.Immagine, True, 25, 25)
                    End If

                Case "AnTitolo".ToUpper
                    campo.Text = Me.titolo

                Case "AnNome".ToUpper
                    campo.Text = Me.Nome

                Case "AnCognome".ToUpper
                    campo.Text = Me.Cognome

                ' Fields ending in 1 take the abitazione values, and fields ending in 2 take the
                ' studio values.
                Case "AnCitta1".ToUpper
                    campo.Text = Me.citta_abitazione

                Case "AnProvincia1".ToUpper
                    campo.Text = Me.prov_abitazione

                Case "AnIndirizzo1".ToUpper
                    campo.Text = Me.indirizzo_abitazione

                Case "AnTelefono1".ToUpper
                    campo.Text = Me.tel_abitazione

                Case "AnCellulare1".ToUpper
                    campo.Text = Me.cell_abitazione

                Case "AnCap1".ToUpper
                    campo.Text = Me.cap_abitazione

                Case "AnFax1".ToUpper
                    campo.Text = Me.fax_abitazione

                Case "AnCitta2".ToUpper
                    campo.Text = Me.citta_studio

                Case "AnProvincia2".ToUpper
                    campo.Text = Me.prov_studio

                Case "AnIndirizzo2".ToUpper
                    campo.Text = Me.indirizzo_studio

                Case "AnTelefono2".ToUpper
                    campo.Text = Me.tel_studio

                Case "AnCellulare2".ToUpper
                    campo.Text = Me.cell_studio

                Case "AnCap2".ToUpper
                    campo.Text = Me.cap_studio

                Case "AnFax2".ToUpper
                    campo.Text = Me.fax_studio

                Case "AnEmail".ToUpper
                    campo.Text = Me.email

                Case "AnSito".ToUpper
                    campo.Text = Me.Sito

                Case "AnCF".ToUpper
                    campo.Text = Me.cf

                Case "AnPIVA".ToUpper
                    campo.Text = Me.piva

                Case "AnAlboProf".ToUpper
                    campo.Text = Me.iscrizionealboprofessionale

                Case "AnAlboProf_N".ToUpper
                    campo.Text = Me.Niscrizionealboprofessionale

                Case "AnAlboCert".ToUpper
                    campo.Text = Me.iscrizionealbocertificatori

                Case "AnAlboCert_N".ToUpper
                    campo.Text = Me.Niscrizionealbocertificatori
            End Select
        Next

        ' The footer is added after all fields are filled, without page numbering and without a
        ' project.
        AggiungiPieDiPagina(Txt, False, False, Nothing)

        ' Because of Resume Next, a failed save is skipped and the control is still disposed on
        ' the next line.
        Strumenti.GestoreTxtControl.SalvaFile(Txt, NomeFileFinale)
        Txt.Dispose()
    End Sub

    ''' <summary>
    ''' Converts the bytes through HelperImmagini.CaricaImmagine and makes the image not resizable.
    ''' The scaling values apply only when Ridimensiona is True, so their defaults of 0 are
    ''' otherwise ignored.
    ''' </summary>
    Public Sub InserisciImmagine(ByVal txText As TXTextControl.TextControl, ByVal immagine As Byte(), Optional ByVal Ridimensiona As Boolean = False, Optional HorizontalScaling As Integer = 0, Optional VerticalScaling As Integer = 0)
        On Error Resume Next
        Dim img As New TXTextControl.Image(HelperImmagini.CaricaImmagine(immagine))
        img.Sizeable = False

        img.SaveMode = CType(1, TXTextControl.ImageSaveMode)
        If Ridimensiona Then
            img.HorizontalScaling = HorizontalScaling
            img.VerticalScaling = VerticalScaling
        End If

        ' The image is inserted one position before the current selection start, which Stampa sets
        ' to the field's start.
        txText.Images.Add(img, txText.Selection.Start - 1)
        img = Nothing
    End Sub

    ''' <summary>
    ''' Aggiunge subito header e footer
    ''' </summary>
    Public Sub AggiungiPieDiPagina(ByVal txText As TXTextControl.TextControl, ByVal StampaRelativaAllaRelazione As Boolean, ByVal inserisciNumerazionePagina As Boolean, Optional ByVal progettoCorrente As clProgetto = Nothing)
        ' The footer text comes from AnagraficaStudio.Studio, not from this record. Errors are
        ' skipped, so a missing footer does not stop the caller.
        On Error Resume Next
        ' aggiungo un footer
        txText.HeadersAndFooters.Add(CType(4, TXTextControl.HeaderFooterType))
        Dim tf As TXTextControl.HeaderFooter = txText.HeadersAndFooters.GetItem(CType(4, TXTextControl.HeaderFooterType))
        tf.Selection.ParagraphFormat.Alignment = CType(1, TXTextControl.HorizontalAlignment)
        tf.Selection.FontName = "Arial"
        tf.Selection.FontSize = 140
        ' With Cognome C, an empty Nome, indirizzo I, cap P, citta T and prov R, the first line
        ' reads "C - I, P T (R)", followed by a line with phone, fax and email.
        Dim Testo As String = ""
        Testo &= AnagraficaStudio.Studio.Cognome

        ' The space is added only with a non-empty Nome, so there is no trailing blank before the
        ' dash.
        If AnagraficaStudio.Studio.Nome <> "" Then
            Testo &= " " & AnagraficaStudio.Studio.Nome
        End If

        Testo &= " - " & AnagraficaStudio.Studio.indirizzo_studio & ", " & AnagraficaStudio.Studio.cap_studio & " " & AnagraficaStudio.Studio.citta_studio
        Testo &= " (" & AnagraficaStudio.Studio.prov_studio & ")" & vbNewLine
        Testo &= "Tel: " & AnagraficaStudio.Studio.tel_studio & " Fax: " & AnagraficaStudio.Studio.fax_studio & " EMail: " & AnagraficaStudio.Studio.email & vbNewLine
        ' The text takes the alignment and font set above on the footer selection.
        tf.Selection.Text = Testo


        ' The alignment is changed before the page number field is added, so the number uses the
        ' new alignment rather than the one used for the studio text.
        If inserisciNumerazionePagina Then
            tf.Selection.ParagraphFormat.Alignment = CType(3, TXTextControl.HorizontalAlignment)
            tf.PageNumberFields.Add(New TXTextControl.PageNumberField(1, CType(3, TXTextControl.NumberFormat)))
        End If


    End Sub

End Class
End Namespace
