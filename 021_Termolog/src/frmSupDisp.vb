' Computes the dispersing surface of every building unit and shows it as a formatted Syncfusion
' grid, followed by a stacked-column chart. The constructor runs Init. The Shown handler then runs
' MostraRisultati, which calls CalcolaSuperficieDisperdente, then Grid_Init, then Grid_Mostra.
' Grid_Mostra writes every table through small row helpers that share the nRiga row cursor, then
' draws the chart. It also fills cmbUI and pDizionarioUI, which the navigation buttons use to jump
' to each room's table. Most methods use On Error Resume Next, so a failing statement is skipped
' silently and the output can be partial rather than raising an error.
Imports DevComponents.DotNetBar
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports RensaTra.Controlli
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.GridHelperClasses
Imports System.IO
Imports TERMOLOG.Strumenti.Griglia
Imports TERMOLOG.Strumenti.Programma
Public Class frmSupDisp

#Region "FIELDS"
    ''' <summary>
    ''' Number of used grid columns; column 0 is hidden, so the layout uses columns 1 to 9, matching
    ''' the values of E_COLONNA.
    ''' </summary>
    Private Const nColonneTotali As Integer = 9
    ''' <summary>
    ''' Column indices reused by both kinds of table. In the unit summary, Tipo holds the
    ''' external-facing surface, Verso the surface towards unheated zones, Orientamento the
    ''' ground-facing one and Area the total. The SPAZIO_ columns are narrow spacers that never get
    ''' borders or fill.
    ''' </summary>
    Private Enum E_COLONNA
        SPAZIO_INIZIO = 1
        CODICE = 2
        STRUTTURA = 3
        SPAZIO_1 = 4
        Tipo = 5
        Verso = 6
        Orientamento = 7
        U = 8
        Area = 9
    End Enum
    ''' <summary>
    ''' Row cursor shared by every drawing method. Each one calls Grid_AggiungiRiga and then writes
    ''' at nRiga. Grid_EvidenziaMinMax assumes each unit row moved it on by exactly one.
    ''' </summary>
    Private nRiga As Integer = 1
    ''' <summary>
    ''' Zebra flag; reset to False at the start of each table and flipped after every body row, so
    ''' the total row continues the alternation.
    ''' </summary>
    Private rigaGrigia As Boolean
    ''' <summary>
    ''' Maps a cmbUI index (0-based, one entry per unit/room pair, in combo order) to the grid row
    ''' recorded just before that room's table title; cleared and refilled on each Grid_Mostra.
    ''' </summary>
    Private pDizionarioUI As New Dictionary(Of Integer, Integer)
#End Region

#Region "CALCOLO"
    ''' <summary>
    ''' Builds a nested result of units, then rooms, then dispersions. When no zone collection is
    ''' passed, it loads all heated zones of the global building from the database with no filter.
    ''' Every unit of the building gets an entry, even with no zones (empty Locali), and every room
    ''' of its zones gets an entry, even when none of its dispersions qualifies. Being Shared, it
    ''' can be called without an open form.
    ''' </summary>
    Public Shared Function CalcolaSuperficieDisperdente(Optional ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing) As CalcoloSupDisp
        On Error Resume Next

        Dim res As New CalcoloSupDisp
        res.UI = New List(Of CalcoloSupDisp.SupUI)

        If IsNothing(ZoneRiscaldate) Then
            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp, False)
            ZoneRiscaldate.RetrieveFromDB(Nothing, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Archivi.ClGlobal.edificio, String.Empty, True, True, False)
        End If

        For Each ui As Archivi.Edificio.UnitàImmobiliare In Archivi.ClGlobal.edificio.UnitàImmobiliari
            Dim uiSup As New CalcoloSupDisp.SupUI
            uiSup.Nome = ui.Nome
            uiSup.Locali = New List(Of CalcoloSupDisp.SupLocale)
            ' Zones are tied to a unit through the unit's GUID; a zone not returned here is
            ' ignored for that unit.
            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate.Get_Zone_DiUI(ui.GUID)
                For Each loc As Archivi.Edificio.clLocale_11300 In zr.collLocali
                    Dim localeSup As New CalcoloSupDisp.SupLocale
                    localeSup.Nome = loc.Descrizione
                    localeSup.ZR = zr.Descrizione
                    localeSup.Dispersioni = New List(Of CalcoloSupDisp.Dispersione_CalcoloSup)
                    For Each disp As Archivi.Edificio.clDispersione_11300 In loc.collDispersioni
                        ' Only dispersions accepted by DispersioneDisperde are stored; the rest of
                        ' the room's dispersions leave no trace in the result.
                        If DispersioneDisperde(disp) Then
                            Dim dispCal As New CalcoloSupDisp.Dispersione_CalcoloSup(disp)
                            localeSup.Dispersioni.Add(dispCal)
                        End If
                    Next

                    uiSup.Locali.Add(localeSup)
                Next
            Next

            res.UI.Add(uiSup)
        Next

        Return res
    End Function
    ''' <summary>
    ''' Decides whether a dispersion counts as dispersing surface. If the structure cannot be found,
    ''' the answer is False. For opaque, opaque-with-opening, window, ground and precalculated
    ''' structures, the Verso text is first matched against the unheated zones by name. Failing
    ''' that, it is mapped to a direction, and only external, ground and unheated-zone/sunspace
    ''' directions count. Bridges, floors between storeys and walls never count. STRU_VS_TERRENO
    ''' appears in both Case lists, but VB takes the first matching Case, so it is handled by the
    ''' first branch.
    ''' </summary>
    Private Shared Function DispersioneDisperde(disp As Archivi.Edificio.clDispersione_11300) As Boolean
        On Error Resume Next
        Dim Struttura = Archivi.ClGlobal.prog.IstanzaProprieta.GetStruttura(disp.tipoStrutt, disp.IDStruttura, False)
        If IsNothing(Struttura) Then Return False

        Select Case Struttura.Tipo
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                ' Unheated zones are read 1-based from 1 to gb_numZoneNon; with zero zones the
                ' loop is skipped and only the direction mapping decides.
                Dim num_znr As Integer = Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                For znr As Integer = 1 To num_znr
                    ' Plain string equality between the zone name and the dispersion's Verso.
                    ' TipoZNR 0 or 1 gives True and 2 gives False. Any other TipoZNR leaves the
                    ' match undecided, and the search goes on to later zones and then to the
                    ' direction mapping.
                    If Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(znr).Nome = disp.Verso Then
                        Select Case Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(znr).TipoZNR
                            Case 0 : Return True
                            Case 1 : Return True
                            Case 2 : Return False
                        End Select
                    End If
                Next

                Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(disp.Verso)
                    Case Archivi.ClGlobal.E_VERSO.Esterno,
                         Archivi.ClGlobal.E_VERSO.Terreno,
                         Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
                        Return True
                    Case Else
                        Return False
                End Select

            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Interpiano,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.Parete,
                 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                Return False
        End Select

        ' Structure types listed in neither Case end here and are not counted.
        Return False
    End Function
#End Region

#Region "INIT"
    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so the designer controls already
    ''' exist. It sets the temporary HTML file the chart renders into and prepares a two-step
    ''' progress overlay (loading, display). The overlay fills the form but stays hidden until
    ''' MostraRisultati shows it.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next
        init_Form_SistemaRibbonBar(Me.RibbonBarMain)

        ChartJS.NomeFile = Path.Combine(Archivi.ClGlobal.folderTemp, "CHART_RISULTATI_SupDisp.html")

        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False

        StepProgress.LabelStato.Text = ""
        StepProgress.MaxStep = 2
        StepProgress.NomeStep(1) = My.Resources.Resources.Caricamento
        StepProgress.NomeStep(2) = My.Resources.Resources.Esposizione
    End Sub
#End Region

#Region "MOSTRA RISULTATI"
    ''' <summary>
    ''' Runs the whole display pass. Step 1 shows the overlay and runs the calculation with its
    ''' default arguments, so zones are reloaded from the database. Step 2 rebuilds the grid and
    ''' chart, then the overlay is hidden and the cursor restored.
    ''' </summary>
    Private Sub MostraRisultati()
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        StepProgress.Visible = True
        StepProgress.BringToFront()
        StepProgress.Progress.Text = My.Resources.Resources.superficie_disperdente
        StepProgress.CurrentStep = 1
        ' Lets the overlay and wait cursor paint before the calculation blocks the UI thread.
        Application.DoEvents()

        Dim SupDisp As CalcoloSupDisp = CalcolaSuperficieDisperdente()

        StepProgress.CurrentStep = 2
        Grid_Init(GridControlRisultati)
        ' Grid_Init has its own Begin/EndUpdate pair. This outer pair spans all the row-by-row
        ' writes of Grid_Mostra, so the grid repaints once, at EndUpdate and Refresh.
        GridControlRisultati.BeginUpdate()
        Grid_Mostra(SupDisp)

        Dim altezza As Integer = 0
        For i As Integer = 0 To GridControlRisultati.RowCount
            altezza += GridControlRisultati.RowHeights(i)
        Next

        GridControlRisultati.EndUpdate()
        GridControlRisultati.Refresh()

        StepProgress.Visible = False
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "GRID - INIT - RIGHE - MOSTRA"
    ''' <summary>
    ''' Resets the grid to an empty, display-only layout: base styles, no grid lines, left alignment
    ''' except the numeric columns, and header row and column 0 hidden. It sets nine columns, zero
    ''' rows and nRiga back to 0, so the next Grid_Mostra starts from the top.
    ''' </summary>
    Private Sub Grid_Init(ByVal GridRisultati As GridControl)
        On Error Resume Next

        GridRisultati.BeginUpdate()

        initGriglia(GridRisultati, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(GridRisultati)
        GridRisultati.Properties.DisplayHorzLines = False
        GridRisultati.Properties.DisplayVertLines = False
        GrigliaDefaultAlignLeft(GridRisultati)

        GridRisultati.ColStyles(E_COLONNA.Orientamento).HorizontalAlignment = GridHorizontalAlignment.Center
        GridRisultati.ColStyles(E_COLONNA.U).HorizontalAlignment = GridHorizontalAlignment.Right
        GridRisultati.ColStyles(E_COLONNA.Area).HorizontalAlignment = GridHorizontalAlignment.Right

        GridRisultati.ColStyles(E_COLONNA.STRUTTURA).Trimming = StringTrimming.EllipsisCharacter
        GridRisultati.ColStyles(E_COLONNA.Verso).Trimming = StringTrimming.EllipsisCharacter

        GridRisultati.HideCols(0) = True
        GridRisultati.HideRows(0) = True
        GridRisultati.ColCount = nColonneTotali

        nRiga = 0
        GridRisultati.RowCount = nRiga

        For c As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            ' Every data column uses the Static cell type, so cells are shown but cannot be edited
            ' in place.
            GridRisultati.Model.ColStyles(c).CellType = "Static"
        Next

        Grid_ResizeColonne(GridRisultati)

        GridRisultati.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fixed pixel widths; the two spacer columns (8 and 10) separate the code/name block from the
    ''' block of values.
    ''' </summary>
    Private Sub Grid_ResizeColonne(ByVal GridRisultati As GridControl)
        On Error Resume Next

        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_INIZIO, 8)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.CODICE, 70)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.STRUTTURA, 200)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.SPAZIO_1, 10)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Tipo, 130)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Verso, 130)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Orientamento, 50)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.U, 80)
        GridRisultati.Model.ColWidths.SetSize(E_COLONNA.Area, 130)

    End Sub

    ''' <summary>
    ''' Binds the shared row helper to this grid and to the nRiga cursor that every drawing method
    ''' writes at afterwards.
    ''' </summary>
    Private Sub Grid_AggiungiRiga()
        AggiungiRiga(GridControlRisultati, nRiga)
    End Sub
    ''' <summary>
    ''' Green section title spanning from CODICE to the last column, so the hidden column and the
    ''' first spacer stay outside it.
    ''' </summary>
    Private Sub Grid_TitoloVerde(titolo As String)
        Titolo_Verde(GridControlRisultati, titolo, nRiga, E_COLONNA.CODICE, nColonneTotali, True)
    End Sub
    ''' <summary>
    ''' Free comment line over the same column span as the titles.
    ''' </summary>
    Private Sub Grid_Commento(commento As String)
        Commento_Libero(GridControlRisultati, commento, nRiga, E_COLONNA.CODICE, nColonneTotali, False)
    End Sub
    Private Sub Grid_TitoloTabella(tabella As String)
        Titolo_SenzaRettangolo(GridControlRisultati, tabella, nRiga, E_COLONNA.CODICE, nColonneTotali, True)
    End Sub
    ''' <summary>
    ''' Draws a body row's borders. Dark left edges go on CODICE and Tipo, the first cells of the
    ''' two column blocks. Each non-spacer cell gets a dark right edge and a light bottom line, plus
    ''' light grey fill when backColor_Grigio is set for zebra rows.
    ''' </summary>
    Private Sub Grid_ChiudiRiga(nrRiga As Integer, backColor_Grigio As Boolean)
        On Error Resume Next
        For C As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If C = E_COLONNA.CODICE OrElse C = E_COLONNA.Tipo Then
                RigaSinistraGrigioScuro(GridControlRisultati, nrRiga, C)
            End If
            If C <> E_COLONNA.SPAZIO_INIZIO AndAlso C <> E_COLONNA.SPAZIO_1 Then
                RigaDestraGrigioScuro(GridControlRisultati, nrRiga, C)
                RigaSottoGrigia(GridControlRisultati, nrRiga, C)
                If backColor_Grigio Then
                    RiempimentoGrigioChiaro(GridControlRisultati, nrRiga, C)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same as Grid_ChiudiRiga except the bottom line is dark, so it is used on the last (total)
    ''' row to close a table.
    ''' </summary>
    Private Sub Grid_ChiudiTabella(nrRiga As Integer, backColor_Grigio As Boolean)
        On Error Resume Next
        For C As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            If C = E_COLONNA.CODICE OrElse C = E_COLONNA.Tipo Then
                RigaSinistraGrigioScuro(GridControlRisultati, nrRiga, C)
            End If
            If C <> E_COLONNA.SPAZIO_INIZIO AndAlso C <> E_COLONNA.SPAZIO_1 Then
                RigaDestraGrigioScuro(GridControlRisultati, nrRiga, C)
                RigaSottoGrigioScuro(GridControlRisultati, nrRiga, C)
                If backColor_Grigio Then
                    RiempimentoGrigioChiaro(GridControlRisultati, nrRiga, C)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Lays out the report. First come the main title, a colour legend when there is more than one
    ''' unit, and the summary table: header, one row per unit, min/max colouring and a building
    ''' total. Then, for each unit and each of its rooms, comes a titled detail table with a header,
    ''' one row per dispersion and a total. The progress maximum is units + 1: one tick after the
    ''' summary and one per unit, so 3 units give a maximum of 4.
    ''' </summary>
    Private Sub Grid_Mostra(SupDisp As CalcoloSupDisp)
        On Error Resume Next

        If IsNothing(SupDisp) Then Return

        pDizionarioUI.Clear()

        StepProgress.Progress.Value = 0
        StepProgress.Progress.Maximum = SupDisp.UI.Count + 1

        Grid_TitoloVerde("CALCOLO DELLA SUPERFICIE DISPERDENTE DELLE UNITA' IMMOBILIARI")
        ' The legend appears only when there is something to compare, the same threshold
        ' Grid_EvidenziaMinMax uses.
        If SupDisp.UI.Count > 1 Then
            Grid_Commento("In rosso sono evidenziati i valori di superficie disperdente maggiori, in blu i minori")
            Grid_AggiungiRiga()
        End If

        Grid_TitoloTabella("SUPERFICIE DISPERDENTE DELLE UNITA' IMMOBILIARI")
        Grid_Intestazione_Edificio()
        rigaGrigia = False
        For Each ui As CalcoloSupDisp.SupUI In SupDisp.UI
            Grid_Riga_Edificio(ui, rigaGrigia)
            rigaGrigia = Not rigaGrigia
        Next
        ' Must run before the total row is added. At this point nRiga is the last unit row, so if
        ' three units sit on rows 5, 6 and 7, nRiga is 7 and 7 - 3 + 1 = 5 is the first unit row.
        Grid_EvidenziaMinMax(SupDisp, nRiga - SupDisp.UI.Count + 1)
        ' The total row takes the zebra state left by the loop, so it alternates with the last
        ' unit row.
        Grid_Riga_Edificio_Totale(SupDisp, rigaGrigia)
        Grid_AggiungiRiga()

        StepProgress.Progress.Value += 1

        Grid_TitoloVerde(My.Resources.Resources.dettagli_di_calcolo)
        Grid_Commento("Elenco degli elementi disperdenti considerati nel calcolo della superficie disperdente")
        Grid_AggiungiRiga()
        ' The combo and pDizionarioUI are filled in the same loop, so the counter c is both the
        ' combo index and the dictionary key. Keys are unique because c only increases.
        cmbUI.Items.Clear()
        Dim c As Integer = 0
        For Each ui As CalcoloSupDisp.SupUI In SupDisp.UI
            For Each locale As CalcoloSupDisp.SupLocale In ui.Locali
                cmbUI.Items.Add($"{ui.Nome} - {locale.Nome}")
                ' nRiga is stored before the table title is written; cmbUI_SelectedIndexChanged
                ' adds 1 to it when scrolling.
                pDizionarioUI.Add(c, nRiga)
                c += 1

                Grid_TitoloTabella($"{My.Resources.Resources.unità_immobiliare1} {ui.Nome} - {My.Resources.Resources.Zona} {locale.ZR} - {My.Resources.Resources.Locale} {locale.Nome}")
                Grid_Intestazione_Dettagli()
                rigaGrigia = False
                For Each disp As CalcoloSupDisp.Dispersione_CalcoloSup In locale.Dispersioni
                    Grid_Riga_Dettagli(disp, rigaGrigia)
                    rigaGrigia = Not rigaGrigia
                Next

                Grid_Riga_Dettagli_Totale(locale, rigaGrigia)
                Grid_AggiungiRiga()
            Next

            StepProgress.Progress.Value += 1
        Next

        ' Leaves no room selected, which the navigation handlers treat as the top of the report.
        cmbUI.SelectedIndex = -1

        ' Applied after all rows are written. It turns wrapping off and sets character trimming on
        ' every column, replacing the ellipsis trimming Grid_Init set on STRUTTURA and Verso; the
        ' full element name stays reachable through the tooltip.
        For i As Integer = 1 To GridControlRisultati.ColCount
            GridControlRisultati.ColStyles(i).WrapText = False
            GridControlRisultati.ColStyles(i).Trimming = StringTrimming.Character
        Next

        ' The chart is built from the same result object, so its units appear in the same order as
        ' the summary rows.
        VisualizzaGrafico(SupDisp)
    End Sub
    ''' <summary>
    ''' Header of the unit summary table. Columns 2 to 3 are merged for the unit name and columns 7
    ''' to 8 for the ground value. The header is fully boxed, with dark top and bottom lines, grey
    ''' filled and centred.
    ''' </summary>
    Private Sub Grid_Intestazione_Edificio()
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 8))

        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = My.Resources.Resources.unità_immobiliare
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = $"{My.Resources.Resources.verso} {My.Resources.Resources.esterno}"
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = $"{My.Resources.Resources.verso} ZNR"
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = $"{My.Resources.Resources.verso} {My.Resources.Resources.terreno}"
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = My.Resources.Resources.Superficie_disperdente

        For C As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            GridControlRisultati.Item(nRiga, C).HorizontalAlignment = GridHorizontalAlignment.Center
            If C = E_COLONNA.CODICE OrElse C = E_COLONNA.Tipo Then
                RigaSinistraGrigioScuro(GridControlRisultati, nRiga, C)
            End If
            If C <> E_COLONNA.SPAZIO_INIZIO AndAlso C <> E_COLONNA.SPAZIO_1 Then
                RigaDestraGrigioScuro(GridControlRisultati, nRiga, C)
                RigaSopraGrigioScuro(GridControlRisultati, nRiga, C)
                RigaSottoGrigioScuro(GridControlRisultati, nRiga, C)
                RiempimentoGrigioChiaro(GridControlRisultati, nRiga, C)
            End If
        Next
    End Sub

    ''' <summary>
    ''' One summary row per unit, with the same two merges as the header. Each direction's surface
    ''' comes from the unit's indexer, formatted N2 (two decimals with group separators of the
    ''' current culture), and right-aligned.
    ''' </summary>
    Private Sub Grid_Riga_Edificio(UI As CalcoloSupDisp.SupUI, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 8))

        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = UI.Nome
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = UI(Archivi.ClGlobal.E_VERSO.Esterno).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = UI(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = UI(Archivi.ClGlobal.E_VERSO.Terreno).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = UI.AreaTotale.ToString("N2")

        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).HorizontalAlignment = GridHorizontalAlignment.Right

        Grid_ChiudiRiga(nRiga, backColor_Grigio)

    End Sub
    ''' <summary>
    ''' Building total row. It takes the per-direction values and the total from the result object's
    ''' own indexer and AreaTotale, is set in bold and is closed with the dark bottom line.
    ''' </summary>
    Private Sub Grid_Riga_Edificio_Totale(SupDisp As CalcoloSupDisp, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 7, nRiga, 8))
        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = My.Resources.Resources.intero_edificio
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = SupDisp(Archivi.ClGlobal.E_VERSO.Esterno).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = SupDisp(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = SupDisp(Archivi.ClGlobal.E_VERSO.Terreno).ToString("N2")
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = SupDisp.AreaTotale.ToString("N2")

        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).HorizontalAlignment = GridHorizontalAlignment.Right
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).HorizontalAlignment = GridHorizontalAlignment.Right

        GridControlRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Header of a room's detail table, with no merged cells: code, element, type, direction,
    ''' orientation, U and area each keep their own column.
    ''' </summary>
    Private Sub Grid_Intestazione_Dettagli()
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = My.Resources.Resources.codice
        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = My.Resources.Resources.elemento_disperdente
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = My.Resources.Resources.tipologia
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = My.Resources.Resources.verso
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = "Or"
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = "U"
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = My.Resources.Resources.Area_m

        For C As Integer = E_COLONNA.SPAZIO_INIZIO To nColonneTotali
            GridControlRisultati.Item(nRiga, C).HorizontalAlignment = GridHorizontalAlignment.Center
            If C = E_COLONNA.CODICE OrElse C = E_COLONNA.Tipo Then
                RigaSinistraGrigioScuro(GridControlRisultati, nRiga, C)
            End If
            If C <> E_COLONNA.SPAZIO_INIZIO AndAlso C <> E_COLONNA.SPAZIO_1 Then
                RigaDestraGrigioScuro(GridControlRisultati, nRiga, C)
                RigaSopraGrigioScuro(GridControlRisultati, nRiga, C)
                RigaSottoGrigioScuro(GridControlRisultati, nRiga, C)
                RiempimentoGrigioChiaro(GridControlRisultati, nRiga, C)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes one dispersion; U and area come as strings already formatted by
    ''' Dispersione_CalcoloSup.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli(disp As CalcoloSupDisp.Dispersione_CalcoloSup, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = disp.Codice
        GridControlRisultati.Item(nRiga, E_COLONNA.STRUTTURA).Text = disp.Nome
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = disp.Tipo
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = disp.VersoDisp
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = disp.Orientamento
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = disp.U_ToString
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = disp.Area_ToString

        Grid_ChiudiRiga(nRiga, backColor_Grigio)
    End Sub
    ''' <summary>
    ''' Room total row. It merges columns 2 to 3 for the label and blanks the other value columns.
    ''' Only the area is shown, rounded to two decimals and then formatted N2.
    ''' </summary>
    Private Sub Grid_Riga_Dettagli_Totale(locale As CalcoloSupDisp.SupLocale, backColor_Grigio As Boolean)
        On Error Resume Next

        Grid_AggiungiRiga()

        GridControlRisultati.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 2, nRiga, 3))
        GridControlRisultati.Item(nRiga, E_COLONNA.CODICE).Text = My.Resources.Resources.totale.ToUpper
        GridControlRisultati.Item(nRiga, E_COLONNA.Tipo).Text = String.Empty
        GridControlRisultati.Item(nRiga, E_COLONNA.Verso).Text = String.Empty
        GridControlRisultati.Item(nRiga, E_COLONNA.Orientamento).Text = String.Empty
        GridControlRisultati.Item(nRiga, E_COLONNA.U).Text = String.Empty
        GridControlRisultati.Item(nRiga, E_COLONNA.Area).Text = Math.Round(locale.AreaTotale, 2).ToString("N2")

        GridControlRisultati.RowStyles(nRiga).Font.Bold = True

        Grid_ChiudiTabella(nRiga, backColor_Grigio)
    End Sub

    ''' <summary>
    ''' Makes four passes over the units, one each for external, unheated-zone, ground and total
    ''' surface. Each pass colours the largest value's cell reddish and the smallest bluish.
    ''' Comparisons are strict, so ties keep the first row: values 10, 30, 30, 5 on rows 5 to 8 mark
    ''' row 6 as max and row 8 as min. If all values are equal, both indices point at the first row,
    ''' and the min colour, set last, is the one shown.
    ''' </summary>
    Private Sub Grid_EvidenziaMinMax(SupDisp As CalcoloSupDisp, rigaInizio As Integer)
        On Error Resume Next

        If SupDisp.UI.Count <= 1 Then Return

        Dim coloreMin As Color = Color.FromArgb(204, 214, 235)
        Dim coloreMax As System.Drawing.Color = Color.FromArgb(226, 195, 195)
        Dim min As Single = Single.MaxValue
        Dim max As Single = Single.MinValue
        Dim valore As Single
        Dim indexmiminimo, indexmamassimo As Integer

        For i As Int16 = 0 To SupDisp.UI.Count - 1
            Dim ui As CalcoloSupDisp.SupUI = SupDisp.UI(i)
            valore = ui(Archivi.ClGlobal.E_VERSO.Esterno)
            If min > valore Then
                min = valore
                indexmiminimo = rigaInizio + i
            End If

            If max < valore Then
                max = valore
                indexmamassimo = rigaInizio + i
            End If
            ui = Nothing
        Next

        GridControlRisultati.Item(indexmamassimo, E_COLONNA.Tipo).BackColor = coloreMax
        GridControlRisultati.Item(indexmiminimo, E_COLONNA.Tipo).BackColor = coloreMin

        ' The bounds are reset before every pass; the first unit always replaces both bounds, so
        ' indices left over from the previous column are overwritten.
        min = Single.MaxValue
        max = Single.MinValue

        For i As Int16 = 0 To SupDisp.UI.Count - 1
            Dim ui As CalcoloSupDisp.SupUI = SupDisp.UI(i)
            valore = ui(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE)
            If min > valore Then
                min = valore
                indexmiminimo = rigaInizio + i
            End If

            If max < valore Then
                max = valore
                indexmamassimo = rigaInizio + i
            End If
            ui = Nothing
        Next

        GridControlRisultati.Item(indexmamassimo, E_COLONNA.Verso).BackColor = coloreMax
        GridControlRisultati.Item(indexmiminimo, E_COLONNA.Verso).BackColor = coloreMin

        min = Single.MaxValue
        max = Single.MinValue

        For i As Int16 = 0 To SupDisp.UI.Count - 1
            Dim ui As CalcoloSupDisp.SupUI = SupDisp.UI(i)
            valore = ui(Archivi.ClGlobal.E_VERSO.Terreno)
            If min > valore Then
                min = valore
                indexmiminimo = rigaInizio + i
            End If

            If max < valore Then
                max = valore
                indexmamassimo = rigaInizio + i
            End If
            ui = Nothing
        Next

        GridControlRisultati.Item(indexmamassimo, E_COLONNA.Orientamento).BackColor = coloreMax
        GridControlRisultati.Item(indexmiminimo, E_COLONNA.Orientamento).BackColor = coloreMin

        min = Single.MaxValue
        max = Single.MinValue

        For i As Int16 = 0 To SupDisp.UI.Count - 1
            Dim ui As CalcoloSupDisp.SupUI = SupDisp.UI(i)
            valore = ui.AreaTotale
            If min > valore Then
                min = valore
                indexmiminimo = rigaInizio + i
            End If

            If max < valore Then
                max = valore
                indexmamassimo = rigaInizio + i
            End If
            ui = Nothing
        Next

        GridControlRisultati.Item(indexmamassimo, E_COLONNA.Area).BackColor = coloreMax
        GridControlRisultati.Item(indexmiminimo, E_COLONNA.Area).BackColor = coloreMin

    End Sub
#End Region

#Region "GRAFICO"
    ''' <summary>
    ''' Asks the chart control to export its image; both export buttons call this first so the
    ''' export can use the current chart.
    ''' </summary>
    Private Sub EsportaImmagineGrafico()
        On Error Resume Next

        ChartJS.EsportaGrafico()
    End Sub
    ''' <summary>
    ''' Clears the chart first, so a null result leaves it empty. It builds three series keyed by
    ''' the same localized labels used in the grid header, each holding one value per unit in the
    ''' order of categorie. The column is stacked, so each unit's bar height is the sum of its
    ''' external, unheated-zone and ground surfaces.
    ''' </summary>
    Private Sub VisualizzaGrafico(SupDisp As CalcoloSupDisp)
        On Error Resume Next
        ChartJS.SvuotaGrafico()
        If IsNothing(SupDisp) Then Return
        Dim categorie As New List(Of String)
        Dim valori As New Dictionary(Of String, List(Of Double))
        valori.Add($"{My.Resources.Resources.verso} {My.Resources.Resources.esterno}", New List(Of Double))
        valori.Add($"{My.Resources.Resources.verso} ZNR", New List(Of Double))
        valori.Add($"{My.Resources.Resources.verso} {My.Resources.Resources.terreno}", New List(Of Double))

        For Each ui As CalcoloSupDisp.SupUI In SupDisp.UI
            categorie.Add(ui.Nome)
            ' The lookup keys must be built exactly as in the Add calls above; a mismatch would
            ' raise, and On Error Resume Next would skip that series value.
            valori.Item($"{My.Resources.Resources.verso} {My.Resources.Resources.esterno}").Add(ui(Archivi.ClGlobal.E_VERSO.Esterno))
            valori.Item($"{My.Resources.Resources.verso} ZNR").Add(ui(Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE))
            valori.Item($"{My.Resources.Resources.verso} {My.Resources.Resources.terreno}").Add(ui(Archivi.ClGlobal.E_VERSO.Terreno))
        Next

        ChartJS.SetGrafico_StackedColumn("SUPERFICIE DISPERDENTE DELLE UNITA IMMOBILIARI", "", ControlliStringhe.MetroQuadro, categorie.ToArray(), valori, Nothing)

        ' Renders at 20 pixels narrower than the control's own width.
        ChartJS.CaricaGrafico(False, "", ChartJS.Width - 20)
        categorie.Clear() : categorie = Nothing
        valori.Clear() : valori = Nothing
    End Sub

#End Region

#Region "ESPORTAZIONI/STAMPA"
    ''' <summary>
    ''' Writes the grid and the exported chart image to a fixed file name in the projects folder.
    ''' The chart is placed at row nRiga + 5, column 1, below the last grid row with a gap.
    ''' </summary>
    Private Sub Esporta_XLS()
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        Dim streamsave As String = Path.Combine(Folder_Progetti, "Esportazione_SupDisp.xls")
        EsportaXLS_conGrafico(GridControlRisultati, streamsave, ChartJS, nRiga + 5, 1, False)

        Me.Cursor = Cursors.Arrow

    End Sub
    Private Sub Esporta_Word()
        On Error Resume Next


    End Sub

    ''' <summary>
    ''' Prints the grid through a preview dialog with printer selection, landscape, normal margins
    ''' and columns scaled to the page width. The grid frame is turned off before the print document
    ''' is created.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next

        GridControlRisultati.Model.Properties.PrintFrame = False
        Dim d As New GridPrintDocumentAdv(GridControlRisultati)
        d.ScaleColumnsToFitPage = True
        Using dialogPrint As New PrintPreviewDialogSelectPrinter
            dialogPrint.Document = d
            dialogPrint.OrientamentoDocumento = PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            dialogPrint.MarginiDocumento = PrintPreviewDialogSelectPrinter.Margini.Normale
            dialogPrint.ShowDialog()
        End Using

    End Sub
#End Region

#Region "EVENTI"
    ''' <summary>
    ''' Re-entrancy guard for QueryCellInfo, because reading a cell's Text inside the handler
    ''' queries that same cell again.
    ''' </summary>
    Private norecurs As Boolean

    ''' <summary>
    ''' Gives every STRUTTURA cell a tooltip with its full text, since the 200-pixel column trims
    ''' long element names.
    ''' </summary>
    Private Sub GridControlRisultati_QueryCellInfo(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs) Handles GridControlRisultati.QueryCellInfo
        On Error Resume Next

        If norecurs Then Return

        ' Row 0 is the hidden header row and is skipped.
        If e.RowIndex > 0 Then
            If e.ColIndex = E_COLONNA.STRUTTURA Then
                norecurs = True
                e.Style.CellTipText = GridControlRisultati(e.RowIndex, e.ColIndex).Text
                norecurs = False
            End If
        End If
    End Sub

    Private Sub btnEsportaXLS_Click(sender As Object, e As EventArgs) Handles btnEsportaXLS.Click
        EsportaImmagineGrafico()
        Esporta_XLS()
    End Sub
    Private Sub btnEsportaDOC_Click(sender As Object, e As EventArgs) Handles btnEsportaDOC.Click
        EsportaImmagineGrafico()
        Esporta_Word()
    End Sub
    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Stampa()

    End Sub
    ''' <summary>
    ''' Discards any key that Griglia.IsKeyPermesso rejects, keeping the grid navigation-only.
    ''' </summary>
    Private Sub GridControlRisultati_KeyDown(sender As Object, e As KeyEventArgs) Handles GridControlRisultati.KeyDown
        On Error Resume Next
        e.Handled = Not Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' The calculation runs on Shown rather than in the constructor, so the window and the progress
    ''' overlay are already visible while data loads. The chart is reloaded afterwards.
    ''' </summary>
    Private Sub frmUmedia_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Application.DoEvents()
        MostraRisultati()
        ChartJS.ReloadGrafico(False)
    End Sub

#End Region

#Region "NAVIGAZIONE"
    ''' <summary>
    ''' From the first room, or with nothing selected, goes back to index -1, the top of the report.
    ''' </summary>
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        On Error Resume Next
        If cmbUI.SelectedIndex > 0 Then
            cmbUI.SelectedIndex -= 1
        Else
            cmbUI.SelectedIndex = -1
        End If
    End Sub
    ''' <summary>
    ''' From -1 this selects the first room. Past the last item the ComboBox raises
    ''' ArgumentOutOfRangeException, which On Error Resume Next swallows, leaving the selection
    ''' unchanged.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        On Error Resume Next
        cmbUI.SelectedIndex += 1
    End Sub
    ''' <summary>
    ''' Scrolls the chosen room's table to the top of the view and moves the current cell there. For
    ''' -1 it goes to row 1, the start of the report; otherwise it goes to the stored row plus one.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        Dim indiceRiga As Integer
        If cmbUI.SelectedIndex = -1 Then
            indiceRiga = 1
        Else
            indiceRiga = pDizionarioUI.Item(cmbUI.SelectedIndex) + 1
        End If
        GridControlRisultati.TopRowIndex = indiceRiga
        GridControlRisultati.CurrentCell.MoveTo(indiceRiga, 1, GridSetCurrentCellOptions.SetFocus)
    End Sub
    ''' <summary>
    ''' Scrolling happens through cmbUI_SelectedIndexChanged, which maps -1 to row 1.
    ''' </summary>
    Private Sub btnTop_Click(sender As Object, e As EventArgs) Handles btnTop.Click
        cmbUI.SelectedIndex = -1
    End Sub
#End Region

    ''' <summary>
    ''' Init must follow InitializeComponent, because it configures controls the designer code
    ''' creates.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub

End Class
