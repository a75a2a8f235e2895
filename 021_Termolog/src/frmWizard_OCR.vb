' Runs a five-page wizard that imports a layer stratigraphy by OCR from a PDF page, an image file
' or the clipboard, and builds a structure from it. The starting mode and file come from the
' constructor; once the form is shown, PDF, image and clipboard imports jump past the first page.
' PageChanging validates the page being left and feeds the next control its input, and PageChanged
' loads that control or skips pages that do not apply. The BMP page saves its crop to
' "ritagliata.png" in the temp folder, and the Colonne page reads it from there. Finish either
' closes the form with OK or resets the wizard for another import.
Imports DevComponents.DotNetBar
Imports Termolog.Strumenti
Imports TERMOLOG.Archivi.ClGlobal

Public Class frmWizard_OCR
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Markup for the header label: placeholder 0 is the page title, shown large, and placeholder 1
    ''' is the page description.
    ''' </summary>
    Const TITLE_TEXT = "<div align='center'><b><font size='14'>{0}</font></b><br/><font size='12'>{1}</font></div>"
    ''' <summary>
    ''' Two-line text for the navigation buttons: the action on top, then the target page's title in
    ''' grey.
    ''' </summary>
    Const BUTTON_NAV_TEXT = "{0} <br/><font color=""#4F4F4F"">{1}</font>"

    ''' <summary>
    ''' nome del file selezionato nella prima pagina del wizard
    ''' </summary>
    Dim NomeFile As String
    ''' <summary>
    ''' This field and archivioGenerale are used only when the structure-creation control is built
    ''' in InitForm.
    ''' </summary>
    Dim pTipoStruttura As frmTermolog.E_QUALE_STRUTTURA
    Dim archivioGenerale As Boolean
    Dim Tooltip As SuperTooltip

    ''' <summary>
    ''' SELEZIONE means no source has been chosen yet; the first page will not let the user go Next
    ''' while the mode still has this value.
    ''' </summary>
    Enum OCR_TIPO_IMPORT
        SELEZIONE
        PDF
        IMMAGINE
        CLIPBOARD
    End Enum

    Dim modo As OCR_TIPO_IMPORT = OCR_TIPO_IMPORT.SELEZIONE

    ''' <summary>
    ''' The values are used directly as indexes into Wizard1.WizardPages, so their order must match
    ''' the page order in the wizard.
    ''' </summary>
    Private Enum WizardOCRPage
        File
        Pagina
        BMP
        Colonne
        Struttura
    End Enum

    ''' <summary>
    ''' The fields are stored before InitForm runs because InitForm passes tipoStruttura and
    ''' archivioGenerale to the structure-creation control it builds.
    ''' </summary>
    Public Sub New(tipoStruttura As frmTermolog.E_QUALE_STRUTTURA, archivioGenerale As Boolean, tipoImport As OCR_TIPO_IMPORT, Optional nomeFile As String = "")

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.pTipoStruttura = tipoStruttura
        Me.archivioGenerale = archivioGenerale
        modo = tipoImport
        Me.NomeFile = nomeFile
        InitForm()

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below can bind to the control's events, even
    ''' though the control is created in code.
    ''' </summary>
    Private WithEvents ctrWizard_OCRSelPagina1 As ctrWizard_OCRSelPagina
    Dim ctrWizard_OCRCreaStruttura1 As ctrWizard_OCRCreaStruttura

    ''' <summary>
    ''' Read by the finish handler to decide whether to start another import or to close the form.
    ''' </summary>
    Public ReadOnly Property rilancia As Boolean
        Get
            Return ctrWizard_OCRCreaStruttura1.fanneUnAltra
        End Get
    End Property

    Private ReadOnly Property WizardPageToString(ByVal page As WizardOCRPage) As String
        Get
            Return Wizard1.WizardPages(page).PageTitle
        End Get
    End Property

    Private ReadOnly Property WizardPageTitleFormat(ByVal page As WizardOCRPage) As String
        Get
            Return String.Format(TITLE_TEXT, Wizard1.WizardPages(page).PageTitle, Wizard1.WizardPages(page).PageDescription)
        End Get
    End Property

    ''' <summary>
    ''' Converts the wizard's page index to the enum; this is only correct if the pages keep the
    ''' same order as WizardOCRPage.
    ''' </summary>
    Private ReadOnly Property SelectedPage() As WizardOCRPage
        Get
            Return CType(Wizard1.SelectedPageIndex, WizardOCRPage)
        End Get
    End Property

    Private Sub InitForm()

        ' With On Error Resume Next, any statement that fails is skipped and the rest of the setup
        ' still runs.
        On Error Resume Next

        With Wizard1
            .FormAcceptButton = eWizardFormAcceptButton.Finish
            .FormCancelButton = eWizardFormCancelButton.Cancel
            .HeaderHeight = 100
            .FooterHeight = 0
        End With

        With lblTitolo
            .Dock = DockStyle.Top
            .Height = Wizard1.HeaderHeight - 2
            .Image = LogicalTool.gAIa.HelperGAIA.ImmagineGAIA(0)
            .ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
            .TextAlignment = StringAlignment.Center
            .TextLineAlignment = StringAlignment.Center
            .Font = fontNuovo
        End With

        btnIndietro.Width = 170
        btnAvanti.Width = 170
        Tooltip = New SuperTooltip
        Tooltip_InitSuperTooltip(Tooltip)
        Tooltip_CreaSuper(Tooltip, btnIndietro, "Indietro", String.Empty, Nothing)
        Tooltip_CreaSuper(Tooltip, btnAvanti, My.Resources.avanti2, String.Empty, Nothing)
        Tooltip_CreaSuper(Tooltip, btnSalvaENuovo, "Salva e crea nuovo", String.Empty, Nothing)

        WizardPageSelezioneFile.PageTitle = "Seleziona un file"
        WizardPageSelezioneFile.PageDescription = "Descrizione Seleziona un file"
        WizardPageSelezionePagina.PageTitle = "Seleziona la pagina"
        WizardPageSelezionePagina.PageDescription = "Scegli la pagina che contiene il dettaglio della stratigrafia da importare"
        WizardPageBMP.PageTitle = "Seleziona la stratigrafia"
        WizardPageBMP.PageDescription = "Seleziona la porzione di immagine contenente la tabella con l’elenco degli strati di materiali"
        WizardPageColonne.PageTitle = "Perfeziona l’importazione"
        WizardPageColonne.PageDescription = "Indica la tipologia di dati importati e modifica eventuali valori non correttamente riconosciuti"

        WizardPageStruttura.PageTitle = "Importazione completata"
        WizardPageStruttura.PageDescription = "Ho terminato l’estrazione delle informazioni disponibili per ricostruire la stratigrafia"

        ' The page-selection and structure-creation controls are built here rather than placed on
        ' the pages at design time, then docked to fill their pages.
        ctrWizard_OCRSelPagina1 = New ctrWizard_OCRSelPagina
        WizardPageSelezionePagina.Controls.Add(ctrWizard_OCRSelPagina1)
        ctrWizard_OCRSelPagina1.Dock = DockStyle.Fill

        ctrWizard_OCRCreaStruttura1 = New ctrWizard_OCRCreaStruttura(Me.pTipoStruttura, Me.archivioGenerale)
        WizardPageStruttura.Controls.Add(ctrWizard_OCRCreaStruttura1)
        ctrWizard_OCRCreaStruttura1.Dock = DockStyle.Fill

        Dim pad As New Padding(15, 0, 15, 0)
        CtrWizard_OCRFormato1.Padding = pad
        ctrWizard_OCRSelPagina1.Padding = pad
        CtrBMP1.Padding = pad
        CtrWizard_OCRColonne1.Padding = pad
        ctrWizard_OCRCreaStruttura1.Padding = pad

        MostraPage()

    End Sub

    ''' <summary>
    ''' Refreshes the header and the back/next captions and tooltips for the current page. Error
    ''' resumption means a missing tooltip entry or image does not abort the refresh.
    ''' </summary>
    Private Sub MostraPage()

        On Error Resume Next

        Me.SuspendLayout()

        Dim pagina As WizardOCRPage = SelectedPage
        Dim titolo As String = WizardPageTitleFormat(pagina)


        lblTitolo.Text = titolo
        lblTitolo.Image = LogicalTool.gAIa.HelperGAIA.ImmagineGAIA(0)

        ' Back captions name the page the user will actually land on. Outside PDF mode the
        ' page-selection page is skipped, so from BMP (index 2) the caption names index 2 - 2 = 0,
        ' the file page.
        If pagina > 0 Then

            If pagina = WizardOCRPage.BMP AndAlso modo <> OCR_TIPO_IMPORT.PDF Then
                titolo = WizardPageToString(pagina - 2)
            Else
                titolo = WizardPageToString(pagina - 1)
            End If
            btnIndietro.Text = String.Format(BUTTON_NAV_TEXT, "Indietro", titolo)
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnIndietro).BodyText = "Torna a " & titolo
        End If
        btnIndietro.Visible = pagina > 0
        btnFrecciaSX.Visible = pagina > 0

        ' On the last page the forward button becomes "save and close", which btnAvanti_Click
        ' turns into a Finish.
        If pagina = WizardOCRPage.Struttura Then
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, "Salva e chiudi", "Salva l’importazione ed esci")
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = "Salva e chiudi"
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Salva l’importazione ed esci"
        Else
            ' The mirror of the back case: from File (index 0) outside PDF mode, the caption names
            ' index 0 + 2 = 2, the BMP page.
            If pagina = WizardOCRPage.File AndAlso modo <> OCR_TIPO_IMPORT.PDF Then
                titolo = WizardPageToString(pagina + 2)
            Else
                titolo = WizardPageToString(pagina + 1)
            End If
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, My.Resources.avanti2, titolo)
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = My.Resources.avanti2
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Procedi a " & titolo
        End If

        btnSalvaENuovo.Visible = pagina = WizardOCRPage.Struttura
        If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnSalvaENuovo).HeaderText = "Salva e crea una nuova struttura"
        If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnSalvaENuovo).BodyText = "Salva questa struttura e avvia l’inserimento di una nuova struttura"


        Me.ResumeLayout()

        ' Lowers the header height by one and then restores it, so the wizard processes a height
        ' change while the final height stays the same.
        Wizard1.HeaderHeight -= 1
        Wizard1.HeaderHeight += 1

    End Sub

    ''' <summary>
    ''' Called from Shown, not from the constructor, because PageChanged does nothing until the
    ''' handle exists, and the automatic skips there depend on it. PDF and image imports already
    ''' know their file and go straight past the file page. Clipboard imports advance too, and
    ''' PageChanged then carries them on past page selection.
    ''' </summary>
    Private Sub InitTipoImportazione()
        On Error Resume Next

        Select Case modo
            Case OCR_TIPO_IMPORT.SELEZIONE

            Case OCR_TIPO_IMPORT.PDF, OCR_TIPO_IMPORT.IMMAGINE
                CtrWizard_OCRFormato1.FileSelezionato = NomeFile
                Wizard1.NavigateNext()

            Case OCR_TIPO_IMPORT.CLIPBOARD
                Wizard1.NavigateNext()

        End Select

    End Sub

    Private Sub ChiudiForm()

        Wizard1.NavigateCancel()

    End Sub

    Private Sub frmWizard_ImportaXMLv5_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        InitTipoImportazione()

    End Sub

    ''' <summary>
    ''' Only Next-button changes are checked. The first Select validates the page being left and
    ''' cancels with a message if it is incomplete. The second Select gives the incoming page its
    ''' source.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging

        If e.PageChangeSource = eWizardPageChangeSource.NextButton Then
            Select Case True
                Case e.OldPage Is WizardPageSelezioneFile
                    If modo = OCR_TIPO_IMPORT.SELEZIONE Then
                        MsgBox("Seleziona un file da cui importare la struttura", MsgBoxStyle.Information, My.Resources.Attenzione)
                        e.Cancel = True
                        Exit Sub
                    End If

                Case e.OldPage Is WizardPageSelezionePagina
                    If modo = OCR_TIPO_IMPORT.PDF Then
                        ' Choosing a page is required only for PDFs; image and clipboard imports
                        ' never stop on this page.
                        If String.IsNullOrEmpty(ctrWizard_OCRSelPagina1.immagineSelezionata.Trim) Then
                            MsgBox("Seleziona una pagina", MsgBoxStyle.Information, My.Resources.Attenzione)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                Case e.OldPage Is WizardPageBMP
                    ' Leaving the crop page writes the selection to this fixed temp path, which
                    ' PageChanged reads when it loads the Colonne page. If the save fails, the
                    ' move is cancelled.
                    Dim pathimgritagliata = IO.Path.Combine(folderTemp, "ritagliata.png")
                    If Not CtrBMP1.ritagliaESalva(pathimgritagliata) Then
                        e.Cancel = True
                        Exit Sub
                    End If

                Case e.OldPage Is WizardPageColonne
                    Dim config = CtrWizard_OCRColonne1.dammiConfigColonne
                    ' The user needs a name column, at least one thickness column (cm, m or mm),
                    ' and either lambda or R. For example, NOME + SPESSORE_MM + R passes, while
                    ' NOME + LAMBDA is refused because it has no thickness.
                    If Not (config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) AndAlso
                            (config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) OrElse
                            config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) OrElse
                            config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)) AndAlso
                            (config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) OrElse
                            config.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R))) Then
                        MsgBox("Per poter procedere devi indicare almeno le colonne relative alla descrizione dello strato, allo spessore del materiale e alla conducibilità termica del materiale", MsgBoxStyle.Information, My.Resources.Attenzione)
                        e.Cancel = True
                        Exit Sub
                    End If

                Case Else
            End Select

            Select Case True
                Case e.NewPage Is WizardPageSelezionePagina
                    If modo = OCR_TIPO_IMPORT.PDF Then
                        ctrWizard_OCRSelPagina1.nomeFile = NomeFile
                    End If

                Case e.NewPage Is WizardPageBMP
                    Select Case modo
                        Case OCR_TIPO_IMPORT.PDF
                            ' For PDFs the crop page works on the image of the chosen page, not on
                            ' the PDF file itself.
                            CtrBMP1.NomeFile = ctrWizard_OCRSelPagina1.immagineSelezionata
                            ctrWizard_OCRSelPagina1.nomeFile = CtrBMP1.NomeFile

                        Case OCR_TIPO_IMPORT.IMMAGINE
                            CtrBMP1.NomeFile = NomeFile

                        Case OCR_TIPO_IMPORT.CLIPBOARD
                            CtrBMP1.CaricaDaClipBoard()


                        Case Else

                    End Select

                Case Else

            End Select
        End If

    End Sub

    Private Sub Wizard1_WizardPageChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged

        ' Ignores page changes made before the form has a handle, such as those during
        ' construction.
        If Not Me.IsHandleCreated Then Exit Sub
        MostraPage()

        ' Going Back onto page selection outside PDF mode immediately goes back once more, so that
        ' page is skipped in both directions.
        If e.PageChangeSource = eWizardPageChangeSource.BackButton Then

            Select Case True
                Case e.NewPage Is WizardPageSelezionePagina
                    If (modo <> OCR_TIPO_IMPORT.PDF) Then
                        Wizard1.NavigateBack()
                    End If

            End Select

        End If

        If e.PageChangeSource = eWizardPageChangeSource.NextButton Then
            Select Case True
                Case e.NewPage Is WizardPageSelezionePagina
                    If (modo = OCR_TIPO_IMPORT.PDF) Then
                        ' In PDF mode the page thumbnails are loaded only when the page is
                        ' entered. Other modes pass straight through to the crop page.
                        ctrWizard_OCRSelPagina1.new_load()
                    Else
                        Wizard1.NavigateNext()
                    End If

                Case e.NewPage Is WizardPageBMP
                    CtrBMP1.New_Load()

                Case e.NewPage Is WizardPageColonne
                    Dim pathimgritagliata = IO.Path.Combine(folderTemp, "ritagliata.png")
                    ' If no crop file exists, the Colonne page is left unloaded.
                    If Not IO.File.Exists(pathimgritagliata) Then Exit Sub
                    CtrWizard_OCRColonne1.new_load(pathimgritagliata)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Raised by the format page when the user picks a source. The chosen type becomes the mode
    ''' that every later branch checks. Any column setup from the previous source is discarded.
    ''' </summary>
    Private Sub CtrWizard_OCRFormato1_FileSelezionatoChanged(ByVal nomeFile As String, ByVal tipoFile As OCR_TIPO_IMPORT) Handles CtrWizard_OCRFormato1.FileSelezionatoChanged
        Me.NomeFile = nomeFile
        modo = tipoFile
        If tipoFile = OCR_TIPO_IMPORT.PDF Then
            ' For a new PDF, the page selector's caricato flag is cleared.
            ctrWizard_OCRSelPagina1.caricato = False
        End If
        CtrWizard_OCRColonne1.reset()
    End Sub

    ''' <summary>
    ''' Choosing a PDF page discards the old column data and advances, so the user does not also
    ''' have to press Next.
    ''' </summary>
    Private Sub selezionataImgPDF() Handles ctrWizard_OCRSelPagina1.selezionataImg
        CtrWizard_OCRColonne1.reset()
        Wizard1.NavigateNext()
    End Sub

    ''' <summary>
    ''' A new crop region makes the recognised columns stale, so they are reset.
    ''' </summary>
    Private Sub CtrBMP1_SelezioneChanged(sender As Object, e As EventArgs) Handles CtrBMP1.SelezioneChanged
        CtrWizard_OCRColonne1.reset()
    End Sub

    Private Sub Wizard1_FinishButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick

        ' Builds the structure from the column grid and its column mapping. If that fails, the
        ' "save and new" request is cleared so the next attempt starts without it.
        Dim okcrea = ctrWizard_OCRCreaStruttura1.crea(CtrWizard_OCRColonne1.GridControl1, CtrWizard_OCRColonne1.dammiConfigColonne)
        If Not okcrea Then
            MsgBox("Per poter procedere devi indicare almeno le colonne relative alla descrizione dello strato, allo spessore del materiale e alla conducibilità termica del materiale. Se hai impostato tutte le colonne controlla che i valori indicati siano coerenti con l’unità di misura scelta", MsgBoxStyle.Information, My.Resources.Attenzione)
            ctrWizard_OCRCreaStruttura1.chkDiNuovo.Checked = False
            Exit Sub
        End If

        ' For another import, the wizard returns to the step where the source is chosen again: the
        ' page list for a PDF, the file page for an image, the crop page for the clipboard.
        ' SELEZIONE has no case and stays on the current page.
        If rilancia Then
            CtrWizard_OCRColonne1.reset()
            ctrWizard_OCRCreaStruttura1.chkDiNuovo.Checked = False

            Select Case modo
                Case OCR_TIPO_IMPORT.PDF
                    Wizard1.SelectedPage = WizardPageSelezionePagina
                Case OCR_TIPO_IMPORT.IMMAGINE
                    Wizard1.SelectedPage = WizardPageSelezioneFile
                Case OCR_TIPO_IMPORT.CLIPBOARD
                    Wizard1.SelectedPage = WizardPageBMP
            End Select

        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If


    End Sub

    Private Sub Wizard1_CancelButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnFrecciaDX.Click
        ' On the last page the forward buttons finish the wizard instead of moving on.
        If SelectedPage = WizardOCRPage.Struttura Then
            Wizard1.NavigateFinish()
        Else
            Wizard1.NavigateNext()
        End If
    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click, btnFrecciaSX.Click
        Wizard1.NavigateBack()
    End Sub

    ''' <summary>
    ''' The navigation buttons stay disabled while the page selector or the columns control is
    ''' loading, so the user cannot change pages mid-load.
    ''' </summary>
    Private Sub ctrWizard_OCRSelPagina1_CaricamentoIniziato(sender As Object, e As EventArgs) Handles ctrWizard_OCRSelPagina1.CaricamentoIniziato, CtrWizard_OCRColonne1.CaricamentoIniziato
        tblPulsanti.Enabled = False
    End Sub

    Private Sub ctrWizard_OCRSelPagina1_CaricamentoCompletato(sender As Object, e As EventArgs) Handles ctrWizard_OCRSelPagina1.CaricamentoCompletato, CtrWizard_OCRColonne1.CaricamentoCompletato
        tblPulsanti.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks the "again" box and then runs the normal forward click, which on the last page leads
    ''' to the finish handler and its rilancia check.
    ''' </summary>
    Private Sub btnSalvaENuovo_Click(sender As Object, e As EventArgs) Handles btnSalvaENuovo.Click
        ctrWizard_OCRCreaStruttura1.chkDiNuovo.Checked = True
        btnAvanti.PerformClick()
    End Sub

    Private Sub btnSalvaENuovo_Paint(sender As Object, e As PaintEventArgs) Handles btnSalvaENuovo.Paint
        ' Draws a one-pixel silver border. Width - 1 and Height - 1 keep the right and bottom
        ' edges inside the control; sender is late-bound here.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.Width - 1, sender.Height - 1)
    End Sub

End Class
