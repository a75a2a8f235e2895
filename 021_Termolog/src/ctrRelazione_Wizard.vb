' Hosts a multi-page wizard that collects a building's data step by step and then turns it into
' heat-loss elements, thermal bridges and solar-gain records in the project database. Leaving a
' page calls that page control's Registra, and a False result cancels the move. Entering a page
' reloads its control through New_Load, and every page change refreshes the custom forward and
' back buttons. Genera reads the values kept in clGlobal.prog.Wizard and writes every record
' through one SqlCe connection. The pEsci flag stops the page handlers from running during
' designer setup, and New_Load should run before the wizard is shown.
Imports System.Text
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio.clApertura_11300
Imports RensaTra.Controlli

''' <summary>
''' Wraps the wizard and adds its own navigation buttons, tooltips and the Crea, Annulla and
''' disabilitaAcceptButton events, so the host form decides what finishing or cancelling does.
''' </summary>
Public Class ctrRelazione_Wizard
    Inherits UserControl
    ''' <summary>
    ''' Starts True so that page events raised while InitializeComponent builds the pages are
    ''' ignored; the constructor sets it to False only after that setup is done.
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Drawing control created in initForm and placed on WizardPage8; the page-change handlers read
    ''' its ScalaSettata, hoDisegnato and dammiDati, and call its registra.
    ''' </summary>
    Public ctrIGSemplificato1 As IGSemplificato
    ''' <summary>
    ''' Selection control docked into WizardPage10; Genera calls its Crea before any other page
    ''' control's Crea.
    ''' </summary>
    Public ctrSelezione As ctrRelazione_Wizard_Selezione

    ''' <summary>
    ''' Raised from FinishButtonClick; the host reacts to it, for example by running Genera.
    ''' </summary>
    Public Event Crea()
    Public Event Annulla()
    ''' <summary>
    ''' Raised each time WizardPage8 becomes the current page, before the background-image prompt.
    ''' </summary>
    Public Event disabilitaAcceptButton()

    ''' <summary>
    ''' Docked into WizardPage11 by initForm; the code here only creates and places it.
    ''' </summary>
    Public ctrIntermezzo1 As ctrRelazione_Intermezzo1
    ''' <summary>
    ''' Docked into WizardPage12, which is the last page: there the forward button shows the finish
    ''' image and the right arrow is disabled.
    ''' </summary>
    Public ctrFine As ctrRelazione_Fine

    ''' <summary>
    ''' Public so the host can reset it; after the prompt has been shown once on WizardPage8, it is
    ''' set to False so the question is not asked again.
    ''' </summary>
    Public chiediImportazioneSfondo As Boolean = True

    ''' <summary>
    ''' Created in initForm; sistemaTestoPulsantiWizard checks it for Nothing because the button
    ''' text can be refreshed before it exists.
    ''' </summary>
    Private Tooltip As DevComponents.DotNetBar.SuperTooltip

    Const BUTTON_NAV_TEXT As String = "{0} <br/><font color=""#4F4F4F"">{1}</font>"

    ''' <summary>
    ''' Runs designer setup first, then clears pEsci, then initForm, so page handlers start working
    ''' only once the controls they use have been built.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' From here on the page-change handlers act; any page change raised inside
        ' InitializeComponent was already skipped.
        pEsci = False

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

    ''' <summary>
    ''' Prepares the page just entered. Select Case True runs only the first case whose condition
    ''' holds; pages with no case (1, 10, 11, 12) only get the button refresh at the end.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        If pEsci Then Exit Sub
        Select Case True

            ' Drawing page: the background prompt appears only while chiediImportazioneSfondo is
            ' still True and no scale has been set on the drawing control.
            Case e.NewPage Is WizardPage8  'IGSemplificato
                RaiseEvent disabilitaAcceptButton()
                If chiediImportazioneSfondo And ctrIGSemplificato1.ScalaSettata = False Then
                    Using frm As New RensaTra.Controlli.LogicalMsgBox(My.Resources.IGs_Vuoi_inserire_una_piantina_, "Si", "No")
                        If frm.ShowDialog(Me) = DialogResult.OK Then
                            ' An OK result skips straight to the page after this one; any other
                            ' result clicks the drawing control's open button so the user can pick
                            ' an image.
                            Wizard1.SelectedPageIndex = Wizard1.SelectedPageIndex + 1
                        Else
                            ctrIGSemplificato1.btnApri.PerformClick()
                        End If
                    End Using

                    ' Cleared whatever the answer was, so returning to this page later does not
                    ' ask again.
                    chiediImportazioneSfondo = False
                End If

            Case e.NewPage Is WizardPage2  ' Zona
                ' Each page control is hidden during New_Load and shown afterwards, so it is drawn
                ' once with the reloaded values. The same pattern is repeated for pages 3 to 7.
                CtrRelazione_Wizard_Zona1.Visible = False
                CtrRelazione_Wizard_Zona1.New_Load()
                CtrRelazione_Wizard_Zona1.Visible = True

            Case e.NewPage Is WizardPage3  ' Znr
                CtrRelazione_Wizard_ZNC1.Visible = False
                CtrRelazione_Wizard_ZNC1.New_Load()
                CtrRelazione_Wizard_ZNC1.Visible = True

            Case e.NewPage Is WizardPage4  ' Strutture
                CtrRelazione_Wizard_Strutture1.Visible = False
                CtrRelazione_Wizard_Strutture1.New_Load()
                CtrRelazione_Wizard_Strutture1.Visible = True

            Case e.NewPage Is WizardPage5  ' Serram.
                CtrRelazione_Wizard_Serramenti1.Visible = False
                CtrRelazione_Wizard_Serramenti1.New_Load()
                CtrRelazione_Wizard_Serramenti1.Visible = True

            Case e.NewPage Is WizardPage6  ' P.T.
                CtrRelazione_Wizard_PontiTermici1.Visible = False
                CtrRelazione_Wizard_PontiTermici1.New_Load()
                CtrRelazione_Wizard_PontiTermici1.Visible = True

            Case e.NewPage Is WizardPage7  ' Imp.
                CtrRelazione_Wizard_Opzioni1.Visible = False
                CtrRelazione_Wizard_Opzioni1.New_Load()
                CtrRelazione_Wizard_Opzioni1.Visible = True
            Case e.NewPage Is WizardPage9  ' Illuminazione

                ' The room surface comes from the Zona page's text box; CDbl needs that text to be
                ' a number it can convert. The following lines restore the lighting fields from
                ' the values saved into prog.Wizard when this page was last left.
                Me.CtrIlluminazioneLocale1.SupLocale = CDbl(Me.CtrRelazione_Wizard_Zona1.txtSupUtile.Text)
                Me.CtrIlluminazioneLocale1.txtIll_PotenzaTotaleIlluminazioneArtificiale.Text = prog.Wizard.Ill_Potenza
                Me.CtrIlluminazioneLocale1.cmbIll_TipoIlluminamentoAmbiente.SelectedIndex = prog.Wizard.Ill_TipoIlluminamento
                Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloLuceArtificiale.SelectedIndex = prog.Wizard.Ill_TipoSisControlloLuce
                Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloPresenza.SelectedIndex = prog.Wizard.Ill_TipoSisControlloPres
                Me.CtrIlluminazioneLocale1.cmbIll_TipoVetroSerramenti.SelectedIndex = prog.Wizard.Ill_TipoVetro
                Me.CtrIlluminazioneLocale1.cmbIll_FattoreIlluminamentoCostante.SelectedIndex = prog.Wizard.Ill_FAttoreIllumCostante
                Me.CtrIlluminazioneLocale1.cmbIll_TipoLampada.SelectedIndex = prog.Wizard.Ill_TipoLampada
                Me.CtrIlluminazioneLocale1.chkIll_AccensioneContemporaneaApparecchi.Checked = prog.Wizard.Ill_chkAccensioneContemporanea
                Me.CtrIlluminazioneLocale1.chkIll_fa.Checked = prog.Wizard.Ill_chkFattoreAssenza
                Me.CtrIlluminazioneLocale1.txtIll_fa.Text = prog.Wizard.Ill_fattoreAssenza
                ' The note label is hidden on the lighting page.
                lblNota.Visible = False

        End Select
        ' Runs after every page change, so the button images, header and arrows always match the
        ' page now shown.
        sistemaTestoPulsantiWizard()
    End Sub
    ''' <summary>
    ''' Matches the custom header and navigation buttons to the current page. On Error Resume Next
    ''' skips any failing line and runs the rest. WizardPage10 is the only page that shows the
    ''' header and Gaia panels and hides the back button.
    ''' </summary>
    Private Sub sistemaTestoPulsantiWizard()
        On Error Resume Next
        Me.SuspendLayout()

        PanelHeader.Visible = (Wizard1.SelectedPage Is WizardPage10)
        lblTitolo.Text = Wizard1.SelectedPage.PageTitle
        btnIndietro.Visible = Not (Wizard1.SelectedPage Is WizardPage10)
        PanelGaia1.Visible = (Wizard1.SelectedPage Is WizardPage10) 'E.248092
        PanelGaia2.Visible = (Wizard1.SelectedPage Is WizardPage10) 'E.248092

        ' True when none of the three plant checkboxes (heating, hot water, cooling) on the
        ' thermal bridges page is ticked. In that case WizardPage6 is treated as the last step.
        ' btnAvanti_Click uses the same test, so both places must change together.
        Dim faseApporti As Boolean = (Not CtrRelazione_Wizard_PontiTermici1.chkHPresente.Checked AndAlso _
                                      Not CtrRelazione_Wizard_PontiTermici1.chkWPresente.Checked AndAlso _
                                      Not CtrRelazione_Wizard_PontiTermici1.chkRaffPresente.Checked)

        ' Finish look on the final page, or on WizardPage6 when there are no plants; for example,
        ' with all three checkboxes cleared, page 6 shows the finish image and tooltip header.
        If Wizard1.SelectedPage Is WizardPage12 OrElse (Wizard1.SelectedPage Is WizardPage6 AndAlso faseApporti) Then
            btnAvanti.Image = My.Resources.wizFine
            btnAvanti.HoverImage = My.Resources.wizFineHover
            If Not Tooltip Is Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = "Fine"
            If Not Tooltip Is Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = ""
        Else
            btnAvanti.Image = My.Resources.wizAvanti
            btnAvanti.HoverImage = My.Resources.wizAvantiHover
            If Not Tooltip Is Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).HeaderText = Archivi.My.Resources.Resources.avanti2
            If Not Tooltip Is Nothing Then Tooltip.SuperTooltipInfoTable(btnAvanti).BodyText = ""
        End If

        ' The right arrow has nowhere to go from the final page, so it is disabled only there.
        btnFrecciaDX.Enabled = Not Wizard1.SelectedPage Is WizardPage12
        Me.ResumeLayout()

        ' Setting 99 and then 100 leaves the header at 100, the value New_Load sets, while making
        ' the property actually change each time this method runs.
        Wizard1.HeaderHeight = 99
        Wizard1.HeaderHeight = 100
    End Sub
    ''' <summary>
    ''' Raised by the thermal bridges page when a plant checkbox changes, so the finish or next look
    ''' updates without changing page.
    ''' </summary>
    Private Sub cambiatoImpianto() Handles CtrRelazione_Wizard_PontiTermici1.cambiatoImpianto
        sistemaTestoPulsantiWizard()
    End Sub

    ''' <summary>
    ''' Saves the page being left. Each page control's Registra gets True when the move comes from
    ''' the Back button and returns False to block the move. Cancel only becomes True and is never
    ''' reset here, so one failure blocks the change even if later steps succeed. Every block below
    ''' still runs after a failure.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging
        If pEsci Then Exit Sub
        ' General data page: both the label Registra (told whether the target is WizardPage10) and
        ' the image control's Registra (told whether Back was pressed) run. Either one can cancel
        ' the change.
        If e.OldPage Is WizardPage1 Then  ' Il vecchio era lo step "generali"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_Generali1.Registra(e.NewPage Is WizardPage10) Then
                e.Cancel = True
            End If
            'Eseguo il Controllo Anno costruzione
            If Not CtrRelazione_Wizard_Generali1.CtrRelazione_Wizard_Immagine1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
            ' Rebuilds the page order from the classification chosen on page 1. This runs even
            ' when Cancel was set above.
            Select Case clGlobal.prog.Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_7, clProgetto.E_CLASSIFICAZIONE.E_2, clProgetto.E_CLASSIFICAZIONE.ElobSaV
                    ' For E_7, E_2 and ElobSaV the lighting page must come before the thermal
                    ' bridges page and the final page. Pages 6 and 12 are removed and added back
                    ' after page 9, giving the order …, 9, 6, 12. The Contains check keeps this
                    ' from happening twice.
                    If Wizard1.WizardPages.Contains(WizardPage9) = False Then
                        'lo aggiungo io aggiungendo tutte le pagine che lo seguono
                        Wizard1.WizardPages.Remove(WizardPage6)
                        Wizard1.WizardPages.Remove(WizardPage12)
                        Wizard1.WizardPages.Add(WizardPage9)
                        Wizard1.WizardPages.Add(WizardPage6)
                        Wizard1.WizardPages.Add(WizardPage12)
                    End If

                Case Else
                    ' All other classifications lose the lighting page, so its handlers in the
                    ' page events are never reached.
                    If Wizard1.WizardPages.Contains(WizardPage9) Then Wizard1.WizardPages.Remove(WizardPage9)
            End Select
            ' The service obligation checkbox is shown only for ElobSaV; Genera reads it only for
            ' that classification when it builds the hot water activity memo.
            If clGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.ElobSaV Then
                CtrRelazione_Wizard_PontiTermici1.chkWObbligoServ.Visible = True
            Else
                CtrRelazione_Wizard_PontiTermici1.chkWObbligoServ.Visible = False
            End If

            ' The construction year typed on page 1 is also stored as the lighting installation
            ' year.
            clGlobal.prog.Ill_AnnoInstallazione = CtrRelazione_Wizard_Generali1.txtAnnoCostruzione.Value
        End If
        If e.OldPage Is WizardPage2 Then  ' Il vecchio era lo step "Zona"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_Zona1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage3 Then  ' Il vecchio era lo step "ZNC"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_ZNC1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage4 Then  ' Il vecchio era lo step "Strutture"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_Strutture1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage5 Then  ' Il vecchio era lo step "Serramenti"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_Serramenti1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage6 Then  ' Il vecchio era lo step "Ponti Termici"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_PontiTermici1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage7 Then  ' Il vecchio era lo step "Impianti"
            'Registrazione dell'etichetta
            If Not CtrRelazione_Wizard_Opzioni1.Registra((e.PageChangeSource = DevComponents.DotNetBar.eWizardPageChangeSource.BackButton)) Then
                e.Cancel = True
            End If
        End If

        If e.OldPage Is WizardPage9 Then  ' Il vecchio era lo step "Illuminazione"
            'Registrazione dell'etichetta
            prog.Wizard.Ill_Potenza = Me.CtrIlluminazioneLocale1.txtIll_PotenzaTotaleIlluminazioneArtificiale.Text
            prog.Wizard.Ill_TipoIlluminamento = Me.CtrIlluminazioneLocale1.cmbIll_TipoIlluminamentoAmbiente.SelectedIndex
            prog.Wizard.Ill_TipoSisControlloLuce = Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloLuceArtificiale.SelectedIndex
            prog.Wizard.Ill_TipoSisControlloPres = Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloPresenza.SelectedIndex
            prog.Wizard.Ill_TipoVetro = Me.CtrIlluminazioneLocale1.cmbIll_TipoVetroSerramenti.SelectedIndex
            prog.Wizard.Ill_FAttoreIllumCostante = Me.CtrIlluminazioneLocale1.cmbIll_FattoreIlluminamentoCostante.SelectedIndex
            prog.Wizard.Ill_TipoLampada = Me.CtrIlluminazioneLocale1.cmbIll_TipoLampada.SelectedIndex
            prog.Wizard.Ill_chkAccensioneContemporanea = Me.CtrIlluminazioneLocale1.chkIll_AccensioneContemporaneaApparecchi.Checked
            prog.Wizard.Ill_chkFattoreAssenza = Me.CtrIlluminazioneLocale1.chkIll_fa.Checked
            ' The absence factor is copied only when its text is numeric; otherwise the value
            ' stored earlier stays.
            If IsNumeric(Me.CtrIlluminazioneLocale1.txtIll_fa.Text) Then prog.Wizard.Ill_fattoreAssenza = CDbl(Me.CtrIlluminazioneLocale1.txtIll_fa.Text)

        End If
        ' When the drawing page is left, the wall rows on the Zona page are locked only if
        ' something was drawn and dammiDati returns True; in every other case they are unlocked.
        ' The drawing is registered in all cases.
        If e.OldPage Is WizardPage8 Then
            If ctrIGSemplificato1.hoDisegnato Then
                If ctrIGSemplificato1.dammiDati Then
                    CtrRelazione_Wizard_Zona1.bloccaSbloccaRigaPareti(True)
                Else
                    CtrRelazione_Wizard_Zona1.bloccaSbloccaRigaPareti(False)
                End If
            Else
                CtrRelazione_Wizard_Zona1.bloccaSbloccaRigaPareti(False)
            End If
            ctrIGSemplificato1.registra()
        End If
        ' The checkbox background is made the same color as the wizard footer each time the page
        ' changes.
        chkWizard.BackgroundStyle.BackColor = Wizard1.FooterStyle.BackColor
        chkWizard.BackgroundStyle.BackColor2 = Wizard1.FooterStyle.BackColor

        ' The finish text changes only when the building has none of the three plants (heating,
        ' cooling, hot water); otherwise it stays the standard finish text.
        If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
            Wizard1.FinishButtonText = "Crea EDIFICIO"
        Else
            Wizard1.FinishButtonText = "Finito"
        End If

    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        ' DoEvents lets pending UI messages run before the host handles Crea, which can take a
        ' long time.
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent Crea()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        ' Cancel stops the wizard's own cancel handling; the host decides what happens through
        ' Annulla.
        e.Cancel = True
        RaiseEvent Annulla()
    End Sub


    ''' <summary>
    ''' The Help buttons on pages 1 to 8 all open the same manual through mostraHelp.
    ''' </summary>
    Private Sub WizardPage1_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage1.HelpButtonClick
        mostraHelp()
    End Sub


    Private Sub WizardPage2_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage2.HelpButtonClick
        mostraHelp()
    End Sub

    Private Sub WizardPage3_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage3.HelpButtonClick
        mostraHelp()
    End Sub

    Private Sub WizardPage4_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage4.HelpButtonClick
        mostraHelp()
    End Sub
    Private Sub WizardPage5_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage5.HelpButtonClick
        mostraHelp()
    End Sub
    Private Sub WizardPage6_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage6.HelpButtonClick
        mostraHelp()
    End Sub
    Private Sub WizardPage7_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage7.HelpButtonClick
        mostraHelp()
    End Sub
    Private Sub WizardPage8_HelpButtonClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles WizardPage8.HelpButtonClick
        mostraHelp()
    End Sub

    ''' <summary>
    ''' Opens the manual PDF from the manual folder with the default viewer. If the file is missing,
    ''' it is downloaded to that path first and opened only if the download created it. On Error
    ''' Resume Next hides any failure, so a failed download just does nothing.
    ''' </summary>
    Private Sub mostraHelp()
        On Error Resume Next
        Dim filename As String = Path.Combine(Programma.Folder_Manuale, "Manuale_APE_Smart.pdf")
        If File.Exists(filename) Then
            Process.Start(filename)
            Exit Sub
        Else
            My.Computer.Network.DownloadFile("https://downloads.example/help/epix15/Manuale_APE_Smart.pdf", filename)
            If File.Exists(filename) Then
                Process.Start(filename)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both the forward button and the right arrow. Finishes on the last page, or on
    ''' WizardPage6 when no plant is ticked, using the same test as sistemaTestoPulsantiWizard;
    ''' otherwise moves to the next page. Moving still goes through WizardPageChanging, so Registra
    ''' can block it.
    ''' </summary>
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click, btnFrecciaDX.Click
        Dim faseApporti As Boolean = (Not CtrRelazione_Wizard_PontiTermici1.chkHPresente.Checked AndAlso _
                                      Not CtrRelazione_Wizard_PontiTermici1.chkWPresente.Checked AndAlso _
                                      Not CtrRelazione_Wizard_PontiTermici1.chkRaffPresente.Checked)

        If Wizard1.SelectedPage Is WizardPage12 OrElse (Wizard1.SelectedPage Is WizardPage6 AndAlso faseApporti) Then
            Wizard1.NavigateFinish()
        Else
            Wizard1.NavigateNext()
        End If
    End Sub

    ''' <summary>
    ''' Both back controls share NavigateBack; WizardPageChanging passes the BackButton source to
    ''' Registra.
    ''' </summary>
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click, btnFrecciaSX.Click
        Wizard1.NavigateBack()
    End Sub

    ''' <summary>
    ''' Turns the wizard data into the project's records. Page controls are committed in a fixed
    ''' order, then the zone is set up for some classifications, then walls with their windows,
    ''' doors, ceilings and floors with their thermal bridges are built. Everything is collected in
    ''' colljPareti, renumbered and written through one connection. On Error Resume Next skips any
    ''' failing statement and carries on, so later steps work with whatever earlier ones left
    ''' behind.
    ''' </summary>
    Public Sub Genera()
        On Error Resume Next
        Dim frm As New frmStatus
        frm.TopMost = True
        ' The status bar has a maximum of 13 because the method calls Avanza(1) exactly 13 times
        ' below.
        frm.GetProgressBar.Maximum = 13
        frm.Show()

        Application.DoEvents()
        ' Selection first, then each page control's Crea in page order, before the geometry below
        ' is built from prog.Wizard.
        ctrSelezione.Crea()

        'Registro l'etichetta di relazione. Non registro gli apporti extra perchè questo avverrà in automatico se il calcolo delle prestazioni è la modalità ridotta
        CtrRelazione_Wizard_Generali1.Crea()
        CtrRelazione_Wizard_Generali1.CtrRelazione_Wizard_Immagine1.Crea()

        'Zona
        CtrRelazione_Wizard_Zona1.Crea()

        'ZNC
        CtrRelazione_Wizard_ZNC1.Crea()

        'Strutture 
        CtrRelazione_Wizard_Strutture1.Crea()

        'PontiTermici
        CtrRelazione_Wizard_PontiTermici1.Crea()

        'Serramenti
        CtrRelazione_Wizard_Serramenti1.Crea()


        Dim count As Integer
        Dim colljPareti As List(Of Archivi.Edificio.clDispersione_11300)
        Dim colljPonti As List(Of Archivi.Edificio.clDispersione_11300)
        Dim nuovoPonte As Archivi.Elementi.PonteTermico
        Dim jp As Archivi.Edificio.clDispersione_11300

        Dim cp As Archivi.Elementi.Precalcolata
        Dim cpParete As Archivi.Elementi.Precalcolata
        Dim pareteCorrente As Archivi.Edificio.clDispersione_11300
        Dim areaDetrattaParete As Double
        Dim nsp As Archivi.Elementi.Finestra
        Dim lng As Double
        Dim k As Integer
        Dim direz As String
        Dim lngPonte_Perimetrale As Double
        Dim count2 As Integer

        Dim IDsottraeAreaParete As Integer
        Dim dirPorta As String

        Dim chiavePadre, chiavePadre_Mod As String
        Dim chiaveOstruzione_Mod, chiaveVertDX_Mod, chiaveVertSX_Mod As String
        Dim GUIDStrutturaAssociata_Mask As String

        Dim agg As Archivi.Edificio.clAggetto


        Dim conn As SqlCeConnection

        Dim collAgg As Archivi.Edificio.clCollezioneAggetti_11300
        Dim gg As Integer
        Dim GUID_Apporti As String
        Dim apporto As clApportoSolare
        Dim prima As Byte
        Dim balconePresente As Boolean
        Dim ostruzionePresente As Boolean
        Dim KnowOrientamenti As List(Of Integer)
        Dim apportoSolareCrono As Integer
        Dim zn As Archivi.Edificio.clZonaRiscaldata_11300

        ' Only the E_7, ElobSaV and E_2 classifications rewrite the stored zone: lighting, hot
        ' water activity, indoor temperatures and humidity.
        If clGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_7 Or _
            clGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.ElobSaV Or _
            clGlobal.prog.Classificazione = clProgetto.E_CLASSIFICAZIONE.E_2 Then

            zn = New Archivi.Edificio.clZonaRiscaldata_11300(prog, clGlobal.folderTemp)
            ' The zone is loaded by the wizard's zone ID; the lighting settings are placed in its
            ' first local (collLocali(0)).
            zn.readFromDB(Nothing, prog.Wizard.ID_Zona, True, False)

            If CtrIlluminazioneLocale1 IsNot Nothing Then
                zn.boolIlluminazionePresente = True
                ' Locale is taken from that first local, filled by the lighting control's
                ' Registra, and then set as the zone's lighting.
                CtrIlluminazioneLocale1.Locale = CType(zn.collLocali(0), Archivi.Edificio.clLocale_11300).inpILL
                CtrIlluminazioneLocale1.Registra()
                zn.Illuminazione = CtrIlluminazioneLocale1.Locale
            End If


            ' Builds the hot water activity memo as "activity;surface;". Str puts a space before
            ' non-negative numbers, so a surface of 85 is written as " 85;". For ElobSaV without
            ' the service obligation, sup stays 0 and the memo ends " 0;". With no hot water plant
            ' the memo is empty.
            Dim tmp As String = ""
            If clGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 = False Then
                Dim sup As Double = 0

                Select Case clGlobal.prog.Classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_7
                        tmp &= Str(E_TIPO_ATTIVITA_ACS_2013.Scuole_materne_asili_nido) & ";"
                        sup = zn.SupUtile
                    Case clProgetto.E_CLASSIFICAZIONE.ElobSaV
                        If CtrRelazione_Wizard_PontiTermici1.chkWObbligoServ.Checked Then
                            tmp &= Str(E_TIPO_ATTIVITA_ACS_2013.TEATRO_CINEMA_ASSEMBLEE) & ";"
                            sup = zn.SupUtile
                        Else
                            tmp &= Str(E_TIPO_ATTIVITA_ACS_2013.TEATRO_CINEMA_ASSEMBLEE_NO_ACS) & ";"
                        End If
                    Case clProgetto.E_CLASSIFICAZIONE.E_2
                        tmp &= Str(E_TIPO_ATTIVITA_ACS_2013.Attivita_ospedaliera_con_penottamento) & ";"
                        sup = zn.SupUtile
                End Select


                tmp &= Str(sup) & ";"

            Else
                tmp = ""
            End If
            zn.MEMO_TipoAttivitaACS_2013 = tmp

            zn.Classificazione = clGlobal.prog.Classificazione
            Dim t_risc, t_raff As Double
            ' Both temperatures and both humidity values come back through ByRef arguments chosen
            ' by classification, then are copied onto the zone before it is written.
            ClGlobal.TemperatureRISC_RAFF_RispettoClassificazione(t_risc, t_raff, clGlobal.prog.Classificazione, True)
            zn.TempIntRiscaldamento = t_risc
            zn.TempIntRaffrescamento = t_raff

            Dim h_invernali, h_estive As Double
            ClGlobal.UmiditaINV_EST_RispettoClassificazione(h_invernali, h_estive, clGlobal.prog.Classificazione)
            zn.Umidita_Estiva = h_estive
            zn.Umidita_Invernale = h_invernali

            zn.writeOnDB(Nothing, clGlobal.File_DB)

        End If

        '   Strutture disperdenti

        frm.Avanza(1)
        Application.DoEvents()
        ' The decree is looked up from the municipality name and the current date;
        ' DecretoUltimoCalcolo gets the same value.
        prog.Decreto = Archivi.clProgetto.DecretoRispettoComune(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(prog.Comune, False), Now)
        prog.DecretoUltimoCalcolo = prog.Decreto

        clDati.AggiornaStrutture(clGlobal.folderTemp, prog, Nothing)
        prog.ComuneCatastale = prog.istanzaComune.CategoriaCatastale
        ' "N4" formats the coordinate with four decimals using the current culture, so 45.123456
        ' becomes "45.1235".
        prog.CoordinateGISLat = prog.istanzaComune.Latitudine_sessagesimale.ToString("N4")
        prog.CoordinateGISLon = prog.istanzaComune.Longitudine_sessagesimale.ToString("N4")

        '   PARETI + FINESTRE DISPERDENTI

        frm.Avanza(1)
        Application.DoEvents()
        count = 1
        colljPareti = New List(Of Archivi.Edificio.clDispersione_11300)
        colljPonti = New List(Of Archivi.Edificio.clDispersione_11300)
        k = 1
        count2 = 1

        ' Door direction: DirezionePorta 0 gives "-", 1 gives "N", up to 8 giving "NW". Walls use
        ' the same names without the "-", so the test at the door-wall check can match them.
        dirPorta = Choose(clGlobal.prog.Wizard.DirezionePorta + 1, "-", "N", "NE", "E", "SE", "S", "SW", "W", "NW")

        ' One connection is used by every apporto and element write below and is closed only after
        ' renumbering. collAgg holds all stored overhangs and obstructions, which are later looked
        ' up by exact description.
        conn = ApriConnessioneDB(True)
        collAgg = Archivi.Edificio.clCollezioneAggetti_11300.RetrieveFromDB(File_DB)
        ' -1 means no wall has been chosen for the door yet. Otherwise it is the 1-based position
        ' in colljPareti of the door's wall, used later both to subtract the door area and to
        ' insert the door right after that wall.
        IDsottraeAreaParete = -1
        prima = 0
        balconePresente = False
        ostruzionePresente = False

        ' When the alignment setting is above zero, each window also gets a right and a left
        ' vertical fin record.
        Dim agigunteFineste_Chiusure As Boolean = clGlobal.prog.Wizard.Serramento_Allineamento > 0

        ' Orientations that already have a corner thermal bridge; each orientation gets only one,
        ' however many walls face it.
        KnowOrientamenti = New List(Of Integer)

        'Sviluppiamo le eventuali finestre
        If clGlobal.prog.Wizard.ID_Struttura(0) > 0 Then
            For gg = 0 To clGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count - 1
                prima = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).orientamento
                balconePresente = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).balcone
                ostruzionePresente = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).ostruzione

                If clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).lunghezza > 0 Then
                    cp = New Archivi.Elementi.Precalcolata
                    cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(0), Nothing)
                    cpParete = cp

                    ' Wall area is length times net height, for example 5 × 2.7 = 13.5 m².
                    ' orientamento 0 to 7 maps through Choose to "N" up to "NW".
                    lng = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).lunghezza
                    lng *= clGlobal.prog.Wizard.Hnetta
                    direz = Choose(prima + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                    jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, direz, False, 0)
                    jp.schermo_OpacaPrecalcolata = clGlobal.prog.Wizard.ColoreFinitura
                    ' The key is zone, local and a running counter, each padded to four digits:
                    ' zone 3, local 12, counter 7 gives "0003_0012_0007". The wall's key is kept
                    ' in the mask so its window and corner bridges share it.
                    jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                        clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                        count2.ToString("0000")
                    jp.Includi_Apportosolare = True
                    GUIDStrutturaAssociata_Mask = jp.GUIDStrutturaAssociata
                    count2 += 1

                    ' A zero area, for example when Hnetta is 0, skips the whole row, including
                    ' its windows and its corner bridge.
                    If lng > 0 Then
                        colljPareti.Add(jp)
                        pareteCorrente = jp
                        areaDetrattaParete = 0
                        ' The door's wall is the row whose direction equals the door direction and
                        ' whose index is indiceParetePorta; Count right after Add gives its
                        ' 1-based position.
                        If direz = dirPorta AndAlso gg = clGlobal.prog.Wizard.indiceParetePorta Then
                            IDsottraeAreaParete = colljPareti.Count
                        End If
                    Else
                        Continue For
                    End If

                    If lng > 0 Then

                        ' A new key groups this wall's balcony and obstruction records, whose
                        ' Crono counts 1 and 2. The overhang data is found by its exact
                        ' description "Balcone parete {name} - {direction}", so a stored aggetto
                        ' must carry exactly that text.
                        chiavePadre = System.Guid.NewGuid.ToString
                        apporto = Nothing
                        apportoSolareCrono = 0

                        If balconePresente Then

                            apporto = New clApportoSolare

                            agg = collAgg.FindByDesc(String.Format("Balcone parete {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                            apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                            apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                            apportoSolareCrono += 1

                            apporto.Crono = apportoSolareCrono

                            apporto.GUIDApporti = chiavePadre
                            apporto.IDStruttura = cp.Id
                            apporto.descrizione = agg.descrizione '20132002

                            apporto.AggettoOrizzontale_a = agg.AggettoOrizzontale_a ' 20132002"balcone parete ..." il balcone viene gestito come aggetto orizzontale
                            apporto.AggettoOrizzontale_b = agg.AggettoOrizzontale_b '   "
                            apporto.AggettoOrizzontale_H = agg.AggettoOrizzontale_H '   "

                            apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                            apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                            apporto.writeOnDB(conn, File_DB)

                        End If

                        ' The obstruction copies only its angle from the stored entry; d and h are
                        ' written as 0.
                        If ostruzionePresente Then
                            apporto = New clApportoSolare

                            agg = collAgg.FindByDesc(String.Format("Ostruzione {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                            apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                            apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                            apportoSolareCrono += 1

                            apporto.Crono = apportoSolareCrono

                            apporto.GUIDApporti = chiavePadre
                            apporto.IDStruttura = cp.Id
                            apporto.descrizione = agg.descrizione '20132002

                            apporto.OstruzioneEsterna_Angolo = agg.OstruzioneEsterna_Angolo ' 20132002

                            apporto.OstruzioneEsterna_d = 0 '20132002
                            apporto.OstruzioneEsterna_h = 0 '20132002

                            apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                            apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                            apporto.writeOnDB(conn, File_DB)

                        End If

                        ' The wall is linked to its records only when at least one balcony or
                        ' obstruction record was created.
                        If apporto IsNot Nothing Then jp.GUIDApporti = apporto.GUIDApporti
                    End If


                    ' The wall's window bridges are collected separately and added after all its
                    ' windows. A window belongs to this wall when its struttura text equals the
                    ' wall's nome.
                    colljPonti.Clear()
                    For h As Integer = 0 To clGlobal.prog.Wizard.Wizard_serramenti.Count - 1

                        If clGlobal.prog.Wizard.Wizard_serramenti(h).struttura = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome Then

                            lngPonte_Perimetrale = 0
                            ' French windows and windows are built the same way; only the
                            ' description templates used to find their overhangs differ. A window
                            ' with IDFinestra 0 is skipped.
                            If clGlobal.prog.Wizard.Wizard_serramenti(h).portafinestra Then
                                nsp = New Archivi.Elementi.Finestra(File_DB, prog, clGlobal.folderTemp)
                                If clGlobal.prog.Wizard.Wizard_serramenti(h).IDFinestra = 0 Then Continue For
                                nsp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Wizard_serramenti(h).IDFinestra, Nothing)
                                lng = clGlobal.prog.Wizard.Wizard_serramenti(h).larghezza
                                lng *= clGlobal.prog.Wizard.Wizard_serramenti(h).altezza
                                k = clGlobal.prog.Wizard.Wizard_serramenti(h).numero

                                lngPonte_Perimetrale = (clGlobal.prog.Wizard.Wizard_serramenti(h).larghezza + clGlobal.prog.Wizard.Wizard_serramenti(h).altezza) * 2 / 100

                                chiavePadre_Mod = "Balcone porta finestra {1} - {0}"
                                chiaveOstruzione_Mod = "Ostruzione porta finestra {1} - {0}"
                                chiaveVertDX_Mod = "Aggetto VertDX porta finestra {1} - {0}"
                                chiaveVertSX_Mod = "Aggetto VertSX porta finestra {1} - {0}"
                            Else
                                nsp = New Archivi.Elementi.Finestra(File_DB, prog, clGlobal.folderTemp)
                                If clGlobal.prog.Wizard.Wizard_serramenti(h).IDFinestra = 0 Then Continue For
                                nsp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Wizard_serramenti(h).IDFinestra, Nothing)
                                lng = clGlobal.prog.Wizard.Wizard_serramenti(h).larghezza
                                lng *= clGlobal.prog.Wizard.Wizard_serramenti(h).altezza
                                k = clGlobal.prog.Wizard.Wizard_serramenti(h).numero

                                lngPonte_Perimetrale = (clGlobal.prog.Wizard.Wizard_serramenti(h).larghezza + clGlobal.prog.Wizard.Wizard_serramenti(h).altezza) * 2 / 100

                                chiavePadre_Mod = "Balcone finestra {1} - {0}"
                                chiaveOstruzione_Mod = "Ostruzione finestra {1} - {0}"
                                chiaveVertDX_Mod = "Aggetto VertDX finestra {1} - {0}"
                                chiaveVertSX_Mod = "Aggetto VertSX finestra {1} - {0}"

                            End If
                            ' Windows with zero size or zero count are skipped. The width × height
                            ' product is divided by 10000, so sizes in centimetres become m²: 120
                            ' × 150 = 18000 gives 1.8.
                            If lng = 0 Or k = 0 Then Continue For
                            lng = lng / 10000
                            direz = Choose(prima + 1, "N", "NE", "E", "SE", "S", "SW", "W", "NW")
                            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nsp, lng, direz, True, 0)

                            ' With several identical windows the element keeps one record, with
                            ' NElementi = k and a multiplied gross area: 3 × 1.8 = 5.4.
                            If k > 1 Then
                                jp.NElementi = k
                                jp.AreaLorda *= k
                            End If

                            ' Net area is the wall's AreaLorda minus the total area of all its
                            ' windows so far. For example, 13.5 − 3 × 1.8 = 8.1. When the
                            ' result is zero or negative, only one window's area is taken off and
                            ' NElementi is set to 1.
                            Dim ared As Double = pareteCorrente.AreaLorda - areaDetrattaParete - jp.AreaLorda
                            If ared <= 0 Then
                                ared = pareteCorrente.AreaLorda - areaDetrattaParete - lng
                                jp.NElementi = 1
                            End If

                            ' The running total of window area taken off the wall grows by this
                            ' window's gross area; the wall's net and removed areas are rewritten
                            ' after each window, so the last window sets the final values.
                            areaDetrattaParete += jp.AreaLorda
                            pareteCorrente.AreaNetta = ared
                            pareteCorrente.AreaDetratta = areaDetrattaParete

                            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                                count2.ToString("0000")
                            count2 += 1

                            jp.Includi_Apportosolare = True
                            colljPareti.Add(jp)

                            ' cp is set back to the wall's structure because the association loop
                            ' below replaces cp; the window's records refer to the wall structure.
                            cp = cpParete
                            apporto = Nothing
                            ' Each window gets its own group key; the balcony, obstruction, right
                            ' fin and left fin records number Crono 1 to 4 in that order when all
                            ' are present.
                            GUID_Apporti = System.Guid.NewGuid.ToString
                            apportoSolareCrono = 0

                            If balconePresente Then
                                apporto = New clApportoSolare

                                agg = collAgg.FindByDesc(String.Format(chiavePadre_Mod, jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                apportoSolareCrono += 1

                                apporto.Crono = apportoSolareCrono

                                apporto.GUIDApporti = GUID_Apporti
                                apporto.IDStruttura = cp.Id
                                apporto.descrizione = agg.descrizione '20132002

                                apporto.AggettoOrizzontale_a = agg.AggettoOrizzontale_a ' 20132002
                                apporto.AggettoOrizzontale_b = agg.AggettoOrizzontale_b '   "
                                apporto.AggettoOrizzontale_H = agg.AggettoOrizzontale_H '   "

                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                apporto.writeOnDB(conn, File_DB)
                            End If

                            If ostruzionePresente Then
                                apporto = New clApportoSolare

                                agg = collAgg.FindByDesc(String.Format(chiaveOstruzione_Mod, jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                apportoSolareCrono += 1

                                apporto.Crono = apportoSolareCrono

                                apporto.GUIDApporti = GUID_Apporti
                                apporto.IDStruttura = cp.Id
                                apporto.descrizione = agg.descrizione '20132002

                                apporto.OstruzioneEsterna_Angolo = agg.OstruzioneEsterna_Angolo ' 20132002

                                apporto.OstruzioneEsterna_d = 0 '20132002
                                apporto.OstruzioneEsterna_h = 0 '20132002

                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                apporto.writeOnDB(conn, File_DB)
                            End If

                            ' Both fins come from stored entries found by the window description
                            ' templates, then copy the B, c and d values.
                            If agigunteFineste_Chiusure Then
                                apporto = New clApportoSolare

                                agg = collAgg.FindByDesc(String.Format(chiaveVertDX_Mod, jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                apportoSolareCrono += 1

                                apporto.Crono = apportoSolareCrono

                                apporto.GUIDApporti = GUID_Apporti
                                apporto.IDStruttura = cp.Id
                                apporto.descrizione = agg.descrizione

                                apporto.AggettoVerticale_B = agg.AggettoVerticale_B
                                apporto.AggettoVerticale_c = agg.AggettoVerticale_c
                                apporto.AggettoVerticale_d = agg.AggettoVerticale_d

                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                                apporto.writeOnDB(conn, File_DB)

                                apporto = New clApportoSolare
                                agg = collAgg.FindByDesc(String.Format(chiaveVertSX_Mod, jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))

                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                apportoSolareCrono += 1

                                apporto.Crono = apportoSolareCrono

                                apporto.GUIDApporti = GUID_Apporti
                                apporto.IDStruttura = cp.Id
                                apporto.descrizione = agg.descrizione

                                apporto.AggettoVerticale_B = agg.AggettoVerticale_B
                                apporto.AggettoVerticale_c = agg.AggettoVerticale_c
                                apporto.AggettoVerticale_d = agg.AggettoVerticale_d

                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                                apporto.writeOnDB(conn, File_DB)
                            End If

                            ' apporto holds the last record created, so the window is linked to
                            ' its group key only when at least one record exists.
                            If apporto IsNot Nothing Then jp.GUIDApporti = apporto.GUIDApporti

                            ' Window associations: Tipo 5 entries become opaque elements, such as
                            ' a box or under-window panel, and all other entries become thermal
                            ' bridges of the wall.
                            If Not nsp.Finestre_Associazioni Is Nothing AndAlso nsp.Finestre_Associazioni.Count > 0 Then
                                For ia As Integer = 0 To nsp.Finestre_Associazioni.Count - 1
                                    If nsp.Finestre_Associazioni(ia).Tipo = 5 Then
                                        cp = New Archivi.Elementi.Precalcolata
                                        cp.RetrieveFromId(File_DB, nsp.Finestre_Associazioni(ia).IDStruttura, Nothing)

                                        ' Opaque area is Lunghezza alone when Altezza is 0,
                                        ' otherwise Altezza × Lunghezza, and it is multiplied by
                                        ' the window count k when k > 1.
                                        If nsp.Finestre_Associazioni(ia).Altezza = 0 Then
                                            lng = nsp.Finestre_Associazioni(ia).Lunghezza
                                        Else
                                            lng = nsp.Finestre_Associazioni(ia).Altezza * nsp.Finestre_Associazioni(ia).Lunghezza
                                        End If


                                        jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, direz, True, 0)
                                        jp.schermo_OpacaPrecalcolata = clGlobal.prog.Wizard.ColoreFinitura
                                        jp.Direzione = direz

                                        jp.Includi_Apportosolare = True

                                        If k > 1 Then
                                            jp.NElementi = k
                                            jp.AreaLorda *= k
                                            jp.AreaNetta = jp.AreaLorda
                                        End If
                                        If lng > 0 Then colljPareti.Add(jp)

                                        ' The And binds first: records are made when the area is
                                        ' positive and there is a balcony, or whenever there is an
                                        ' obstruction. Sopra selects the "cassonetto" rather than
                                        ' the "sottofinestra" description.
                                        If (lng > 0 AndAlso balconePresente) OrElse ostruzionePresente Then
                                            'Cassonetto/sottofinestra
                                            chiavePadre = System.Guid.NewGuid.ToString
                                            apporto = Nothing
                                            apportoSolareCrono = 0

                                            If balconePresente Then
                                                apporto = New clApportoSolare
                                                If nsp.Finestre_Associazioni(ia).Sopra Then
                                                    agg = collAgg.FindByDesc(String.Format("Balcone cassonetto {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))
                                                Else
                                                    agg = collAgg.FindByDesc(String.Format("Balcone sottofinestra {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))
                                                End If
                                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                                apportoSolareCrono += 1

                                                apporto.Crono = apportoSolareCrono

                                                apporto.GUIDApporti = chiavePadre
                                                apporto.IDStruttura = cp.Id
                                                apporto.descrizione = agg.descrizione '20132002

                                                apporto.AggettoOrizzontale_a = agg.AggettoOrizzontale_a ' 20132002
                                                apporto.AggettoOrizzontale_b = agg.AggettoOrizzontale_b '   "
                                                apporto.AggettoOrizzontale_H = agg.AggettoOrizzontale_H '   "

                                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                                apporto.writeOnDB(conn, File_DB)
                                            End If

                                            If ostruzionePresente Then
                                                apporto = New clApportoSolare
                                                If nsp.Finestre_Associazioni(ia).Sopra Then
                                                    agg = collAgg.FindByDesc(String.Format("Ostruzione cassonetto {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))
                                                Else
                                                    agg = collAgg.FindByDesc(String.Format("Ostruzione sottofinestra {1} - {0}", jp.Direzione, clGlobal.prog.Wizard.Wizard_struttureDisperdenti(gg).nome))
                                                End If
                                                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                                                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                                                apportoSolareCrono += 1
                                                apporto.Crono = apportoSolareCrono
                                                apporto.GUIDApporti = chiavePadre
                                                apporto.IDStruttura = cp.Id
                                                apporto.descrizione = agg.descrizione '20132002
                                                apporto.OstruzioneEsterna_Angolo = agg.OstruzioneEsterna_Angolo ' 20132002
                                                apporto.OstruzioneEsterna_d = 0 '20132002
                                                apporto.OstruzioneEsterna_h = 0 '20132002
                                                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                                                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                                apporto.writeOnDB(conn, File_DB)
                                            End If

                                            If apporto IsNot Nothing Then jp.GUIDApporti = apporto.GUIDApporti

                                        End If

                                    Else
                                        ' Bridge length is Lunghezza when Altezza is 0, otherwise
                                        ' the perimeter: Altezza 1.2 and Lunghezza 1.5 give 2 ×
                                        ' 2.7 = 5.4. Bridges have no direction and carry the
                                        ' wall's key.
                                        nuovoPonte = New Archivi.Elementi.PonteTermico
                                        nuovoPonte.RetrieveFromId(File_DB, nsp.Finestre_Associazioni(ia).IDStruttura, False, Nothing)

                                        If nsp.Finestre_Associazioni(ia).Altezza = 0 Then
                                            lng = nsp.Finestre_Associazioni(ia).Lunghezza
                                        Else
                                            lng = 2 * (nsp.Finestre_Associazioni(ia).Altezza + nsp.Finestre_Associazioni(ia).Lunghezza)
                                        End If


                                        jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lng, "-", False, 0)

                                        jp.Direzione = "-"
                                        jp.GUIDStrutturaAssociata = GUIDStrutturaAssociata_Mask

                                        If k > 1 Then
                                            jp.NElementi = k
                                            jp.AreaLorda *= k
                                            jp.AreaNetta = jp.AreaLorda
                                        End If

                                        If lng > 0 Then colljPonti.Add(jp)
                                    End If
                                Next
                            End If
                        End If
                    Next


                    ' The wall is already in colljPareti at this point, so the collected bridges
                    ' always follow the wall's windows in the list.
                    If colljPareti.Count > 0 Then
                        For m As Integer = 0 To colljPonti.Count - 1
                            colljPareti.Add(colljPonti(m))
                        Next
                        colljPonti.Clear()
                    End If

                    ' The first wall facing an orientation adds a corner bridge of length Hnetta;
                    ' later walls with the same orientation add none.
                    If Not KnowOrientamenti.Contains(prima) Then
                        nuovoPonte = New Archivi.Elementi.PonteTermico
                        nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Angoli_Locale, True, Nothing)
                        lng = clGlobal.prog.Wizard.Hnetta
                        jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lng, "-", False, 0)
                        jp.GUIDStrutturaAssociata = GUIDStrutturaAssociata_Mask
                        jp.Direzione = "-"
                        colljPareti.Add(jp)
                        KnowOrientamenti.Add(prima)
                    End If

                End If
            Next
        End If

        'Eventuali Vani scala


        frm.Avanza(1)
        Application.DoEvents()

        ' Stair wall. If no outside wall matched the door, the door is attached to this wall's
        ' position instead.
        If clGlobal.prog.Wizard.ID_Struttura(1) > 0 AndAlso clGlobal.prog.Wizard.Pareti_Vano1 Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(1), Nothing)
            lng = clGlobal.prog.Wizard.Pareti_Sup_Vano1
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)

            jp.Direzione = "-"
            jp.Verso = "vano scale"
            jp.Includi_Apportosolare = False
            If lng > 0 Then
                colljPareti.Add(jp)
                If IDsottraeAreaParete = -1 Then IDsottraeAreaParete = colljPareti.Count
            End If

        End If

        'Eventuali Vani non riscaldati

        If clGlobal.prog.Wizard.ID_Struttura(8) > 0 AndAlso clGlobal.prog.Wizard.Pareti_Vano2 Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(8), Nothing)
            lng = clGlobal.prog.Wizard.Pareti_Sup_Vano2
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)

            jp.Direzione = "-"
            jp.Verso = "locale non riscaldato"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)

        End If

        'Eventuali edifici confinanti

        If clGlobal.prog.Wizard.ID_Struttura(12) > 0 AndAlso clGlobal.prog.Wizard.Parete_EC Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(12), Nothing)
            lng = clGlobal.prog.Wizard.Pareti_Sup_EC
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)

            jp.Direzione = "-"
            jp.Verso = "edificio confinante"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)

        End If

        frm.Avanza(1)
        Application.DoEvents()

        ' Entrance door: structure index 9, area Porta_L × Porta_H, facing dirPorta.
        cp = New Archivi.Elementi.Precalcolata
        cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(9), Nothing)

        lng = clGlobal.prog.Wizard.Porta_L
        lng *= clGlobal.prog.Wizard.Porta_H
        jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, dirPorta, True, 0)
        jp.schermo_OpacaPrecalcolata = clGlobal.prog.Wizard.ColoreFinitura

        ' VersoPorta 0 marks an outside door with solar gain; any other value makes it face the
        ' stair well with no gain.
        If clGlobal.prog.Wizard.VersoPorta = 0 Then

            jp.Verso = "Esterno"
            jp.Includi_Apportosolare = True

            'Codice inserimento balcone  - Porta  -   20132002

            If clGlobal.prog.Wizard.indiceParetePorta > -1 AndAlso clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).balcone Then

                Dim distanzaDalSuolo As Object = clGlobal.prog.IstanzaProprieta.gb_Zone(1).HLorda - clGlobal.prog.Wizard.Porta_H
                Dim d As Double = 0
                If clGlobal.prog.Wizard.indiceParetePorta > -1 Then d = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).profondità

                CreaAggetto(profondità:=d, distanzadalsuolo:=distanzaDalSuolo, altezza:=clGlobal.prog.Wizard.Porta_H, direzione:=dirPorta, testo:=String.Format("Balcone porta {0}", colljPareti(IDsottraeAreaParete - 1).Direzione), collAgg:=collAgg)

            End If

            'Codice inserimento ostruzione  - Porta  -   20132002
            If clGlobal.prog.Wizard.indiceParetePorta > -1 AndAlso clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).ostruzione Then
                Dim altezzaOstruzione As Double = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).altezza
                Dim distanzaOstruzione As Double = clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).distanza
                ' Obstruction angle in degrees from atan((obstruction height − Porta_H/100/2) /
                ' distance): height 10, Porta_H 210 and distance 20 give atan(8.95/20) ≈ 24.1°.
                Dim ang As Double = Math.Atan((altezzaOstruzione - clGlobal.prog.Wizard.Porta_H / 100 / 2) / distanzaOstruzione) * 180 / Math.PI

                CreaOstruzione(d:=0, h:=0, angolo:=CSng(ang), testo:=String.Format("Ostruzione porta {0}", dirPorta), collAgg:=collAgg)

            End If
        Else
            jp.Verso = "vano scale"
            jp.Includi_Apportosolare = False
        End If


        ' The door's area is taken off its wall's net area, it takes the wall's direction, and it
        ' is inserted at the 1-based wall position, which is the 0-based index just after the
        ' wall. Without a wall it goes at the end.
        If Not IDsottraeAreaParete = -1 Then
            colljPareti.Item(IDsottraeAreaParete - 1).AreaNetta -= lng
            jp.Direzione = colljPareti.Item(IDsottraeAreaParete - 1).Direzione
            colljPareti.Insert(IDsottraeAreaParete, jp)
        Else
            colljPareti.Add(jp)
        End If
        ' Door solar records are made only for an outside door with a known wall whose direction
        ' has a balcony flag in Balconi; they are grouped under one new key and refer to the door
        ' structure.
        If jp.Includi_Apportosolare AndAlso IDsottraeAreaParete <> -1 AndAlso clGlobal.prog.Wizard.indiceParetePorta > -1 AndAlso clGlobal.prog.Wizard.Balconi(direzioneDaStringaAIndice(colljPareti(IDsottraeAreaParete - 1).Direzione)) Then
            chiavePadre = System.Guid.NewGuid.ToString
            apportoSolareCrono = 0
            apporto = Nothing

            If clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).balcone Then
                apporto = New clApportoSolare
                agg = collAgg.FindByDesc(String.Format("Balcone porta {0}", colljPareti(IDsottraeAreaParete - 1).Direzione))
                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                apportoSolareCrono += 1
                apporto.Crono = apportoSolareCrono
                apporto.GUIDApporti = chiavePadre
                apporto.IDStruttura = cp.Id
                apporto.descrizione = agg.descrizione '20132002

                apporto.AggettoOrizzontale_a = agg.AggettoOrizzontale_a ' 20132002

                apporto.AggettoOrizzontale_b = agg.AggettoOrizzontale_b '   "
                apporto.AggettoOrizzontale_H = agg.AggettoOrizzontale_H '   "

                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                apporto.writeOnDB(conn, File_DB)
                jp.GUIDApporti = apporto.GUIDApporti
            End If

            If clGlobal.prog.Wizard.Wizard_struttureDisperdenti(clGlobal.prog.Wizard.indiceParetePorta).ostruzione Then
                apporto = New clApportoSolare
                agg = collAgg.FindByDesc(String.Format("Ostruzione porta {0}", colljPareti(IDsottraeAreaParete - 1).Direzione))
                apporto.IDLocale = clGlobal.prog.Wizard.ID_Locale
                apporto.IDZona = clGlobal.prog.Wizard.ID_Zona
                apportoSolareCrono += 1
                apporto.Crono = apportoSolareCrono
                apporto.GUIDApporti = chiavePadre
                apporto.IDStruttura = cp.Id
                apporto.descrizione = agg.descrizione '20132002
                apporto.OstruzioneEsterna_Angolo = agg.OstruzioneEsterna_Angolo ' 20132002
                apporto.OstruzioneEsterna_d = 0 '20132002
                apporto.OstruzioneEsterna_h = 0 '20132002
                apporto.tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                apporto.TipoStruttura = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                apporto.writeOnDB(conn, File_DB)
            End If

            If apporto IsNot Nothing Then jp.GUIDApporti = apporto.GUIDApporti
        End If

        'Sviluppiamo i soffitti che disperdono verso l'esterno
        If clGlobal.prog.Wizard.ID_Struttura(2) > 0 AndAlso clGlobal.prog.Wizard.Sof_Esterno Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(2), Nothing)
            lng = clGlobal.prog.Wizard.Sof_Sup_Esterno
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")

            jp.schermo_OpacaPrecalcolata = clGlobal.prog.Wizard.ColoreFinitura

            jp.Direzione = "-"
            jp.Verso = "Esterno"

            jp.Includi_Apportosolare = True
            If lng > 0 Then colljPareti.Add(jp)


            'SEZIONE PubbLICO_SO_PL_X
            nuovoPonte = New Archivi.Elementi.PonteTermico
            ' The stored ceiling bridge is given the outside direction and written back before the
            ' element is built from it.
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Soffitto_Locale, True, Nothing)
            nuovoPonte.DisperdeVerso = "Esterno"
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Sof_Sup_Esterno_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "Esterno"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)

            count2 += 1
        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i soffitti che disperdono verso i sottotetti
        If clGlobal.prog.Wizard.ID_Struttura(3) > 0 AndAlso clGlobal.prog.Wizard.Sof_SottoTetto Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(3), Nothing)
            lng = clGlobal.prog.Wizard.Sof_Sup_SottoTetto
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "sottotetto"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)

            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Soffitto_Locale, True, Nothing)
            ' The copy used for the loft has " vs ZNR" added to its name, its Id set to 0, and it
            ' is written before use. The later ceiling and floor sections follow the same pattern
            ' with their own names.
            nuovoPonte.Nome &= " vs ZNR"
            nuovoPonte.DisperdeVerso = "Zona non riscaldata"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Sof_Sup_SottoTetto_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "sottotetto"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)

            count2 += 1
        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i soffitti che disperdono verso gli edifici confinanti
        If clGlobal.prog.Wizard.ID_Struttura(11) > 0 AndAlso clGlobal.prog.Wizard.Sof_interno Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(11), Nothing)
            lng = clGlobal.prog.Wizard.Sof_Sup_interno
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "edificio confinante"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)

            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Soffitto_Locale, True, Nothing)
            nuovoPonte.Nome = "SO " & nuovoPonte.Nome & " vs edificio confinante"
            nuovoPonte.DisperdeVerso = "Edificio confinante riscaldato"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Sof_interno_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "edificio confinante"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)
            count2 += 1
        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i pavimenti che disperdono verso l'esterno

        If clGlobal.prog.Wizard.ID_Struttura(4) > 0 AndAlso clGlobal.prog.Wizard.Pav_Esterno Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(4), Nothing)
            lng = clGlobal.prog.Wizard.Pav_Sup_Esterno

            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "Esterno"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)


            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Pavimento_Locale, True, Nothing)
            nuovoPonte.Nome = "PV " & nuovoPonte.Nome
            lng = clGlobal.prog.Wizard.Pav_Sup_Esterno_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "Esterno"


            If lng > 0 Then colljPareti.Add(jp)
            count2 += 1

        End If

        frm.Avanza(1)
        Application.DoEvents()

        'Sviluppiamo i pavimenti che disperdono verso il terreno
        If clGlobal.prog.Wizard.ID_Struttura(7) > 0 AndAlso clGlobal.prog.Wizard.Pav_Terreno Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(7), Nothing)
            lng = clGlobal.prog.Wizard.Pav_Sup_Terreno
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            ' The ground floor element gets a fixed Btrg of 0.45; the neighbouring-building floor
            ' below sets the same value.
            jp.Btrg = 0.45
            jp.Direzione = "-"
            jp.Verso = "Terreno"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)


            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Pavimento_Locale, True, Nothing)
            nuovoPonte.Nome = "PV " & nuovoPonte.Nome & " vs Terreno"
            nuovoPonte.DisperdeVerso = "Terreno"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Pav_Sup_Terreno_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "Terreno"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)
            count2 += 1

        End If
        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i pavimenti che disperdono verso i garage
        If clGlobal.prog.Wizard.ID_Struttura(5) > 0 AndAlso clGlobal.prog.Wizard.Pav_Garage Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(5), Nothing)
            lng = clGlobal.prog.Wizard.Pav_Sup_Garage
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
            clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
            count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "garage"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)

            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Pavimento_Locale, True, Nothing)
            nuovoPonte.Nome = "PV " & nuovoPonte.Nome & " vs garage"
            nuovoPonte.DisperdeVerso = "Zona non riscaldata"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Pav_Sup_Garage_Perimetro
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "garage"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)
            count2 += 1

        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i pavimenti che disperdono verso le cantine
        If clGlobal.prog.Wizard.ID_Struttura(6) > 0 AndAlso clGlobal.prog.Wizard.Pav_Cantina Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(6), Nothing)
            lng = clGlobal.prog.Wizard.Pav_Sup_Cantina
            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "cantina"
            jp.Includi_Apportosolare = False
            If lng > 0 Then colljPareti.Add(jp)


            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Pavimento_Locale, True, Nothing)
            nuovoPonte.Nome = "PV " & nuovoPonte.Nome & " vs cantina"
            nuovoPonte.DisperdeVerso = "Zona non riscaldata"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Pav_Sup_Cantina_Perimetro

            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "cantina"
            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)
            count2 += 1

        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Sviluppiamo i pavimenti che disperdono verso gli edifici confinanti
        If clGlobal.prog.Wizard.ID_Struttura(10) > 0 AndAlso clGlobal.prog.Wizard.Pav_interno Then
            cp = New Archivi.Elementi.Precalcolata
            cp.RetrieveFromId(File_DB, clGlobal.prog.Wizard.ID_Struttura(10), Nothing)
            lng = clGlobal.prog.Wizard.Pav_Sup_interno

            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, cp, lng, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Btrg = 0.45
            jp.Direzione = "-"
            jp.Verso = "edificio confinante"
            jp.Includi_Apportosolare = False

            If lng > 0 Then colljPareti.Add(jp)

            nuovoPonte = New Archivi.Elementi.PonteTermico
            nuovoPonte.RetrieveFromId(File_DB, clGlobal.prog.Wizard.Ponti_Pavimento_Locale, True, Nothing)
            nuovoPonte.Nome = "PV " & nuovoPonte.Nome & " vs edificio confinante"
            nuovoPonte.DisperdeVerso = "Edificio confinante riscaldato"
            nuovoPonte.Id = 0
            nuovoPonte.writeOnDB(File_DB, False, 0, False, Nothing)
            lngPonte_Perimetrale = clGlobal.prog.Wizard.Pav_Sup_interno_Perimetro

            jp = Archivi.Edificio.clDispersione_11300.Crea(clGlobal.prog.Wizard.ID_Zona, clGlobal.prog.Wizard.ID_Locale, nuovoPonte, lngPonte_Perimetrale, "-", False, 0)
            jp.GUIDStrutturaAssociata = clGlobal.prog.Wizard.ID_Zona.ToString("0000") & "_" & _
                clGlobal.prog.Wizard.ID_Locale.ToString("0000") & "_" & _
                count2.ToString("0000")
            jp.Direzione = "-"
            jp.Verso = "edificio confinante"

            If lngPonte_Perimetrale > 0 Then colljPareti.Add(jp)
            count2 += 1
        End If

        frm.Avanza(1)
        Application.DoEvents()
        'Aggiustamento dei crono delle dispersioni
        count2 = 1

        For x As Integer = 0 To colljPareti.Count - 1
            colljPareti(x).Crono = count2
            Select Case count2.ToString.Length
                Case 1
                    colljPareti(x).Codice = String.Format(colljPareti(x).Codice, count2.ToString)
                Case 2
                    colljPareti(x).Codice = String.Format(colljPareti(x).Codice.Replace("000", "00"), count2.ToString)
                Case 3
                    colljPareti(x).Codice = String.Format(colljPareti(x).Codice.Replace("000", "0"), count2.ToString)
                Case 4
                    colljPareti(x).Codice = String.Format(colljPareti(x).Codice.Replace("000", ""), count2.ToString)
                Case Else
                    colljPareti(x).Codice = String.Format(colljPareti(x).Codice, count2.ToString)
            End Select

            ' Every element is assigned to the first real-estate unit of the building and written
            ' through the shared connection.
            colljPareti(x).GUIDUIEI = clGlobal.edificio.UnitàImmobiliari(0).GUID
            colljPareti(x).WriteOnDB(conn, False)
            count2 += 1
        Next

        frm.Avanza(1)
        Application.DoEvents()
        ' Closed only after the last element write; every apporto above used this same connection.
        clHelperDBSqlCE.ChiudiDB(conn)


        ' The limit-set name depends only on whether the project is in Lombardy.
        If ClGlobal.prog.IsLombardia Then
            ClGlobal.prog.Limiti = "RegioneLombardia_DDUO_2456_2017"
        Else
            ClGlobal.prog.Limiti = "Normativa naevlarix Legge 90"
        End If

        'Creiamo i quadri prestazionali predefiniti così l'utente ha la possibilità di vedere i risultati del calcolo
        SettaCheckWizard()

        ' Scenarios are created after the elements and the check setting have been saved.
        Archivi.Certificazione.Scenari.CreaScenari_Prova()
        'Salvataggio delle geometrie

        Dim opzioni As New StringBuilder


        ' Hnetta is saved as the first line of the options text. Str(2.7) gives " 2.7", and
        ' New_Load's Val reads it back as 2.7.
        opzioni.AppendLine(Str(ClGlobal.prog.Wizard.Hnetta))
        Programma.Set_OpzioniWizardSimilDOCET(opzioni.ToString)

        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the wizard checkbox in the program settings; Genera calls it before creating the
    ''' scenarios.
    ''' </summary>
    Public Sub SettaCheckWizard()
        Programma.Set_WizardSimilDOCET(chkWizard.Checked)
    End Sub

    ''' <summary>
    ''' One-time setup: tooltips, page titles, default lighting choices, the page controls added in
    ''' code, and removal of the pages not used in navigation. On Error Resume Next lets the
    ''' remaining steps run if one fails.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        'Attivo il tool tip
        Me.LogicalTipBox1.SetMsgTip(Strumenti.Programma.File_Tooltip, "000105_APESmart", Strumenti.Programma.Folder_ImmaginiHelp)


        WizardPage1.PageTitle = My.Resources.DATI_GENERALI
        WizardPage1.PageDescription = My.Resources.Questa_procedura_guidata_perme

        WizardPage2.PageTitle = My.Resources.GEOMETRIA_APPARTAMENTO_EDIFICI
        WizardPage2.PageDescription = My.Resources.Descrivi_la_geometria_dell_app

        WizardPage3.PageTitle = My.Resources.DISPERSIONI_SOFFITTO_E_PAVIMEN
        WizardPage3.PageDescription = My.Resources.Descrivi_se_il_soffitto_e_il_p

        WizardPage4.PageTitle = My.Resources.STRUTTURE_DISPERDENTI
        WizardPage4.PageDescription = My.Resources.Definisci_le_strutture_disperd

        WizardPage5.PageTitle = My.Resources.SERRAMENTI0
        WizardPage5.PageDescription = My.Resources.Definisci_i_serramenti

        WizardPage6.PageTitle = My.Resources.PONTI_TERMICI1
        WizardPage6.PageDescription = My.Resources.Definisci_i_ponti_termici


        WizardPage7.PageTitle = My.Resources.IMPIANTI_DI_RISCALDAMENTO_ACQU
        WizardPage7.PageDescription = My.Resources.Definisci_gli_impianti_present

        WizardPage9.PageTitle = My.Resources.apeSmart_ILLUMINAZIONE
        WizardPage9.PageDescription = My.Resources.apeSmart_Definisci_i_dettagli_dell_illuminazione

        ' Each lighting combo starts at its first entry until saved values are restored when the
        ' lighting page is entered.
        Me.CtrIlluminazioneLocale1.cmbIll_FattoreIlluminamentoCostante.SelectedIndex = 0
        Me.CtrIlluminazioneLocale1.cmbIll_TipoIlluminamentoAmbiente.SelectedIndex = 0
        Me.CtrIlluminazioneLocale1.cmbIll_TipoLampada.SelectedIndex = 0
        Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloLuceArtificiale.SelectedIndex = 0
        Me.CtrIlluminazioneLocale1.cmbIll_TipoSistemaControlloPresenza.SelectedIndex = 0
        Me.CtrIlluminazioneLocale1.cmbIll_TipoVetroSerramenti.SelectedIndex = 0


        chkWizard.Checked = Programma.Get_WizardSimilDOCET()
        chkWizard.Checked = False

        ' The wizard is not tied to the form's Enter and Escape keys; the custom buttons handle
        ' navigation instead.
        Me.Wizard1.FormAcceptButton = DevComponents.DotNetBar.eWizardFormAcceptButton.None
        Me.Wizard1.FormCancelButton = DevComponents.DotNetBar.eWizardFormCancelButton.None
        Me.Wizard1.BackColor = System.Drawing.Color.White


        btnIndietro.Width = 170
        btnAvanti.Width = 170

        ' The tooltip is created here, so sistemaTestoPulsantiWizard can set the header text for
        ' both buttons once this line has run.
        Tooltip = New DevComponents.DotNetBar.SuperTooltip
        Tooltip_InitSuperTooltip(Tooltip)
        Tooltip_CreaSuper(Tooltip, btnIndietro, "Indietro", String.Empty, Nothing)
        Tooltip_CreaSuper(Tooltip, btnAvanti, Archivi.My.Resources.Resources.avanti2, String.Empty, Nothing)

        'INSERIMENTO DISEGNO SEMPLIFICATO
        ctrIGSemplificato1 = New IGSemplificato
        ctrIGSemplificato1.new_load(clGlobal.prog.folderTemp)
        ctrIGSemplificato1.Dock = DockStyle.Fill
        Me.WizardPage8.Controls.Add(ctrIGSemplificato1)

        'FORM SELEZIONE
        ctrSelezione = New ctrRelazione_Wizard_Selezione
        ctrSelezione.new_load()
        ctrSelezione.Dock = DockStyle.Fill
        Me.WizardPage10.Controls.Add(ctrSelezione)

        'INTERMEZZO chiedi strutture 
        ctrIntermezzo1 = New ctrRelazione_Intermezzo1
        ctrIntermezzo1.Dock = DockStyle.Fill
        Me.WizardPage11.Controls.Add(ctrIntermezzo1)

        'FORM FINALE
        ctrFine = New ctrRelazione_Fine
        ctrFine.Dock = DockStyle.Fill
        Me.WizardPage12.Controls.Add(ctrFine)

        ' Pages 8 and 7 are taken out of navigation after their controls are built; the handlers
        ' for them run only if they are added back.
        If Wizard1.WizardPages.Contains(WizardPage8) Then Wizard1.WizardPages.Remove(WizardPage8)
        If Wizard1.WizardPages.Contains(WizardPage7) Then Wizard1.WizardPages.Remove(WizardPage7)

        sistemaTestoPulsantiWizard()
    End Sub
    ''' <summary>
    ''' Prepares the wizard before it is shown: the header is 100 high, the built-in footer is
    ''' hidden, the layout is set, then either defaults are loaded for new data or old-style data is
    ''' converted, and finally the general page is loaded.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Me.Wizard1.HeaderHeight = 100
        Me.Wizard1.FooterHeight = 0
        Me.PanelHeader.Dock = DockStyle.Top
        Me.PanelHeader.Height = Wizard1.HeaderHeight - 2

        lblTitolo.TextAlignment = StringAlignment.Center
        lblTitolo.TextLineAlignment = StringAlignment.Center
        lblTitolo.ForeColor = Color.FromArgb(49, 49, 49)



        ' A zero useful surface is treated as new wizard data: the certifier and project name are
        ' set, and Hnetta is read from the saved options.
        If clGlobal.prog.Wizard.SupUtile = 0 Then
            Dim dG As New Elementi.DatiGeneraliPerStampa(Termolog.frmTermolog.E_QUALE_STAMPA.ACE_APE_AQE, clGlobal.edificio, clGlobal.prog, Nothing, clGlobal.folderTemp)
            prog.IDTecnicoCertificatore = dG.DatiProgetto.IDTecnicoCertificatore
            clGlobal.prog.NomeProgetto = My.Resources.Certificazione_edificio
            Dim tmp As String = Programma.Get_OpzioniWizardSimilDOCET()
            If Not tmp = "" Then
                ' k(0) is the text before the first line break, the Hnetta line written by Genera;
                ' a value of zero or less, for example text Val cannot read, falls back to 2.7.
                Dim k() As String = tmp.Split(vbCrLf)
                clGlobal.prog.Wizard.Hnetta = Val(k(0))
                If clGlobal.prog.Wizard.Hnetta <= 0 Then
                    clGlobal.prog.Wizard.Hnetta = 2.7
                End If
            End If

        Else
            Dim converte As Boolean = False
            ' Conversion runs only when there are no wall rows yet and at least one old-style
            ' length L(c) is positive.
            If clGlobal.prog.Wizard.Wizard_struttureDisperdenti.Count = 0 Then
                For c As Integer = 0 To clGlobal.prog.Wizard.L.Count - 1
                    If clGlobal.prog.Wizard.L(c) > 0 Then
                        converte = True
                        Exit For
                    End If
                Next
            End If

            If converte Then converti()

        End If
        CtrRelazione_Wizard_Generali1.New_Load()
    End Sub

    ''' <summary>
    ''' Rebuilds the wall and window tables from the older fixed arrays indexed by orientation 0 to
    ''' 7. Walls and windows are named "Parete " plus the side, so Genera's struttura = nome test
    ''' links each window to its wall.
    ''' </summary>
    Private Sub converti()
        clGlobal.prog.Wizard.Wizard_struttureDisperdenti = New List(Of RigaTabellaGeometria)
        clGlobal.prog.Wizard.Wizard_serramenti = New List(Of RigaTabellaSerramenti)

        Dim j As Integer
        Dim nomeLato As String

        For i As Integer = 0 To clGlobal.prog.Wizard.L.Count - 1
            ' Only sides with a positive length become rows: L(2) = 6 adds "Parete E" with
            ' orientation 2, length 6 and that side's balcony values.
            If clGlobal.prog.Wizard.L(i) > 0 Then
                'aggiungo la parete
                j = (i + 1)
                nomeLato = Choose(j, "N", "NE", "E", "SE", "S", "SO", "O", "NO")
                clGlobal.prog.Wizard.Wizard_struttureDisperdenti.Add(New RigaTabellaGeometria("Parete " & nomeLato, CByte(i), clGlobal.prog.Wizard.L(i), clGlobal.prog.Wizard.Balconi(i), clGlobal.prog.Wizard.LBalconi(i), False, 0, 0))
            End If
        Next

        For count As Integer = 0 To 7
            nomeLato = Choose(count + 1, "N", "NE", "E", "SE", "S", "SO", "O", "NO")
            ' Serramento_LHN rows 0–2 are the window width, height and dn, rows 3–5 are the same
            ' for French windows, and rows 6 and 7 are the two counts. A row is added only when
            ' all four of its values are positive.
            Dim ln As Double = clGlobal.prog.Wizard.Serramento_LHN(0, count)
            Dim hn As Double = clGlobal.prog.Wizard.Serramento_LHN(1, count)
            Dim dn As Double = clGlobal.prog.Wizard.Serramento_LHN(2, count)
            Dim lpf As Double = clGlobal.prog.Wizard.Serramento_LHN(3, count)
            Dim hpf As Double = clGlobal.prog.Wizard.Serramento_LHN(4, count)
            Dim dpf As Double = clGlobal.prog.Wizard.Serramento_LHN(5, count)
            Dim n As Integer = clGlobal.prog.Wizard.Serramento_LHN(6, count)
            Dim npf As Integer = clGlobal.prog.Wizard.Serramento_LHN(7, count)

            'Aggiungo la finestra
            If ln > 0 AndAlso hn > 0 AndAlso dn > 0 AndAlso n > 0 Then
                clGlobal.prog.Wizard.Wizard_serramenti.Add(New RigaTabellaSerramenti(False, "Parete " & nomeLato, ln, hn, CInt(dn), n))
            End If
            If lpf > 0 AndAlso hpf > 0 AndAlso dpf > 0 AndAlso npf > 0 Then
                clGlobal.prog.Wizard.Wizard_serramenti.Add(New RigaTabellaSerramenti(True, "Parete " & nomeLato, lpf, hpf, CInt(dpf), npf))
            End If
        Next

    End Sub

    ''' <summary>
    ''' On page 3, when the first entry of cmbPorta is selected, the move forward is refused in two
    ''' cases: the door direction is "-", or there is no wall in that direction.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.NextButtonClick
        If Me.Wizard1.SelectedPage Is WizardPage3 Then
            If CtrRelazione_Wizard_ZNC1.cmbPorta.SelectedIndex = 0 Then

                If CtrRelazione_Wizard_ZNC1.cmbDirezionePorta.SelectedIndex = 0 Then
                    Using frm As New LogicalMsgBox("La porta di ingresso disperdente verso esterno non può avere direzione ""-""", RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.YESNO)
                        frm.SoloOk()
                        frm.ShowDialog(Me)
                    End Using
                    e.Cancel = True
                    Exit Sub
                End If

                ' Direction index 1 (N) checks L(0), and index 8 checks L(7); index 0 was already
                ' refused above, so the index here is never negative.
                If clGlobal.prog.Wizard.L(CtrRelazione_Wizard_ZNC1.cmbDirezionePorta.SelectedIndex - 1) = 0 Then
                    Using frm As New LogicalMsgBox("La direzione della porta non corrisponde a nessuna direzione delle pareti inserite", RensaTra.Controlli.LogicalMsgBox.E_TipoBottoni.YESNO)
                        frm.SoloOk()
                        frm.ShowDialog(Me)
                    End Using
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores a horizontal overhang, multiplying each size by 100, and adds it to collAgg; Genera
    ''' then finds it by the same description to build the door's balcony record.
    ''' </summary>
    Private Sub CreaAggetto(ByVal profondità As Double, ByVal distanzadalsuolo As Double, ByVal altezza As Double, ByVal direzione As String, ByVal testo As String, ByVal collAgg As Termolog.Archivi.Edificio.clCollezioneAggetti_11300)
        'Crea aggetto orizzontale 
        Dim ao As New Archivi.Edificio.clAggetto
        ao.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
        ao.bool_AggettiSuParete_OstruzioneDatiGeo = False
        ao.AggettoOrizzontale_b = profondità * 100
        ao.AggettoOrizzontale_a = distanzadalsuolo * 100
        ao.AggettoOrizzontale_H = altezza * 100
        ao.descrizione = testo
        ao.WriteOnDB(Nothing, clGlobal.File_DB)
        collAgg.Add(ao)

    End Sub
    ''' <summary>
    ''' Stores an outside obstruction with d and h multiplied by 100 and the angle unchanged, and
    ''' adds it to collAgg so the door's obstruction record can find it by description.
    ''' </summary>
    Private Sub CreaOstruzione(ByVal d As Double, ByVal h As Double, ByVal angolo As Single, ByVal testo As String, ByVal collAgg As Termolog.Archivi.Edificio.clCollezioneAggetti_11300)
        Dim o As New Archivi.Edificio.clAggetto
        o.tipoAggetto = Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
        o.bool_AggettiSuParete_OstruzioneDatiGeo = False
        o.OstruzioneEsterna_d = d * 100
        o.OstruzioneEsterna_h = h * 100
        o.OstruzioneEsterna_Angolo = angolo
        o.descrizione = testo
        o.WriteOnDB(Nothing, clGlobal.File_DB)
        collAgg.Add(o)

    End Sub

    ''' <summary>
    ''' Reverses the direction names used in Genera: "SE" gives 3 and "NW" gives 7. Any other text,
    ''' including "-", gives 0, the same as "N".
    ''' </summary>
    Private Function direzioneDaStringaAIndice(ByVal stringa As String) As Byte
        Select Case stringa
            Case "N" : Return CByte(0)
            Case "NE" : Return CByte(1)
            Case "E" : Return CByte(2)
            Case "SE" : Return CByte(3)
            Case "S" : Return CByte(4)
            Case "SW" : Return CByte(5)
            Case "W" : Return CByte(6)
            Case "NW" : Return CByte(7)
            Case Else : Return CByte(0)
        End Select
    End Function

    ''' <summary>
    ''' Draws a one-pixel grey line across the top of the button bar, from x = 0 to the last pixel
    ''' column.
    ''' </summary>
    Private Sub tblPulsanti_Paint(sender As Object, e As PaintEventArgs) Handles tblPulsanti.Paint
        Using p As New Drawing.Pen(Color.FromArgb(181, 181, 181))
            e.Graphics.DrawLine(p, 0, 0, tblPulsanti.Width - 1, 0)
        End Using
    End Sub


End Class
