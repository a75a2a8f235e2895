' Sets up and drives the user control that shows the results of the legal checks and tax-bonus
' assessment in a tab strip, in one of two modes: legal checks only (ModalitàL90), or bonus
' evaluation with scenarios. New_Load is the entry point and must run after InitForm has styled
' the controls. It creates each result sub-control once, loads or creates the saved deduction
' data, chooses which tabs are visible, asks the one-time project questions and offers to run
' CalcolaTutto. Shared form state links the handlers and dialogs: the project, the current
' collective scenario, the calcolato flag and the cached calculation instance. Dialog results
' become events that let the host form open another menu or reload results.
Imports System.Windows.Forms
Imports LogicalTool
Imports RensaTra.Controlli
Imports System.Web
Imports Termolog.Strumenti
Imports Termolog.Archivi
Imports Termolog.VerificheDiLegge
Imports Termolog.Archivi.BonusFiscali
Imports Termolog.Archivi.Contabilizzazione
Imports Termolog.PERIZIA.Utility.Office
Imports Termolog.Archivi.Certificazione
Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Runs when the user picks another scenario: stores its GUID in the project, reloads the
    ''' scenario, and offers a fresh calculation unless existing results still apply.
    ''' </summary>
    Private Sub cmbScenario_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbScenario.SelectedIndexChanged
        ' Stays empty when nothing is selected, so clearing the combo saves an empty GUID and
        ' never prompts for a calculation.
        Dim guid As String = String.Empty

        If (cmbScenario.SelectedItem IsNot Nothing) Then
            guid = DirectCast(cmbScenario.SelectedItem, Strumenti.clElementoCombo).GUID
        End If

        ' Results stay valid only if the same scenario is picked again. For example, with scenario
        ' A calculated, choosing B sets calcolato to False and prompts; choosing A again keeps it
        ' True with no prompt.
        If (calcolato) Then
            calcolato = (prog.SuperBonus_GUID_Scenario = guid)
        End If
        ' Must be saved before CaricaScenario, which loads the scenario the project points to.
        prog.SuperBonus_GUID_Scenario = guid
        CaricaScenario()

        ' A scenario with no intervention type assigned can have no valid results, so a
        ' calculation is always offered for it.
        If (pScenarioCollettivo IsNot Nothing) Then
            If (pScenarioCollettivo.TipoDiIntervento = Scenario.E_TIPO_REN.NONASSEGNATO) Then
                calcolato = False
            End If
        End If

        If Not calcolato AndAlso Not String.IsNullOrEmpty(guid) Then
            If (MsgBox("Vuoi eseguire le verifiche e la valutazione dell'accesso ai bonus fiscali?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes) Then
                CalcolaTutto()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Passes the reload request on to the host and tags it with the Indici result kind, so the
    ''' host knows which result page asked for it.
    ''' </summary>
    Private Sub CtrIndiciERendimenti1_RicaricaRisultati(GUIDUI As String, daNrCert As Integer) Handles ctrIndiciERendimenti.RicaricaRisultati

        RaiseEvent RicaricaRisultati(GUIDUI, daNrCert, ctrRisultati_Legge90.E_RISULTATO.Indici)
    End Sub


    ''' <summary>
    ''' Sets the look of the control. It positions both assistant panels, sets the tab icons and
    ''' tooltips, and prepares the progress panel; the tab strip stays hidden until New_Load has
    ''' finished.
    ''' </summary>
    Private Sub InitForm()

        On Error Resume Next

        ' Both tab versions get the same assistant setup; the "90" controls belong to the
        ' legal-checks-only tab.
        PanelAssistenteVirtuale90.Image = gAIa.HelperGAIA.ImmagineGAIA(0)
        PanelAssistenteVirtuale90.SizeMode = PictureBoxSizeMode.CenterImage
        PanelAssistenteVirtuale90.Width = 150
        PanelAssistenteVirtuale90.Height = 100
        ' Anchors the assistant picture 20 px from the right edge of the tab. With an 800 px tab,
        ' Left = 800 − 150 − 20 = 630.
        PanelAssistenteVirtuale90.Left = TabVerifiche90.Width - PanelAssistenteVirtuale90.Width - 20

        ' Puts the speech bubble above and to the left of the picture, corner to corner, so it
        ' depends on the picture's position set just before.
        PanelAssistenteVirtualeFumetto90.Left = PanelAssistenteVirtuale90.Left - PanelAssistenteVirtualeFumetto90.Width
        PanelAssistenteVirtualeFumetto90.Top = PanelAssistenteVirtuale90.Top - PanelAssistenteVirtualeFumetto90.Height
        lblAssistenteContaNonVer90.BackColor = PanelAssistenteVirtuale90.BackColor

        Tooltip_CreaSuper(PanelAssistenteVirtuale90, "ASSISTENTE VIRTUALE gAIa", "Assistente virtuale ti aiuta a correggere le verifiche non passate", Nothing)
        Tooltip_CreaSuper(lblAssistenteContaNonVer90, "ASSISTENTE VIRTUALE gAIa", "Assistente virtuale ti aiuta a correggere le verifiche non passate", Nothing)


        PanelAssistenteVirtuale.Image = gAIa.HelperGAIA.ImmagineGAIA(0)
        PanelAssistenteVirtuale.SizeMode = PictureBoxSizeMode.CenterImage
        PanelAssistenteVirtuale.Width = 150
        PanelAssistenteVirtuale.Height = 100
        PanelAssistenteVirtuale.Left = TabVerifiche.Width - PanelAssistenteVirtuale.Width - 20

        PanelAssistenteVirtualeFumetto.Left = PanelAssistenteVirtuale.Left - PanelAssistenteVirtualeFumetto.Width
        PanelAssistenteVirtualeFumetto.Top = PanelAssistenteVirtuale.Top - PanelAssistenteVirtualeFumetto.Height
        lblAssistenteContaNonVer.BackColor = PanelAssistenteVirtuale.BackColor

        Tooltip_CreaSuper(PanelAssistenteVirtuale, "ASSISTENTE VIRTUALE gAIa", "Assistente virtuale ti aiuta a correggere le verifiche non passate", Nothing)
        Tooltip_CreaSuper(lblAssistenteContaNonVer, "ASSISTENTE VIRTUALE gAIa", "Assistente virtuale ti aiuta a correggere le verifiche non passate", Nothing)
        lblAssistenteContaNonVer.Cursor = Cursors.Hand
        lblAssistenteContaNonVer90.Cursor = Cursors.Hand


        ' Hidden here and shown again at the end of New_Load, so half-built tabs are never
        ' displayed.
        TabControlDetrazioni.Visible = False

        TabControlDetrazioni.BackColor = CostantiColori.GRIGIO_230
        TabControlDetrazioni.TabPanelBackColor = CostantiColori.GRIGIO_MEDIO
        TabControlDetrazioni.InactiveTabColor = CostantiColori.GRIGIO_MEDIO
        TabControlDetrazioni.ActiveTabColor = CostantiColori.GRIGIO_230
        TabControlDetrazioni.HotTrack = True

        TabControlDetrazioni.ShowSeparator = True
        TabControlDetrazioni.SeparatorColor = SystemColors.ControlDark
        TabControlDetrazioni.TabGap = 0

        ' Fills the whole control, hidden, for use while a calculation runs. It has two named
        ' steps, calculation and verification, and starts at step 0.
        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False
        StepProgress.StepVisibile = True
        StepProgress.MaxStep = 2
        StepProgress.CurrentStep = 0
        StepProgress.NomeStep(1) = My.Resources.Calcolo
        StepProgress.NomeStep(2) = My.Resources.Verifica
        StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
        StepProgress.LabelStato.Text = String.Empty


        TabVerifiche.Image = My.Resources.verifiche
        TabVerifiche.ImageSize = My.Resources.verifiche.Size

        TabVerifiche90.Image = My.Resources.verifiche
        TabVerifiche90.ImageSize = My.Resources.verifiche.Size

        TabDettagli.Image = My.Resources.elenco
        TabDettagli.ImageSize = My.Resources.elenco.Size

        TabValutazione.Image = My.Resources.ecobonus
        TabValutazione.ImageSize = My.Resources.ecobonus.Size

        TabMassimali.Image = My.Resources.massimali
        TabMassimali.ImageSize = My.Resources.massimali.Size

        TabOpzioni.Image = My.Resources.settings
        TabOpzioni.ImageSize = My.Resources.settings.Size


        ' Texts are cleared so each tab shows only its icon; the names appear in the tooltips set
        ' in New_Load.
        TabVerifiche.Text = ""
        TabVerifiche90.Text = ""
        TabDettagli.Text = ""
        TabValutazione.Text = ""
        TabMassimali.Text = ""
        TabOpzioni.Text = ""

        ' Only the main checks sub-control is created here; New_Load creates the others.
        Call InitControlloVerifiche()

        lblTitolo.BackColor = Color.FromArgb(239, 239, 239)



        ' These colours are applied last, so they override the background colours copied from the
        ' picture panels earlier in this method.
        PanelAssistenteVirtualeFumetto.BackColor = Color.White
        PanelAssistenteVirtualeFumetto90.BackColor = Color.White
        PanelAssistenteVirtuale.BackColor = Color.White
        PanelAssistenteVirtuale90.BackColor = Color.White
        lblAssistenteContaNonVer.BackColor = Color.White

        PanelAssistenteVirtualeVero.BackColor = Color.White
        PanelAssistenteVirtualeVero90.BackColor = Color.White
        lblAssistenteContaNonVer90.BackColor = Color.White
        PanelAssistenteVirtualeVero.BorderStyle = BorderStyle.FixedSingle
        PanelAssistenteVirtualeVero90.BorderStyle = BorderStyle.FixedSingle

    End Sub


    ''' <summary>
    ''' Switches the Massimali tab icon to its "_no" version when the spending limits are not met.
    ''' </summary>
    Private Sub SettaIconaMassimali(verificato As Boolean)

        On Error Resume Next

        If (verificato) Then
            TabMassimali.Image = My.Resources.massimali
        Else
            TabMassimali.Image = My.Resources.massimali_no
        End If
    End Sub

    ''' <summary>
    ''' Changes both checks tabs together, so the icon is correct in either mode.
    ''' </summary>
    Private Sub SettaIconaVerifiche(verificato As Boolean)

        On Error Resume Next

        If (verificato) Then
            TabVerifiche.Image = My.Resources.verifiche
            TabVerifiche90.Image = My.Resources.verifiche
        Else
            TabVerifiche.Image = My.Resources.verifiche_no
            TabVerifiche90.Image = My.Resources.verifiche_no
        End If
    End Sub


    ''' <summary>
    ''' Each InitControllo method creates its sub-control only once. Because of the Nothing check,
    ''' calling New_Load again does not dock a second copy into the tab.
    ''' </summary>
    Private Sub InitControlloVerifiche()

        On Error Resume Next

        If (CtrVerifiche Is Nothing) Then
            CtrVerifiche = New ctrRisultatiVerificheEDetrazioni
            TabVerifiche.Controls.Add(CtrVerifiche)
            CtrVerifiche.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub InitControlloVerifiche90()

        On Error Resume Next

        If (CtrVerifiche90 Is Nothing) Then
            CtrVerifiche90 = New ctrRisultatiVerifiche
            TabVerifiche90.Controls.Add(CtrVerifiche90)
            CtrVerifiche90.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub InitControlloValutazione()

        On Error Resume Next

        If (CtrTabellaBonus Is Nothing) Then
            CtrTabellaBonus = New ctrRisultatiBonusFiscali
            TabValutazione.Controls.Add(CtrTabellaBonus)
            CtrTabellaBonus.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub InitControlloMassimali()

        On Error Resume Next

        If (CtrMassimali Is Nothing) Then
            CtrMassimali = New ctrMassimaliSuperbonus
            TabMassimali.Controls.Add(CtrMassimali)
            CtrMassimali.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub InitControlloIndici()

        On Error Resume Next

        ' New_Load runs only when the control is first created, but Aggiorna runs on every call,
        ' so the values shown are refreshed each time New_Load runs.
        If (ctrIndiciERendimenti Is Nothing) Then
            ctrIndiciERendimenti = New ctrIndiciERendimenti
            TabDettagli.Controls.Add(ctrIndiciERendimenti)
            ctrIndiciERendimenti.Dock = DockStyle.Fill
            ctrIndiciERendimenti.New_Load()
        End If

        ctrIndiciERendimenti.Aggiorna()
    End Sub


    ''' <summary>
    ''' Drops the in-memory deduction data so the next New_Load reads it again from storage, and
    ''' clears whichever result grids exist.
    ''' </summary>
    Public Sub Svuota()

        On Error Resume Next

        clDetrazioni = Nothing
        If CtrVerifiche IsNot Nothing Then CtrVerifiche.Svuota()
        If CtrVerifiche90 IsNot Nothing Then CtrVerifiche90.Svuota()
    End Sub

    ''' <summary>
    ''' Entry point that makes the control ready for the current project. verificheL90 selects the
    ''' legal-checks-only mode, which decides the visible tabs and the branch taken below.
    ''' </summary>
    Public Sub New_Load(Optional verificheL90 As Boolean = False)

        On Error Resume Next

        ModalitàL90 = verificheL90


        nomeDB = ClGlobal.File_DB

        InitControlloValutazione()
        InitControlloMassimali()
        ' Sub-controls are created before any branch below loads results into them.
        InitControlloVerifiche()
        InitControlloVerifiche90()
        InitControlloIndici()

        RicalcolaDispersioni = True

        ' A new calculation instance is made on every load, so results cached by an earlier
        ' instance are never reused.
        IstanzaCalcolo = New clCalcolaVerificheDiLegge_Detrazioni(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)

        ' Loads the saved deduction data. If none can be read, it creates a default instance and
        ' saves it at once, so the next load finds it.
        If (clDetrazioni Is Nothing) Then
            clDetrazioni = clIstanzaDetrazioni.DeSerialize("")
            If (clDetrazioni Is Nothing) Then
                clDetrazioni = New clIstanzaDetrazioni(True)
                clDetrazioni.Serialize("")
            End If
        End If

        TabControlDetrazioni.ShowSuperToolTips = True

        ' Visibility by mode. In L90 mode only Verifiche90, Dettagli and (unless SoloBonusFiscali)
        ' Opzioni are shown. Otherwise Valutazione and Verifiche are shown, Massimali and Opzioni
        ' are hidden for SoloBonusFiscali, and Dettagli shows only for SuperBonus.
        TabValutazione.TabVisible = Not ModalitàL90
        TabValutazione.SuperTooltip = Tooltip_CreaInfo("BONUS FISCALI", "Visualizza nella tavola interattiva dei bonus a quale bonus accede il tuo intervento", Nothing)

        TabMassimali.TabVisible = Not ModalitàL90 AndAlso Not prog.SoloBonusFiscali
        TabMassimali.SuperTooltip = Tooltip_CreaInfo("MASSIMALI DI SPESA", "Visualizza il quadro riepilogativo dei massimali di spesa per gli incentivi fiscali", Nothing)

        TabVerifiche.TabVisible = Not ModalitàL90
        TabVerifiche.SuperTooltip = Tooltip_CreaInfo("VERIFICHE", "Visualizza l’esito delle verifiche di legge previste per il tuo intervento", Nothing)
        TabVerifiche90.TabVisible = ModalitàL90
        TabVerifiche90.SuperTooltip = Tooltip_CreaInfo("VERIFICHE", "Visualizza l’esito delle verifiche di legge previste per il tuo intervento", Nothing)

        TabDettagli.TabVisible = prog.SuperBonus OrElse ModalitàL90
        TabDettagli.SuperTooltip = Tooltip_CreaInfo("RISULTATI DI CALCOLO", "Visualizza i principali risultati di calcolo del tuo intervento", Nothing)

        TabOpzioni.TabVisible = Not prog.SoloBonusFiscali
        TabOpzioni.SuperTooltip = Tooltip_CreaInfo("CONFIGURA LE VERIFICHE", "Imposta il tipo di verifica e gestisci gli elementi di involucro e di impianto da sottoporre a verifica", Nothing)


        PanelScenario.Visible = False

        ' May open the options dialog once, without the follow-up calculation prompt, before any
        ' results are loaded.
        Call ControllaOpzioniVerifiche()


        If (ModalitàL90) Then

            lblTitolo.Visible = False

            If Not calcolato Then
                If (MsgBox("Vuoi eseguire le verifiche di legge?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes) Then
                    CalcolaTutto()
                End If
            End If

            ' Previously saved L90 checks are loaded only when neither result instance is in
            ' memory yet, so a reload does not overwrite results that are already calculated.
            If IstanzaVerifiche90 Is Nothing AndAlso IstanzaVerificheCENED2 Is Nothing Then
                Call Verifica_CaricaEsistentiProgetto()
                CtrVerifiche90.New_Load(prog)
                CtrVerifiche90.SelectPrimaVerifica()
            End If

        Else

            ' Both questions are asked at most once, each guarded by its own flag, and before the
            ' scenarios are loaded.
            ControllaContributoRicostruzione()
            ControllaSupOsservatorioAdE()

            ' In designer mode there is no scenario list, so CaricaSDF loads the data instead of
            ' the scenario combo.
            If (ClGlobal.prog.SuperBonusProgettista) Then

                lblTitolo.Visible = False
                CaricaSDF()

            Else

                lblTitolo.Visible = True
                pScenari = New Scenari(GUID_UI, ClGlobal.folderTemp)
                pScenari.Carica(True, "")
                CaricaScenari()

            End If

            ' Tries to load the stored checks for the current collective scenario before offering
            ' a new calculation.
            If IstanzaVerifiche Is Nothing Then
                Verifica_CaricaEsistenti(False, pScenarioCollettivo.GUID)
            End If

            ' A calculation is offered only when nothing was loaded and nothing is marked
            ' calculated, and never for SuperBonus projects.
            If IstanzaVerifiche Is Nothing AndAlso Not calcolato AndAlso Not ClGlobal.prog.SuperBonus Then
                If (MsgBox("Vuoi eseguire le verifiche e la valutazione dell'accesso ai bonus fiscali?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes) Then
                    CalcolaTutto()
                End If
            End If


        End If

        Call AssistenteMostra()

        TabControlDetrazioni.Visible = True
        RaiseEvent SelezionatoTab(SelectedTab)

        ' Lets pending paint messages run so the tab strip, now visible, appears before control
        ' returns to the caller.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Returns False when the building list is empty, after offering to jump to the Zone menu
    ''' through VaiErrore; callers should stop their checks then.
    ''' </summary>
    Public Function ControllaEdificio() As Boolean

        On Error Resume Next

        If ClGlobal.edificio.Edifici.Count = 0 Then
            Dim Messaggio As String
            Messaggio = "Per eseguire le verifiche di legge è necessaria la presenza di un edificio." & vbCrLf &
                        "Vai nel menù Zone, crea l'edificio e associagli tutte le unità immobiliari." & vbCrLf &
                        "Poi riesegui il calcolo e le verifiche."

            Using msg = New LogicalMsgBox(Messaggio, "VAI a Zone", "Annulla", LogicalMsgBoxModi.OK)
                If msg.ShowDialog(Me) = DialogResult.OK Then
                    RaiseEvent VaiErrore(frmErrori.E_ERRORE.ZONE, String.Empty)
                End If
            End Using

            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Opens the check-options dialog at most once, because MostraOpzioni is cleared even when the
    ''' dialog is skipped for certification-only or bonus-only projects.
    ''' </summary>
    Private Sub ControllaOpzioniVerifiche()

        On Error Resume Next

        If Not MostraOpzioni Then Exit Sub

        If Not prog.SoloCERTIFICAZIONE AndAlso Not prog.SoloBonusFiscali Then

            MostraOpzioniVerifiche(False)

        End If

        MostraOpzioni = False

    End Sub

    ''' <summary>
    ''' Shows the check-options dialog. chiediCalcolo decides whether, after OK, the user is asked
    ''' to recalculate and the checks tab is reloaded.
    ''' </summary>
    Public Sub MostraOpzioniVerifiche(Optional chiediCalcolo As Boolean = True)

        On Error Resume Next

        ' In certification-only mode with an unassigned scenario the options belong to the linked
        ' project, so only a notice is shown.
        If (prog.SoloCERTIFICAZIONE) Then
            If (pScenarioCollettivo.TipoDiIntervento = Scenario.E_TIPO_REN.NONASSEGNATO) Then
                MsgBox("Puoi modificare le opzioni di verifica direttamente nel progetto. Torna nel file di progetto collegato, accedi al menù Verifica e scegli CONFIGURA LE VERIFICHE.", MsgBoxStyle.Exclamation, "Attenzione")
                Exit Sub
            End If
        End If

        Using frmOpzioni As New frmOpzioniVerifiche
            Select Case frmOpzioni.ShowDialog(ParentForm)
                Case DialogResult.OK

                    RaiseEvent CambiateOpzioniProgetto(Me, EventArgs.Empty)

                    ' Clears the cached structure, local-rule and deduction results, so the next
                    ' calculation rebuilds them with the new options.
                    If IstanzaCalcolo IsNot Nothing Then
                        IstanzaCalcolo.Verifiche_STRUTTURE = Nothing
                        IstanzaCalcolo.Verifiche_MILANO = Nothing
                        IstanzaCalcolo.DetrazioniStrutture = Nothing
                    End If

                    If Not chiediCalcolo Then Exit Sub


                    If (MsgBox("Vuoi eseguire le verifiche di legge?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes) Then
                        CalcolaTutto()

                        If Not ModalitàL90 Then
                            If prog.SuperBonusProgettista Then
                                ' Designer mode has no collective scenario, so the checks control
                                ' is loaded with Nothing.
                                CtrVerifiche.New_Load(Nothing, prog)
                            Else
                                CtrVerifiche.New_Load(pScenarioCollettivo, prog)
                            End If
                            CtrVerifiche.SelectPrimaVerifica()

                            SelectedTab = E_TAB_DETRAZIONI.Verifiche
                        End If
                    End If



                ' Retry means the user asked the dialog to go to a section; the target tab and tag
                ' chosen there are passed to the host.
                Case DialogResult.Retry
                    RaiseEvent VaiErrore(frmOpzioni.TabGoTo, frmOpzioni.TagGoTo)
            End Select


        End Using
    End Sub


    ''' <summary>
    ''' Asks once per load cycle whether a reconstruction grant was requested, and only when the
    ''' municipality has a seismic-event flag.
    ''' </summary>
    Private Sub ControllaContributoRicostruzione()

        On Error Resume Next

        Dim msg As String

        If Not DomandaContributoRicostruzione Then Exit Sub

        If prog.istanzaComune.EventoSismico Then

            msg = String.Format("Il comune [{0}] ha diritto al contributo per la ricostruzione riguardante i fabbricati danneggiati dal sisma." & vbCrLf &
                                "Per l’edificio è già stato richiesto il contributo per la ricostruzione?", prog.Comune)

            If MsgBox(msg, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
                prog.ContributoRicostruzioneRichiesto = True
                MostraContributoRicostruzione()
            Else
                ' A No also resets the amount paid to 0, so an old value cannot remain after the
                ' grant is marked as not requested.
                prog.ContributoRicostruzioneRichiesto = False
                prog.ContributoRicostruzioneErogato = 0
            End If
        End If

        DomandaContributoRicostruzione = False

    End Sub

    ''' <summary>
    ''' After OK, copies the project's grant values into the current scenario's deduction input.
    ''' Without a scenario they stay only on the project.
    ''' </summary>
    Public Sub MostraContributoRicostruzione()

        On Error Resume Next

        Using frmContributoRic As New frmContributoRicostruzione
            Select Case frmContributoRic.ShowDialog(ParentForm)
                Case DialogResult.OK

                    If pScenarioCollettivo Is Nothing Then Exit Sub

                    With pScenarioCollettivo.ValutazioneDetrazioni.DatiInput
                        .ComuneSisma = prog.istanzaComune.EventoSismico
                        .ContributoRicostruzioneRichiesto = prog.ContributoRicostruzioneRichiesto
                        .ContributoRicostruzioneErogato = prog.ContributoRicostruzioneErogato
                    End With

            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Asks once whether to enter the reference surface, and only for hospital, barracks or
    ''' care-home projects.
    ''' </summary>
    Private Sub ControllaSupOsservatorioAdE()

        On Error Resume Next

        Dim msg As String

        If Not DomandaSupOsservatorioAdE Then Exit Sub

        If prog.E_OspedaleCasermaRSA Then

            msg = "Nel caso di Superbonus per ospedali, caserme e RSA è necessario specificare la Superficie media indicata dall’Osservatorio AdE." & vbCrLf &
                        "Vuoi farlo adesso?"

            If MsgBox(msg, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
                MostraSupOsservatorioAdE()
            Else
                ' If the user declines, a fixed default is stored so the later ratio still has a
                ' divisor.
                prog.SupOsservatorioAdE = 106.2
            End If

        End If

        DomandaSupOsservatorioAdE = False

    End Sub

    ''' <summary>
    ''' After OK, sets the scenario's area ratio from the project values. For example, a useful area
    ''' of 300 and a reference surface of 150 give 2.0.
    ''' </summary>
    Public Sub MostraSupOsservatorioAdE()

        On Error Resume Next

        Using frmSupOsserv As New frmSupOsservatorioAdE
            Select Case frmSupOsserv.ShowDialog(ParentForm)
                Case DialogResult.OK

                    If pScenarioCollettivo Is Nothing Then Exit Sub

                    With pScenarioCollettivo.ValutazioneDetrazioni.DatiInput
                        .RapportoSupArticolo10bis = prog.Sutile / prog.SupOsservatorioAdE
                    End With

            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only if it actually showed the MiTE cost warning. The WarningVisualizzato flag
    ''' means each scenario evaluation shows the warning at most once.
    ''' </summary>
    Private Function ControllaWarningMiTE() As Boolean

        On Error Resume Next


        If Not prog.CostiMiTE Then Return False
        If pScenarioCollettivo Is Nothing Then Return False
        If pScenarioCollettivo.ValutazioneMassimaliMiTE Is Nothing Then Return False
        If pScenarioCollettivo.ValutazioneMassimaliMiTE.WarningVisualizzato OrElse String.IsNullOrEmpty(pScenarioCollettivo.ValutazioneMassimaliMiTE.Warning) Then Return False

        Using msg = New LogicalMsgBox(pScenarioCollettivo.ValutazioneMassimaliMiTE.Warning, LogicalMsgBoxModi.OK)
            ' Defaults point to the Relazione section. Select Case True takes the first matching
            ' phrase, so text containing "seguenti impianti" gives "VAI a Generatori" and
            ' GENERATORI.
            Dim tabGoTo As frmErrori.E_ERRORE = frmErrori.E_ERRORE.DATI_GENERALI
            Dim tab As String = "Relazione"

            Select Case True
                Case pScenarioCollettivo.ValutazioneMassimaliMiTE.Warning.Contains("seguenti strutture")
                    tabGoTo = frmErrori.E_ERRORE.STRUTTURE
                    tab = "Strutture"
                Case pScenarioCollettivo.ValutazioneMassimaliMiTE.Warning.Contains("seguenti impianti")
                    tabGoTo = frmErrori.E_ERRORE.GENERATORI
                    tab = "Generatori"
                Case pScenarioCollettivo.ValutazioneMassimaliMiTE.Warning.Contains("menu Interventi")
                    tabGoTo = frmErrori.E_ERRORE.CONFRONTA
                    tab = "Interventi"
            End Select
            msg.BottoneOKText = "VAI a " & tab
            msg.BottoneCANCELText = "Continua"
            If msg.ShowDialog(Me) = DialogResult.OK Then
                RaiseEvent VaiErrore(tabGoTo, String.Empty)
            End If

        End Using
        ' Marked as shown whichever button was chosen, so the warning does not come back.
        pScenarioCollettivo.ValutazioneMassimaliMiTE.WarningVisualizzato = True

        Return True

    End Function

    ''' <summary>
    ''' The MiTE warning comes first. Only if it was not shown is the result of the overload that
    ''' checks the SISMABONUS limits returned.
    ''' </summary>
    Private Function ControllaWarningMassimali() As Boolean

        On Error Resume Next

        If ControllaWarningMiTE() Then Return True

        Return ControllaWarningMassimali(clSingoloBonus.E_TIPO_BONUS.SISMABONUS)


    End Function


End Class
End Namespace
