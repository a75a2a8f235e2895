' Hosts the Criteri Ambientali Minimi (CAM) verification screen: a tab strip whose first tab holds
' the results control, while the other two tabs act as buttons that open the materials and options
' dialogs. A run goes through CalcolaTutto or Calcola. Each one runs the partial calculations (the
' hourly engine, the climate import, the acoustic report, the materials, BACS), then asks
' IstanzaCalcolo to compute the legal checks, then writes every criterion's grid through
' Verifica_CAM. State shared between runs lives in istanzaCAM, which is serialized after each run,
' and in IstanzaVerifiche, which is loaded per GUID_UI. New_Load must run first: it creates
' IstanzaCalcolo and istanzaCAM and arms the one-time dispersion recalculation.
Imports Termolog.BonusFiscali

Namespace CAM
Public Class ctrCAM

    ''' <summary>
    ''' Results control with one grid, chart or text area per criterion. It is created lazily by
    ''' InitControlloRisultati and docked inside TabVerifiche.
    ''' </summary>
    Private WithEvents CtrRisultati As ctrRisultatiCAM
    ''' <summary>
    ''' Persisted CAM state: materials, Computo, FLDm details, BACS snapshot, acoustic report and
    ''' per-criterion states. It is loaded or created in New_Load and serialized after every run or
    ''' edit.
    ''' </summary>
    Private istanzaCAM As clIstanzaCAM
    Private IstanzaCalcolo As VerificheDiLegge.clCalcolaVerificheDiLegge_CAM
    ''' <summary>
    ''' Result of the last legal-check computation for the unit or building identified by GUID_UI.
    ''' It is passed into IstanzaCalcolo before each computation and read back afterwards.
    ''' </summary>
    Private IstanzaVerifiche As VerificheDiLegge.clVerificheLeggeCAM

    ''' <summary>
    ''' Hourly engine shared by the solar and dynamic calculations. It is fetched once from the
    ''' global store and then reused, so a later run sees the calcoloAnnullato flag from the
    ''' previous one.
    ''' </summary>
    Private WithEvents MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
    ''' <summary>
    ''' Scenario_PDC envelope computed in Calcola_DinamicoOrario. MotoreOrario_SettaDatiZona reads
    ''' the room data from it for each zone during evaluation.
    ''' </summary>
    Private involucroOrario As clInvolucro_2017
    ''' <summary>
    ''' Tells MotoreOrario_SettaDatiZona which room filter to apply, so it must be set before
    ''' Calcola_DinamicoOrario runs.
    ''' </summary>
    Private ultimoCriterioCalcolato As clCAM.CRITERI_CAM

    ''' <summary>
    ''' Set after any completed run. New_Load skips its calculate prompt once this is True.
    ''' </summary>
    Private calcolato As Boolean = False
    ''' <summary>
    ''' Set in New_Load, so the first calculation after a load raises CalcolaDispersioni once and
    ''' then clears it.
    ''' </summary>
    Private RicalcolaDispersioni As Boolean
    ''' <summary>
    ''' Cache behind formTrm; it stays Nothing until an open frmTermolog is found.
    ''' </summary>
    Private frmTermolog As frmTermolog = Nothing

#Region "Property"

    ''' <summary>
    ''' Id whose results are computed and stored. A single unit without centralized heating uses
    ''' that unit's GUID. Otherwise the last GUID computed by the CENED 2.0 engine is used when that
    ''' engine has run, and the whole building's GUID when it has not.
    ''' </summary>
    Private ReadOnly Property GUID_UI() As String
        Get

            If Archivi.ClGlobal.edificio.UnitàImmobiliari.Count = 1 AndAlso Not Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                Return Archivi.ClGlobal.edificio.UnitàImmobiliari(0).GUID
            Else
                If Archivi.ClGlobal.prog.IsCalcolatoMotoreCENED2 Then
                    Return CENED20.ClCENED_Plus_2_0.GetLastGUID
                Else
                    Return Archivi.ClGlobal.edificio.GUID
                End If
            End If

        End Get
    End Property

    ''' <summary>
    ''' Finds the main form among the open forms on first use and caches it. If none is open it
    ''' returns Nothing and searches again on the next call. When several match, the last one in the
    ''' list wins.
    ''' </summary>
    Private ReadOnly Property formTrm() As frmTermolog
        Get

            If frmTermolog Is Nothing Then
                For index = 0 To My.Application.OpenForms.Count - 1
                    If TypeOf My.Application.OpenForms(index) Is frmTermolog Then
                        frmTermolog = My.Application.OpenForms(index)
                    End If
                Next
            End If

            Return frmTermolog

        End Get
    End Property
#End Region

#Region "Costruttore"
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        InitForm()
    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Raised before the first calculation after New_Load so that the host can refresh the
    ''' dispersions before CAM data are computed.
    ''' </summary>
    Public Event CalcolaDispersioni As EventHandler

    ''' <summary>
    ''' Asks the host to jump to a given error tab and tag. It comes from the options dialog's Retry
    ''' result and from the centralized-heating block in SDF_Carica.
    ''' </summary>
    Public Event VaiErrore(tab As frmErrori.E_ERRORE, tag As String)

#End Region

#Region "TabControl"


    ''' <summary>
    ''' Draws a one-pixel silver line down the left edge of the verification tab to separate it from
    ''' the vertical tab strip.
    ''' </summary>
    Private Sub Tab_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles TabVerifiche.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, sender.Height)

    End Sub

    ''' <summary>
    ''' 10-pixel green pen that marks the selected tab with a bar along its left edge.
    ''' </summary>
    Private PenBorder As New Pen(Strumenti.CostantiColori.VERDE_BRILLANTE, 10)
    Private Sub TabControlCAM_DrawItem(ByVal sender As Object, ByVal drawItemInfo As Syncfusion.Windows.Forms.Tools.DrawTabEventArgs) Handles TabControlCAM.DrawItem

        On Error Resume Next

        drawItemInfo.DrawBorders()

        ' Hot-tracked tabs get a light grey background and green text before the background is
        ' painted, so the hover colours take effect in the same pass.
        If (drawItemInfo.State And DrawItemState.HotLight) > 0 Then
            drawItemInfo.BackColor = Strumenti.CostantiColori.GRIGIO_230
            drawItemInfo.ForeColor = Strumenti.CostantiColori.VERDE_BRILLANTE
        End If

        drawItemInfo.DrawBackground()
        drawItemInfo.DrawInterior()

        If (drawItemInfo.State And DrawItemState.Selected) > 0 Then
            drawItemInfo.Graphics.DrawLine(PenBorder, drawItemInfo.Bounds.Left + 1, drawItemInfo.Bounds.Top, drawItemInfo.Bounds.Left + 1, drawItemInfo.Bounds.Bottom)

        End If


    End Sub

    ''' <summary>
    ''' Only tab 0 is a real page. Choosing tab 1 or 2 opens a modal dialog and cancels the switch,
    ''' so those tabs act as buttons and the results tab stays selected.
    ''' </summary>
    Private Sub TabControlCAM_SelectedIndexChanging(ByVal sender As Object, ByVal args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlCAM.SelectedIndexChanging

        On Error Resume Next

        Select Case args.NewSelectedIndex
            Case 0

                ' Makes sure the results control exists before it is refreshed, because this event
                ' can fire before New_Load.
                InitControlloRisultati()

                CtrRisultati.RefreshVerifica()
            Case 1
                VisualizzaRiciclabilitàMateriali()
                args.Cancel = True
            Case 2
                MostraOpzioniVerifiche()
                args.Cancel = True


        End Select

    End Sub

#End Region

#Region "Eventi di CtrRisultatiCAM"

    Private Sub CtrRisultati_MostraDettagli(criterio As clCAM.CRITERI_CAM) Handles CtrRisultati.MostraDettagli

        Me.Dettagli(criterio)

    End Sub


    Private Sub CtrRisultati_MostraAnalisi(criterio As clCAM.CRITERI_CAM) Handles CtrRisultati.MostraAnalisi

        Me.Analisi(criterio)

    End Sub


#End Region

#Region "Init e New"

    Private Sub InitForm()

        On Error Resume Next

        ' Kept hidden until New_Load finishes loading data, so the user never sees empty tabs.
        Me.TabControlCAM.Visible = False

        TabControlCAM.BackColor = Strumenti.CostantiColori.GRIGIO_230
        TabControlCAM.TabPanelBackColor = Strumenti.CostantiColori.GRIGIO_MEDIO

        TabControlCAM.InactiveTabColor = Strumenti.CostantiColori.GRIGIO_MEDIO
        TabControlCAM.ActiveTabColor = Strumenti.CostantiColori.GRIGIO_230

        TabControlCAM.HotTrack = True
        TabControlCAM.ShowSeparator = True
        TabControlCAM.SeparatorColor = SystemColors.ControlDark
        TabControlCAM.TabGap = 0

        ' Two-step progress overlay: step 1 is the calculation and step 2 is the verification. It
        ' fills the control and stays hidden except while a run is in progress.
        Me.StepProgress.Dock = DockStyle.Fill
        Me.StepProgress.Visible = False
        Me.StepProgress.StepVisibile = True
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.CurrentStep = 0
        Me.StepProgress.NomeStep(1) = My.Resources.Resources.Calcolo
        Me.StepProgress.NomeStep(2) = My.Resources.Resources.Verifica
        Me.StepProgress.Progress.Text = My.Resources.Resources.Calcolo_in_corso
        Me.StepProgress.Stato = String.Empty
        Me.StepProgress.UseWaitCursor = True

        Me.TabVerifiche.Image = My.Resources.verifiche
        Me.TabVerifiche.ImageSize = My.Resources.verifiche.Size

        Me.TabRiciclabilita.Image = Archivi.My.Resources.riciclo
        Me.TabRiciclabilita.ImageSize = Archivi.My.Resources.riciclo.Size

        Me.TabOpzioni.Image = Archivi.My.Resources.settings
        Me.TabOpzioni.ImageSize = Archivi.My.Resources.settings.Size

        ' The options tab is hidden and all tab captions are blank, so the tabs show only their
        ' icons and the tooltips set in New_Load.
        Me.TabOpzioni.TabVisible = False
        Me.TabVerifiche.Text = ""
        Me.TabRiciclabilita.Text = ""
        Me.TabOpzioni.Text = ""

        InitControlloRisultati()

    End Sub

    ''' <summary>
    ''' Swaps the verifications tab icon between the passed and failed images, so the overall
    ''' outcome shows even when another tab is active.
    ''' </summary>
    Private Sub SettaIconaVerifiche(verificato As Boolean)
        On Error Resume Next
        If verificato Then
            Me.TabVerifiche.Image = My.Resources.verifiche
        Else
            Me.TabVerifiche.Image = My.Resources.verifiche_no
        End If
    End Sub

    ''' <summary>
    ''' Creates the results control only once. Every public entry point calls this first, so
    ''' CtrRisultati exists before any method dereferences it.
    ''' </summary>
    Private Sub InitControlloRisultati()

        On Error Resume Next

        If Me.CtrRisultati Is Nothing Then
            Me.CtrRisultati = New ctrRisultatiCAM
            TabVerifiche.Controls.Add(Me.CtrRisultati)
            Me.CtrRisultati.Dock = DockStyle.Fill
        End If

    End Sub

    ''' <summary>
    ''' Prepares the screen each time it is shown: it resets the results control, rebuilds
    ''' IstanzaCalcolo for the current project and loads or creates the persisted CAM state. It then
    ''' reloads stored verifications when the target id has changed, and offers a full run when
    ''' nothing has been stored or computed yet.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        InitControlloRisultati()

        CtrRisultati.New_Load()

        RicalcolaDispersioni = True
        ' A new calculator is built on each load so it picks up the current global project, temp
        ' folder and building.
        IstanzaCalcolo = New VerificheDiLegge.clCalcolaVerificheDiLegge_CAM(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio)

        If istanzaCAM Is Nothing Then
            ' Persisted CAM state is read once per control instance. When nothing is stored, a new
            ' instance is created and saved at once, so later Serialize calls always have an
            ' object to write.
            istanzaCAM = clIstanzaCAM.DeSerialize()
            If istanzaCAM Is Nothing Then
                istanzaCAM = New clIstanzaCAM(True)
                istanzaCAM.Serialize()
            End If
        End If

        TabControlCAM.ShowSuperToolTips = True
        TabVerifiche.SuperTooltip = Strumenti.Tooltip.Tooltip_CreaInfo("VERIFICHE", "Visualizza l’esito delle verifiche di legge previste per il tuo intervento", Nothing)
        TabRiciclabilita.SuperTooltip = Strumenti.Tooltip.Tooltip_CreaInfo("Riciclabilità".ToUpper, My.Resources.Visualizza_la_riciclabilità_dei_materiali, Nothing)
        TabOpzioni.SuperTooltip = Strumenti.Tooltip.Tooltip_CreaInfo("CONFIGURA LE VERIFICHE", "Imposta il tipo di verifica e gestisci gli elementi di involucro e di impianto da sottoporre a verifica", Nothing)


        ' The recyclability tab is shown only when the disassembly criterion of the active regime
        ' (2022 or earlier) is required.
        If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then
            Me.TabRiciclabilita.TabVisible = clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Disassemblabilità_2_4_14)
        Else
            Me.TabRiciclabilita.TabVisible = clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Disassemblabilità_2_4_1)
        End If

        ' Stored results are reloaded when none are in memory or when they belong to another id.
        ' One case is a single-unit project that became a whole-building calculation.
        If IstanzaVerifiche Is Nothing OrElse IstanzaVerifiche.GUID_Certificazione <> GUID_UI Then
            Verifica_CaricaEsistenti()
        End If

        If IstanzaVerifiche Is Nothing AndAlso Not calcolato Then
            If MsgBox("Vuoi eseguire le verifiche e la valutazione dei Criteri Minimi Ambientali?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                CalcolaTutto()
            End If
        End If

        Me.TabControlCAM.Visible = True

        Application.DoEvents()

    End Sub

#End Region

#Region "Public"

    ''' <summary>
    ''' Has no declared return type, so it returns a Boolean boxed as Object. Only the two Top
    ''' criteria are gated, by the dynamic engine module licence check; every other criterion
    ''' passes.
    ''' </summary>
    Private Function ControllaAbilitazione(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        Select Case criterio
            Case clCAM.CRITERI_CAM.Prestazione_Top_2_3_2, clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
                If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico, False) Then
                    Return False
                End If
        End Select

        Return True

    End Function

    ''' <summary>
    ''' Opens the verification options. Pressing OK clears the calculator's cached structure and
    ''' Milan checks so the next computation rebuilds them, then offers a full run unless
    ''' chiediCalcolo is False. Retry forwards the dialog's target tab and tag through VaiErrore.
    ''' </summary>
    Public Sub MostraOpzioniVerifiche(Optional chiediCalcolo As Boolean = True)

        On Error Resume Next

        Using form As New VerificheDiLegge.frmOpzioniVerifiche

            Select Case form.ShowDialog
                Case DialogResult.OK
                    If Not IstanzaCalcolo Is Nothing Then
                        IstanzaCalcolo.Verifiche_STRUTTURE = Nothing
                        IstanzaCalcolo.Verifiche_MILANO = Nothing
                    End If

                    If Not chiediCalcolo Then
                        Exit Sub
                    End If

                    If MsgBox("Vuoi eseguire le verifiche e la valutazione dei Criteri Ambientali Minimi?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        CalcolaTutto()
                    End If

                Case DialogResult.Retry
                    RaiseEvent VaiErrore(form.TabGoTo, form.TagGoTo)

            End Select
        End Using
    End Sub

    ''' <summary>
    ''' Lets the user edit the materials list of the persisted CAM state. Changes are written back
    ''' and serialized only when the dialog returns OK.
    ''' </summary>
    Public Sub VisualizzaRiciclabilitàMateriali()

        On Error Resume Next

        Using form As New frmMaterialiCAM
            form.Materiali = istanzaCAM.Materiali
            If form.ShowDialog = DialogResult.OK Then
                istanzaCAM.Materiali = form.Materiali
                istanzaCAM.Serialize()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Opens the decree PDF from the local templates folder. When that file is missing it opens the
    ''' online copy, but only if an internet connection is detected.
    ''' </summary>
    Public Sub VisualizzaPDFDecretoCAM()

        On Error Resume Next

        Dim File As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "DM_11_ottobre_2017_Decreto_CAM_Edilizia.pdf")
        If IO.File.Exists(File) Then
            System.Diagnostics.Process.Start(File)
        ElseIf Strumenti.Programma.ConnessoInternet(True, "") Then
            System.Diagnostics.Process.Start("https://downloads.example/download/termolog/normativa/DM_11_ottobre_2017_Decreto_CAM_Edilizia.pdf")
        End If

    End Sub

#Region "Stampa - Esporta"

    Public Sub Esporta()

        On Error Resume Next

        CtrRisultati.Esporta()

    End Sub

    Public Sub EsportaCompleta()

        On Error Resume Next

        CtrRisultati.EsportazioneCompleta()

    End Sub

    Public Sub Stampa()

        On Error Resume Next

        CtrRisultati.Stampa()

    End Sub

    ''' <summary>
    ''' Prints through the dedicated CAM print dialog; the flag is passed to it unchanged. The
    ''' parameterless overload instead prints through the results control.
    ''' </summary>
    Public Sub Stampa(asseverazione As Boolean)

        On Error Resume Next

        Using form As New frmStampaCAM(asseverazione)
            form.ShowDialog()
        End Using

    End Sub

#End Region


#Region "Calcolo"

    ''' <summary>
    ''' Full run over every required criterion. The partial calculations always run in this order:
    ''' dynamic hourly, solar, acoustic, materials, BACS. Their Boolean results are ignored here, so
    ''' only an SDF_Carica failure stops the legal checks and grid writing. Autosave is inhibited
    ''' for the whole run and re-enabled at the end.
    ''' </summary>
    Public Sub CalcolaTutto()

        On Error Resume Next

        Dim modBasse As Boolean

        InitControlloRisultati()
        If IstanzaCalcolo Is Nothing Then IstanzaCalcolo = New VerificheDiLegge.clCalcolaVerificheDiLegge_CAM(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio)

        ' Dispersions are recalculated only on the first run after New_Load, because later runs
        ' reuse them.
        If RicalcolaDispersioni Then
            RaiseEvent CalcolaDispersioni(Me, EventArgs.Empty)
            RicalcolaDispersioni = False
        End If

        formTrm.IO_AutoSave_InibisciTemporaneo(True)

        Me.StepProgress.Visible = True
        Me.StepProgress.BringToFront()
        Me.StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
        Me.StepProgress.Stato = String.Empty
        Me.StepProgress.CurrentStep = 1
        Me.StepProgress.Progress.Value = 0

        Application.DoEvents()

        Archivi.ClGlobal.prog.StoVerificandoCAM = True
        ' The near-zero-energy flag is saved and forced to True while the CAM figures are
        ' computed, then restored at the end from modBasse. Without the restore the project would
        ' keep the forced value.
        modBasse = Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero

        Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = True

        CtrRisultati.Svuota()

        ' Dispersing surface, gross volume and S/V are refreshed for all units before any
        ' criterion reads them.
        Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(Archivi.ClGlobal.edificio, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, Nothing)

        Dim errori As Boolean

        errori = Not SDF_Carica()
        If Not errori Then
            ' Both Top criteria must pass the licence check, even though only one is required in
            ' each regime. The criterion stored in ultimoCriterioCalcolato follows the regime so
            ' that the per-zone filter in SettaDatiZona matches the checks being run.
            If clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Prestazione_Top_2_3_2) OrElse clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2) Then
                If ControllaAbilitazione(clCAM.CRITERI_CAM.Prestazione_Top_2_3_2) AndAlso ControllaAbilitazione(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2) Then
                    Me.StepProgress.Progress.Value = 0
                    Application.DoEvents()
                    ultimoCriterioCalcolato = If(Archivi.ClGlobal.prog.DataDIA_CAM2022, clCAM.CRITERI_CAM.Prestazione_Top_2_4_2, clCAM.CRITERI_CAM.Prestazione_Top_2_3_2)
                    Calcola_DinamicoOrario()
                End If
            End If

            If clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Solare_2_3_5_3) Then
                Me.StepProgress.Progress.Value = 0
                Application.DoEvents()
                Calcola_Solare()
            End If

            If clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Acustica_2_3_5_6) OrElse clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Acustica_2_4_11) Then
                Me.StepProgress.Progress.Value = 0
                Application.DoEvents()
                Calcola_Acustica()
            End If

            If clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Disassemblabilità_2_4_1) OrElse clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.Disassemblabilità_2_4_14) Then
                Me.StepProgress.Progress.Value = 0
                Application.DoEvents()
                Calcola_Materiali()
            End If

            If clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.BACS_2_6_3) OrElse clCAM.Criterio_Richiesto(clCAM.CRITERI_CAM.BACS_4_3_6) Then
                Me.StepProgress.Progress.Value = 0
                Application.DoEvents()
                Calcola_BACS()
            End If

        End If

        ' The checking flag is cleared after the partial calculations and set again only around
        ' the legal-check computation. The flag is therefore False whenever the run stops early.
        Archivi.ClGlobal.prog.StoVerificandoCAM = False

        If Not errori Then
            Archivi.ClGlobal.prog.StoVerificandoCAM = True

            ' The previous results are handed in and then read back, so the calculator can update
            ' the existing verification object instead of starting empty.
            IstanzaCalcolo.VerificheLeggeCAM = IstanzaVerifiche
            IstanzaCalcolo.Materiali = istanzaCAM.Materiali
            IstanzaCalcolo.CalcolaVerificheDiLegge(GUID_UI, False, Me.StepProgress.Progress, Me.StepProgress.LabelStato)

            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeCAM

            Archivi.ClGlobal.prog.StoVerificandoCAM = False

            ' Computo and FLDm details are copied only when present, so a run that produced none
            ' keeps the values saved earlier.
            If Not IstanzaCalcolo.Computo Is Nothing Then istanzaCAM.Computo = IstanzaCalcolo.Computo
            If Not IstanzaCalcolo.Verifiche_FLDm Is Nothing Then istanzaCAM.Dettagli_FLDm = IstanzaCalcolo.Verifiche_FLDm

        End If

        Me.StepProgress.CurrentStep = 2
        ' A maximum of 0 leaves the progress bar empty while the grids are written in step 2.
        Me.StepProgress.Progress.Maximum = 0
        Me.StepProgress.Progress.Value = 0
        Application.DoEvents()

        If Not errori Then
            Verifica_CAM()

            ' Under the 2022 regime the Top grid also gets its checklist details after all grids
            ' are written.
            If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then CtrRisultati.Grid_Verifica(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2).Tabella_CheckList_AggiungiDettagli()
            Me.CtrRisultati.SelectPrimaVerifica()
        End If

        Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = modBasse

        istanzaCAM.Serialize()

        Me.StepProgress.Visible = False

        formTrm.IO_AutoSave_InibisciTemporaneo(False)

        calcolato = True

    End Sub

    ''' <summary>
    ''' Runs one criterion. Unlike CalcolaTutto, the partial calculation's result decides whether
    ''' verification follows. For example, cancelling the acoustic file dialog or the hourly
    ''' pre-calculation dialog sets errori, so no grid is rewritten, but the flags are still
    ''' restored and the state is still serialized.
    ''' </summary>
    Public Sub Calcola(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        Dim modBasse As Boolean

        ' Stored before the licence check, so SettaDatiZona and AnnullaCalcolo see this criterion
        ' even when the run is refused.
        ultimoCriterioCalcolato = criterio

        If Not ControllaAbilitazione(criterio) Then
            Exit Sub
        End If

        InitControlloRisultati()
        If IstanzaCalcolo Is Nothing Then IstanzaCalcolo = New VerificheDiLegge.clCalcolaVerificheDiLegge_CAM(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.edificio)

        If RicalcolaDispersioni Then
            RaiseEvent CalcolaDispersioni(Me, EventArgs.Empty)
            RicalcolaDispersioni = False
        End If

        formTrm.IO_AutoSave_InibisciTemporaneo(True)

        Me.StepProgress.Visible = True
        Me.StepProgress.BringToFront()
        Me.StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
        Me.StepProgress.Stato = String.Empty
        Me.StepProgress.CurrentStep = 1
        Me.StepProgress.Progress.Value = 0

        Application.DoEvents()

        Archivi.ClGlobal.prog.StoVerificandoCAM = True
        modBasse = Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero

        Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = True

        Archivi.clDati.Aggiorna_SuperficieDisperdente_VolumeLordo_SVAuto_2013_TutteLeUI(Archivi.ClGlobal.edificio, Archivi.ClGlobal.folderTemp, Archivi.ClGlobal.prog, Nothing)

        Dim errori As Boolean

        errori = Not SDF_Carica()
        If Not errori Then
            ' Criteria with an empty case have no partial calculation and go straight to the
            ' legal-check computation.
            Select Case criterio
                Case clCAM.CRITERI_CAM.Prestazione_Top_2_3_2, clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
                    errori = Not Calcola_DinamicoOrario()
                Case clCAM.CRITERI_CAM.Solare_2_3_5_3
                    errori = Not Calcola_Solare()
                Case clCAM.CRITERI_CAM.Acustica_2_3_5_6, clCAM.CRITERI_CAM.Acustica_2_4_11
                    errori = Not Calcola_Acustica()

                Case clCAM.CRITERI_CAM.Disassemblabilità_2_4_1, clCAM.CRITERI_CAM.Disassemblabilità_2_4_14
                    errori = Not Calcola_Materiali()
                Case clCAM.CRITERI_CAM.BACS_2_6_3, clCAM.CRITERI_CAM.BACS_4_3_6
                    errori = Not Calcola_BACS()

                Case clCAM.CRITERI_CAM.Approvvigionamento_2_3_3

                Case clCAM.CRITERI_CAM.Illuminazione_2_3_5_1

                Case clCAM.CRITERI_CAM.Ventilazione_2_3_5_2

                Case clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7

                Case clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2

                Case clCAM.CRITERI_CAM.Aria_2_4_9

                Case clCAM.CRITERI_CAM.Termoigrometrico_2_4_6
            End Select
        End If

        Archivi.ClGlobal.prog.StoVerificandoCAM = False

        If Not errori Then
            Archivi.ClGlobal.prog.StoVerificandoCAM = True

            IstanzaCalcolo.VerificheLeggeCAM = IstanzaVerifiche
            IstanzaCalcolo.Materiali = istanzaCAM.Materiali
            IstanzaCalcolo.CalcolaVerificheDiLegge(GUID_UI, criterio, False, Me.StepProgress.Progress, Me.StepProgress.LabelStato)

            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeCAM

            Archivi.ClGlobal.prog.StoVerificandoCAM = False

            If Not IstanzaCalcolo.Computo Is Nothing Then istanzaCAM.Computo = IstanzaCalcolo.Computo
            If Not IstanzaCalcolo.Verifiche_FLDm Is Nothing Then istanzaCAM.Dettagli_FLDm = IstanzaCalcolo.Verifiche_FLDm

            Me.StepProgress.Progress.Text = String.Format("{0} {1}", My.Resources.Verifica, clCAM.Criterio_Codice_Titolo(criterio))
            Me.StepProgress.Stato = String.Empty
            Me.StepProgress.CurrentStep = 2
            Me.StepProgress.Progress.Maximum = 0
            Me.StepProgress.Progress.Value = 0
            Application.DoEvents()

            ' Criteria that share computed data are rewritten as a group. For example, a request
            ' for Aria_2_4_9 also refreshes Prestazione_DRM_2_4_2, Approvvigionamento_2_3_7 and
            ' Solare_2_4_8, so their grids never show results from different runs.
            Select Case criterio
                Case clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2, clCAM.CRITERI_CAM.Approvvigionamento_2_3_3, clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7
                    Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2)
                    Verifica_CAM(clCAM.CRITERI_CAM.Approvvigionamento_2_3_3)
                    Verifica_CAM(clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7)

                Case clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2, clCAM.CRITERI_CAM.Approvvigionamento_2_3_7, clCAM.CRITERI_CAM.Solare_2_4_8, clCAM.CRITERI_CAM.Aria_2_4_9, clCAM.CRITERI_CAM.Termoigrometrico_2_4_6
                    Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2)
                    Verifica_CAM(clCAM.CRITERI_CAM.Approvvigionamento_2_3_7)
                    Verifica_CAM(clCAM.CRITERI_CAM.Aria_2_4_9)
                    Verifica_CAM(clCAM.CRITERI_CAM.Solare_2_4_8)

                Case Else
                    Verifica_CAM(criterio)
            End Select

            Select Case criterio
                Case clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
                    CtrRisultati.Grid_Verifica(criterio).Tabella_CheckList_AggiungiDettagli()
                Case Else

            End Select

            ' The results control is reloaded before selecting, so the selection lands on the
            ' freshly written grid.
            CtrRisultati.New_Load()
            CtrRisultati.SelectVerifica(criterio)

        End If

        Archivi.ClGlobal.prog.EdificioEnergiaQuasiZero = modBasse

        Me.SettaIconaVerifiche(Me.CtrRisultati.Verificato)

        istanzaCAM.Serialize()

        Me.StepProgress.Visible = False

        formTrm.IO_AutoSave_InibisciTemporaneo(False)

        calcolato = True

    End Sub

    ''' <summary>
    ''' Undoes a criterion's partial result. For Top it cancels the hourly engine. For acoustics it
    ''' deletes the stored report, clears its name and marks slot 6 of the persisted states as ND,
    ''' then reloads and re-serializes. The displayed state is always recorded under
    ''' Acustica_2_3_5_6.
    ''' </summary>
    Private Sub AnnullaCalcolo(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        Select Case criterio
            Case clCAM.CRITERI_CAM.Prestazione_Top_2_3_2, clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
                MotoreOrario.annullaCalcolo()

            Case clCAM.CRITERI_CAM.Acustica_2_3_5_6, clCAM.CRITERI_CAM.Acustica_2_4_11
                IO.File.Delete(istanzaCAM.PathRelazioneAcustica)
                istanzaCAM.RelazioneAcustica = String.Empty
                istanzaCAM.StatoVerifiche(6) = clBonusFiscali.STATO_VERIFICA.ND
                CtrRisultati.New_Load()
                CtrRisultati.SelectVerifica(criterio)

                Verifica(clCAM.CRITERI_CAM.Acustica_2_3_5_6, istanzaCAM.StatoVerifiche(6), Nothing)
                istanzaCAM.Serialize()

            Case Else
        End Select


    End Sub

#Region "Calcoli Parziali"

    ''' <summary>
    ''' Both branches return True. A building declared without BACS stores Nothing, which
    ''' Verifica_BACS later turns into ND; otherwise BACS is computed on the project and a clone of
    ''' it is kept in the CAM state.
    ''' </summary>
    Private Function Calcola_BACS() As Boolean

        On Error Resume Next

        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS Then
            Archivi.ClGlobal.prog.BACS_Calcola()
            istanzaCAM.BACS = Archivi.ClGlobal.prog.BACS.Clone
            Return True

        Else
            istanzaCAM.BACS = Nothing
            Return True

        End If

    End Function

    ''' <summary>
    ''' Only needs the climate data. It loads the shared engine when missing, refreshes the site
    ''' data and hands the engine to the calculator, which reads the solar figures from it.
    ''' </summary>
    Private Function Calcola_Solare() As Boolean

        If MotoreOrario Is Nothing Then MotoreOrario = Archivi.ClGlobal.getMotoreH

        ctrRisultati_MotoreOrario.Climate_ImportaDatiTERMOLOG(MotoreOrario, True, False, False)  'Aggiorna i dati del territorio

        IstanzaCalcolo.MotoreOrario = MotoreOrario

        Return True

    End Function

    ''' <summary>
    ''' Returns True only when a file is picked. Only the file name is stored, while the file itself
    ''' is copied over PathRelazioneAcustica, overwriting any earlier report. Verifica_Acustica
    ''' later judges the criterion by whether that file exists.
    ''' </summary>
    Private Function Calcola_Acustica() As Boolean

        On Error Resume Next

        Using dialogFile As New System.Windows.Forms.OpenFileDialog
            dialogFile.Title = "Seleziona la relazione di comfort acustico"
            dialogFile.InitialDirectory = Strumenti.Programma.Folder_Progetti
            dialogFile.Filter = "Documento (*.doc)|*.doc|(*.docx)|*.docx"
            dialogFile.DefaultExt = ".docx"
            dialogFile.CheckPathExists = True
            dialogFile.CheckFileExists = True
            If dialogFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                istanzaCAM.RelazioneAcustica = System.IO.Path.GetFileName(dialogFile.FileName)
                System.IO.File.Copy(dialogFile.FileName, istanzaCAM.PathRelazioneAcustica, True)
                Return True
            End If
        End Using

        Return False

    End Function

    ''' <summary>
    ''' Returns True even when the dialog is cancelled. In that case the calculator keeps its
    ''' previous legal-limit choice.
    ''' </summary>
    Private Function Calcola_Materiali() As Boolean

        On Error Resume Next

        Using frm As New frmCalcolaDisassemblabilitaCAM

            If frm.ShowDialog() = DialogResult.OK Then

                IstanzaCalcolo.VerificaMaterialiLimiteDiLegge = frm.VerificaLimiteDiLegge

            End If

        End Using

        Return True

    End Function

    ''' <summary>
    ''' Blocks a run that would mix scopes. When the CENED 2.0 engine has run for an id other than
    ''' the building and heating is centralized, the user is told to recalculate all units and may
    ''' jump to the calculation tab; the method then returns False. Every other case returns True.
    ''' </summary>
    Private Function SDF_Carica() As Boolean

        On Error Resume Next

        If Archivi.ClGlobal.prog.IsCalcolatoMotoreCENED2 Then
            Dim lastGUIDCalcolato As String = CENED20.ClCENED_Plus_2_0.GetLastGUID

            If lastGUIDCalcolato <> Archivi.ClGlobal.edificio.GUID AndAlso Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then

                Dim Messaggio = "Per edifici con impianto di riscaldamento centralizzato le verifiche devono essere eseguite per intero edificio." & vbNewLine &
                        "Esegui il calcolo selezionando 'Tutte le unità immobiliari'."
                Using LogicalMsgBox As New RensaTra.Controlli.LogicalMsgBox(Messaggio, MessageBoxButtons.OK)
                    Dim eErrore = frmErrori.E_ERRORE.CALCOLO
                    Dim Tab = "Calcolo"
                    LogicalMsgBox.BottoneOKText = "VAI a " & Tab
                    LogicalMsgBox.BottoneCANCELText = "Annulla"
                    If LogicalMsgBox.ShowDialog(Me) = DialogResult.OK Then
                        RaiseEvent VaiErrore(eErrore, String.Empty)
                    End If
                End Using
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Prepares and runs the hourly engine for the Top criteria. It targets the whole building or
    ''' one unit depending on GUID_UI, fills in the municipality coordinates and time zone, and lets
    ''' the user confirm through the pre-calculation dialog; cancelling returns False. After that it
    ''' computes the envelopes and evaluates.
    ''' </summary>
    Private Function Calcola_DinamicoOrario() As Boolean

        On Error Resume Next

        If MotoreOrario Is Nothing Then MotoreOrario = Archivi.ClGlobal.getMotoreH

        ctrRisultati_MotoreOrario.Climate_ImportaDatiTERMOLOG(MotoreOrario, True, False, False)  'Aggiorna i dati del territorio

        If GUID_UI = Archivi.ClGlobal.edificio.GUID Then
            MotoreOrario.CosaCalcolo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.EDIFICIO
        Else
            MotoreOrario.CosaCalcolo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.UI
            MotoreOrario.GUID_UI = GUID_UI
        End If

        Using form As New frmMotoreOrario_PreCalcolo
            form.MotoreOrario = MotoreOrario
            form.MotoreOrario.latitudine = Archivi.ClGlobal.prog.istanzaComune.Latitudine_sessagesimale
            form.MotoreOrario.Longitudine = Archivi.ClGlobal.prog.istanzaComune.Longitudine_sessagesimale
            form.MotoreOrario.TimeZone = CInt(Archivi.ClGlobal.prog.istanzaComune.TimeZone)

            If Not form.ShowDialog(Me) = DialogResult.OK Then
                Return False
            End If
        End Using

        ' The Scenario_PDC envelope is kept in involucroOrario for SettaDatiZona. The effective
        ' envelope is then computed, or, when there is no ventilation system, copied from the
        ' reference envelope.
        involucroOrario = mdRisultati11300.CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.EdificioCorrente, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.Scenario_PDC, Me.StepProgress.Progress, Me.StepProgress.LabelStato)

        If Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
            mdRisultati11300.CopiaInvolucro_EffettivoRiferimento(Archivi.ClGlobal.E_COSA_CALCOLO.EdificioCorrente)
        Else
            mdRisultati11300.CalcolaInvolucro_Legge90(Archivi.ClGlobal.E_COSA_CALCOLO.EdificioCorrente, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.Effettivo, Me.StepProgress.Progress, Me.StepProgress.LabelStato)
        End If

        MotoreOrario_Evaluate()

        IstanzaCalcolo.MotoreOrario = MotoreOrario

        Return True
    End Function

    ''' <summary>
    ''' The handlers are attached only for the duration of this evaluation, so progress events from
    ''' other uses of the shared engine never reach this control. Each room is calculated separately
    ''' only during this call, and the flag is reset afterwards.
    ''' </summary>
    Private Sub MotoreOrario_Evaluate()

        On Error Resume Next

        AddHandler MotoreOrario.Inizio, AddressOf MotoreOrario_Inizio
        AddHandler MotoreOrario.StepCalcolo, AddressOf MotoreOrario_StepCalcolo
        AddHandler MotoreOrario.SettaDatiZona, AddressOf MotoreOrario_SettaDatiZona
        AddHandler MotoreOrario.Finito, AddressOf MotoreOrario_Finito

        MotoreOrario.CalcolaLocaliSingolarmente = True
        MotoreOrario.evaluate()
        MotoreOrario.CalcolaLocaliSingolarmente = False

        RemoveHandler MotoreOrario.Inizio, AddressOf MotoreOrario_Inizio
        RemoveHandler MotoreOrario.StepCalcolo, AddressOf MotoreOrario_StepCalcolo
        RemoveHandler MotoreOrario.SettaDatiZona, AddressOf MotoreOrario_SettaDatiZona
        RemoveHandler MotoreOrario.Finito, AddressOf MotoreOrario_Finito

    End Sub

    ''' <summary>
    ''' Fills the bar at the end of each evaluation and resets the increment to 1.
    ''' </summary>
    Private Sub MotoreOrario_Finito()

        Me.StepProgress.Progress.Value = Me.StepProgress.Progress.Maximum
        Me.StepProgress.Progress.Step = 1

        Me.StepProgress.Progress.Refresh()

    End Sub

    ''' <summary>
    ''' Starts one zone. The status shows "unit name - zone name", the bar's maximum becomes the
    ''' engine's hour count and each step adds 500. With HoursCount at 8760, the bar fills after 18
    ''' StepCalcolo events.
    ''' </summary>
    Private Sub MotoreOrario_Inizio(idZona As Integer)

        On Error Resume Next

        Dim nome As String = String.Format("{0} - {1}", Archivi.ClGlobal.edificio.UnitàImmobiliari.Find(Archivi.ClGlobal.prog.IstanzaProprieta.Zone(idZona).GUIDUI_ZR).Nome, Archivi.ClGlobal.prog.IstanzaProprieta.Zone(idZona).Nome)

        Me.StepProgress.Stato = My.Resources.Calcolo_in_corso & nome

        Me.StepProgress.Progress.Maximum = MotoreOrario.HoursCount
        Me.StepProgress.Progress.Value = 0
        Me.StepProgress.Progress.Step = 500
        Me.StepProgress.Progress.Refresh()
        Me.StepProgress.Refresh()
    End Sub

    Private Sub MotoreOrario_StepCalcolo(max As Integer, stepattuale As Integer)

        ' The maximum is re-synced on every step because Finito and other code may change it
        ' between zones; the event's own arguments are not used.
        If Not Me.StepProgress.Progress.Maximum = MotoreOrario.HoursCount Then Me.StepProgress.Progress.Maximum = MotoreOrario.HoursCount
        Me.StepProgress.Progress.PerformStep()
        Me.StepProgress.Progress.Refresh()

    End Sub

    ''' <summary>
    ''' Called per room before it is calculated, and decides whether to skip it. skipCalcolo is
    ''' reset first because it is passed by reference and may carry the previous room's value.
    ''' </summary>
    Private Sub MotoreOrario_SettaDatiZona(ByRef motore As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016, ByRef skipCalcolo As Boolean, idZona As Integer, GUIDLocale As String)

        On Error Resume Next
        skipCalcolo = False


        ' Under 2_3_2, rooms that cannot be found, are not Grafico or not UsoRegolare are skipped
        ' before any data are imported.
        If ultimoCriterioCalcolato = clCAM.CRITERI_CAM.Prestazione_Top_2_3_2 Then
            Dim locale = involucroOrario.ZoneRiscaldate_INV.Find(idZona).collLocali.FindGUID(GUIDLocale)

            If locale Is Nothing OrElse Not locale.Grafico OrElse Not locale.UsoRegolare Then
                skipCalcolo = True
                Exit Sub

            End If
        End If

        frmMotoreOrario_PreCalcolo.ImportaDatiGeneraliTERMOLOG(motore, idZona, Nothing, GUIDLocale)
        frmMotoreOrario_PreCalcolo.ImportaStruttureTERMOLOG(motore, idZona, involucroOrario, GUIDLocale)
        ctrRisultati_MotoreOrario.CostruisciSchedule(motore, Nothing)

        ' Under 2_4_2 the room is skipped only after its data and schedule are built, because
        ' HadOccupancy is known only once the schedule exists.
        If ultimoCriterioCalcolato = clCAM.CRITERI_CAM.Prestazione_Top_2_4_2 Then
            If Not motore.HadOccupancy Then
                skipCalcolo = True
                Exit Sub
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Only Prestazione_Top_2_4_2 has a detail view. If its 2022 operative temperatures are
    ''' missing, that criterion is recalculated first, then both temperature lists are shown in a
    ''' modal form owned by the parent form.
    ''' </summary>
    Public Sub Dettagli(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        formTrm.IO_AutoSave_InibisciTemporaneo(True)
        Me.Cursor = Cursors.WaitCursor

        Select Case criterio
            Case clCAM.CRITERI_CAM.Prestazione_Top_2_4_2
                If IstanzaVerifiche Is Nothing OrElse IstanzaVerifiche.TemperaturaOperanteLocali2022 Is Nothing Then
                    Calcola(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2)
                End If

                Using frm As New frmTop(IstanzaVerifiche.TemperaturaOperanteLocali, IstanzaVerifiche.TemperaturaOperanteLocali2022)
                    frm.Owner = Me.ParentForm
                    frm.ShowDialog()
                End Using

            Case Else

        End Select

        Me.Cursor = Cursors.Default
        formTrm.IO_AutoSave_InibisciTemporaneo(False)

    End Sub

    Public Sub Analisi(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        formTrm.IO_AutoSave_InibisciTemporaneo(True)
        Me.Cursor = Cursors.WaitCursor

        Me.Cursor = Cursors.Default

        formTrm.IO_AutoSave_InibisciTemporaneo(False)

    End Sub

#End Region

#Region "Verifiche"

    ''' <summary>
    ''' Loads stored results for GUID_UI. When none exist the results are cleared; otherwise every
    ''' grid is rebuilt from them exactly as after a run, including the 2022 Top checklist details.
    ''' </summary>
    Private Sub Verifica_CaricaEsistenti()

        On Error Resume Next

        IstanzaVerifiche = VerificheDiLegge.clVerificheLeggeCAM.DeSerialize(GUID_UI)
        If IstanzaVerifiche Is Nothing Then
            CtrRisultati.Svuota()
        Else
            Me.Cursor = Cursors.WaitCursor
            Verifica_CAM()

            If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then CtrRisultati.Grid_Verifica(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2).Tabella_CheckList_AggiungiDettagli()
            Me.CtrRisultati.SelectPrimaVerifica()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Charts hourly operative temperatures only for Prestazione_Top_2_3_2 with data, and hides the
    ''' chart in every other case, 2_4_2 included. Each required room becomes a series named by its
    ''' Descrizione holding its ValorePrima values. A repeated Descrizione makes Dictionary.Add
    ''' throw, and On Error Resume Next then skips that series.
    ''' </summary>
    Private Sub Grafico_Top(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        If criterio <> clCAM.CRITERI_CAM.Prestazione_Top_2_3_2 OrElse IstanzaVerifiche.TemperaturaOperanteLocali Is Nothing OrElse IstanzaVerifiche.TemperaturaOperanteLocali.Count = 0 Then
            CtrRisultati.ChartJS(criterio).Visible = False
        Else

            CtrRisultati.ChartJS(criterio).Visible = True

            CtrRisultati.ChartJS(criterio).SvuotaGrafico()

            Dim FLDmElenco As New Dictionary(Of String, List(Of Double))

            For Each verTop In IstanzaVerifiche.TemperaturaOperanteLocali
                If Not verTop.VerificaRichiesta Then Continue For
                FLDmElenco.Add(verTop.Descrizione, verTop.ElementiVerificati.Select(Function(x) x.ValorePrima).ToList)
            Next

            Dim dataRif As Date
            Dim To_min As Single
            Dim To_max As Single

            ' The reference date and temperature limits come from the first entry. Its Tag fields
            ' 2 and 3 hold the maximum and minimum: a Tag of "x|y|27|20" gives To_max 27 and
            ' To_min 20.
            If IstanzaVerifiche.TemperaturaOperanteLocali.Count > 0 Then
                dataRif = IstanzaVerifiche.TemperaturaOperanteLocali(0).Data
                To_max = Val(IstanzaVerifiche.TemperaturaOperanteLocali.Item(0).Tag.Split("|"c)(2))
                To_min = Val(IstanzaVerifiche.TemperaturaOperanteLocali.Item(0).Tag.Split("|"c)(3))
            End If

            CtrRisultati.ChartJS(criterio).SetGrafico_CAM_Top(clCAM.Criterio_Titolo(criterio), dataRif, FLDmElenco, To_min, To_max)

            CtrRisultati.ChartJS(criterio).CaricaGrafico(False, "", 0)

        End If

    End Sub

#Region "Verifiche sui dati"

    ''' <summary>
    ''' Picks the BACS criterion of the active regime and temporarily puts the stored BACS snapshot
    ''' on the project, so that Output reflects the calculated state. The project's own BACS is
    ''' restored at the end. Each installed service whose class enum is above B adds one message.
    ''' </summary>
    Private Sub Verifica_BACS()

        On Error Resume Next

        Dim criterio As clCAM.CRITERI_CAM = clCAM.CRITERI_CAM.BACS_2_6_3

        If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then criterio = clCAM.CRITERI_CAM.BACS_4_3_6

        Dim modBACS = Archivi.ClGlobal.prog.BACS.Clone

        Archivi.ClGlobal.prog.BACS = istanzaCAM.BACS

        Dim errori As New List(Of String)

        CtrRisultati.Grid_Base(criterio).CreazioneTabelle()

        ' Removes one row starting at index 1 from the freshly created base grid.
        CtrRisultati.Grid_Base(criterio).Grid.Rows.RemoveRange(1, 1)

        If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS AndAlso istanzaCAM.BACS IsNot Nothing Then

            Dim Output = Archivi.ClGlobal.prog.BACS.Output

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                If Output.ClasseH > Archivi.BACS.BACS.E_CLASSE_BACS.B Then errori.Add($"{My.Resources.Riscaldamento}: classe efficienza {Output.ClasseH.ToString}")
            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                If Output.ClasseW > Archivi.BACS.BACS.E_CLASSE_BACS.B Then errori.Add($"{My.Resources.Acqua_calda_sanitaria}: classe efficienza {Output.ClasseW.ToString}")
            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                If Output.ClasseC > Archivi.BACS.BACS.E_CLASSE_BACS.B Then errori.Add($"{My.Resources.Raffrescamento}: classe efficienza {Output.ClasseC.ToString}")
            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then
                If Output.ClasseV > Archivi.BACS.BACS.E_CLASSE_BACS.B Then errori.Add($"{My.Resources.Ventilazione}: classe efficienza {Output.ClasseV.ToString}")
            End If

            If Not Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                If Output.ClasseL > Archivi.BACS.BACS.E_CLASSE_BACS.B Then errori.Add($"{My.Resources.Illuminazione}: classe efficienza {Output.ClasseL.ToString}")
            End If

            Output = Nothing

            ' No failed service means Verificato. A building declared without BACS, or without
            ' stored BACS data, gets ND instead.
            istanzaCAM.StatoVerifiche(criterio) = IIf(errori.Count = 0, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato)

        Else
            istanzaCAM.StatoVerifiche(criterio) = clBonusFiscali.STATO_VERIFICA.ND

        End If

        ' The message list is stored even on the ND path, where it is empty, so no stale messages
        ' survive from a previous run.
        istanzaCAM.VerificheNegative(criterio) = errori
        Verifica(criterio, istanzaCAM.StatoVerifiche(criterio), "")

        Archivi.ClGlobal.prog.BACS = modBACS

    End Sub

    ''' <summary>
    ''' Passes as soon as the copied report file exists: the report is loaded into the criterion's
    ''' text control, with its path kept in Tag. Without the file the state is ND.
    ''' </summary>
    Private Sub Verifica_Acustica()

        On Error Resume Next

        Dim criterio As clCAM.CRITERI_CAM = clCAM.CRITERI_CAM.Acustica_2_3_5_6

        If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then criterio = clCAM.CRITERI_CAM.Acustica_2_4_11

        If IO.File.Exists(istanzaCAM.PathRelazioneAcustica) Then
            Strumenti.GestoreTxtControl.CaricaFile(CtrRisultati.TextControl(criterio), istanzaCAM.PathRelazioneAcustica, True)
            CtrRisultati.TextControl(criterio).Tag = istanzaCAM.PathRelazioneAcustica

            istanzaCAM.StatoVerifiche(criterio) = clBonusFiscali.STATO_VERIFICA.Verificato
            Verifica(criterio, istanzaCAM.StatoVerifiche(criterio), "")
        Else
            istanzaCAM.StatoVerifiche(criterio) = clBonusFiscali.STATO_VERIFICA.ND
            Verifica(criterio, istanzaCAM.StatoVerifiche(criterio), "")
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Writes all ten criteria of the active regime, then reloads the results control and updates
    ''' the tab icon from the overall outcome. Both CalcolaTutto and Verifica_CaricaEsistenti rely
    ''' on this to rebuild the whole view.
    ''' </summary>
    Private Sub Verifica_CAM()

        On Error Resume Next

        If Archivi.ClGlobal.prog.DataDIA_CAM2022 Then
            Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_DRM_2_4_2)
            Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_Top_2_4_2)
            Verifica_CAM(clCAM.CRITERI_CAM.Approvvigionamento_2_3_7)
            Verifica_CAM(clCAM.CRITERI_CAM.Illuminazione_2_4_7)
            Verifica_CAM(clCAM.CRITERI_CAM.Ventilazione_2_4_5)
            Verifica_CAM(clCAM.CRITERI_CAM.Solare_2_4_8)
            Verifica_CAM(clCAM.CRITERI_CAM.Acustica_2_4_11)
            Verifica_CAM(clCAM.CRITERI_CAM.Aria_2_4_9)
            Verifica_CAM(clCAM.CRITERI_CAM.Disassemblabilità_2_4_14)
            Verifica_CAM(clCAM.CRITERI_CAM.BACS_4_3_6)

        Else
            Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2)
            Verifica_CAM(clCAM.CRITERI_CAM.Prestazione_Top_2_3_2)
            Verifica_CAM(clCAM.CRITERI_CAM.Approvvigionamento_2_3_3)
            Verifica_CAM(clCAM.CRITERI_CAM.Illuminazione_2_3_5_1)
            Verifica_CAM(clCAM.CRITERI_CAM.Ventilazione_2_3_5_2)
            Verifica_CAM(clCAM.CRITERI_CAM.Solare_2_3_5_3)
            Verifica_CAM(clCAM.CRITERI_CAM.Acustica_2_3_5_6)
            Verifica_CAM(clCAM.CRITERI_CAM.Termoigrometrico_2_3_5_7)
            Verifica_CAM(clCAM.CRITERI_CAM.Disassemblabilità_2_4_1)
            Verifica_CAM(clCAM.CRITERI_CAM.BACS_2_6_3)

        End If

        CtrRisultati.New_Load()
        Me.SettaIconaVerifiche(Me.CtrRisultati.Verificato)

    End Sub

    ''' <summary>
    ''' Acoustic and BACS criteria have dedicated checks. Every other criterion is written into its
    ''' grid by the legal-check compiler from IstanzaVerifiche and the stored Computo, and passes
    ''' only when the compiler reports no errors.
    ''' </summary>
    Private Sub Verifica_CAM(criterio As clCAM.CRITERI_CAM)

        On Error Resume Next

        Select Case criterio
            Case clCAM.CRITERI_CAM.Acustica_2_3_5_6, clCAM.CRITERI_CAM.Acustica_2_4_11
                Verifica_Acustica()

            Case clCAM.CRITERI_CAM.BACS_2_6_3, clCAM.CRITERI_CAM.BACS_4_3_6
                Verifica_BACS()

            Case Else
                Dim ListaErrori As New List(Of RensaTra.Classi.clErrore)

                ' BeginUpdate is paired with the EndUpdate below. Because of On Error Resume Next,
                ' a failing compile step still reaches EndUpdate.
                CtrRisultati.Grid_Verifica(criterio).Grid.BeginUpdate()
                CtrRisultati.Grid_Verifica(criterio).InitGrid()

                Dim verificaLegge = New VerificheDiLegge.clCompilaVerificheDiLegge_CAM(CtrRisultati.Grid_Verifica(criterio))
                verificaLegge.Computo = Me.istanzaCAM.Computo

                verificaLegge.ScriviVerificheDiLegge(criterio, IstanzaVerifiche, Me.StepProgress.Progress, Me.StepProgress.LabelStato)

                If Not verificaLegge.errori_verifiche Is Nothing Then ListaErrori.AddRange(verificaLegge.errori_verifiche)

                CtrRisultati.Grid_Verifica(criterio).Grid.HideRows(1) = True

                CtrRisultati.Grid_Verifica(criterio).Grid.EndUpdate()

                Verifica(criterio, IIf(ListaErrori.Count = 0, clBonusFiscali.STATO_VERIFICA.Verificato, clBonusFiscali.STATO_VERIFICA.NonVerificato))

                ' A Top criterion overrides the state just set. It becomes ND when the shared
                ' engine's last calculation was cancelled; otherwise the temperature chart is
                ' drawn.
                If criterio = clCAM.CRITERI_CAM.Prestazione_Top_2_3_2 OrElse criterio = clCAM.CRITERI_CAM.Prestazione_Top_2_4_2 Then
                    If Not MotoreOrario Is Nothing AndAlso MotoreOrario.calcoloAnnullato Then
                        Verifica(criterio, clBonusFiscali.STATO_VERIFICA.ND)
                    Else
                        Grafico_Top(criterio)
                    End If
                End If

                If criterio = clCAM.CRITERI_CAM.Disassemblabilità_2_4_1 OrElse criterio = clCAM.CRITERI_CAM.Disassemblabilità_2_4_14 Then
                    CtrRisultati.Grafico_Materiali(istanzaCAM.Computo)
                End If

                ' Saves the grid after all state changes, so the stored grid matches the displayed
                ' outcome.
                Verifica_Salva(criterio)

        End Select

    End Sub

    ''' <summary>
    ''' Every state change goes through here, so the results control is the single place that
    ''' records the state and note for each criterion.
    ''' </summary>
    Private Sub Verifica(criterio As clCAM.CRITERI_CAM, stato As clBonusFiscali.STATO_VERIFICA, Optional note As String = "")

        CtrRisultati.Verifica(criterio, stato, note)

    End Sub

    Private Sub Verifica_Salva(criterio As clCAM.CRITERI_CAM)

        CtrRisultati.SalvaGriglia(criterio)

    End Sub

#End Region

#End Region

End Class
End Namespace
