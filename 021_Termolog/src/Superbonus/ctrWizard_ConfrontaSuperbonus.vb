' A step-by-step wizard control that collects the user's choice of renovation interventions, a
' budget and the details of each chosen intervention, then turns them into saved renovation
' scenarios. Each page sits in a DevComponents SuperTab strip whose tab index is read as the
' TabPage enum. The user control for each page is created the first time its tab is shown and
' stacked in PanelControlli, and BringToFront decides which one is visible. Before a tab is left,
' RegistraTab validates and stores that page and can cancel the move; after the move, MostraTab
' shows the new page. The choices are read from one wizard data object held in a Shared field, and
' on the last page the forward button builds and saves the scenarios and raises Finish.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Servizi

Namespace Superbonus
''' <summary>
''' Wizard host control; New_Load must be called to return to the first page and to match tab
''' availability to the shared wizard data.
''' </summary>
Public Class ctrWizard_ConfrontaSuperbonus

#Region "Singleton"
    ''' <summary>
    ''' The designer setup has to run first, because Init styles controls and attaches tab events
    ''' that InitializeComponent creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()

    End Sub
#End Region

#Region "Enums"
    ''' <summary>
    ''' The order must match the tab order in TabControlMain, because SelectedPage casts the tab
    ''' index straight to this enum. For example, index 2 is read as A. The back button also relies
    ''' on this order when it compares page &gt; Interventi.
    ''' </summary>
    Private Enum TabPage
        Interventi
        Budget
        A
        B
        C
        D
        E
        FG
        H
        Fine
    End Enum
#End Region

#Region "Open/close"
    ''' <summary>
    ''' Shared, so every instance of the wizard works on the same data object, and its contents stay
    ''' until the process ends. Nothing here clears it, so a later run of the wizard starts from the
    ''' previous values.
    ''' </summary>
    Private Shared clWizard As clWizard_ConfrontaSuperbonus
    Public Shared ReadOnly Property WizardSuperbonus() As clWizard_ConfrontaSuperbonus
        Get
            If clWizard Is Nothing Then
                clWizard = New clWizard_ConfrontaSuperbonus
            End If
            Return clWizard
        End Get
    End Property
#End Region

#Region "Controlli"
    ''' <summary>
    ''' Page controls stay Nothing until their tab is first shown. RegistraTab reads Nothing as a
    ''' page that has nothing to save.
    ''' </summary>
    Private ctrInterventi As ctrWizard_ConfrontaSuperbonusInterventi
    Private ctrBudget As ctrWizard_ConfrontaSuperbonusBudget
    Private ctrA As ctrWizard_ConfrontaSuperbonusInvolucro
    Private ctrB As ctrWizard_ConfrontaSuperbonusImpianto
    Private ctrC As ctrWizard_ConfrontaSuperbonusSolTermico
    Private ctrD As ctrWizard_ConfrontaSuperbonusSolFoto
    Private ctrE As ctrWizard_ConfrontaSuperbonusColonnine
    Private ctrFG As ctrWizard_ConfrontaSuperbonusSerramenti
    Private ctrH As ctrWizard_ConfrontaSuperbonusBACS
    Private ctrRiepilogo As ctrWizard_ConfrontaSuperbonusRiepilogo
#End Region

#Region "Init"
    ''' <summary>
    ''' If a tab index has no matching enum member, the cast still succeeds, and later Select Case
    ''' blocks then match no case.
    ''' </summary>
    Private ReadOnly Property SelectedPage() As TabPage
        Get
            Return CType(TabControlMain.SelectedTabIndex, TabPage)
        End Get
    End Property

    Private Sub Init()

        ' A failing styling statement is skipped rather than aborting Init, so the event handlers
        ' at the end are still attached.
        On Error Resume Next

        'Box Titolo della pagina
        lblTitolo.Font = New Drawing.Font("arial", 14)
        lblTitolo.FontBold = True
        lblTitolo.TextLineAlignment = StringAlignment.Center
        lblTitolo.TextAlignment = StringAlignment.Near
        lblTitolo.WordWrap = True
        lblTitolo.PaddingLeft = 15
        lblTitolo.PaddingRight = 15
        lblTitolo.Height = 40
        lblTitolo.BackColor = CostantiColori.VERDE_CHIARO

        LineTab.ForeColor = Color.Silver
        LineTab.Width = 3

        LineTitoloBottom.ForeColor = Color.Silver
        LineTitoloBottom.Height = 1

        'Box pulsanti di navigazione nel wizard
        tblPulsanti.BackColor = TERMOLOG.Strumenti.CostantiColori.GRIGIO_CHIARO
        LinePulsanti.ForeColor = Color.Silver

        btnAvanti.Font = New Drawing.Font("arial", 12)
        btnIndietro.Font = New Drawing.Font("arial", 12)

        btnAvanti.ColorTable = Global.DevComponents.DotNetBar.eButtonColor.MagentaWithBackground
        btnIndietro.ColorTable = Global.DevComponents.DotNetBar.eButtonColor.MagentaWithBackground

        ' Each tab has a fixed size of 150 by 30 pixels, and the strip is given the same width, so
        ' it is exactly one tab wide.
        With TabControlMain
            .ControlBox.Visible = False
            .ReorderTabsEnabled = False
            .TabStyle = DevComponents.DotNetBar.eSuperTabStyle.Office2010BackstageBlue
            .Font = New Drawing.Font("arial", 12)
            .TabFont = .Font
            .ForeColor = CostantiColori.NERO_CHIARO
            .SelectedTabFont = New Drawing.Font("arial", 13)
            .TabStripColor.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.VERDE_CHIARO)
            .TabHorizontalSpacing = 10
            .TabVerticalSpacing = 1
            .ItemPadding = New System.Windows.Forms.Padding(0)
            .FixedTabSize = New Drawing.Size(150, 30)
            .Width = .FixedTabSize.Width
        End With

        ' Only SuperTabItem entries are restyled. Any other item in the Tabs collection keeps its
        ' default look.
        For Each p As DevComponents.DotNetBar.BaseItem In TabControlMain.Tabs
            If Not TypeOf p Is DevComponents.DotNetBar.SuperTabItem Then
                Continue For
            End If
            CType(p, DevComponents.DotNetBar.SuperTabItem).Image = Nothing
            With CType(p, DevComponents.DotNetBar.SuperTabItem).TabColor.Default
                .Selected.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO)
                .Selected.InnerBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .Selected.OuterBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .Selected.Text = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .Normal.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.VERDE_CHIARO)
                .Normal.InnerBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .Normal.OuterBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .Normal.Text = CostantiColori.NERO_CHIARO
                .MouseOver.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO)
                .MouseOver.InnerBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .MouseOver.OuterBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .MouseOver.Text = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .SelectedMouseOver.Background = New DevComponents.DotNetBar.Rendering.SuperTabLinearGradientColorTable(CostantiColori.GRIGIO_CHIARISSIMO)
                .SelectedMouseOver.InnerBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .SelectedMouseOver.OuterBorder = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
                .SelectedMouseOver.Text = CostantiColori.VERDE_BRILLANTE_TITOLI_EXPANDABLE
            End With

        Next

        ' The handlers are attached here instead of through Handles clauses. Changing runs before
        ' Changed, so the outgoing page is validated and saved before the incoming one is shown.
        AddHandler TabControlMain.SelectedTabChanging, AddressOf TabControlMain_SelectedTabChanging
        AddHandler TabControlMain.SelectedTabChanged, AddressOf TabControlMain_SelectedTabChanged


    End Sub

    ''' <summary>
    ''' Errors are ignored, so a failure in one step does not stop the tab flags and data loading
    ''' that follow.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        ' When this moves the selection, it passes through the Changing and Changed handlers like
        ' any user click.
        TabControlMain.SelectedTab = TabItemInterventi

        'Disabilita il tab delle varie voci se non selezionate!
        TabItemA.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.A)
        TabItemB.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.B)
        TabItemC.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.C)
        TabItemD.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.D)
        TabItemE.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.E)
        TabItemFG.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.F) OrElse WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.G)
        TabItemH.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.H)

        ' Envelope and plant data are reloaded into the shared wizard object on every New_Load,
        ' not only the first time.
        WizardSuperbonus.CaricaDatiInvolucro()
        WizardSuperbonus.CaricaDatiImpianto()

    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Builds a page's control only once. Later calls do nothing, so values typed on a page survive
    ''' switching tabs and coming back.
    ''' </summary>
    Private Sub InitControllo(ByVal page As TabPage)
        Select Case page
            Case TabPage.Interventi
                If Me.ctrInterventi Is Nothing Then
                    Me.ctrInterventi = New ctrWizard_ConfrontaSuperbonusInterventi
                    AddControllo(ctrInterventi)
                End If
            Case TabPage.Budget
                If ctrBudget Is Nothing Then
                    ctrBudget = New ctrWizard_ConfrontaSuperbonusBudget
                    AddControllo(ctrBudget)
                End If
            Case TabPage.A
                If ctrA Is Nothing Then
                    ctrA = New ctrWizard_ConfrontaSuperbonusInvolucro
                    AddControllo(ctrA)
                End If
            Case TabPage.B
                If ctrB Is Nothing Then
                    ctrB = New ctrWizard_ConfrontaSuperbonusImpianto
                    AddControllo(ctrB)
                End If
            Case TabPage.C
                If ctrC Is Nothing Then
                    ctrC = New ctrWizard_ConfrontaSuperbonusSolTermico
                    AddControllo(ctrC)
                End If
            Case TabPage.D
                If ctrD Is Nothing Then
                    ctrD = New ctrWizard_ConfrontaSuperbonusSolFoto
                    AddControllo(ctrD)
                End If
            Case TabPage.E
                If ctrE Is Nothing Then
                    ctrE = New ctrWizard_ConfrontaSuperbonusColonnine
                    AddControllo(ctrE)
                End If
            Case TabPage.FG
                If ctrFG Is Nothing Then
                    ctrFG = New ctrWizard_ConfrontaSuperbonusSerramenti
                    AddControllo(ctrFG)
                End If
            Case TabPage.H
                If ctrH Is Nothing Then
                    ctrH = New ctrWizard_ConfrontaSuperbonusBACS
                    AddControllo(ctrH)
                End If
            Case TabPage.Fine
                If ctrRiepilogo Is Nothing Then
                    ctrRiepilogo = New ctrWizard_ConfrontaSuperbonusRiepilogo
                    AddControllo(ctrRiepilogo)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The control is hidden while it is added and docked, so it only appears once it fills the
    ''' panel.
    ''' </summary>
    Private Sub AddControllo(ByVal ctr As UserControl)
        ctr.Visible = False
        PanelControlli.Controls.Add(ctr)
        ctr.Dock = DockStyle.Fill
        ctr.Visible = True
    End Sub

    ''' <summary>
    ''' Builds the page if needed, brings it to the front, reloads it with New_Load and sets the
    ''' title. With Resume Next, a failing New_Load still lets the button updates at the end run.
    ''' </summary>
    Private Sub MostraTab(ByVal page As TabPage)
        On Error Resume Next

        InitControllo(page)

        Select Case page
            Case TabPage.Interventi
                lblTitolo.Text = "Scegli gli interventi"
                ctrInterventi.BringToFront()
                ctrInterventi.New_Load()
            Case TabPage.Budget
                lblTitolo.Text = "Definisci il tuo budget per i lavori di riqualificazione"
                ctrBudget.BringToFront()
                ctrBudget.New_Load()
            Case TabPage.A
                lblTitolo.Text = "A. Isolamento dell'involucro"
                ctrA.BringToFront()
                ctrA.New_Load()
            Case TabPage.B
                lblTitolo.Text = "B. Intervento sull'impianto"
                ctrB.BringToFront()
                ctrB.New_Load()
            Case TabPage.C
                lblTitolo.Text = "C. Collettori solari"
                ctrC.BringToFront()
                ctrC.New_Load()
            Case TabPage.D
                lblTitolo.Text = "D. Pannelli fotovoltaici"
                ctrD.BringToFront()
                ctrD.New_Load()
            Case TabPage.E
                lblTitolo.Text = "E. Colonnine di ricarica"
                ctrE.BringToFront()
                ctrE.New_Load()
            Case TabPage.FG
                lblTitolo.Text = "F/G. Serramenti e Schermature"
                ctrFG.BringToFront()
                ctrFG.New_Load()
            Case TabPage.H
                lblTitolo.Text = "H. BACS"
                ctrH.BringToFront()
                ctrH.New_Load()
            Case TabPage.Fine
                lblTitolo.Text = "Riepilogo"
                ctrRiepilogo.BringToFront()
                ctrRiepilogo.New_Load()
        End Select

        ' The back button is hidden only on the first page. On the last page the forward button
        ' changes to "Crea", and its click handler then creates the scenarios instead of moving
        ' on.
        btnIndietro.Visible = page > TabPage.Interventi
        btnAvanti.Text = CStr(IIf(page = TabPage.Fine, "Crea", "Avanti >>"))

    End Sub

    ''' <summary>
    ''' Returns False only when a page exists and its Controlla rejects the input. This cancels the
    ''' tab change through SelectedTabChanging, or stops creation in btnAvanti_Click. A page that
    ''' was never built has nothing to save and passes.
    ''' </summary>
    Private Function RegistraTab(ByVal page As TabPage) As Boolean
        On Error Resume Next

        Select Case page
            Case TabPage.Interventi
                If ctrInterventi Is Nothing Then Return True
                If Not ctrInterventi.Controlla() Then Return False
                ctrInterventi.Registra()
                ' After the new intervention choice is stored, the tab availability is
                ' recalculated so the following pages reflect it.
                TabItemA.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.A)
                TabItemB.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.B)
                TabItemC.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.C)
                TabItemD.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.D)
                TabItemE.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.E)
                TabItemFG.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.F) OrElse WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.G)
                TabItemH.Enabled = WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.H)
            Case TabPage.Budget
                If ctrBudget Is Nothing Then Return True
                If Not ctrBudget.Controlla() Then Return False
                ctrBudget.Registra()
            Case TabPage.A
                If ctrA Is Nothing Then Return True
                If Not ctrA.Controlla() Then Return False
                ctrA.Registra()
            Case TabPage.B
                If ctrB Is Nothing Then Return True
                If Not ctrB.Controlla() Then Return False
                ctrB.Registra()
            Case TabPage.C
                If ctrC Is Nothing Then Return True
                If Not ctrC.Controlla() Then Return False
                ctrC.Registra()
            Case TabPage.D
                If ctrD Is Nothing Then Return True
                If Not ctrD.Controlla() Then Return False
                ctrD.Registra()
            Case TabPage.E
                If ctrE Is Nothing Then Return True
                If Not ctrE.Controlla() Then Return False
                ctrE.Registra()
            Case TabPage.FG
                If ctrFG Is Nothing Then Return True
                If Not ctrFG.Controlla() Then Return False
                ctrFG.Registra()
            Case TabPage.H
                If ctrH Is Nothing Then Return True
                If Not ctrH.Controlla() Then Return False
                ctrH.Registra()
            Case TabPage.Fine
                If ctrRiepilogo Is Nothing Then Return True
                If Not ctrRiepilogo.Controlla() Then Return False
                ctrRiepilogo.Registra()
        End Select

        ' Reached after a successful Registra, or for a value that matches no case.
        Return True

    End Function

    ''' <summary>
    ''' Builds one scenario for each intervention group: A as REN1, B as GENERATORI, F or G as REN2,
    ''' H as REN3, and C or D as REN6. Each scenario is added to the collection only if its group
    ''' was chosen. Unchosen scenarios get no substitutions and are not saved.
    ''' </summary>
    Private Sub CreaInterventi()

        'Crea gli scenari "FLAT" che verranno convertiti in Scenario2 dalla funzione salva
        Dim scenari As New Archivi.Certificazione.Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        Dim sc_a As New Archivi.Certificazione.Scenario(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        With sc_a
            .Descrizione = Archivi.My.Resources.Resources.Intervento_sulle_strutture_opa
            .TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
            .ScenarioScelto192_IncludiAPE90 = True
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.A) Then scenari.Add(sc_a)
        End With

        Dim sc_b As New Archivi.Certificazione.Scenario(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        With sc_b
            .Descrizione = Archivi.My.Resources.Resources.Riqualificazione_energetica_sostituzione
            .TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.GENERATORI
            .ScenarioScelto192_IncludiAPE90 = True
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.B) Then scenari.Add(sc_b)
        End With

        Dim sc_m As New Archivi.Certificazione.Scenario(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        With sc_m
            .Descrizione = Archivi.My.Resources.Resources.Intervento_sui_serramenti
            .TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
            .ScenarioScelto192_IncludiAPE90 = True
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.F) OrElse WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.G) Then scenari.Add(sc_m)
        End With

        Dim sc_p As New Archivi.Certificazione.Scenario(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        With sc_p
            .Descrizione = "Intervento sull'impianto"
            .TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
            .ScenarioScelto192_IncludiAPE90 = True
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.H) Then scenari.Add(sc_p)
        End With

        Dim sc_r As New Archivi.Certificazione.Scenario(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
        With sc_r
            .Descrizione = My.Resources.Fonti_rinnovabili
            .TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
            .ScenarioScelto192_IncludiAPE90 = True
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.C) OrElse WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.D) Then scenari.Add(sc_r)
        End With

        'unica barra per le sostituzioni
        Using frm As New frmStatus
            frm.AnnullaAbilitato = False
            frm.StatoVisibile = True
            frm.Text = "Creazione degli interventi selezionati"
            frm.Maximum = 8
            frm.Value = 0
            Application.DoEvents()
            frm.Show()

            ' Structure data is refreshed before the substitutions are created, and again through
            ' AggiornaStrutture once they all exist.
            clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(ClGlobal.folderTemp, ClGlobal.prog)

            'Prima riempiamo lo scenario
            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.A)
            ' Several interventions feed one scenario. C and D both go into sc_r, and F and G both
            ' go into sc_m. D, G and H each add a single item, while the others add a range.
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.A) Then sc_a.Sostituzioni.AddRange(WizardSuperbonus.CreaSostituzioneOpache())
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.B)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.B) Then sc_b.Sostituzioni.AddRange(WizardSuperbonus.CreaSostituzioneGeneratori())
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.C)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.C) Then sc_r.Sostituzioni.AddRange(WizardSuperbonus.CreaInstallazioneTermico())
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.D)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.D) Then sc_r.Sostituzioni.Add(WizardSuperbonus.CreaInstallazioneFotovoltaico())
            frm.Avanza(1)

            ' E has no substitution. The step only shows its status text and advances the bar, so
            ' the count still reaches 8.
            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.E)
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.F)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.F) Then sc_m.Sostituzioni.AddRange(WizardSuperbonus.CreaSostituzioneSerramenti())
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.G)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.G) Then sc_m.Sostituzioni.Add(WizardSuperbonus.CreaInstallazioneSchermature())
            frm.Avanza(1)

            frm.Stato = clWizard_ConfrontaSuperbonus.InterventoToString(clWizard_ConfrontaSuperbonus.TipoInterventi.H)
            If WizardSuperbonus(clWizard_ConfrontaSuperbonus.TipoInterventi.H) Then sc_p.Sostituzioni.Add(WizardSuperbonus.CreaInstallazioneBACS())
            frm.Avanza(1)

            clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
            frm.Hide()
            frm.Close()
        End Using

        ' Parent links are set after every substitution has been created, so each one carries the
        ' GUID of the scenario that holds it. This must happen before Salva. Unchosen scenarios
        ' have empty lists, so these loops do nothing for them.
        sc_a.Sostituzioni.ForEach(Sub(s) s.GUID_Madre = sc_a.GUID)
        sc_m.Sostituzioni.ForEach(Sub(s) s.GUID_Madre = sc_m.GUID)
        sc_b.Sostituzioni.ForEach(Sub(s) s.GUID_Madre = sc_b.GUID)
        sc_p.Sostituzioni.ForEach(Sub(s) s.GUID_Madre = sc_p.GUID)
        sc_r.Sostituzioni.ForEach(Sub(s) s.GUID_Madre = sc_r.GUID)
        ' Only the scenarios added to the collection above are saved.
        scenari.Salva(True)

    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised only after the summary page passes validation and the scenarios have been created and
    ''' saved.
    ''' </summary>
    Public Event Finish As EventHandler

    ''' <summary>
    ''' The last page is never left through a tab change, so its validation is called directly here.
    ''' If it fails, nothing is created and Finish is not raised. On other pages, SelectNextTab
    ''' fires SelectedTabChanging, which validates and saves the current page before moving on.
    ''' </summary>
    Private Sub btnAvanti_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAvanti.Click
        If SelectedPage = TabPage.Fine Then
            If Not RegistraTab(TabPage.Fine) Then Return
            CreaInterventi()
            RaiseEvent Finish(Me, System.EventArgs.Empty)
        Else
            TabControlMain.SelectNextTab()
        End If
    End Sub

    ''' <summary>
    ''' Going back also passes through SelectedTabChanging, so invalid input on the current page
    ''' blocks the backward move as well.
    ''' </summary>
    Private Sub btnIndietro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIndietro.Click
        TabControlMain.SelectPreviousTab()
    End Sub

    ''' <summary>
    ''' Runs only after a change that SelectedTabChanging did not cancel. SelectedPage already holds
    ''' the new tab here.
    ''' </summary>
    Private Sub TabControlMain_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs)
        MostraTab(SelectedPage)
    End Sub

    ''' <summary>
    ''' SelectedPage is still the outgoing tab at this point, so that page's data is validated and
    ''' saved. A False result keeps the user on it.
    ''' </summary>
    Private Sub TabControlMain_SelectedTabChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangingEventArgs)
        e.Cancel = Not RegistraTab(SelectedPage)
    End Sub

#End Region

End Class
End Namespace
