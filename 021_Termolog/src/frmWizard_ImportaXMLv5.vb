' Imports an extended energy-certificate XML file and walks the user through a read-only summary
' of what it contains before the import is confirmed. When the form is shown, ImportaXML picks the
' file and starts a BackgroundWorker, whose DoWork fills the shared DictRiepilogo and Importatore.
' RunWorkerCompleted then hands the extracted data to the page controls through New_Load and moves
' past the progress page. MostraPage redraws the header and the custom navigation buttons after
' every page change. The Finish and Cancel handlers close the form with OK or Cancel as the
' DialogResult.
Imports System.IO
Imports Termolog.Archivi
Imports Termolog.Strumenti
Imports LogicalTool.gAIa

Public Class frmWizard_ImportaXMLv5
    ''' <summary>
    ''' Header markup for the title label: {0} is the page title in large bold text and {1} is the
    ''' page description, both centered.
    ''' </summary>
    Private Const TITLE_TEXT As String = "<div align='center'><b><font size='14'>{0}</font></b><br/><font size='12'>{1}</font></div>"
    ''' <summary>
    ''' Navigation button caption: {0} is the action and {1} is a grey subtitle, usually the title
    ''' of the target page.
    ''' </summary>
    Private Const BUTTON_NAV_TEXT As String = "{0} <br/><font color=""#4F4F4F"">{1}</font>"
    Private Const IMPORT_DESCRIPTION As String = "Sto analizzando il file <b>{0}</b><br/>per recuperare i dati necessari da importare nel modello"
    ''' <summary>
    ''' Values must match the order of Wizard1.WizardPages, because the properties below cast them
    ''' to integers and use them as indexes into that collection.
    ''' </summary>
    Private Enum WizardXMLv5Page As Integer
        Importazione = 0
        DatiGenerali
        APE
        Involucro
        Impianto
        Fine
    End Enum

#Region "VARIABILI PRIVATE"
    Private NomeFileXML As String
    ''' <summary>
    ''' Summary entries written by the import on the worker thread and read by the envelope and
    ''' plant pages.
    ''' </summary>
    Private DictRiepilogo As New Dictionary(Of String, String)
    ''' <summary>
    ''' Holds the parsed file; it is replaced on every import and queried again for general data
    ''' when statistics are logged.
    ''' </summary>
    Private Importatore As ImportatoreXMLV5.importaEstesoV5
    Private datiGen As ImportatoreXMLV5.datiGenerali
    Private risultati As ImportatoreXMLV5.risultati
    Private Tooltip As DevComponents.DotNetBar.SuperTooltip
    'WORKER
    Private WithEvents WorkerImportazione As System.ComponentModel.BackgroundWorker
#End Region

#Region "CTOR/DTOR/INITFORM e PROPERTY"
    ''' <summary>
    ''' An empty nomeFile makes ImportaXML ask the user for a file once the form is shown.
    ''' </summary>
    Public Sub New(Optional ByVal nomeFile As String = "")
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        NomeFileXML = nomeFile
        InitForm()
    End Sub
    Private ReadOnly Property WizardPageTitleFormat(ByVal page As WizardXMLv5Page) As String
        Get
            ' Titles and descriptions are set in InitForm; ImportaXML fills the import page
            ' description with the file name.
            Return String.Format(TITLE_TEXT, _
                                 Wizard1.WizardPages.Item(page).PageTitle, _
                                 Wizard1.WizardPages.Item(page).PageDescription)
        End Get
    End Property
    Private ReadOnly Property WizardPageToString(ByVal page As WizardXMLv5Page) As String
        Get
            Return Wizard1.WizardPages.Item(page).PageTitle
        End Get
    End Property
    Private ReadOnly Property SelectedPage() As WizardXMLv5Page
        Get
            Return CType(Wizard1.SelectedPageIndex, WizardXMLv5Page)
        End Get
    End Property
    ''' <summary>
    ''' Because of On Error Resume Next, any failing setup line is skipped and the remaining setup
    ''' still runs.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' The wizard's built-in accept/cancel buttons are not bound to the form, and the footer
        ' height of 0 hides its navigation bar, so only the custom buttons handled below drive
        ' navigation.
        Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.None
        Wizard1.FormCancelButton = DevComponents.DotNetBar.eWizardFormCancelButton.None

        Wizard1.HeaderHeight = 100
        Wizard1.FooterHeight = 0

        lblTitolo.Dock = DockStyle.Top
        ' The title label fills the header and is 2 pixels shorter than it.
        lblTitolo.Height = Wizard1.HeaderHeight - 2
        lblTitolo.Image = HelperGAIA.ImmagineGAIA(0)
        lblTitolo.ImagePosition = DevComponents.DotNetBar.eImagePosition.Left
        lblTitolo.TextAlignment = StringAlignment.Center
        lblTitolo.TextLineAlignment = StringAlignment.Center
        lblTitolo.Font = Programma.fontNuovo

        ' The FAQ address is kept in Tag and opened by LinkFAQ_LinkClicked.
        LinkFAQ.Tag = "https://www.software-house.example/faq.aspx?faq=1679"

        btnIndietro.Width = 170
        btnAvanti.Width = 170

        Tooltip = New DevComponents.DotNetBar.SuperTooltip
        Strumenti.Tooltip.Tooltip_InitSuperTooltip(Tooltip)
        Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, btnIndietro, "Indietro", String.Empty, Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Tooltip, btnAvanti, Archivi.My.Resources.avanti2, String.Empty, Nothing)

        ProgressImporta.Size = New Size(200, 200)
        ProgressImporta.ProgressColor = CostantiColori.VERDE_BRILLANTE
        ProgressImporta.ProgressBarType = DevComponents.DotNetBar.eCircularProgressType.Donut
        ProgressImporta.AnimationSpeed = 80
        ' The donut stays at 100 and only animates while IsRunning is True; ImportaXML shows and
        ' starts it.
        ProgressImporta.Value = 100
        ProgressImporta.Visible = False
        ProgressImporta.IsRunning = False
        WizardPageImporta.UseWaitCursor = True

        WizardPageImporta.PageTitle = "Importazione in corso"
        WizardPageImporta.PageDescription = String.Empty

        WizardPageDatiGenerali.PageTitle = "Dati identificativi"
        WizardPageDatiGenerali.PageDescription = "Stai importando il modello di calcolo relativo a questo edificio"

        WizardPageAPE.PageTitle = "Prestazione energetica"
        WizardPageAPE.PageDescription = "Ti mostro di seguito il riepilogo della classe energetica e dei principali dati geometrici dell’edificio"

        WizardPageInvolucro.PageTitle = "Involucro e strutture"
        WizardPageInvolucro.PageDescription = "Ti mostro di seguito il riepilogo delle zone, delle strutture e delle dispersioni" & _
                                      "<br/>che ho riconosciuto dall’XML"

        WizardPageImpianto.PageTitle = "Impianti e generatori"
        WizardPageImpianto.PageDescription = "Ti mostro di seguito il riepilogo degli impianti che ho riconosciuto dall’XML"

        WizardPageFine.PageTitle = "Importazione completata"
        WizardPageFine.PageDescription = "Ho terminato l’estrazione delle informazioni disponibili contenute nel file XML caricato"

        Dim margine As New Padding(15, 0, 15, 0)
        WizardPageImporta.Padding = margine
        CtrWizard_ImportaXMLv5_datiGen1.Padding = margine
        CtrWizard_ImportaXMLv5_ape1.Padding = margine
        CtrWizard_ImportaXMLv5_involucro1.Padding = margine
        CtrWizard_importaXMLv5_impianto1.Padding = margine
        WizardPageFine.Padding = margine

        ' Called directly because page-change events that fire before the handle exists are
        ' skipped.
        MostraPage()
    End Sub
    ''' <summary>
    ''' Redraws the header and navigation for the current page. Example: on APE (2), Back reads
    ''' "Indietro" with the Dati identificativi subtitle and Next shows the title of Involucro (3).
    ''' </summary>
    Private Sub MostraPage()
        On Error Resume Next
        Me.SuspendLayout()
        Dim oldPage As WizardXMLv5Page = SelectedPage
        lblTitolo.Text = WizardPageTitleFormat(oldPage)
        Select Case oldPage
            Case WizardXMLv5Page.Involucro
                ' On the envelope and plant pages the header image is chosen from the control's
                ' warning count; on the other pages it is chosen with 0.
                lblTitolo.Image = HelperGAIA.ImmagineGAIA(CtrWizard_ImportaXMLv5_involucro1.NumeroWarning)
            Case WizardXMLv5Page.Impianto
                lblTitolo.Image = HelperGAIA.ImmagineGAIA(CtrWizard_importaXMLv5_impianto1.NumeroWarning)
            Case Else
                lblTitolo.Image = HelperGAIA.ImmagineGAIA(0)
        End Select

        ' On the import page (0) all navigation is hidden. Back appears only from page 2 onward,
        ' so the user cannot return to the progress page.
        tblPulsanti.Visible = oldPage > 0
        If oldPage > 1 Then
            btnIndietro.Text = String.Format(BUTTON_NAV_TEXT, "Indietro", WizardPageToString(oldPage - 1))
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnIndietro).BodyText = "Torna a " & WizardPageToString(oldPage - 1)
        End If

        btnIndietro.Visible = oldPage > 1
        btnFrecciaSX.Visible = oldPage > 1

        ' On the last page the forward button becomes "Fine". Its arrow is disabled by the Enabled
        ' line below, so btnAvanti_Click shows this tooltip, which points to 'Ho capito!'.
        If oldPage = WizardXMLv5Page.Fine Then
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, "Fine", "Esci dal programma")
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = "Fine"
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Per procedere all'importazione clicca su 'Ho capito!'"
        Else
            btnAvanti.Text = String.Format(BUTTON_NAV_TEXT, Archivi.My.Resources.avanti2, WizardPageToString(oldPage + 1))
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = Archivi.My.Resources.avanti2
            If Tooltip IsNot Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = "Procedi a " & WizardPageToString(oldPage + 1)
        End If
        btnFrecciaDX.Enabled = oldPage < WizardXMLv5Page.Fine
        Me.ResumeLayout()

        ' Setting the height to a different value and then back means the wizard's setter sees an
        ' actual change on each call.
        Wizard1.HeaderHeight = 99
        Wizard1.HeaderHeight = 100
    End Sub
    ''' <summary>
    ''' Must run after a successful import, because it reads Importatore and DictRiepilogo. datiGen
    ''' is kept for the final statistics call.
    ''' </summary>
    Private Sub New_Load()
        On Error Resume Next
        datiGen = Importatore.estraiDatiGenerali()
        risultati = Importatore.estraiRisultati()

        CtrWizard_ImportaXMLv5_datiGen1.New_Load(datiGen, risultati)
        CtrWizard_ImportaXMLv5_ape1.New_Load(datiGen, risultati)
        CtrWizard_ImportaXMLv5_involucro1.New_Load(DictRiepilogo)
        CtrWizard_importaXMLv5_impianto1.New_Load(DictRiepilogo)
    End Sub
#End Region

#Region "METODI"

    ''' <summary>
    ''' Clears the previous import's state before a new run; DoWork creates fresh objects.
    ''' </summary>
    Private Sub ImportaXML()
        On Error Resume Next

        DictRiepilogo = Nothing
        Importatore = Nothing

        If String.IsNullOrEmpty(NomeFileXML) Then
            ' If the file dialog is cancelled, ChiudiForm triggers the wizard's cancel path, which
            ' closes the form with DialogResult.Cancel.
            NomeFileXML = Programma.ChiediFile(Programma.Folder_Progetti(), "File XML Catasto Naevlarix Esteso (*.Xml)|*.Xml", My.Resources.Seleziona_il_file_XML_da_aprir)
            If String.IsNullOrEmpty(NomeFileXML) Then
                ChiudiForm()
                Exit Sub
            End If
        End If
        WizardPageImporta.PageDescription = String.Format(IMPORT_DESCRIPTION, Path.GetFileName(NomeFileXML))
        lblTitolo.Text = WizardPageTitleFormat(WizardXMLv5Page.Importazione)

        'Eseguo l'analisi del file XML in BackGroundWorker perchè l'XmlDocument ha delle code
        If WorkerImportazione Is Nothing Then
            ' Created only on the first call; cancellation support is needed by CancelAsync here
            ' and in FormClosing.
            WorkerImportazione = New System.ComponentModel.BackgroundWorker
            WorkerImportazione.WorkerSupportsCancellation = True
        End If

        If WorkerImportazione.IsBusy Then
            WorkerImportazione.CancelAsync()
        End If

        Statistica.Stat_HelpSelfService(ClGlobal.prog.moduloStat, _
                                        Abilitazione.EmailCliente(), _
                                        Abilitazione.CodiceClienteStrong().ToString(), _
                                        "ImportaXMLv5_Avvio")

        ProgressImporta.Visible = True
        ProgressImporta.IsRunning = True
        ' Runs WorkerImportazione_DoWork on a thread-pool thread; the result comes back in
        ' RunWorkerCompleted.
        WorkerImportazione.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Feeds the file's results into a certification output object and asks it to build the
    ''' energy-class images; nothing is returned to the caller. A missing result object makes it do
    ''' nothing.
    ''' </summary>
    Private Sub CreaImmaginiAPE(ByVal RisultatiXML As ImportatoreXMLV5.risultati)
        On Error Resume Next
        If IsNothing(RisultatiXML) Then
            Exit Sub
        End If

        Dim inputs As New clCertificazione_OUTPUT("dummy", ClGlobal.folderTemp, "", False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)

        ' Non-renewable primary energy for each service (the H, W, C, V, L and T suffixes),
        ' followed by the matching limit values.
        inputs.Ep_H_nren = RisultatiXML.Ep_H_nren
        inputs.Ep_W_nren = RisultatiXML.Ep_W_nren
        inputs.Ep_C_nren = RisultatiXML.Ep_C_nren
        inputs.Ep_V_nren = RisultatiXML.Ep_V_nren
        inputs.Ep_L_nren = RisultatiXML.Ep_L_nren
        inputs.Ep_T_nren = RisultatiXML.Ep_T_nren

        inputs.Ep_H_Limite_nren_CER = RisultatiXML.Ep_H_Limite_nren_CER
        inputs.Ep_W_Limite_nren_CER = RisultatiXML.Ep_W_Limite_nren_CER
        inputs.Ep_C_Limite_nren_CER = RisultatiXML.Ep_C_Limite_nren_CER
        inputs.Ep_V_Limite_nren_CER = RisultatiXML.Ep_V_Limite_nren_CER
        inputs.Ep_L_Limite_nren_CER = RisultatiXML.Ep_L_Limite_nren_CER
        inputs.Ep_T_limite_nren_CER = RisultatiXML.Ep_T_limite_nren_CER

        Dim singolaCertificazione As clCertificazione_Immagini_Legge90_NormativaNaevlarix
        singolaCertificazione = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(inputs)

        Dim NomeFileImmagine_PrestazioneEnergeticaEstesa As String = clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER
        ' The global performance image is loaded from the path constant exposed by the
        ' certification class and assigned before Certificazione runs.
        Dim imgPrestazioneGlobale As Bitmap = Strumenti.Immagini.CaricaImmagine(NomeFileImmagine_PrestazioneEnergeticaEstesa)
        singolaCertificazione.imgPrestazioneGlobale = imgPrestazioneGlobale
        inputs.Ep_invol_H = RisultatiXML.Ep_invol_H
        inputs.Ep_invol_H_limite_CER = RisultatiXML.Ep_invol_H_limite_CER
        inputs.Yie = RisultatiXML.Yie
        inputs.ASolEst_ASupUtile = RisultatiXML.ASolEst_ASupUtile
        singolaCertificazione.Certificazione(True, False)

    End Sub
    ''' <summary>
    ''' Cancels through the wizard so that Wizard1_CancelButtonClick sets the result and closes the
    ''' form.
    ''' </summary>
    Private Sub ChiudiForm()
        Wizard1.NavigateCancel()
    End Sub
    ''' <summary>
    ''' Runs only after a successful import. Example: in a certification-only program it logs
    ''' XML_IMPORT_LOCAL_SOLOCERTIF, labelled "XMLv5-" followed by the software name found in the
    ''' file.
    ''' </summary>
    Private Sub RegistraStatistiche()
        On Error Resume Next
        If Importatore Is Nothing Then Exit Sub

        Dim tipoStatistica As Statistica.E_STATISTICA = Statistica.E_STATISTICA.XML_IMPORT_LOCAL
        If ClGlobal.prog.SoloCERTIFICAZIONE Then tipoStatistica = Statistica.E_STATISTICA.XML_IMPORT_LOCAL_SOLOCERTIF
        Statistica.Stat_HelpSelfService(tipoStatistica, _
                                        Abilitazione.EmailCliente(), _
                                        Abilitazione.CodiceClienteStrong().ToString(), _
                                        "XMLv5-" & Importatore.estraiDatiGenerali().softwareUtilizzato)
    End Sub

#End Region

    ''' <summary>
    ''' The import starts only after the form is visible, so the progress donut and the file dialog
    ''' appear over it.
    ''' </summary>
    Private Sub frmWizard_ImportaXMLv5_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ImportaXML()
    End Sub
    ''' <summary>
    ''' While the worker is busy, closing needs confirmation. Yes requests cancellation and lets the
    ''' form close; No sets e.Cancel and keeps the form open.
    ''' </summary>
    Private Sub frmWizard_ImportaXMLv5_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If WorkerImportazione IsNot Nothing Then
            If WorkerImportazione.IsBusy Then
                If MsgBox("Importazione in corso." & vbCrLf & _
                          "Vuoi annullare l'operazione?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    WorkerImportazione.CancelAsync()
                Else
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub
#Region "WIZARD"
    Private Sub Wizard1_WizardPageChanged( _
                   ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) _
                   Handles Wizard1.WizardPageChanged
        ' Skips page changes raised before the window handle exists, such as during designer
        ' initialisation.
        If Not Me.IsHandleCreated Then Exit Sub
        MostraPage()
    End Sub
    Private Sub Wizard1_FinishButtonClick( _
                      ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                      Handles Wizard1.FinishButtonClick
        RegistraStatistiche()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Wizard1_CancelButtonClick( _
                      ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                      Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "NAVIGATION BUTTONS"
    ''' <summary>
    ''' Shared by the arrow and the text button. When the arrow is disabled, which happens on the
    ''' last page, the click only shows the tooltip; otherwise it moves forward or finishes.
    ''' </summary>
    Private Sub btnAvanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFrecciaDX.Click, btnAvanti.Click
        If Not btnFrecciaDX.Enabled Then
            Tooltip.ShowTooltip(btnAvanti)
        Else
            If SelectedPage = WizardXMLv5Page.Fine Then
                Wizard1.NavigateFinish()
            Else
                Wizard1.NavigateNext()
            End If
        End If
    End Sub
    Private Sub btnIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFrecciaSX.Click, btnIndietro.Click
        Wizard1.NavigateBack()
    End Sub
    Private Sub btnHoCapito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHoCapito.Click
        ' Confirms the import, which reaches Wizard1_FinishButtonClick, logs statistics and closes
        ' the form with OK.
        Wizard1.NavigateFinish()
    End Sub
    Private Sub LinkFAQ_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkFAQ.LinkClicked
        On Error Resume Next
        ' Opens the address stored in the link's Tag with the system's default handler; errors are
        ' ignored.
        Process.Start(sender.tag)
    End Sub
#End Region

#Region "BACKGROUND WORKER"
    ''' <summary>
    ''' Runs off the UI thread and writes the shared fields that New_Load later reads. e.Result
    ''' stays False unless the import function reports success.
    ''' </summary>
    Private Sub WorkerImportazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WorkerImportazione.DoWork
        On Error Resume Next
        DictRiepilogo = New Dictionary(Of String, String)
        Importatore = New ImportatoreXMLV5.importaEstesoV5
        e.Result = False
        ' ImportaXMLEsteso fills DictRiepilogo and Importatore; the energy-class images are built
        ' only when it succeeds.
        If importaXMLv5.ImportaXMLEsteso(NomeFileXML, DictRiepilogo, Importatore) Then
            'Creo le immagini delle classi energetiche
            CreaImmaginiAPE(Importatore.estraiRisultati())
            e.Result = True
        End If
        ' Cancellation is checked only after the parse has finished, so CancelAsync does not
        ' interrupt the work; it only marks the run as cancelled.
        If CType(sender, System.ComponentModel.BackgroundWorker).CancellationPending Then e.Cancel = True
    End Sub
    Private Sub WorkerImportazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerImportazione.RunWorkerCompleted
        On Error Resume Next
        ' A cancelled run closes the form, and a failed one (Result False) shows a message and
        ' then closes it.
        If e.Cancelled Then
            ChiudiForm()
            Exit Sub
        End If

        If Not CBool(e.Result) Then
            MsgBox("Si è verificato un errore durante l'analisi del file, verifica che sia un file XML del catasto energetico esteso (v5)", _
                   MsgBoxStyle.Information, _
                   My.Resources.Attenzione)
            ChiudiForm()
            Exit Sub
        End If
        'Carico le informazioni nella form
        New_Load()
        ' New_Load has filled the pages, so the progress donut is hidden and NavigateNext moves
        ' from the import page to the general data page.
        ProgressImporta.IsRunning = False
        ProgressImporta.Visible = False
        Wizard1.NavigateNext()
        Statistica.Stat_HelpSelfService(ClGlobal.prog.moduloStat, _
                                        Abilitazione.EmailCliente(), _
                                        Abilitazione.CodiceClienteStrong().ToString(), _
                                        "ImportaXMLv5_Fine|" & datiGen.softwareUtilizzato)
    End Sub
#End Region
End Class
