' Displays envelope energy-balance results for one building unit as a Syncfusion grid of four
' tables plus a legend, and as a chart drawn by a ctrChartJS control. The constructor calls
' initform to build the grid, the zone-mode combo and the chart. New_Load then fills the unit
' combo, prepares the chart and calls Mostra, which rebuilds everything through
' Mostra_RisultatiInvolucro_2013. Every table writer shares the row cursor nRigaRisultatiInvolucro
' and one zone filter: centralized heating, or a zone that belongs to the selected unit. The flags
' StoCaricando and pesci and the Tag of cmbInvolucro_QualeZona stop combo events from redrawing
' while the code itself changes selections.
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti.Chart
Imports System.IO

Public Class ctrRisultati_Involucro

    ''' <summary>
    ''' Selects which captions RigaIntestazioniColonne_RisultatiInvolucro writes. Values 1 and 3
    ''' share the eight-quantity layout and differ only in the H or C suffixes on the last three
    ''' columns. Values 2 and 4 share the five-quantity layout that ends at the Qr column.
    ''' </summary>
    Public Enum E_TIPO_TABELLE_RISULTATI_INVOLUCRO
        RISCALDAMENTO_SCAMBI_TERMICI = 1
        RISCALDAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA = 2
        RAFFRESCAMENTO_SCAMBI_TERMICI = 3
        RAFFRESCAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA = 4
    End Enum
    ''' <summary>
    ''' Grid column indices 1 to 11, matching nColonneTotali_RisultatiInvolucro. The names Qd to
    ''' QH_ht_RIF fit the exchange tables. The gains tables reuse the Qd to Qr slots for other
    ''' quantities, so what a column holds depends on the table being written, not on its name.
    ''' </summary>
    Private Enum E_COLONNA_RISULTATI_INVOLUCRO
        ''' <summary>
        ''' Narrow leading gap column, 8 pixels wide, which no row writer ever borders.
        ''' </summary>
        SPAZIO_INIZIO = 1
        ZONA = 2
        ''' <summary>
        ''' Gap of 10 pixels between the name box and the value box; it gets no borders, so the two
        ''' boxes stay visually apart.
        ''' </summary>
        Spazio_1 = 3
        ''' <summary>
        ''' First value column; its dark left border opens the value box in every table and in every
        ''' header.
        ''' </summary>
        Qd = 4
        Qg = 5
        Qu = 6
        Qa = 7
        Qr = 8
        ''' <summary>
        ''' The last three columns are filled only in the exchange tables; the gains tables leave
        ''' them empty and unboxed.
        ''' </summary>
        QH_tr = 9
        QH_ve = 10
        QH_ht_RIF = 11
    End Enum

    ''' <summary>
    ''' True while New_Load fills cmbUI_Involucro. Both the unit combo handler and Mostra return at
    ''' once while it is set, so filling the combo does not redraw against a half-loaded state.
    ''' </summary>
    Private StoCaricando As Boolean
    ''' <summary>
    ''' Raised only inside initform, so selecting index 0 of cmbInvolucro_TutteZone_SoloUna during
    ''' setup updates the zone picker's Enabled state but does not call Mostra.
    ''' </summary>
    Private pesci As Boolean
    ''' <summary>
    ''' Receives the InfoAggiuntiva of the selected unit item. The rendering code in this class
    ''' reads ClGlobal.edificio.UnitàImmobiliari by the combo's SelectedIndex rather than this
    ''' value.
    ''' </summary>
    Public Property GUID_EI_Involucro As String = ""
    ''' <summary>
    ''' Chooses where results come from: True reads them from frmDiagnosi, False from
    ''' ctrRisultati_Legge90 for the selected unit's GUID.
    ''' </summary>
    Public Property Diagnosi As Boolean = False
    ''' <summary>
    ''' Number of grid columns. InitGrid and every per-column border loop use it, so it has to equal
    ''' the last E_COLONNA_RISULTATI_INVOLUCRO value.
    ''' </summary>
    Private nColonneTotali_RisultatiInvolucro As Integer = 11
    ''' <summary>
    ''' Row cursor shared by all table writers. InitGrid resets it to 1, and the title and row
    ''' helpers receive it when rows are added. Every cell write targets its current value, and it
    ''' is public so callers can see how far the grid extends.
    ''' </summary>
    Public nRigaRisultatiInvolucro As Integer = 1
    ''' <summary>
    ''' Created in code by initform rather than by the designer, docked into PanelGrafici_Involucro,
    ''' and emptied and refilled on every rebuild.
    ''' </summary>
    Friend WithEvents ChartJS_Involucro As ctrChartJS

#Region "VISIBLE"
    ''' <summary>
    ''' Exposes the visibility of ToolStrip_GridInvolucro. The constructor hides the toolbar, so it
    ''' stays hidden until a host sets this to True.
    ''' </summary>
    Public Property ToolStripVisible As Boolean
        Get
            Return ToolStrip_GridInvolucro.Visible
        End Get
        Set(value As Boolean)
            ToolStrip_GridInvolucro.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' When True, header captions and legend symbols switch to the alternative notation chosen by
    ''' ClGlobal.prog.IsCalcolatoMotoreCENED2. The numbers written into the cells are the same in
    ''' both notations.
    ''' </summary>
    Private ReadOnly Property IsLombardia As Boolean
        Get
            Return ClGlobal.prog.IsCalcolatoMotoreCENED2
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Order matters here. InitializeComponent must create the designer controls before initform
    ''' configures them and adds the chart. The toolbar is hidden last, overriding the designer
    ''' setting.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        initform()

        ToolStrip_GridInvolucro.Visible = False
    End Sub

    ''' <summary>
    ''' Reapplies the column widths on every resize, because they are fixed pixel sizes set through
    ''' the grid model.
    ''' </summary>
    Private Sub ctrRisultati_Involucro_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ResizeColonne_RisultatiInvolucro()
    End Sub

    ''' <summary>
    ''' Ignored while New_Load is filling the combo. If the selected item is not a
    ''' clElementoComboInfoAggiuntiva, the cast raises an error. On Error Resume Next then skips the
    ''' assignment, and Mostra still runs.
    ''' </summary>
    Private Sub cmbUI_Involucro_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbUI_Involucro.SelectedIndexChanged
        On Error Resume Next
        If StoCaricando Then Exit Sub
        GUID_EI_Involucro = CType(cmbUI_Involucro.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        ' Redraws for the newly chosen unit; the tables, the zone list and the chart all depend on
        ' cmbUI_Involucro.SelectedIndex.
        Mostra()
    End Sub
    ''' <summary>
    ''' Index 0 means all zones and index 1 means one zone. For one zone, Tag "A" makes the reset to
    ''' -1 silent, then Tag "" lets the move to index 0 fire
    ''' cmbInvolucro_QualeZona_SelectedIndexChanged, which redraws for the first zone in the list.
    ''' For all zones, Tag "A" makes Mostra clear and refill the zone list, because only Tag "B"
    ''' keeps it.
    ''' </summary>
    Private Sub cmbInvolucro_TutteZone_SoloUna_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbInvolucro_TutteZone_SoloUna.SelectedIndexChanged
        On Error Resume Next

        ' This runs before the pesci check, even during initform, so the picker's Enabled state
        ' always follows this combo.
        cmbInvolucro_QualeZona.Enabled = cmbInvolucro_TutteZone_SoloUna.SelectedIndex = 1

        If pesci Then Exit Sub
        If cmbInvolucro_QualeZona.Enabled Then
            cmbInvolucro_QualeZona.Tag = "A"
            cmbInvolucro_QualeZona.SelectedIndex = -1
            cmbInvolucro_QualeZona.Tag = ""
            ' If the picker has no items yet, this assignment raises an error that On Error Resume
            ' Next skips, and no redraw follows.
            cmbInvolucro_QualeZona.SelectedIndex = 0
        Else
            cmbInvolucro_QualeZona.Tag = "A"
            Mostra()
        End If
    End Sub
    ''' <summary>
    ''' Tag "A" marks selections made by code, and those are ignored. A user pick sets Tag "B"
    ''' before Mostra, so Mostra_RisultatiInvolucro_2013 keeps the current zone list and its
    ''' selection instead of clearing and refilling it. The rebuild sets the Tag back to "" when it
    ''' ends.
    ''' </summary>
    Private Sub cmbInvolucro_QualeZona_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbInvolucro_QualeZona.SelectedIndexChanged
        On Error Resume Next
        If cmbInvolucro_QualeZona.Tag = "A" Then Exit Sub
        cmbInvolucro_QualeZona.Tag = "B"
        Mostra()
    End Sub
    ''' <summary>
    ''' Draws a rectangle one pixel high along the bottom edge of PanelGrafico. Sender is
    ''' late-bound, so Height and Width are resolved at run time. PanelUI_Involucro_Paint also
    ''' handles this panel's Paint event and draws the same edge.
    ''' </summary>
    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrafico.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, sender.Height - 1, sender.Width - 1, 1)
    End Sub

    ''' <summary>
    ''' Appends one grid row through the Griglia helpers and passes them the shared cursor. The
    ''' piccola flag selects the small-row variant.
    ''' </summary>
    Private Sub aggiungiRiga_RisultatiInvolucro(Optional piccola As Boolean = False)
        If piccola Then
            Griglia.AggiungiRigaPiccola(GridRisultatiInvolucro, nRigaRisultatiInvolucro)
        Else
            Griglia.AggiungiRiga(GridRisultatiInvolucro, nRigaRisultatiInvolucro)
        End If
    End Sub

#Region "GRAFICO JS"
    ''' <summary>
    ''' Runs once, from the constructor. The pesci flag is raised for the whole setup, so the
    ''' initial mode selection does not trigger a redraw before any data exists. If a step fails, On
    ''' Error Resume Next continues with the next step, so pesci is still cleared at the end.
    ''' </summary>
    Private Sub initform()
        On Error Resume Next
        pesci = True

        ToolStrip_GridInvolucro.Renderer = New MyRendererToolbarPiatta

        ' Shows the chart panel and expands the second split panel. New_Load later decides whether
        ' the first panel, which holds the unit chooser, collapses.
        PanelGrafico.Visible = True
        SplitContainer_Involucro.Panel2Collapsed = False

        InitGrid(GridRisultatiInvolucro)

        cmbInvolucro_TutteZone_SoloUna.Items.Clear()
        cmbInvolucro_TutteZone_SoloUna.Items.Add(My.Resources.Tutte_le_zone)
        cmbInvolucro_TutteZone_SoloUna.Items.Add(My.Resources.Solo_una_zona)
        ' Index 0 is the all-zones entry. With pesci True, the handler only disables the zone
        ' picker.
        cmbInvolucro_TutteZone_SoloUna.SelectedIndex = 0

        ChartJS_Involucro = New ctrChartJS
        ' Reads resources through a manager for this class, so the chart's localized properties
        ' come from the same resource set as the designer-created controls.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrRisultati_Involucro))
        '
        'ctrChartJS1
        '
        resources.ApplyResources(ChartJS_Involucro, "ChartJS_Involucro")
        ChartJS_Involucro.BackColor = System.Drawing.Color.White
        ChartJS_Involucro.Bordo = False
        ChartJS_Involucro.Dock = System.Windows.Forms.DockStyle.Fill
        ChartJS_Involucro.Name = "ChartJS_Involucro"
        PanelGrafici_Involucro.Controls.Add(ChartJS_Involucro)

        pesci = False
    End Sub

#End Region

    ''' <summary>
    ''' Public refresh entry point, skipped while New_Load is running. After the rebuild, the grid
    ''' is made as tall as all its rows, using row 1's height for every row, plus 20 pixels. For
    ''' example, 70 rows of 17 pixels give 70 × 17 + 20 = 1210, so the whole table shows without the
    ''' grid scrolling itself.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        If StoCaricando Then Exit Sub
        Mostra_RisultatiInvolucro_2013()
        GridRisultatiInvolucro.Height = GridRisultatiInvolucro.RowCount * GridRisultatiInvolucro.RowHeights(1) + 20
    End Sub

    ''' <summary>
    ''' Resets the grid to an empty read-only table. The Griglia helpers apply colours and clear the
    ''' contents. Column 2 is left-aligned because it holds names and symbols. Hiding column 0 and
    ''' row 0 keeps the Syncfusion header cells out of view. RowCount and the shared cursor both
    ''' return to 1, so every rebuild starts writing at row 1. BeginUpdate and EndUpdate make the
    ''' grid repaint once.
    ''' </summary>
    Private Sub InitGrid(grid As GridControl)
        On Error Resume Next

        grid.BeginUpdate()

        Griglia.initGriglia(grid, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(grid)
        ' The built-in grid lines are off because every table draws its own borders, cell by cell,
        ' through the Riga*GrigioScuro and RigaSottoGrigia helpers.
        grid.Properties.DisplayHorzLines = False
        grid.Properties.DisplayVertLines = False

        Griglia.GrigliaDefaultAlignCenter(grid)
        grid.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left

        grid.ColCount = nColonneTotali_RisultatiInvolucro

        nRigaRisultatiInvolucro = 1
        grid.RowCount = nRigaRisultatiInvolucro

        grid.HideCols(0) = True
        grid.HideRows(0) = True

        ' Every column gets the Static cell type and is ReadOnly, so no cell can be edited.
        For c As Integer = 1 To grid.ColCount
            grid.Model.ColStyles(c).CellType = "Static"
            grid.Model.ColStyles(c).ReadOnly = True
        Next

        ' Attaches ImageList1 to the Standard base style, so any cell can show an image from that
        ' list by index.
        grid.BaseStylesMap("Standard").StyleInfo.ImageList = ImageList1

        ResizeColonne_RisultatiInvolucro()

        grid.EndUpdate()
    End Sub
    ''' <summary>
    ''' Must run before Mostra can show anything. It fills cmbUI_Involucro through ClGlobal.edificio
    ''' and selects the first unit. It also empties the chart and points its file name into
    ''' ClGlobal.folderTemp. StoCaricando stays raised for the whole fill, so the combo's change
    ''' event and Mostra return early. The single Mostra at the end then draws once.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        StoCaricando = True
        ClGlobal.edificio.CaricaInCombo_Certificazione_Riscaldamento_2013(ClGlobal.prog, cmbUI_Involucro, False)
        ' Index 0 is selected while StoCaricando is still True, so the resulting change event is
        ' ignored.
        cmbUI_Involucro.SelectedIndex = 0

        ' ClGlobal.edificio decides, from the filled combo, whether the unit chooser panel is
        ' collapsed. The splitter is then fixed so the user cannot drag it.
        SplitContainer_Involucro.Panel1Collapsed = ClGlobal.edificio.Nascondo_Scelta_UI_Certificazione_Riscaldamento(cmbUI_Involucro)
        SplitContainer_Involucro.IsSplitterFixed = True

        ChartJS_Involucro.SvuotaGrafico()
        ChartJS_Involucro.NomeFile = System.IO.Path.Combine(ClGlobal.folderTemp, "RISULTATI_CHART_INVOLUCRO.html")

        StoCaricando = False

        Mostra()
    End Sub

    ''' <summary>
    ''' Sets fixed pixel widths: 8 for the leading gap, 272 for names, 10 for the gap before the
    ''' data, and 80 for each of the eight value columns, 930 pixels in all. Called from InitGrid
    ''' and on every Resize.
    ''' </summary>
    Private Sub ResizeColonne_RisultatiInvolucro()
        On Error Resume Next
        GridRisultatiInvolucro.BeginUpdate()
        GridRisultatiInvolucro.Model.ColWidths.SetSize(1, 8)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.ZONA, 272)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1, 10)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Qd, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Qg, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Qu, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Qa, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.Qr, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.QH_tr, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.QH_ve, 80)
        GridRisultatiInvolucro.Model.ColWidths.SetSize(E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF, 80)
        GridRisultatiInvolucro.EndUpdate()

        GridRisultatiInvolucro.Refresh()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and the chart from scratch. Four tables follow in a fixed order: heating
    ''' exchanges, heating gains and need, cooling exchanges, cooling gains and need. Each table has
    ''' a title, a header, one row per shown zone and a bold total, and the legend closes the grid.
    ''' Zone rows and totals are written only when ClGlobal.prog.IstanzaProprieta.gb_numZone is
    ''' above 0; otherwise each table keeps only its title and header. Because of On Error Resume
    ''' Next, a failing cell write leaves that cell blank instead of stopping the rebuild.
    ''' </summary>
    Public Sub Mostra_RisultatiInvolucro_2013()
        On Error Resume Next

        ' Alternates the light fill from one zone row to the next and resets to False at each
        ' table, so every table's first zone row is unshaded. With three zones the rows go
        ' unshaded, shaded, unshaded, and the total row, which takes the toggled value, is shaded.
        Dim StoOmbreggiato As Boolean
        ' SelectedIndex is used directly as an index into ClGlobal.edificio.UnitàImmobiliari, so
        ' the combo's order must match that list.
        Dim GUID_UI As String = ClGlobal.edificio.UnitàImmobiliari(cmbUI_Involucro.SelectedIndex).GUID

        Dim clIn As clSalvataggio_Involucro_2013
        If Diagnosi Then
            clIn = frmDiagnosi.GetDettagliInvolucro()
        Else
            clIn = ctrRisultati_Legge90.GetDettagliInvolucro(GUID_UI)
        End If

        ' InitGrid also resets nRigaRisultatiInvolucro to 1, so the title below lands on the first
        ' row.
        InitGrid(GridRisultatiInvolucro)

        ChartJS_Involucro.SvuotaGrafico()

        GridRisultatiInvolucro.VScrollBehavior = GridScrollbarMode.Standard
        ' BeginUpdate suspends painting for the whole rebuild; the matching EndUpdate further down
        ' repaints once.
        GridRisultatiInvolucro.BeginUpdate()

        ' Titles span columns 2 to 11, the full width after the leading gap.
        Titolo_Verde(GridRisultatiInvolucro, My.Resources.Dettagli_del_fabbisogno_termic, nRigaRisultatiInvolucro, 2, 11)
        ' Unless this redraw came from a user zone pick (Tag "B"), the zone list is emptied and
        ' refilled during the first table. Tag "A" keeps the clearing, and any selection change it
        ' causes, from re-entering Mostra.
        If cmbInvolucro_QualeZona.Tag <> "B" Then
            cmbInvolucro_QualeZona.Items.Clear()
            cmbInvolucro_QualeZona.Tag = "A"
        End If

        Titolo_SenzaRettangolo(GridRisultatiInvolucro, My.Resources.Stagione_di_riscaldamento_scam, nRigaRisultatiInvolucro, 2, 11, True)
        RigaIntestazioniColonne_RisultatiInvolucro(E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_SCAMBI_TERMICI)
        aggiungiRiga_RisultatiInvolucro()

        If ClGlobal.prog.IstanzaProprieta.gb_numZone > 0 Then
            StoOmbreggiato = False
            For Each ZR As clZonaRiscaldata_11300 In CType(clIn.outINV_ZoneRiscaldate, List(Of clZonaRiscaldata_11300))
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse ZR.GUID_UI = GUID_UI Then
                    ' Zone names are added only in this first table, in the same order and under
                    ' the same filter as the rows. The picker therefore lists exactly the zones
                    ' shown.
                    If cmbInvolucro_QualeZona.Tag <> "B" Then
                        cmbInvolucro_QualeZona.Items.Add(ZR.Descrizione)
                    End If

                    ' Each row writer fills the current cursor row, and aggiungiRiga then moves
                    ' on. For that reason the writers never add rows themselves.
                    RisultatiInvolucro_Riscaldamento_ScambiTermici(ZR, StoOmbreggiato)
                    aggiungiRiga_RisultatiInvolucro()

                    StoOmbreggiato = Not StoOmbreggiato
                End If
            Next

            ' The total applies its own unit filter, read again from cmbUI_Involucro, and sums
            ' every matching zone. Its first argument is passed as Nothing.
            RisultatiInvolucro_Riscaldamento_ScambiTermici_Totale(Nothing, clIn.outINV_ZoneRiscaldate, StoOmbreggiato)
            aggiungiRiga_RisultatiInvolucro()
        End If

        ' Same pattern for the heating gains and need table. The zone list is not touched again
        ' here or in the later tables.
        Titolo_SenzaRettangolo(GridRisultatiInvolucro, My.Resources.Stagione_di_riscaldamento_appo, nRigaRisultatiInvolucro, 2, 11, True)
        RigaIntestazioniColonne_RisultatiInvolucro(E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA)
        aggiungiRiga_RisultatiInvolucro()
        If ClGlobal.prog.IstanzaProprieta.gb_numZone > 0 Then
            StoOmbreggiato = False
            For Each ZR As clZonaRiscaldata_11300 In CType(clIn.outINV_ZoneRiscaldate, List(Of clZonaRiscaldata_11300))
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse ZR.GUID_UI = GUID_UI Then
                    RisultatiInvolucro_Riscaldamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica(ZR, StoOmbreggiato)
                    aggiungiRiga_RisultatiInvolucro()

                    StoOmbreggiato = Not StoOmbreggiato
                End If
            Next

            RisultatiInvolucro_Riscaldamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica_Totale(Nothing, clIn.outINV_ZoneRiscaldate, StoOmbreggiato)
            aggiungiRiga_RisultatiInvolucro()
        End If

        ' Same pattern for the cooling season, still reading the zones of outINV_ZoneRiscaldate
        ' but taking their risultatiC values.
        Titolo_SenzaRettangolo(GridRisultatiInvolucro, My.Resources.Stagione_di_raffrescamento_sca, nRigaRisultatiInvolucro, 2, 11, True)
        RigaIntestazioniColonne_RisultatiInvolucro(E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RAFFRESCAMENTO_SCAMBI_TERMICI)
        aggiungiRiga_RisultatiInvolucro()
        If ClGlobal.prog.IstanzaProprieta.gb_numZone > 0 Then
            StoOmbreggiato = False
            For Each ZR As clZonaRiscaldata_11300 In CType(clIn.outINV_ZoneRiscaldate, List(Of clZonaRiscaldata_11300))
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse ZR.GUID_UI = GUID_UI Then
                    RisultatiInvolucro_Raffrescamento_ScambiTermici(ZR, StoOmbreggiato)
                    aggiungiRiga_RisultatiInvolucro()

                    StoOmbreggiato = Not StoOmbreggiato
                End If
            Next

            RisultatiInvolucro_Raffrescamento_ScambiTermici_Totale(Nothing, clIn.outINV_ZoneRiscaldate, StoOmbreggiato)
            aggiungiRiga_RisultatiInvolucro()
        End If

        ' Last table: cooling gains and need. It uses the five-column layout, like the heating
        ' gains table.
        Titolo_SenzaRettangolo(GridRisultatiInvolucro, My.Resources.Stagione_di_raffrescamento_app, nRigaRisultatiInvolucro, 2, 11, True)
        RigaIntestazioniColonne_RisultatiInvolucro(E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RAFFRESCAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA)
        aggiungiRiga_RisultatiInvolucro()
        If ClGlobal.prog.IstanzaProprieta.gb_numZone > 0 Then
            StoOmbreggiato = False
            For Each ZR As clZonaRiscaldata_11300 In CType(clIn.outINV_ZoneRiscaldate, List(Of clZonaRiscaldata_11300))
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse ZR.GUID_UI = GUID_UI Then
                    RisultatiInvolucro_Raffrescamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica(ZR, StoOmbreggiato)
                    aggiungiRiga_RisultatiInvolucro()

                    StoOmbreggiato = Not StoOmbreggiato
                End If
            Next

            RisultatiInvolucro_Raffrescamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica_Totale(Nothing, clIn.outINV_ZoneRiscaldate, StoOmbreggiato)
            aggiungiRiga_RisultatiInvolucro()
        End If

        ' The legend adds its own rows after the four tables, so nRigaRisultatiInvolucro ends on
        ' the last legend row, and the export later relies on that row.
        RisultatiInvolucro_Legenda()

        GridRisultatiInvolucro.EndUpdate()
        ' DoEvents lets the grid paint before the chart is built. It also runs any queued events,
        ' which can re-enter this control's handlers.
        GridRisultatiInvolucro.Visible = True
        Application.DoEvents()

        ' On a first draw with no mode chosen, selecting index 0 fires the mode handler, which
        ' calls Mostra again and builds the chart in that nested pass. Otherwise the zone picker
        ' gets a default selection, which is silent while Tag is "A", and the chart is drawn from
        ' the same results.
        If cmbInvolucro_TutteZone_SoloUna.SelectedIndex = -1 Then
            cmbInvolucro_TutteZone_SoloUna.SelectedIndex = 0
        Else
            If cmbInvolucro_QualeZona.SelectedIndex = -1 Then cmbInvolucro_QualeZona.SelectedIndex = 0
            Grafici_Involucro(Nothing, clIn.outINV_ZoneRiscaldate)
        End If

        ' Clearing the Tag re-arms cmbInvolucro_QualeZona_SelectedIndexChanged for the next user
        ' pick.
        cmbInvolucro_QualeZona.Tag = ""

        GridRisultatiInvolucro.Focus() ' così il focus è subito sulla griglia
        Me.Panel_Involucro.ScrollControlIntoView(ChartJS_Involucro) ' senza questo mi srolla giu e prende pure il grafico

    End Sub
    ''' <summary>
    ''' Writes the bold cooling-exchange total. Each of the eight seasonal risultatiC values is
    ''' summed over the filtered zones, then divided by 3.6 once and formatted with two decimals and
    ''' group separators. For example, zones with Qd 180 and 54 give (180 + 54) / 3.6 = 65, shown as
    ''' 65.00. The borders match the zone rows except for a dark bottom line that closes the table.
    ''' </summary>
    Private Sub RisultatiInvolucro_Raffrescamento_ScambiTermici_Totale(ByVal istanza11300 As cl11300, ByVal Zone As clCollezione_ZoneRiscaldate, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim strnomeUI_Gest As String = ""
        Dim Qds, Qgs, Qus, Qas, Qrs, QC_trs, QCv_EFFs, QC_ht_EFFs As Double

        strnomeUI_Gest = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID

        Dim mostro As Boolean
        ' Zones that fail the filter add nothing. If no zone matches, every sum stays 0 and the
        ' row shows 0.00 in each value column.
        For Each ZR As clZonaRiscaldata_11300 In CType(Zone, List(Of clZonaRiscaldata_11300))
            mostro = False
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                mostro = True
            Else
                ' With non-centralized heating, only zones of the unit selected in cmbUI_Involucro
                ' are kept, and the unit lookup is repeated for every zone.
                mostro = (ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID)
            End If

            If mostro Then
                Qds += ZR.outINV.risultatiC.Qd_Stagionale
                Qgs += ZR.outINV.risultatiC.Qg_Stagionale
                Qus += ZR.outINV.risultatiC.Qu_Stagionale
                Qas += ZR.outINV.risultatiC.Qa_Stagionale
                Qrs += ZR.outINV.risultatiC.Qr_Stagionale
                QC_trs += ZR.outINV.risultatiC.QC_tr_Stagionale
                QCv_EFFs += ZR.outINV.risultatiC.QCv_EFF_Stagionale
                QC_ht_EFFs += ZR.outINV.risultatiC.QC_ht_EFF_Stagionale
            End If
        Next

        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = My.Resources.Totale
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qds / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qgs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qus / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qas / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(Qrs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = Format(QC_trs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = Format(QCv_EFFs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = Format(QC_ht_EFFs / 3.6, "#,##0.00")

        ' Bold is set on the whole row style, so the gap columns of this row are bold as well.
        GridRisultatiInvolucro.RowStyles(nRigaRisultatiInvolucro).Font.Bold = True

        ' Border scheme shared by all row writers. A dark left line at ZONA and at Qd opens the
        ' name box and the value box. Every column except the gaps 1 and 3 gets a dark right line
        ' and a bottom line, plus the light fill when backColor_Grigio is set. Every column except
        ' ZONA is right-aligned, including the empty gaps.
        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub

    ''' <summary>
    ''' Writes one cooling-exchange row for a zone: its eight seasonal risultatiC values, each
    ''' divided by 3.6 and shown with two decimals. The bottom border is the lighter
    ''' RigaSottoGrigia, which leaves the dark closing line to the total.
    ''' </summary>
    Private Sub RisultatiInvolucro_Raffrescamento_ScambiTermici(ByVal ZR As clZonaRiscaldata_11300, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim Qds, Qgs, Qus, Qas, Qrs, QC_trs, QCv_EFFs, QC_ht_EFFs As Double
        Dim nomeU As String = ""

        Qds = ZR.outINV.risultatiC.Qd_Stagionale
        Qgs = ZR.outINV.risultatiC.Qg_Stagionale
        Qus = ZR.outINV.risultatiC.Qu_Stagionale
        Qas = ZR.outINV.risultatiC.Qa_Stagionale
        Qrs = ZR.outINV.risultatiC.Qr_Stagionale

        QC_trs = ZR.outINV.risultatiC.QC_tr_Stagionale
        QCv_EFFs = ZR.outINV.risultatiC.QCv_EFF_Stagionale
        QC_ht_EFFs = ZR.outINV.risultatiC.QC_ht_EFF_Stagionale

        ' A zone without a unit GUID gets the first unit's GUID. This writes into the zone object
        ' itself, so the assigned value stays on the zone after the grid is drawn.
        If ZR.GUID_UI = "" Then ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        nomeU = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome
        ' The label joins unit name and zone description with a slash; a unit named U1 with zone
        ' Z1 shows as U1/Z1.
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = nomeU & "/" & ZR.Descrizione
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qds / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qgs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qus / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qas / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(Qrs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = Format(QC_trs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = Format(QCv_EFFs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = Format(QC_ht_EFFs / 3.6, "#,##0.00")


        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub

    ''' <summary>
    ''' Same summing, 3.6 division and border scheme as the cooling total, but it reads the heating
    ''' results in risultatiH, including the QH_* fields.
    ''' </summary>
    Private Sub RisultatiInvolucro_Riscaldamento_ScambiTermici_Totale(ByVal istanza11300 As cl11300, ByVal Zone As clCollezione_ZoneRiscaldate, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim Qds, Qgs, Qus, Qas, Qrs, QH_trs, QHv_EFFs, QH_ht_EFFs As Double

        Dim mostro As Boolean
        For Each ZR As clZonaRiscaldata_11300 In CType(Zone, List(Of clZonaRiscaldata_11300))
            mostro = False
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                mostro = True
            Else
                mostro = (ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID)
            End If

            If mostro Then
                Qds += ZR.outINV.risultatiH.Qd_Stagionale
                Qgs += ZR.outINV.risultatiH.Qg_Stagionale
                Qus += ZR.outINV.risultatiH.Qu_Stagionale
                Qas += ZR.outINV.risultatiH.Qa_Stagionale
                Qrs += ZR.outINV.risultatiH.Qr_Stagionale
                QH_trs += ZR.outINV.risultatiH.QH_tr_Stagionale
                QHv_EFFs += ZR.outINV.risultatiH.QHv_EFF_Stagionale
                QH_ht_EFFs += ZR.outINV.risultatiH.QH_ht_EFF_Stagionale
            End If
        Next

        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = My.Resources.Totale
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qds / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qgs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qus / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qas / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(Qrs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = Format(QH_trs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = Format(QHv_EFFs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = Format(QH_ht_EFFs / 3.6, "#,##0.00")

        GridRisultatiInvolucro.RowStyles(nRigaRisultatiInvolucro).Font.Bold = True

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub
    ''' <summary>
    ''' Heating counterpart of the cooling-exchange row. It reads risultatiH and uses the same
    ''' unit-GUID default, label format and light bottom border.
    ''' </summary>
    Private Sub RisultatiInvolucro_Riscaldamento_ScambiTermici(ByVal ZR As clZonaRiscaldata_11300, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim Qds, Qgs, Qus, Qas, Qrs, QH_trs, QHv_EFFs, QH_ht_EFFs As Double
        Dim nomeU As String = ""

        Qds = ZR.outINV.risultatiH.Qd_Stagionale
        Qgs = ZR.outINV.risultatiH.Qg_Stagionale
        Qus = ZR.outINV.risultatiH.Qu_Stagionale
        Qas = ZR.outINV.risultatiH.Qa_Stagionale
        Qrs = ZR.outINV.risultatiH.Qr_Stagionale

        QH_trs = ZR.outINV.risultatiH.QH_tr_Stagionale
        QHv_EFFs = ZR.outINV.risultatiH.QHv_EFF_Stagionale
        QH_ht_EFFs = ZR.outINV.risultatiH.QH_ht_EFF_Stagionale

        If ZR.GUID_UI = "" Then ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        nomeU = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = nomeU & "/" & ZR.Descrizione
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qds / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qgs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qus / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qas / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(Qrs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = Format(QH_trs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = Format(QHv_EFFs / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = Format(QH_ht_EFFs / 3.6, "#,##0.00")

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub

    ''' <summary>
    ''' Sums the five cooling gain and need values over the filtered zones. The slots are reused: Qd
    ''' gets Qsol_e, Qg gets Qsol_i, Qu gets Qi, Qa gets Qgn and Qr gets QC_nd, matching the
    ''' captions from RigaIntestazioniColonne_RisultatiInvolucro. The write order therefore differs
    ''' from the declaration order, in which Qgns comes before Qis.
    ''' </summary>
    Private Sub RisultatiInvolucro_Raffrescamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica_Totale(ByVal istanza11300 As cl11300, ByVal Zone As clCollezione_ZoneRiscaldate, backColor_Grigio As Boolean)
        Dim Qsol_es, Qsol_is, Qgns, Qis, QC_nds As Double
        On Error Resume Next

        Dim mostro As Boolean
        For Each ZR As clZonaRiscaldata_11300 In CType(Zone, List(Of clZonaRiscaldata_11300))
            mostro = False
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                mostro = True
            Else
                mostro = (ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID)
            End If

            If mostro Then
                Qsol_es += ZR.outINV.risultatiC.Qsol_e_Stagionale
                Qsol_is += ZR.outINV.risultatiC.Qsol_i_Stagionale
                Qgns += ZR.outINV.risultatiC.Qgn_Stagionale
                Qis += ZR.outINV.risultatiC.Qi_Stagionale
                QC_nds += ZR.outINV.risultatiC.QC_nd_Stagionale
            End If
        Next

        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = My.Resources.Totale
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qsol_es / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qsol_is / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qis / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qgns / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(QC_nds / 3.6, "#,##0.00")

        GridRisultatiInvolucro.RowStyles(nRigaRisultatiInvolucro).Font.Bold = True

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            ' The extra test c <= Qr limits borders and fill to column 2 and columns 4 to 8, so
            ' the empty columns 9 to 11 stay unboxed.
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 AndAlso c <= E_COLONNA_RISULTATI_INVOLUCRO.Qr Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub
    ''' <summary>
    ''' Writes one zone's cooling gains and need directly from risultatiC, each divided by 3.6, into
    ''' the same slots as the total. It uses a light bottom border and draws borders only up to Qr.
    ''' </summary>
    Private Sub RisultatiInvolucro_Raffrescamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica(ByVal ZR As clZonaRiscaldata_11300, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim nomeU As String = ""

        If ZR.GUID_UI = "" Then ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        nomeU = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = nomeU & "/" & ZR.Descrizione
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(ZR.outINV.risultatiC.Qsol_e_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(ZR.outINV.risultatiC.Qsol_i_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(ZR.outINV.risultatiC.Qi_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(ZR.outINV.risultatiC.Qgn_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(ZR.outINV.risultatiC.QC_nd_Stagionale / 3.6, "#,##0.00")

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 AndAlso c <= E_COLONNA_RISULTATI_INVOLUCRO.Qr Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub
    ''' <summary>
    ''' Heating counterpart of the cooling gains total. It sums risultatiH, and QH_nd lands in the
    ''' Qr slot under the need caption.
    ''' </summary>
    Private Sub RisultatiInvolucro_Riscaldamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica_Totale(ByVal istanza11300 As cl11300, ByVal Zone As clCollezione_ZoneRiscaldate, backColor_Grigio As Boolean)
        Dim Qsol_es, Qsol_is, Qgns, Qis, QH_nds As Double
        On Error Resume Next

        Dim mostro As Boolean
        For Each ZR As clZonaRiscaldata_11300 In CType(Zone, List(Of clZonaRiscaldata_11300))
            mostro = False
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                mostro = True
            Else
                mostro = (ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID)
            End If

            If mostro Then
                Qsol_es += ZR.outINV.risultatiH.Qsol_e_Stagionale
                Qsol_is += ZR.outINV.risultatiH.Qsol_i_Stagionale
                Qgns += ZR.outINV.risultatiH.Qgn_Stagionale
                Qis += ZR.outINV.risultatiH.Qi_Stagionale
                QH_nds += ZR.outINV.risultatiH.QH_nd_Stagionale
            End If
        Next

        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = My.Resources.Totale
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(Qsol_es / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(Qsol_is / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(Qis / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(Qgns / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(QH_nds / 3.6, "#,##0.00")

        GridRisultatiInvolucro.RowStyles(nRigaRisultatiInvolucro).Font.Bold = True

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 AndAlso c <= E_COLONNA_RISULTATI_INVOLUCRO.Qr Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub
    ''' <summary>
    ''' Heating counterpart of the cooling gains row. It reads risultatiH and shares the slot
    ''' mapping and the unit-GUID default.
    ''' </summary>
    Private Sub RisultatiInvolucro_Riscaldamento_ApportiGratuitiFabbisognoIdealeEnergiaTermica(ByVal ZR As clZonaRiscaldata_11300, backColor_Grigio As Boolean)
        On Error Resume Next
        Dim nomeU As String = ""

        If ZR.GUID_UI = "" Then ZR.GUID_UI = ClGlobal.edificio.UnitàImmobiliari(0).GUID
        nomeU = ClGlobal.edificio.GetUnitàImmobiliare(ZR.GUID_UI).Nome
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = nomeU & "/" & ZR.Descrizione
        'Qh
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = Format(ZR.outINV.risultatiH.Qsol_e_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = Format(ZR.outINV.risultatiH.Qsol_i_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = Format(ZR.outINV.risultatiH.Qi_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = Format(ZR.outINV.risultatiH.Qgn_Stagionale / 3.6, "#,##0.00")
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = Format(ZR.outINV.risultatiH.QH_nd_Stagionale / 3.6, "#,##0.00")

        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            If c <> E_COLONNA_RISULTATI_INVOLUCRO.SPAZIO_INIZIO AndAlso c <> E_COLONNA_RISULTATI_INVOLUCRO.Spazio_1 AndAlso c <= E_COLONNA_RISULTATI_INVOLUCRO.Qr Then
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                If backColor_Grigio Then RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If c <> E_COLONNA_RISULTATI_INVOLUCRO.ZONA Then GridRisultatiInvolucro(nRigaRisultatiInvolucro, c).HorizontalAlignment = GridHorizontalAlignment.Right

        Next

    End Sub
    ''' <summary>
    ''' Appends the legend below the tables: a title across columns 2 to 11, a dark line under its
    ''' name cell, then one row per symbol. The symbols follow the same IsLombardia choice as the
    ''' headers, so a caption and its legend entry always change together. Three leading spaces
    ''' indent each symbol, and the final cooling-need row passes True to close the box.
    ''' </summary>
    Private Sub RisultatiInvolucro_Legenda()
        On Error Resume Next
        Titolo_SenzaRettangolo(GridRisultatiInvolucro, My.Resources.Legenda0, nRigaRisultatiInvolucro, 2, 11, False)
        RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA)

        RigaLegenda_RisultatiInvolucro("   Qd", My.Resources._Energia_scambiata_per_trasmis)
        RigaLegenda_RisultatiInvolucro("   Qg", My.Resources._Energia_scambiata_per_trasmis0)
        RigaLegenda_RisultatiInvolucro("   Qu", My.Resources._Energia_scambiata_per_trasmis1)
        RigaLegenda_RisultatiInvolucro("   Qa", My.Resources._Energia_scambiata_per_trasmis2)
        ' Under IsLombardia the symbol for the Qr quantity becomes ΔQT,R; the description resource
        ' is the same in both notations.
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "ΔQT,R", "Qr"), My.Resources._Extra_flusso_termico_per_radi)
        RigaLegenda_RisultatiInvolucro("   QH, tr", My.Resources._Energia_termica_scambiata_per)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "Qv,adj", "QH,ve"), My.Resources._Energia_termica_scambiata_per0)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QL,H,net,adj", "QH,ht"), My.Resources._Energia_termica_complessiva_s)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QSE", "Qsol,op"), My.Resources._Energia_dovuta_agli_apporti_s)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QSI", "Qsol,w"), My.Resources._Energia_dovuta_agli_apporti_s0)
        RigaLegenda_RisultatiInvolucro("   Qi", My.Resources._Energia_dovuta_agli_apporti_i)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QG", "Qgn"), My.Resources._Energia_dovuta_agli_apporti_t)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QNH,adj", "QH,nd"), My.Resources._Fabbisogno_ideale_di_energia_)

        RigaLegenda_RisultatiInvolucro("   QC,tr", My.Resources._Energia_termica_scambiata_per1)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "Qv,adj", "QC,ve"), My.Resources._Energia_termica_scambiata_per2)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QL,C,net,adj", "QC,ht"), My.Resources._Energia_termica_complessiva_s0)
        RigaLegenda_RisultatiInvolucro("   " & IIf(IsLombardia, "QNC,adj", "QC,nd"), My.Resources._Fabbisogno_ideale_di_energia_0, True)

    End Sub
    ''' <summary>
    ''' Builds one legend row. The symbol sits in the name column, boxed left and right. Columns 3
    ''' to 11 are merged into one covered range that holds the left-aligned description. Borders for
    ''' the merged block are set on cell 3, the cell that carries the range's content. The chiudi
    ''' flag chooses a dark bottom line for the last row and light lines for the others.
    ''' </summary>
    Private Sub RigaLegenda_RisultatiInvolucro(simbolo As String, legenda As String, Optional chiudi As Boolean = False)
        aggiungiRiga_RisultatiInvolucro()
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = simbolo
        RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA)
        RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA)
        If chiudi Then
            RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA)
        Else
            RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA)
        End If

        GridRisultatiInvolucro.CoveredRanges.Add(GridRangeInfo.Cells(nRigaRisultatiInvolucro, 3, nRigaRisultatiInvolucro, 11))
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, 3).Text = legenda
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, 3).HorizontalAlignment = GridHorizontalAlignment.Left
        RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, 3)
        If chiudi Then
            RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, 3)
        Else
            RigaSottoGrigia(GridRisultatiInvolucro, nRigaRisultatiInvolucro, 3)
        End If
    End Sub
    ''' <summary>
    ''' Adds a row and writes the column captions for the given table, with the unit/zone caption in
    ''' ZONA for all four tables. Exchange tables caption eight columns, with H or C on the last
    ''' three; gains tables caption five.
    ''' </summary>
    Private Sub RigaIntestazioniColonne_RisultatiInvolucro(tabella As E_TIPO_TABELLE_RISULTATI_INVOLUCRO)
        On Error Resume Next
        aggiungiRiga_RisultatiInvolucro()
        GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.ZONA).Text = My.Resources.Unità_immobiliare_Zona

        Select Case tabella
            '------------------------------------------------------------------------------------------------------------------------------
            'FONDAMENTALE CONTROLLARE APERTURA CHE USI LE STESSE COLONNE LOMBARDIA E NORMALE
            '------------------------------------------------------------------------------------------------------------------------------
            Case E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_SCAMBI_TERMICI, E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RAFFRESCAMENTO_SCAMBI_TERMICI
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = "Qd"
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = "Qg"
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = "Qu"
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = "Qa"
                ' Only the Qr caption changes under IsLombardia in the exchange tables; Qd to Qa
                ' keep the same symbols in both notations.
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = IIf(IsLombardia, "ΔQT,R", "Qr")
                If tabella = E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_SCAMBI_TERMICI Then
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = "QH,tr"
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = IIf(IsLombardia, "Qv,adj", "QH,ve")
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = IIf(IsLombardia, "QL,H,net,adj", "QH,ht")
                Else
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_tr).Text = "QC,tr"
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ve).Text = IIf(IsLombardia, "Qv,adj", "QC,ve")
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.QH_ht_RIF).Text = IIf(IsLombardia, "QL,C,net,adj", "QC,ht")
                End If

            Case E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA, E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RAFFRESCAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qd).Text = IIf(IsLombardia, "QSE", "Qsol,op")
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qg).Text = IIf(IsLombardia, "QSI", "Qsol,w")
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qu).Text = "Qi"
                GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qa).Text = IIf(IsLombardia, "QG", "Qgn")
                If tabella = E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_APPORTI_GRATUITI_FABB_IDEALE_ENERGIA_TERMICA Then
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = IIf(IsLombardia, "QNH,adj", "QH,nd")
                Else
                    GridRisultatiInvolucro(nRigaRisultatiInvolucro, E_COLONNA_RISULTATI_INVOLUCRO.Qr).Text = IIf(IsLombardia, "QNC,adj", "QC,nd")
                End If
        End Select

        ' Header styling. ZONA and Qd get a full dark box with fill, opening the name box and the
        ' value box. Exchange tables then box every column after Qd up to 11, while gains tables
        ' stop at Qr (8). Columns 1 and 3 get nothing, leaving the gaps.
        For c As Integer = 1 To nColonneTotali_RisultatiInvolucro
            If c = E_COLONNA_RISULTATI_INVOLUCRO.ZONA OrElse c = E_COLONNA_RISULTATI_INVOLUCRO.Qd Then
                RigaSinistraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSopraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
            End If

            If tabella = E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RAFFRESCAMENTO_SCAMBI_TERMICI OrElse tabella = E_TIPO_TABELLE_RISULTATI_INVOLUCRO.RISCALDAMENTO_SCAMBI_TERMICI Then
                If c > E_COLONNA_RISULTATI_INVOLUCRO.Qd Then
                    RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RigaSopraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                End If
            Else
                If c > E_COLONNA_RISULTATI_INVOLUCRO.Qd AndAlso c <= E_COLONNA_RISULTATI_INVOLUCRO.Qr Then
                    RigaDestraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RigaSopraGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RigaSottoGrigioScuro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                    RiempimentoGrigioChiaro(GridRisultatiInvolucro, nRigaRisultatiInvolucro, c)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the chart's two-season balance from the same results. Every list has two slots, 0 for
    ''' heating and 1 for cooling, and starts at zero. Transmission and ventilation add in heating
    ''' and subtract in cooling, while solar and internal gains do the reverse, so each quantity
    ''' plots with opposite signs in the two seasons. With the zone picker enabled, only the zone
    ''' whose description equals the picker's text is summed.
    ''' </summary>
    Private Sub Grafici_Involucro(ByVal istanza11300 As cl11300, ByVal Zone As clCollezione_ZoneRiscaldate)
        On Error Resume Next
        Dim descrizioneZona As String = ""
        ' prendo qst valori perchè in GridRisultatiInvolucro ci sono ripetuti
        Dim QHper_riscaldamento As New List(Of Double)(New Double(1) {})
        ' New Double(1) {} is a two-element array of zeros, so each list starts as [0, 0], and the
        ' indexed += and -= below work without any Add.
        Dim QHvper_riscaldamento As New List(Of Double)(New Double(1) {})
        Dim Qsol_e As New List(Of Double)(New Double(1) {})
        Dim Qsol_i As New List(Of Double)(New Double(1) {})
        Dim Qi As New List(Of Double)(New Double(1) {})
        Dim sfasamento_risc As Double, sfasamento_raffr As Double

        Dim GUID_UI As String = ClGlobal.edificio.UnitàImmobiliari(Me.cmbUI_Involucro.SelectedIndex).GUID

        For Each ZR As clZonaRiscaldata_11300 In CType(Zone, List(Of clZonaRiscaldata_11300))
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse ZR.GUID_UI = GUID_UI Then
                ' Matching is by description text, so when two zones share a description, the
                ' first one in the list is the one used.
                If Me.cmbInvolucro_QualeZona.Enabled AndAlso Me.cmbInvolucro_QualeZona.Text <> ZR.Descrizione Then Continue For

                ' For example, a zone with QH_tr 360 and QC_tr 180 adds 100 to slot 0 and -50 to
                ' slot 1.
                QHper_riscaldamento(0) += ZR.outINV.risultatiH.QH_tr_Stagionale / 3.6
                QHper_riscaldamento(1) -= ZR.outINV.risultatiC.QC_tr_Stagionale / 3.6

                QHvper_riscaldamento(0) += ZR.outINV.risultatiH.QHv_EFF_Stagionale / 3.6
                QHvper_riscaldamento(1) -= ZR.outINV.risultatiC.QCv_EFF_Stagionale / 3.6

                ' Gains enter with the opposite sign: a heating Qsol_e of 72 adds -20 to slot 0.
                Qsol_e(0) -= ZR.outINV.risultatiH.Qsol_e_Stagionale / 3.6
                Qsol_e(1) += ZR.outINV.risultatiC.Qsol_e_Stagionale / 3.6

                Qsol_i(0) -= ZR.outINV.risultatiH.Qsol_i_Stagionale / 3.6
                Qsol_i(1) += ZR.outINV.risultatiC.Qsol_i_Stagionale / 3.6

                Qi(0) -= ZR.outINV.risultatiH.Qi_Stagionale / 3.6
                Qi(1) += ZR.outINV.risultatiC.Qi_Stagionale / 3.6

                ' Heating term: minus (Qsol_i + Qi) / 3.6 × (QH_ht − QH_nd) / Qgn. For example,
                ' Qsol_i 100 and Qi 260 give 360 / 3.6 = 100. Then QH_ht 500, QH_nd 300 and Qgn
                ' 400 give 100 × 200 / 400 = 50, so sfasamento_risc becomes -50. When Qgn and the
                ' difference are both 0, the result is NaN, which is handled after the loop.
                sfasamento_risc -= (ZR.outINV.risultatiH.Qsol_i_Stagionale + ZR.outINV.risultatiH.Qi_Stagionale) / 3.6 * (ZR.outINV.risultatiH.QH_ht_EFF_Stagionale - ZR.outINV.risultatiH.QH_nd_Stagionale) / ZR.outINV.risultatiH.Qgn_Stagionale ' sono i valori che bisogna visualizzare sul grafico positivi
                ' Cooling term: plus (QC_tr + QCv_RIF) / 3.6 × (QC_nd − Qsol_i − Qi) / QC_ht. For
                ' example, QC_tr 270 and QCv_RIF 90 give 100. Then QC_nd 600, Qsol_i 200, Qi 100
                ' and QC_ht 600 give 100 × 300 / 600 = 50, which is added.
                sfasamento_raffr += (ZR.outINV.risultatiC.QC_tr_Stagionale + ZR.outINV.risultatiC.QCv_RIF_Stagionale) / 3.6 * (ZR.outINV.risultatiC.QC_nd_Stagionale - ZR.outINV.risultatiC.Qsol_i_Stagionale - ZR.outINV.risultatiC.Qi_Stagionale) / ZR.outINV.risultatiC.QC_ht_EFF_Stagionale

                descrizioneZona = ZR.Descrizione

                ' Stops after the single matched zone, so descrizioneZona names that zone.
                If Me.cmbInvolucro_QualeZona.Enabled Then Exit For
            End If
        Next


        '----------------------------------------------------------------------------
        'RISULTATI GRAFICO**************************************************************
        '----------------------------------------------------------------------------
        If Double.IsNaN(sfasamento_risc) Then
            sfasamento_risc = 0
        Else
            sfasamento_risc = Math.Round(sfasamento_risc, 1)
        End If

        ' Both shift values follow one rule: NaN, as from 0/0 in the loop, becomes 0, and any
        ' other value is rounded to one decimal before the percentages use it.
        If Double.IsNaN(sfasamento_raffr) Then
            sfasamento_raffr = 0
        Else
            sfasamento_raffr = Math.Round(sfasamento_raffr, 1)
        End If

        ' Each shift is related to its season's values. Heating is divided by Qi(0) + Qsol_i(0),
        ' and cooling by QHvper_riscaldamento(1) + QHper_riscaldamento(1); both sums are negative
        ' by the sign rules above. Continuing the example, -50 / (-(260 + 100) / 3.6) × 100 = -50
        ' / -100 × 100 = 50. An empty season gives 0/0 = NaN, which the next step turns into 0.
        Dim sfasamentoPerc_risc As Double = sfasamento_risc / (Qi(0) + Qsol_i(0)) * 100
        Dim sfasamentoperc_raffr As Double = sfasamento_raffr / (QHvper_riscaldamento(1) + QHper_riscaldamento(1)) * 100

        If Double.IsNaN(sfasamentoPerc_risc) Then
            sfasamentoPerc_risc = 0
        Else
            sfasamentoPerc_risc = Math.Round(sfasamentoPerc_risc, 1)
        End If

        If Double.IsNaN(sfasamentoperc_raffr) Then
            sfasamentoperc_raffr = 0
        Else
            sfasamentoperc_raffr = Math.Round(sfasamentoperc_raffr, 1)
        End If

        'Se senzo la cmbInvolucro_QualeZona ' se cmbInvolucro_tuttezone_solouna = solouna non centralizzato
        If Not Me.cmbInvolucro_QualeZona.Enabled Then descrizioneZona = Me.cmbUI_Involucro.Text

        ' With the zone picker disabled, the chart is titled with the unit combo's text instead of
        ' a zone. The chart receives the two-slot lists, the rounded shifts and their percentages,
        ' and IsLombardia, and CaricaGrafico(False) then renders it.
        ChartJS_Involucro.SetGrafico_RisultatiInvolucro(My.Resources.Bilancio_termico_di_involucro_, descrizioneZona,
                                                QHper_riscaldamento, QHvper_riscaldamento, Qsol_e, Qsol_i, Qi, sfasamento_risc, sfasamentoPerc_risc, sfasamento_raffr, sfasamentoperc_raffr, IsLombardia)
        ChartJS_Involucro.CaricaGrafico(False)

        QHper_riscaldamento = Nothing
        QHvper_riscaldamento = Nothing
        Qsol_e = Nothing
        Qsol_i = Nothing
        Qi = Nothing
    End Sub

    ''' <summary>
    ''' Exports the grid together with the chart to Calcolo_Involucro.xls in
    ''' Programma.Folder_Progetti. It passes the last written row plus 5 as the row argument.
    ''' </summary>
    Private Sub btnEsporta_GridInvolucro_Click(sender As Object, e As EventArgs) Handles btnEsporta_GridInvolucro.Click
        Dim strNomeFile As String = System.IO.Path.Combine(Programma.Folder_Progetti, "Calcolo_Involucro.xls")
        Griglia.EsportaXLS_conGrafico(GridRisultatiInvolucro, strNomeFile, Me.ChartJS_Involucro, nRigaRisultatiInvolucro + 5)
    End Sub
    ''' <summary>
    ''' Prints only the grid; the chart control is not passed to the print helper.
    ''' </summary>
    Private Sub btnStampa_GridInvolucro_Click(sender As Object, e As EventArgs) Handles btnStampa_GridInvolucro.Click
        Griglia.Stampa(GridRisultatiInvolucro)
    End Sub
#Region "BRUTTO"
    ''' <summary>
    ''' Draws a silver line along the bottom edge of PanelUI_Involucro and of PanelGrafico. Because
    ''' Panel3_Paint also handles PanelGrafico, that panel receives both drawings. Late binding on
    ''' sender relies on Option Strict being off.
    ''' </summary>
    Private Sub PanelUI_Involucro_Paint(sender As Object, e As PaintEventArgs) Handles PanelUI_Involucro.Paint, PanelGrafico.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, sender.height - 1, sender.width - 1, sender.height - 1)
    End Sub
#End Region


End Class
