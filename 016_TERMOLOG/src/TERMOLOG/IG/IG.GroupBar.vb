' Builds and drives the right-hand side panel of the IG user control: a Syncfusion GroupBar whose
' items host the building, imported drawing, levels, layers, views, insert, properties, display
' and results panels, and it also sets the Eyeshot viewport's first look. The constructor runs
' GroupBar_Init, which fills the bar and hooks GroupBar_AttivaPannello to item selection, and then
' initForm, which sets up the controls, a lookup table and the viewport. GroupBar_AttivaPannello
' acts on the selected index. The GROUP_ fields hold the indices of the items from index 4 on, and
' GroupBar_Sistema rewrites them when it removes the insert item, so the GoTo methods and the
' dispatcher keep pointing at the same items. GroupBar_Chiudi hides or restores the panel, and
' pSplitterMainPos serves both as the saved splitter position and as the hidden flag that
' GroupBar_Visible reads.
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.AdvTree
Imports System.Environment
Imports System.IO
Imports TERMOLOG.IG.Disegno
Imports WW
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Strumenti
Imports System.Drawing.Imaging
Imports devDept.Eyeshot.Labels
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Grid.Grouping
Imports Syncfusion.Grid
Imports Syncfusion.Runtime.Serialization
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports DevComponents.Editors
Imports WW.Cad.IO
Imports WW.Cad.Base
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports WW.Math
Imports WW.Math.Interpolation
Imports devDept.Geometry
Imports Newtonsoft.Json
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Math.Geometry
Imports WW.Cad.Model.Layers
Imports ComponentFactory.Krypton.Toolkit
Imports System.Windows.Forms
Imports System.Windows.Forms.Timer
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Drawing2D
Imports System.Data.SqlServerCe
Imports BRALEREX.Viewer
Imports Bralerex.XCAD2D
Imports TERMOLOG.Archivi
Imports Bralerex.XCAD2D.D2D
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
    Partial Public Class IG
        Inherits Windows.Forms.UserControl

        Dim ListaHit As New List(Of List(Of PointF))
        Dim ListaHitLayer As New List(Of List(Of String))
        Dim pBloccoGriglie As Boolean
        Dim prevCamera As devDept.Eyeshot.Camera = Nothing


        Dim pErrori As New List(Of String)
        ''' <summary>
        ''' These three paths are combined under Programma.Folder_INI by field initializers, which
        ''' run before the constructor body, so they are fixed once per control instance.
        ''' </summary>
        Dim nfprof1 As String = System.IO.Path.Combine(Programma.Folder_INI, "profiling_associa.txt")
        Dim nfprof2 As String = System.IO.Path.Combine(Programma.Folder_INI, "profiling_aggetti.txt")
        Dim nfprof3 As String = System.IO.Path.Combine(Programma.Folder_INI, "profiling_dispersioni.txt")

        ''' <summary>
        ''' The order of steps matters: InitializeComponent must create the designer controls before
        ''' anything touches them. GroupBar_Init fills the bar before initForm styles the controls,
        ''' and IO_Nuovo runs only after both. Under On Error Resume Next a failing step is skipped
        ''' and the rest still run.
        ''' </summary>
        Public Sub New()
            On Error Resume Next
            InitializeComponent()
            Viewport1.Unlock("EYESHOT-LICENSE-KEY-PLACEHOLDER")
            ' OptimizedDoubleBuffer together with UserPaint and AllPaintingInWmPaint makes
            ' WinForms paint through an off-screen buffer in WM_PAINT only. UpdateStyles then
            ' applies the new styles to the existing handle.
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            Me.UpdateStyles()
            Strumenti.RibbonControl.ImpostaColori(Nothing)
            pEsciDa3D = False
            pEsci = True
            GroupBar_Init()
            initForm()
            ToolStrip2.Renderer = New MyRendererToolbarPiatta
            IO_Nuovo()
            PanelElementi.Margin = New System.Windows.Forms.Padding(1, 10, 1, 1)
            txtEdificio_Trova.Visible = False
            ' PanelComandiGriglia is docked right first, so its Left is final before lblCoord2 is
            ' placed 5 px to its left.
            PanelComandiGriglia.Dock = DockStyle.Right
            lblCoord2.Left = PanelComandiGriglia.Left - lblCoord2.Width - 5
        End Sub

        ''' <summary>
        ''' Switches the side panel between plant mode (OttimizzaPerImpianti) and building mode. It
        ''' shows or hides the insert, views and graphics panels, and it picks which panel the
        ''' properties item hosts. Each Add or Remove is guarded by Contains, so calling it again in
        ''' the same mode neither duplicates nor fails.
        ''' </summary>
        Public Sub GroupBar_Sistema()
            On Error Resume Next
            PanelElementi_ElementoDaInserire.Visible = Not OttimizzaPerImpianti
            PanelProprietàImpianto.Visible = OttimizzaPerImpianti
            PanelViste.Visible = Not OttimizzaPerImpianti
            ExpandablePanelGrafica.Visible = Not OttimizzaPerImpianti
            If OttimizzaPerImpianti Then

                ExpandablePanelElemento.Height = 90
                ' In plant mode the properties item shows the plant panel instead of
                ' PanelElementi, which GroupBar_Init assigned.
                GroupBarItemProprieta.Client = PanelProprietàImpianto
                If GroupBarDestra.GroupBarItems.Contains(GroupBarItemInserisci) Then
                    GroupBarDestra.GroupBarItems.Remove(GroupBarItemInserisci)
                End If
                ' Without the Insert item the items after it move up one place.
                GROUP_INSERISCI = -1
                ' The values follow the AddRange order in GroupBar_Init minus the insert item: for
                ' example, properties moves from 6 to 5 and results from 8 to 7.
                GROUP_PROPRIETA = 5
                GROUP_VISUALIZZA = 6
                GROUP_RISULTATI = 7
            Else
                ExpandablePanelElemento.Height = 145

                ' In building mode the results item exists only for bonus-only or certifier
                ' projects. BonusFiscali_Inizializza runs before the item is re-added, so its
                ' panel is prepared before it can be selected.
                If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonusCertificatore Then
                    BonusFiscali_Inizializza()
                    If Not GroupBarDestra.GroupBarItems.Contains(GroupBarItemRisultati) Then
                        GroupBarDestra.GroupBarItems.Add(GroupBarItemRisultati)
                    End If
                Else

                    GroupBarItemRisultati.Text = My.Resources.Risultati_generali
                    If GroupBarDestra.GroupBarItems.Contains(GroupBarItemRisultati) Then

                        GroupBarDestra.GroupBarItems.Remove(GroupBarItemRisultati)

                    End If

                End If

            End If

        End Sub



        'APERTURA DEI PANNELLI V2
        Private Sub GroupBar_Init()
            ' Creates the two runtime panels that serve as clients for the DXF and insert items.
            ' It adds every item in a fixed order whose positions the GROUP_ fields mirror, styles
            ' the bar, and docks it into SplitContainerMain.Panel2.
            On Error Resume Next

            GroupBarpanelDXF1 = New Panel
            ' CreateControl forces each panel and its handle to be created at once, before the
            ' panel is handed to a GroupBarItem as its client.
            GroupBarpanelDXF1.CreateControl()
            GroupBarpanelDXF1.BackColor = Color.White
            GroupBarpanelDXF1.Size = New System.Drawing.Size(177, 86)
            Me.Controls.Add(GroupBarpanelDXF1)

            GroupBarpanelInserisci = New Panel
            GroupBarpanelInserisci.CreateControl()
            GroupBarpanelInserisci.BackColor = Color.White
            GroupBarpanelInserisci.Size = New System.Drawing.Size(177, 86)
            Me.Controls.Add(GroupBarpanelInserisci)

            GroupBarDestra.AllowDrop = True

            ' The array order fixes the indices used everywhere else: 0 building, 1 DXF/DWG, 2
            ' levels, 3 layers, 4 views, 5 insert, 6 properties, 7 display, 8 results.
            GroupBarDestra.GroupBarItems.AddRange(New Syncfusion.Windows.Forms.Tools.GroupBarItem() {GroupBarItemEdificio, GroupBarItemDXFDWG, GroupBarItemLivelli, GroupBarItemLayers, GroupBarItemViste, GroupBarItemInserisci, GroupBarItemProprieta, GroupBarItemVisualizzazione, GroupBarItemRisultati})

            GroupBarDestra.Name = "GroupBar1"
            GroupBarDestra.PopupClientSize = New System.Drawing.Size(0, 0)
            GroupBarDestra.SelectedItem = 0
            GroupBarDestra.Size = New System.Drawing.Size(400, 200)
            GroupBarDestra.TabIndex = 5
            GroupBarDestra.Text = "GroupBar1"
            GroupBarDestra.TextAlign = Syncfusion.Windows.Forms.Tools.TextAlignment.Center
            GroupBarDestra.FlatLook = True
            GroupBarDestra.AnimatedSelection = False
            GroupBarDestra.DrawClientBorder = False
            GroupBarDestra.BackColor = Color.White
            GroupBarDestra.HeaderBackColor = Color.FromArgb(231, 237, 228)
            GroupBarDestra.ForeColor = Color.Black
            GroupBarDestra.Font = New Font("Segoe ui", 10)
            GroupBarDestra.GroupBarItemHeight = 26
            GroupBarDestra.ThemesEnabled = True
            GroupBarDestra.VisualStyle = Syncfusion.Windows.Forms.VisualStyle.Office2010
            GroupBarDestra.ThemeName = "Metro"

            GroupBarDestra.BorderColor = Color.Silver
            GroupBarDestra.BorderStyle = BorderStyle.None
            GroupBarDestra.BackColor = Color.White
            GroupBarDestra.ThemeStyle.BackColor = Color.White
            GroupBarItemEdificio.Client = PanelEdificio
            GroupBarItemEdificio.Text = My.Resources.Edificio_Alt_E
            GroupBarItemEdificio.Font = GroupBarDestra.Font
            GroupBarItemDXFDWG.Client = GroupBarpanelDXF1
            GroupBarItemDXFDWG.Text = My.Resources.DXF_DWG_Immagini_Alt_X
            GroupBarItemDXFDWG.Font = GroupBarDestra.Font

            GroupBarItemLayers.Client = PanelLayers
            GroupBarItemLayers.Text = My.Resources.Layers_e_Filtri_di_selezione_A
            GroupBarItemLayers.Font = GroupBarDestra.Font
            GroupBarItemProprieta.Client = PanelElementi
            GroupBarItemProprieta.Text = My.Resources.Proprietà_Alt_H
            GroupBarItemProprieta.Font = GroupBarDestra.Font
            GroupBarItemProprieta.BackColor = Color.White
            GroupBarItemInserisci.Client = GroupBarpanelInserisci
            GroupBarItemInserisci.Text = My.Resources.Inserisci_Alt_I
            GroupBarItemInserisci.Font = GroupBarDestra.Font
            GroupBarItemInserisci.BackColor = Color.White
            GroupBarItemViste.Client = PanelViste
            GroupBarItemViste.Text = My.Resources.String2 '"Viste"
            GroupBarItemViste.Font = GroupBarDestra.Font
            GroupBarItemViste.BackColor = Color.White

            GroupBarItemRisultati.Text = My.Resources.Risultati_generali
            GroupBarItemRisultati.Font = GroupBarDestra.Font
            GroupBarItemRisultati.Client = PanelRisultati


            GroupBarItemLivelli.Text = My.Resources.Livelli & " [Alt+O]"
            GroupBarItemLivelli.Font = GroupBarDestra.Font
            GroupBarItemLivelli.Client = PanelLivelli

            GroupBarItemVisualizzazione.Client = PanelVisualizzazione
            GroupBarItemVisualizzazione.Text = My.Resources.Visualizzazione_Alt_R
            GroupBarItemVisualizzazione.Font = GroupBarDestra.Font

            GroupBarDestra.SelectedItem = 0
            SplitContainerMain.SplitterWidth = 4
            ' The side panel gets 450 px when Programma.isLogical is set and 440 px otherwise (its panels' layouts, 376 px
            ' wide, drawn scaled by their font, plus the section's scroll bar). For example, a 1400 px container puts the
            ' splitter at 950 or 960.
            SplitContainerMain.SplitterDistance = SplitContainerMain.Width - IIf(Programma.isLogical, 450, 440)


            SplitContainerMain.Panel2.Controls.Add(GroupBarDestra)
            GroupBarDestra.Dock = DockStyle.Fill
            GroupBarDestra.BringToFront()
            SplitContainerMain.Dock = DockStyle.Fill
            GroupBarDestra.Refresh()
            ' The selection handler is attached last, so the SelectedItem assignments above run
            ' without it.
            AddHandler GroupBarDestra.GroupBarItemSelected, AddressOf GroupBar_AttivaPannello

        End Sub

        ''' <summary>
        ''' These defaults match the full item list from GroupBar_Init. GroupBar_Sistema changes the
        ''' last four when the insert item is removed.
        ''' </summary>
        Dim GROUP_VISTE As Integer = 4
        Dim GROUP_INSERISCI As Integer = 5
        Dim GROUP_PROPRIETA As Integer = 6
        Dim GROUP_VISUALIZZA As Integer = 7
        Dim GROUP_RISULTATI As Integer = 8

        Dim pDizioSerre As New Dictionary(Of String, Boolean)

        Dim nascondiCursore As Boolean = False

        ''' <summary>
        ''' Handles GroupBarItemSelected. It refreshes the structure combo and then loads the
        ''' content of the chosen item. Indices 0 to 3 are literal, while the later items go through
        ''' the GROUP_ fields so they still match after GroupBar_Sistema renumbers them.
        ''' </summary>
        Private Sub GroupBar_AttivaPannello(ByVal sender As Object, ByVal e As EventArgs)
            On Error Resume Next
            Interfaccia_CalcolaLCombo(cmbStrutturaInInserimento)

            Dim i As Integer
            i = GroupBarDestra.SelectedItem

            Select Case i
                Case 0 'Apri pagina Edificio 
                    Edificio_Mostra()
                Case 1 'Disegno importato
                    Dim cambiato As Boolean
                    ' interfaccia_CreaViewerDXF1 reports through cambiato whether the viewer
                    ' changed. DoEvents lets pending UI messages run before the viewer is
                    ' refreshed, and the refresh happens only in that case.
                    interfaccia_CreaViewerDXF1(cambiato)
                    Application.DoEvents()
                    If cambiato Then
                        ctrDxfViewer3.Aggiorna()
                    End If
                    ctrDxfViewer3.Focus()

                Case 2 'aggiorna livelli
                    Livelli_CreaControllo()
                    ctrLivelli1.New_Load("")

                Case 3 'Apri pagina Layers
                    Layers_CreaControllo()
                Case GROUP_VISTE
                    ' The views control is built once and bound to Viewport1 on first use. Tred is
                    ' read from the viewport's visibility on every selection, because the 3D view
                    ' can be shown or hidden between visits.
                    If ctrViste1 Is Nothing Then
                        ctrViste1 = New ctrViste
                        ctrViste1.pViewportig = Viewport1
                        ctrViste1.Dock = DockStyle.Fill
                        PanelViste.Controls.Clear()
                        PanelViste.Controls.Add(ctrViste1)
                    End If
                    ctrViste1.Tred = Viewport1.Visible
                    ctrViste1.New_Load()
                    mostraNascondiPulsanteSezione()
                Case GROUP_INSERISCI
                    ' The selector is opened with opaque structure defaults only when it does not
                    ' yet exist, so returning to the item keeps the current selector.
                    If ctrSelettore1 Is Nothing Then
                        MostraSelettore(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, 0, "")
                    End If
                Case GROUP_PROPRIETA
                    If OttimizzaPerImpianti Then
                        Impianti_MostraProprietà(Nothing)
                    Else
                        selezione_MostraProprietà()
                    End If
                Case GROUP_VISUALIZZA
                    Visualizzazione_Aggiorna()
                Case GROUP_RISULTATI

                    ' The results item serves two purposes: plant results in plant mode, the tax
                    ' bonus list otherwise. Each path first makes sure its control exists.
                    If OttimizzaPerImpianti Then
                        Risultati_CreaControllo()
                        Impianti_MostraRisultati()
                    Else
                        BonusFiscali_CreaControllo()
                        BonusFiscali_MostraElenco()
                    End If
            End Select

        End Sub


        ''' <summary>
        ''' After the panel is toggled the viewport area changes size, so the 2D view is
        ''' reinitialised and everything is redrawn.
        ''' </summary>
        Private Sub btnRight_Click(sender As Object, e As EventArgs) Handles btnRight.Click
            GroupBar_Chiudi()
            initD2D(True)
            Aggiorna(True)
        End Sub
        ''' <summary>
        ''' Toggles the side panel. pSplitterMainPos = 0 means it is shown. When btnRight is
        ''' visible, the panel shrinks to the button's width and the tooltip text changes; otherwise
        ''' Panel2 collapses. For example, with a width of 1400, a splitter width of 4 and a 20 px
        ''' button, the distance becomes 1376 and the old distance is kept for restoring.
        ''' </summary>
        Public Sub GroupBar_Chiudi()

            On Error Resume Next
            ' Panel2MinSize is lowered to 1 so the splitter can be pushed to the far right without
            ' hitting the panel's minimum size.
            SplitContainerMain.Panel2MinSize = 1
            If btnRight.Visible Then
                If pSplitterMainPos = 0 Then
                    pSplitterMainPos = SplitContainerMain.SplitterDistance
                    SplitContainerMain.SplitterDistance = SplitContainerMain.Width - SplitContainerMain.SplitterWidth - btnRight.Width
                    Strumenti.Tooltip.Tooltip_Crea(btnRight, My.Resources.Pannello_principale, My.Resources.Clicca_per_nascondere_il_panne, "", True)
                Else
                    SplitContainerMain.SplitterDistance = pSplitterMainPos
                    pSplitterMainPos = 0
                    Strumenti.Tooltip.Tooltip_Crea(btnRight, My.Resources.Pannello_principale, My.Resources.Clicca_per_visualizzare_il_pan, "", True)
                End If
            Else
                If pSplitterMainPos = 0 Then
                    pSplitterMainPos = SplitContainerMain.SplitterDistance
                    SplitContainerMain.Panel2Collapsed = True
                Else
                    pSplitterMainPos = 0
                    SplitContainerMain.Panel2Collapsed = False
                End If
            End If


        End Sub

        ''' <summary>
        ''' True when no splitter position is saved, which means GroupBar_Chiudi last left the panel
        ''' open.
        ''' </summary>
        Public Function GroupBar_Visible() As Boolean
            Return pSplitterMainPos = 0
        End Function

        Public Sub GroupBar_DistaccaEdificio()
            ' Detaching the client frees PanelEdificio from the building item so it can be hosted
            ' elsewhere.
            GroupBarItemEdificio.Client = Nothing
        End Sub

        Public Sub GroupBar_GoTo_Edificio()
            GroupBarDestra.SelectedItem = 0
        End Sub

        Public Sub GroupBar_GoTo_iNSERISCI()
            ' Uses the field, not a literal, so it follows GroupBar_Sistema, which sets it to -1
            ' in plant mode.
            GroupBarDestra.SelectedItem = GROUP_INSERISCI
        End Sub


        Public Sub GroupBar_GoTo_Risultati()
            ' Besides selecting the item, it refreshes the plant results directly.
            GroupBarDestra.SelectedItem = GROUP_RISULTATI
            Impianti_MostraRisultati()

        End Sub

        Public Sub GroupBar_GoTo_PROPRIETA()
            GroupBarDestra.SelectedItem = GROUP_PROPRIETA
        End Sub
        Public Sub GroupBar_GoTo_Livelli()
            GroupBarDestra.SelectedItem = 2
        End Sub
        Public Sub GroupBar_GoTo_Layers()
            GroupBarDestra.SelectedItem = 3
        End Sub
        Public Sub GroupBar_GoTo_Visualizzazione()
            GroupBarDestra.SelectedItem = GROUP_VISUALIZZA
        End Sub


        Public Sub GroupBar_GoTo_BonusFiscali()
            ' Bonus list and plant results share one item, so this selects the same index as
            ' GroupBar_GoTo_Risultati but without the plant refresh.
            GroupBarDestra.SelectedItem = GROUP_RISULTATI
        End Sub


        Dim siepe2D As New Dictionary(Of String, WW.Math.Geometry.Polygon2D)
        Dim alberi3D As New Dictionary(Of String, Solid)


        Private WithEvents btnFloatEsportaSezione As New Button

        ''' <summary>
        ''' Sets up the combos, spin steps, tab and button styling, tooltips, the table type lookup
        ''' and the whole Eyeshot viewport: renderer, lights, display modes, grid, rotation and
        ''' layers. It ends by wiring the viewport's mouse and drag handlers.
        ''' </summary>
        Private Sub initForm()
            On Error Resume Next
            ctrTimerClicDestro = New Timer 'System.Windows.Forms.Timer

            ' The right-click timer is only created and given a 500 ms interval here; nothing in
            ' this code starts it.
            ctrTimerClicDestro.Interval = 500
            pStileDestra = New ElementStyle
            pStileDestra.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far


            Panel1GraficoTabellare.Visible = False

            ContextMenuStrip1.Font = Programma.fontNuovo
            ContextMenuStrip3.Font = Programma.fontNuovo


            TabControlAdv1.ThemeStyle.TabPanelBackColor = Color.White
            TabControlAdv1.ActiveTabColor = Color.Silver
            TabControlAdv1.ActiveTabForeColor = Color.White
            TabControlAdv1.ActiveTabFont = Programma.fontNuovo
            TabControlAdv1.ShowToolTips = True
            TabControlAdv1.Font = Programma.fontNuovo

            ButtonXLayers.ColorTable = eButtonColor.Silver

            ButtonXLayers.Cursor = Cursors.Hand
            ButtonX1.Cursor = Cursors.Hand

            'Controlla contenuto combo
            cmbVerso.SelectedIndex = 0
            txtS.Increment = 0.1
            txtLfin.Increment = 0.1
            txtHfin.Increment = 0.1
            txtHPav.Increment = 0.1

            ' The window insertion combos take the building's default alignment and insertion
            ' point only when a building is already loaded.
            If pEdificio IsNot Nothing Then
                cmbInserimentoFinestra_Allineamento.SelectedIndex = pEdificio.default_finestra_AllineaVetro
                cmbInserimentoFinestra_Riferimento.SelectedIndex = pEdificio.default_finestra_PuntoInserimento
            End If

            ' Dictionary.Add throws on a key that already exists, so if initForm ran again each of
            ' these adds would fail and be skipped by On Error Resume Next.
            dizioTipiTabelle.Add("KA", 10)
            dizioTipiTabelle.Add("KZ", 5)
            dizioTipiTabelle.Add("KS", 1)
            dizioTipiTabelle.Add("KF", 2)
            dizioTipiTabelle.Add("KT", 4)
            dizioTipiTabelle.Add("KP", 7)

            Strumenti.RibbonControl.initExpandable(ExpandablePanelElemento, True, True, True)
            Strumenti.RibbonControl.initExpandable(ExpandablePanelGrafica, False, True, True)

            Strumenti.Tooltip.Tooltip_Crea(btnRight, My.Resources.Pannello_principale, My.Resources.Clicca_per_nascondere_il_panne, "", True)

            btnEdificio_Blocca.Image = My.Resources.lock_161
            Strumenti.Tooltip.Tooltip_Crea(btnEdificio_Elimina, My.Resources.ELIMINA0, My.Resources.Elimina_le_strutture_seleziona, "", True)
            Strumenti.Tooltip.Tooltip_Crea(btnEdificio_Modifica, My.Resources.MODIFICA0, My.Resources.Modifica_le_strutture_selezion, "", True)
            Strumenti.Tooltip.Tooltip_Crea(btnEdificio_Refresh, My.Resources.AGGIORNA0, My.Resources.Aggiorna_l_elenco_delle_strutt, "", True)
            Strumenti.Tooltip.Tooltip_Crea(btnEdificio_Blocca, My.Resources.BLOCCA_SBLOCCA, My.Resources.Blocca_o_sblocca_la_protezione, "", True)
            btnEdificio_Nuovo.Visible = False
            btnEdificio_Duplica.Visible = False

            PanelTAB2.Visible = False

            helper.advTree_SistemaColori(AdvTree1, True, False, 3)
            Dim render, perfomance As Boolean
            ' GetOpzioni3D fills both flags by reference. The renderer is OpenGL when render is
            ' set and Standard otherwise, and hardware acceleration is requested only when
            ' perfomance is set.
            Programma.GetOpzioni3D(render, perfomance)
            Viewport1.Entities.Clear()
            Viewport1.Renderer = IIf(render, rendererType.OpenGL, rendererType.Standard)
            Viewport1.AskForHardwareAcceleration = perfomance


            ' Two fixed lights, pointing down and away along x and along y, light the model from
            ' two sides. Stationary keeps them fixed relative to the camera as the view rotates.
            Viewport1.Light1.Direction = New devDept.Geometry.Vector3D(-1, 0, -1)
            Viewport1.Light1.Direction.Normalize()
            Viewport1.Light1.Stationary = True
            Viewport1.Light1.YieldShadow = True
            Viewport1.Light2.Direction = New devDept.Geometry.Vector3D(0, -1, -1)
            Viewport1.Light2.Direction.Normalize()
            Viewport1.Light2.Stationary = True
            Viewport1.Light2.YieldShadow = True
            Viewport1.ContextMenuStrip = ContextMenuStrip3
            Viewport1.ActionMode = actionType.SelectVisibleByPick
            Viewport1.AccurateTransparency = False
            Viewport1.ActiveViewport.Background.BottomColor = Color.White
            Viewport1.ActiveViewport.Background.IntermediateColor = Color.White
            Viewport1.ActiveViewport.Background.TopColor = Color.White
            Viewport1.ActiveViewport.Background.StyleMode = backgroundStyleType.Solid
            Viewport1.HiddenLines.DashedHiddenLines = True
            Viewport1.Wireframe.SilhouettesDrawingMode = silhouettesDrawingType.None
            Viewport1.Shaded.SilhouettesDrawingMode = silhouettesDrawingType.None
            Viewport1.Rendered.SilhouettesDrawingMode = silhouettesDrawingType.None

            Viewport1.Rendered.RealisticShadowQuality = realisticShadowQualityType.Medium
            Viewport1.Rendered.PlanarReflections = False

            Viewport1.Rendered.EdgeColorMethod = edgeColorMethodType.SingleColor
            Viewport1.Rendered.EdgeColor = Color.FromArgb(210, 210, 210)
            Viewport1.Rendered.EdgeThickness = 0.5
            Viewport1.Rendered.ShowInternalWires = False
            Viewport1.Rendered.EnvironmentMapping = False

            Viewport1.Shaded.ShowInternalWires = False
            Viewport1.Shaded.EdgeColorMethod = edgeColorMethodType.SingleColor
            Viewport1.Shaded.EdgeColor = Color.FromArgb(210, 210, 210)
            Viewport1.Shaded.EdgeThickness = 1

            Viewport1.ActiveViewport.Grid.Visible = False
            ' The grid is switched off both on the active viewport and on viewport 0.
            Viewport1.Viewports.Item(0).Grid.Visible = False
            Viewport1.Viewports.Item(0).Grid.AlwaysBehind = False

            Viewport1.PlanarShadowOpacity = 0.8
            Viewport1.ActiveViewport.Rotate.RotationMode = rotationType.GeneralTrackballUnconstrained

            ' Rotation centres on the model extents, so orbiting stays around the building
            ' whatever part is picked.
            Viewport1.ActiveViewport.Rotate.RotationCenter = rotationCenterType.ModelExtentsCenter

            Viewport1.ActiveViewport.ViewCubeIcon.TextColor = Color.FromArgb(57, 57, 57)
            Viewport1.ActiveViewport.ViewCubeIcon.Lighting = False
            Viewport1.ActiveViewport.OriginSymbol.Visible = False

            ' Of the four named layers only "base" is created visible. The other three start
            ' hidden and are shown when needed.
            Viewport1.Layers.Add(New devDept.Eyeshot.Layer("direzionigeografiche", Color.Black, False))
            Viewport1.Layers.Add(New devDept.Eyeshot.Layer("sunchart", Color.Black, False))
            Viewport1.Layers.Add(New devDept.Eyeshot.Layer("base", Color.Black, True))
            Viewport1.Layers.Add(New devDept.Eyeshot.Layer("livelli", Color.Black, False))


            AddHandler Viewport1.MouseClick, AddressOf Viewport_MouseClick
            AddHandler Viewport1.MouseDoubleClick, AddressOf Viewport_MouseDoubleClick
            ' Drops on the viewport go to the plant drag-drop handler. DragEnter and DragOver
            ' decide whether a drop is accepted.
            AddHandler Viewport1.DragDrop, AddressOf d2dimpianto_DragDrop
            AddHandler Viewport1.DragOver, AddressOf Viewport_DragOver
            AddHandler Viewport1.DragEnter, AddressOf Viewport_DragEnter

        End Sub


        ''' <summary>
        ''' Lets code outside this control send key presses through the same Me_KeyDown logic.
        ''' </summary>
        Public Sub Interfaccia_DoKeyDown(sender As Object, e As KeyEventArgs)
            Me_KeyDown(sender, e)
        End Sub

    End Class
End Namespace
