' Shows the monthly indoor temperature statistics and the underheating/overheating statistics held
' by the hourly calculation engine in MotoreOrario, using three Syncfusion grids, each under a
' one-row title grid, and three ChartJS charts. The constructor runs initForm, which calls
' InitTemperature to lay out every grid once and then points each chart at its own HTML file in
' the temporary folder. After MotoreOrario is set, mostraTemperature fills the grids one row at a
' time through the Riga_* helpers. GraficoTemperature and GraficoUnderOverH rebuild the charts
' from the same statistics lists. The date cells of the temperature grid keep a climate index in
' their Tag, and double-clicking one raises GotoGraph with that entry's date.
Option Explicit On
Public Class ctrMotoreOrario_StatT
    ''' <summary>
    ''' Each column count equals the last value of its enum: P_100 = 11, Op_Gg_Min = 17 and OreOver
    ''' = 6. The layout and border loops run from 1 or 2 up to these counts, so adding an enum
    ''' member also means raising the matching constant.
    ''' </summary>
    Private Const nColonneTotali_Statistiche As Integer = 11
    Private Const nColonneTotali_Temperature As Integer = 17
    Private Const nColonneTotali_UnderOverH As Integer = 6

    ''' <summary>
    ''' Members without an explicit value continue from the previous one, so P_Min is 4 and P_100 is
    ''' 11. Column 0 of every grid is hidden, which makes column 1 a narrow spacer and puts the
    ''' month in column 2.
    ''' </summary>
    Private Enum E_COL_STAT
        SPAZIO_INIZIO = 1
        Mese = 2
        P_Max = 3
        P_Min
        P_Avg
        Gg_Max
        Gg_Min
        P_25
        P_50
        P_75
        P_100
    End Enum
    ''' <summary>
    ''' After the month come three groups of five columns: radiant 3–7, air 8–12 and operative
    ''' 13–17. Each group holds max, min and avg, then the dates of the max and the min. In row 0
    ''' one heading spans each group. The date columns hold text, and their Tag keeps a climate
    ''' index.
    ''' </summary>
    Private Enum E_COL_TEMP
        SPAZIO_INIZIO = 1
        Mese = 2
        Rad_Max = 3
        Rad_Min
        Rad_Avg
        Rad_Gg_Max
        Rad_Gg_Min

        Aria_Max
        Aria_Min
        Aria_Avg
        Aria_Gg_Max
        Aria_Gg_Min

        Op_Max
        Op_Min
        Op_Avg
        Op_Gg_Max
        Op_Gg_Min
    End Enum
    ''' <summary>
    ''' Underheating and overheating each have a value column followed by an hours column. The hours
    ''' columns (4 and 6) get a dark right border, which closes each pair.
    ''' </summary>
    Private Enum E_COL_UnderOverH
        SPAZIO_INIZIO = 1
        Mese = 2
        UnderH = 3
        OreUnder = 4
        OverH = 5
        OreOver = 6
    End Enum
    ''' <summary>
    ''' Raised only by gridTemp_CellDoubleClick. The sender argument is the Data value of the
    ''' climate entry whose index sits in the clicked cell, not this control, so a handler has to
    ''' read the date from sender.
    ''' </summary>
    Public Event GotoGraph(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Source of every statistic shown here. It must be set before mostraTemperature,
    ''' GraficoTemperature, GraficoUnderOverH or a double-click does anything useful. Those methods
    ''' run under On Error Resume Next, so the errors that follow from a missing engine are skipped
    ''' rather than raised.
    ''' </summary>
    Public Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

    ''' <summary>
    ''' InitializeComponent has to come first, because initForm and InitTemperature configure the
    ''' grids, panels and charts that it creates.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere l'inizializzazione in qualsiasi momento dopo la chiamata InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Lays out the grids first. Then each of the three charts gets its own HTML file name under
    ''' ClGlobal.folderTemp, so the charts do not share an output file, plus a fixed height of 500.
    ''' On Error Resume Next skips a failing step, so the later charts still get their settings.
    ''' </summary>
    Public Sub initForm()
        On Error Resume Next
        InitTemperature()

        ChartJS_Temperature.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_STATISTICHE_TEMPERATURE.html")
        ChartJS_Temperature.Height = 500
        ChartJS_UnderOverH.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_STATISTICHE_UNDEROVERH.html")
        ChartJS_UnderOverH.Height = 500
        ChartJS_UnderOverHOccupancy.NomeFile = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "RISULTATI_CHART_STATISTICHE_UNDEROVERHOcc.html")
        ChartJS_UnderOverHOccupancy.Height = 500
    End Sub

    ''' <summary>
    ''' Only scrolls PanelTemperature until the temperature title grid is in view; no data is read
    ''' or redrawn.
    ''' </summary>
    Public Sub MostraGrafico()
        PanelTemperature.ScrollControlIntoView(GridTempTitolo)
    End Sub
    ''' <summary>
    ''' Builds the fixed layout of all six grids, in three pairs: a title grid and a data grid for
    ''' internal temperatures, for hours with the plant switched on, and for occupancy hours. Only
    ''' headings, widths, cell types, formats and borders are set here; mostraTemperature writes the
    ''' values later. The temperature section must stay first, because both under/overheating grids
    ''' copy the month column width from gridTemp.
    ''' </summary>
    Public Sub InitTemperature()
        On Error Resume Next

        GridTempTitolo.BeginUpdate()
        ' Title grid: column 0 and row 0 are hidden, grid lines are off, and the two columns are 8
        ' + 922 = 930 pixels wide. That is the same total the under/overheating grids and their
        ' charts share further down.
        Strumenti.Griglia.initGriglia(GridTempTitolo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridTempTitolo)
        GridTempTitolo.Properties.DisplayHorzLines = False
        GridTempTitolo.Properties.DisplayVertLines = False
        Strumenti.Griglia.GrigliaDefaultAlignLeft(GridTempTitolo)

        GridTempTitolo.HideCols(0) = True
        GridTempTitolo.HideRows(0) = True

        GridTempTitolo.ColCount = 2
        GridTempTitolo.RowCount = 0
        GridTempTitolo.Model.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        GridTempTitolo.Model.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        GridTempTitolo.Model.ColWidths.SetSize(1, 8)
        GridTempTitolo.Model.ColWidths.SetSize(2, 922)

        Strumenti.Griglia.Titolo_Verde(GridTempTitolo, "Statistica delle temperature interne", 0, 2, 2, True)
        ' The height is read from row 1 after Titolo_Verde has written the title, so these two
        ' steps must keep this order. The extra 5 pixels are a margin.
        GridTempTitolo.Height = GridTempTitolo.RowHeights(1) + 5
        GridTempTitolo.EndUpdate()


        'STATISTICA TEMPERATURA
        gridTemp.BeginUpdate()
        ' Row 0 carries the group headings, row 1 the max/min/avg sub-headings, and rows 2 to 13
        ' the twelve months, which is why RowCount is 13.
        Strumenti.Griglia.initGriglia(gridTemp, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(gridTemp)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridTemp)
        gridTemp.HideCols(0) = True

        gridTemp.ColCount = nColonneTotali_Temperature
        gridTemp.RowCount = 13

        ' The height is 13 rows at row 1's height, plus the heading row 0, plus 20 pixels. It is
        ' computed after RowCount is set, so it depends on that line running first.
        gridTemp.Height = (gridTemp.RowCount * gridTemp.RowHeights(1)) + 20 + gridTemp.RowHeights(0)
        ' Merges the spacer column 1 over rows 1 to 13 so it shows as one blank strip beside the
        ' table.
        gridTemp.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, gridTemp.RowCount, 1))
        ' Row 1 is the sub-heading row; its spacer and month cells get a blank so only the data
        ' columns carry labels.
        gridTemp(1, 1).Text = " "
        gridTemp(1, 2).Text = " "
        gridTemp(1, E_COL_TEMP.Rad_Max).Text = "max"
        gridTemp(1, E_COL_TEMP.Rad_Min).Text = "min"
        gridTemp(1, E_COL_TEMP.Rad_Avg).Text = "avg"
        gridTemp(1, E_COL_TEMP.Rad_Gg_Max).Text = "g.max"
        gridTemp(1, E_COL_TEMP.Rad_Gg_Min).Text = "g.min"
        gridTemp(1, E_COL_TEMP.Aria_Max).Text = "max"
        gridTemp(1, E_COL_TEMP.Aria_Min).Text = "min"
        gridTemp(1, E_COL_TEMP.Aria_Avg).Text = "avg"
        gridTemp(1, E_COL_TEMP.Aria_Gg_Max).Text = "g.max"
        gridTemp(1, E_COL_TEMP.Aria_Gg_Min).Text = "g.min"
        gridTemp(1, E_COL_TEMP.Op_Max).Text = "max"
        gridTemp(1, E_COL_TEMP.Op_Min).Text = "min"
        gridTemp(1, E_COL_TEMP.Op_Avg).Text = "avg"
        gridTemp(1, E_COL_TEMP.Op_Gg_Max).Text = "g.max"
        gridTemp(1, E_COL_TEMP.Op_Gg_Min).Text = "g.min"

        ' Every column becomes static. The Select gives the spacer 8 pixels and left-aligns the
        ' month. The six date columns are centred, 80 wide and get a double-click tooltip. Every
        ' other column becomes a Double with one decimal and a thousands separator, 35 wide. Each
        ' column also gets a dark bottom border under row 1, which separates the sub-headings from
        ' the months.
        For indice As Short = 1 To nColonneTotali_Temperature
            gridTemp.ColStyles(indice).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Select Case indice
                Case E_COL_TEMP.SPAZIO_INIZIO
                    gridTemp.Model.ColWidths.SetSize(indice, 8)
                Case E_COL_TEMP.Mese
                    gridTemp.ColStyles(indice).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case E_COL_TEMP.Rad_Gg_Max, E_COL_TEMP.Rad_Gg_Min, E_COL_TEMP.Aria_Gg_Max, E_COL_TEMP.Aria_Gg_Min, E_COL_TEMP.Op_Gg_Max, E_COL_TEMP.Op_Gg_Min
                    gridTemp.ColStyles(indice).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
                    gridTemp.Model.ColWidths.SetSize(indice, 80)
                    gridTemp.ColStyles(indice).CellTipText = "Doppio click per visualizzare la data nel grafico"
                Case Else
                    gridTemp.ColStyles(indice).CellValueType = GetType(Double)
                    gridTemp.ColStyles(indice).Format = "#,##0.0"
                    gridTemp.Model.ColWidths.SetSize(indice, 35)
            End Select
            Strumenti.Griglia.RigaSottoGrigioScuro(gridTemp, 1, indice)
        Next


        ' The month column gets no width inside the loop. 127 is set here, after it, and both
        ' under/overheating grids later copy this value.
        gridTemp.Model.ColWidths.SetSize(E_COL_TEMP.Mese, 127)
        gridTemp(0, 1).Text = " "
        gridTemp(0, E_COL_TEMP.Mese).Text = "mese"
        ' Each row-0 heading spans its group of five columns, for example 3 to 7 for radiant, and
        ' the text goes into the first cell of the span.
        gridTemp.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_TEMP.Rad_Max, 0, E_COL_TEMP.Rad_Gg_Min))
        gridTemp(0, E_COL_TEMP.Rad_Max).Text = "Temperatura interna media radiante [°C]"
        gridTemp.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_TEMP.Aria_Max, 0, E_COL_TEMP.Aria_Gg_Min))
        gridTemp(0, E_COL_TEMP.Aria_Max).Text = "Temperatura interna aria [°C]"
        gridTemp.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_TEMP.Op_Max, 0, E_COL_TEMP.Op_Gg_Min))
        gridTemp(0, E_COL_TEMP.Op_Max).Text = "Temperatura interna operante [°C]"


        ' Dark right borders after the spacer, after the month and after the last column of each
        ' group (7, 12 and 17) split the table into blocks. Riga_Temperature repeats the same five
        ' borders on every data row, so a change here has to be mirrored there.
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, 1, E_COL_TEMP.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, 1, E_COL_TEMP.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, 1, E_COL_TEMP.Rad_Gg_Min)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, 1, E_COL_TEMP.Aria_Gg_Min)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, 1, E_COL_TEMP.Op_Gg_Min)

        gridTemp.EndUpdate()

        GridTitoloUnderOverH.BeginUpdate()
        ' Title grid for the plant-on table, built exactly like GridTempTitolo, including the
        ' 930-pixel total width.
        Strumenti.Griglia.initGriglia(GridTitoloUnderOverH, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridTitoloUnderOverH)
        GridTitoloUnderOverH.Properties.DisplayHorzLines = False
        GridTitoloUnderOverH.Properties.DisplayVertLines = False
        Strumenti.Griglia.GrigliaDefaultAlignLeft(GridTitoloUnderOverH)

        GridTitoloUnderOverH.HideCols(0) = True
        GridTitoloUnderOverH.HideRows(0) = True

        GridTitoloUnderOverH.ColCount = 2
        GridTitoloUnderOverH.RowCount = 0
        GridTitoloUnderOverH.Model.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        GridTitoloUnderOverH.Model.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        GridTitoloUnderOverH.Model.ColWidths.SetSize(1, 8)
        GridTitoloUnderOverH.Model.ColWidths.SetSize(2, 922)

        Strumenti.Griglia.Titolo_Verde(GridTitoloUnderOverH, "Underheating e Overheating nelle ore di accensione dell'impianto", 0, 2, 2, True)
        GridTitoloUnderOverH.Height = GridTitoloUnderOverH.RowHeights(1) + 5
        GridTitoloUnderOverH.EndUpdate()

        'STATISTICA UNDEROVERHEATING
        GridUnderOverH.BeginUpdate()
        ' Row 0 holds headings, row 1 sub-headings, rows 2 to 13 the months, and row 14 the annual
        ' total written by Riga_UnderOverH_Totale, hence RowCount 14.
        Strumenti.Griglia.initGriglia(GridUnderOverH, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridUnderOverH)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridUnderOverH)
        GridUnderOverH.HideCols(0) = True

        GridUnderOverH.ColCount = 6
        GridUnderOverH.RowCount = 14

        GridUnderOverH.Height = (GridUnderOverH.RowCount * GridUnderOverH.RowHeights(1)) + 20 + GridUnderOverH.RowHeights(0)
        ' The panel is 20 pixels taller than the grid, whose height uses the same formula as
        ' gridTemp's.
        PanelUnderOverH.Height = GridUnderOverH.Height + 20
        GridUnderOverH.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, GridUnderOverH.RowCount, 1))
        GridUnderOverH(1, 1).Text = " "
        GridUnderOverH(1, 2).Text = " "
        GridUnderOverH(1, E_COL_UnderOverH.UnderH).Text = "TUH,thres"
        GridUnderOverH(1, E_COL_UnderOverH.OreUnder).Text = "ore"
        GridUnderOverH(1, E_COL_UnderOverH.OverH).Text = "TOH,thres"
        GridUnderOverH(1, E_COL_UnderOverH.OreOver).Text = "ore"

        ' The hours columns are 35 wide and get no value type or format. The two value columns are
        ' Doubles with one decimal, 70 wide. Every column gets the bottom border under row 1.
        For indice As Short = 1 To nColonneTotali_UnderOverH
            GridUnderOverH.ColStyles(indice).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Select Case indice
                Case E_COL_UnderOverH.SPAZIO_INIZIO
                    GridUnderOverH.Model.ColWidths.SetSize(indice, 8)
                Case E_COL_UnderOverH.Mese
                    GridUnderOverH.ColStyles(indice).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case E_COL_UnderOverH.OreUnder, E_COL_UnderOverH.OreOver
                    GridUnderOverH.Model.ColWidths.SetSize(indice, 35)
                Case Else
                    GridUnderOverH.ColStyles(indice).CellValueType = GetType(Double)
                    GridUnderOverH.ColStyles(indice).Format = "#,##0.0"
                    GridUnderOverH.Model.ColWidths.SetSize(indice, 70)
            End Select
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverH, 1, indice)
        Next

        ' The month width is copied from gridTemp (127), so this line depends on the temperature
        ' section above. The grid width is 216 + 2 + 127 = 345. Because 8 + 70 + 35 + 70 + 35 =
        ' 218, that equals the sum of the column widths.
        GridUnderOverH.Model.ColWidths.SetSize(E_COL_UnderOverH.Mese, gridTemp.Model.ColWidths.GetSize(E_COL_TEMP.Mese))
        GridUnderOverH.Width = 216 + 2 + GridUnderOverH.Model.ColWidths.GetSize(E_COL_UnderOverH.Mese)
        ' The chart takes what is left of the 930-pixel title width: 930 − 345 = 585. If any
        ' column width above changes, the 216 + 2 constant has to change with it.
        ChartJS_UnderOverH.Width = 930 - GridUnderOverH.Width

        GridUnderOverH(0, 1).Text = " "
        GridUnderOverH(0, E_COL_UnderOverH.Mese).Text = "mese"
        ' The underheating heading spans columns 3–4 and the overheating heading spans 5–6,
        ' matching the value/hours pairs.
        GridUnderOverH.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_UnderOverH.UnderH, 0, E_COL_UnderOverH.OreUnder))
        GridUnderOverH(0, E_COL_UnderOverH.UnderH).Text = "Underheating [°C]"
        GridUnderOverH.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_UnderOverH.OverH, 0, E_COL_UnderOverH.OreOver))
        GridUnderOverH(0, E_COL_UnderOverH.OverH).Text = "Overheating [°C]"

        ' Dark right borders after the spacer, the month and both hours columns, repeated per row
        ' by Riga_UnderOverH and its total.
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, 1, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, 1, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, 1, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, 1, E_COL_UnderOverH.OreOver)

        GridUnderOverH.EndUpdate()


        GridTitoloUnderOverHOccupancy.BeginUpdate()
        ' Title grid for the occupancy-hours table, same layout as the other two title grids.
        Strumenti.Griglia.initGriglia(GridTitoloUnderOverHOccupancy, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridTitoloUnderOverHOccupancy)
        GridTitoloUnderOverHOccupancy.Properties.DisplayHorzLines = False
        GridTitoloUnderOverHOccupancy.Properties.DisplayVertLines = False
        Strumenti.Griglia.GrigliaDefaultAlignLeft(GridTitoloUnderOverHOccupancy)

        GridTitoloUnderOverHOccupancy.HideCols(0) = True
        GridTitoloUnderOverHOccupancy.HideRows(0) = True

        GridTitoloUnderOverHOccupancy.ColCount = 2
        GridTitoloUnderOverHOccupancy.RowCount = 0
        GridTitoloUnderOverHOccupancy.Model.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
        GridTitoloUnderOverHOccupancy.Model.ColStyles(2).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        GridTitoloUnderOverHOccupancy.Model.ColWidths.SetSize(1, 8)
        GridTitoloUnderOverHOccupancy.Model.ColWidths.SetSize(2, 922)

        Strumenti.Griglia.Titolo_Verde(GridTitoloUnderOverHOccupancy, "Underheating e Overheating nelle ore di occupazione", 0, 2, 2, True)
        GridTitoloUnderOverHOccupancy.Height = GridTitoloUnderOverHOccupancy.RowHeights(1) + 5
        GridTitoloUnderOverHOccupancy.EndUpdate()

        'STATISTICA UNDEROVERHEATING
        GridUnderOverHOccupancy.BeginUpdate()
        ' Same layout as GridUnderOverH, step for step, for the occupancy statistics. The code is
        ' duplicated, so a layout change must be made in both places.
        Strumenti.Griglia.initGriglia(GridUnderOverHOccupancy, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridUnderOverHOccupancy)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridUnderOverHOccupancy)
        GridUnderOverHOccupancy.HideCols(0) = True

        GridUnderOverHOccupancy.ColCount = 6
        GridUnderOverHOccupancy.RowCount = 14

        GridUnderOverHOccupancy.Height = (GridUnderOverHOccupancy.RowCount * GridUnderOverHOccupancy.RowHeights(1)) + 20 + GridUnderOverHOccupancy.RowHeights(0)
        PanelUnderOverHOccupancy.Height = GridUnderOverHOccupancy.Height + 20
        GridUnderOverHOccupancy.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, GridUnderOverHOccupancy.RowCount, 1))
        GridUnderOverHOccupancy(1, 1).Text = " "
        GridUnderOverHOccupancy(1, 2).Text = " "
        GridUnderOverHOccupancy(1, E_COL_UnderOverH.UnderH).Text = "TUH,thres"
        GridUnderOverHOccupancy(1, E_COL_UnderOverH.OreUnder).Text = "ore"
        GridUnderOverHOccupancy(1, E_COL_UnderOverH.OverH).Text = "TOH,thres"
        GridUnderOverHOccupancy(1, E_COL_UnderOverH.OreOver).Text = "ore"

        For indice As Short = 1 To nColonneTotali_UnderOverH
            GridUnderOverHOccupancy.ColStyles(indice).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            Select Case indice
                Case E_COL_UnderOverH.SPAZIO_INIZIO
                    GridUnderOverHOccupancy.Model.ColWidths.SetSize(indice, 8)
                Case E_COL_UnderOverH.Mese
                    GridUnderOverHOccupancy.ColStyles(indice).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
                Case E_COL_UnderOverH.OreUnder, E_COL_UnderOverH.OreOver
                    GridUnderOverHOccupancy.Model.ColWidths.SetSize(indice, 35)
                Case Else
                    GridUnderOverHOccupancy.ColStyles(indice).CellValueType = GetType(Double)
                    GridUnderOverHOccupancy.ColStyles(indice).Format = "#,##0.0"
                    GridUnderOverHOccupancy.Model.ColWidths.SetSize(indice, 70)
            End Select
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverHOccupancy, 1, indice)
        Next

        ' Same width rule as the plant-on grid: with the 127 month width the grid is 345 wide and
        ' the chart 585.
        GridUnderOverHOccupancy.Model.ColWidths.SetSize(E_COL_UnderOverH.Mese, gridTemp.Model.ColWidths.GetSize(E_COL_TEMP.Mese))
        GridUnderOverHOccupancy.Width = 216 + 2 + GridUnderOverHOccupancy.Model.ColWidths.GetSize(E_COL_UnderOverH.Mese)
        ChartJS_UnderOverHOccupancy.Width = 930 - GridUnderOverHOccupancy.Width

        GridUnderOverHOccupancy(0, 1).Text = " "
        GridUnderOverHOccupancy(0, E_COL_UnderOverH.Mese).Text = "mese"
        GridUnderOverHOccupancy.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_UnderOverH.UnderH, 0, E_COL_UnderOverH.OreUnder))
        GridUnderOverHOccupancy(0, E_COL_UnderOverH.UnderH).Text = "Underheating [°C]"
        GridUnderOverHOccupancy.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(0, E_COL_UnderOverH.OverH, 0, E_COL_UnderOverH.OreOver))
        GridUnderOverHOccupancy(0, E_COL_UnderOverH.OverH).Text = "Overheating [°C]"

        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, 1, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, 1, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, 1, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, 1, E_COL_UnderOverH.OreOver)

        GridUnderOverHOccupancy.EndUpdate()

    End Sub

    ''' <summary>
    ''' Fills the three data grids from MotoreOrario, and appends the calculation granularity from
    ''' dammiGranularitàCalcolo to the temperature title. backColor_Grigio is not reset between
    ''' grids, so the shading continues from one table to the next. With twelve months per list it
    ''' toggles an even number of times, so each table starts with a shaded first row.
    ''' </summary>
    Public Sub mostraTemperature()
        On Error Resume Next
        Strumenti.Griglia.Titolo_Verde(GridTempTitolo, "Statistica delle temperature interne -" & Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.dammiGranularitàCalcolo(MotoreOrario), 0, 2, 2, True)
        GridTempTitolo.Refresh()
        Dim backColor_Grigio As Boolean = True

        Dim nRiga As Integer = 1
        gridTemp.BeginUpdate()
        ' StatisticheTemperatura is read by position as consecutive triples: radiant, then air,
        ' then operative. A row is written when i reaches the third item of a triple; for example,
        ' i = 2 uses items 0, 1 and 2 for row 2, and 36 items fill rows 2 to 13. One or two
        ' leftover items at the end produce no row.
        For i As Integer = 0 To MotoreOrario.StatisticheTemperatura.Count - 1
            If (i + 1) Mod 3 = 0 Then
                nRiga += 1
                Riga_Temperature(MotoreOrario.StatisticheTemperatura(i - 2), MotoreOrario.StatisticheTemperatura(i - 1), MotoreOrario.StatisticheTemperatura(i), nRiga, backColor_Grigio)
                backColor_Grigio = Not backColor_Grigio
            End If
        Next
        ' Closes the table with a bottom border under the last written row, from the month column
        ' to column 17; the spacer is skipped. With an empty list nRiga stays 1, so the border
        ' goes under the sub-headings.
        For i2 As Short = 2 To nColonneTotali_Temperature
            Strumenti.Griglia.RigaSottoGrigioScuro(gridTemp, nRiga, i2)
        Next
        gridTemp.EndUpdate()
        gridTemp.Refresh()

        ' nRiga restarts at 1, so the first month goes on row 2, below the sub-headings.
        nRiga = 1
        GridTitoloUnderOverH.Refresh()
        GridUnderOverH.BeginUpdate()
        ' One row per item, in list order. The month name comes from each item, so the row order
        ' is the list order, not a sorted one.
        For i As Integer = 0 To MotoreOrario.StatisticheUnderOverHeating.Count - 1
            nRiga += 1
            Riga_UnderOverH(MotoreOrario.StatisticheUnderOverHeating(i), nRiga, backColor_Grigio)
            backColor_Grigio = Not backColor_Grigio
        Next
        For i2 As Short = 2 To nColonneTotali_UnderOverH
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverH, nRiga, i2)
        Next
        ' The annual total goes on the row after the last month (row 14 with twelve months) and
        ' gets its own bottom border. The shading flag is not toggled for it.
        nRiga += 1
        Riga_UnderOverH_Totale(nRiga, backColor_Grigio)
        For i2 As Short = 2 To nColonneTotali_UnderOverH
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverH, nRiga, i2)
        Next
        GridUnderOverH.EndUpdate()
        GridUnderOverH.Refresh()

        nRiga = 1
        GridTitoloUnderOverHOccupancy.Refresh()
        GridUnderOverHOccupancy.BeginUpdate()
        ' Same sequence for StatisticheUnderOverHeatingOccupancy: month rows, a closing border,
        ' then the total from Riga_UnderOverHOccupancy_Totale.
        For i As Integer = 0 To MotoreOrario.StatisticheUnderOverHeatingOccupancy.Count - 1
            nRiga += 1
            Riga_UnderOverHOccupancy(MotoreOrario.StatisticheUnderOverHeatingOccupancy(i), nRiga, backColor_Grigio)
            backColor_Grigio = Not backColor_Grigio
        Next
        For i2 As Short = 2 To nColonneTotali_UnderOverH
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverHOccupancy, nRiga, i2)
        Next
        nRiga += 1
        Riga_UnderOverHOccupancy_Totale(nRiga, backColor_Grigio)
        For i2 As Short = 2 To nColonneTotali_UnderOverH
            Strumenti.Griglia.RigaSottoGrigioScuro(GridUnderOverHOccupancy, nRiga, i2)
        Next
        GridUnderOverHOccupancy.EndUpdate()
        GridUnderOverHOccupancy.Refresh()

    End Sub
    ''' <summary>
    ''' Writes one month of gridTemp from that month's three statistics. The month name is taken
    ''' from statRad alone; the months of statAir and statOp are not checked. MonthName with False
    ''' gives the full name. Max, Min and Avg are stored as cell values, so the column format set in
    ''' InitTemperature applies.
    ''' </summary>
    Private Sub Riga_Temperature(ByVal statRad As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura, ByVal statAir As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura, ByVal statOp As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura, ByVal riga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        gridTemp(riga, E_COL_TEMP.Mese).CellValue = MonthName(statRad.Mese, False)
        gridTemp(riga, E_COL_TEMP.Rad_Max).CellValue = statRad.Max
        gridTemp(riga, E_COL_TEMP.Rad_Min).CellValue = statRad.Min
        gridTemp(riga, E_COL_TEMP.Rad_Avg).CellValue = statRad.Avg
        ' An average of exactly 0 is treated as a month without data. The date cells then show "-"
        ' with an empty Tag, which gridTemp_CellDoubleClick ignores. Otherwise they show the Data
        ' of climate entry idMax or idMin as day/month hour:minute, and the Tag keeps the index
        ' for the double-click.
        If statRad.Avg = 0 Then
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Max).Text = "-"
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Max).Tag = ""
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Min).Text = "-"
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Min).Tag = ""
        Else
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Max).Text = MotoreOrario.climate(statRad.idMax).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Max).Tag = statRad.idMax
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Min).Text = MotoreOrario.climate(statRad.idMin).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Rad_Gg_Min).Tag = statRad.idMin
        End If

        gridTemp(riga, E_COL_TEMP.Aria_Max).CellValue = statAir.Max
        gridTemp(riga, E_COL_TEMP.Aria_Min).CellValue = statAir.Min
        gridTemp(riga, E_COL_TEMP.Aria_Avg).CellValue = statAir.Avg
        ' Same zero-average rule for the air temperature, using statAir's own indices into
        ' climate.
        If statAir.Avg = 0 Then
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Max).Text = "-"
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Max).Tag = ""
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Min).Text = "-"
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Min).Tag = ""
        Else
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Max).Text = MotoreOrario.climate(statAir.idMax).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Max).Tag = statAir.idMax
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Min).Text = MotoreOrario.climate(statAir.idMin).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Aria_Gg_Min).Tag = statAir.idMin
        End If

        gridTemp(riga, E_COL_TEMP.Op_Max).CellValue = statOp.Max
        gridTemp(riga, E_COL_TEMP.Op_Min).CellValue = statOp.Min
        gridTemp(riga, E_COL_TEMP.Op_Avg).CellValue = statOp.Avg
        ' Same zero-average rule for the operative temperature, using statOp's indices.
        If statOp.Avg = 0 Then
            gridTemp(riga, E_COL_TEMP.Op_Gg_Max).Text = "-"
            gridTemp(riga, E_COL_TEMP.Op_Gg_Max).Tag = ""
            gridTemp(riga, E_COL_TEMP.Op_Gg_Min).Text = "-"
            gridTemp(riga, E_COL_TEMP.Op_Gg_Min).Tag = ""
        Else
            gridTemp(riga, E_COL_TEMP.Op_Gg_Max).Text = MotoreOrario.climate(statOp.idMax).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Op_Gg_Max).Tag = statOp.idMax
            gridTemp(riga, E_COL_TEMP.Op_Gg_Min).Text = MotoreOrario.climate(statOp.idMin).Data.ToString("dd/MM HH:mm")
            gridTemp(riga, E_COL_TEMP.Op_Gg_Min).Tag = statOp.idMin
        End If

        ' Same five dark right borders as the sub-heading row, so the block separators run down
        ' the whole table.
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, riga, E_COL_TEMP.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, riga, E_COL_TEMP.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, riga, E_COL_TEMP.Rad_Gg_Min)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, riga, E_COL_TEMP.Aria_Gg_Min)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridTemp, riga, E_COL_TEMP.Op_Gg_Min)

        ' Light grey fill on columns 2 to 17 when the caller's flag is set; the spacer column is
        ' never filled.
        If backColor_Grigio Then
            For i2 As Short = 2 To nColonneTotali_Temperature
                Strumenti.Griglia.RiempimentoGrigioChiaro(gridTemp, riga, i2)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes one month of GridUnderOverH. The hour count decides the case. With 0 hours the value
    ''' shows "0" and the hours "-", whatever UnderHeating holds. Otherwise both numbers are
    ''' assigned to Text, and Visual Basic converts them to strings implicitly.
    ''' </summary>
    Private Sub Riga_UnderOverH(ByVal stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating, ByVal riga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        GridUnderOverH(riga, E_COL_UnderOverH.Mese).CellValue = MonthName(stat.Mese, False)

        If stat.hourUnderH = 0 Then
            GridUnderOverH(riga, E_COL_UnderOverH.UnderH).Text = "0"
            GridUnderOverH(riga, E_COL_UnderOverH.OreUnder).Text = "-"
        Else
            GridUnderOverH(riga, E_COL_UnderOverH.UnderH).Text = stat.UnderHeating
            GridUnderOverH(riga, E_COL_UnderOverH.OreUnder).Text = stat.hourUnderH
        End If

        ' Same rule for overheating, decided by hourOverH rather than by the OverHeating value.
        If stat.hourOverH = 0 Then
            GridUnderOverH(riga, E_COL_UnderOverH.OverH).Text = "0"
            GridUnderOverH(riga, E_COL_UnderOverH.OreOver).Text = "-"
        Else
            GridUnderOverH(riga, E_COL_UnderOverH.OverH).Text = stat.OverHeating
            GridUnderOverH(riga, E_COL_UnderOverH.OreOver).Text = stat.hourOverH
        End If

        ' Right borders match the header rows set in InitTemperature, so the columns stay aligned
        ' down to the total row.
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.OreOver)


        If backColor_Grigio Then
            For i2 As Short = 2 To nColonneTotali_UnderOverH
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridUnderOverH, riga, i2)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Annual row. It sums the Double values and the Integer hours over every item of
    ''' StatisticheUnderOverHeating, straight from the data rather than from the grid. For example,
    ''' two months with 12.5 over 40 h and 3.0 over 10 h give 15.5 and 50. A zero hour total shows
    ''' "0" and "-", as for a single month.
    ''' </summary>
    Private Sub Riga_UnderOverH_Totale(ByVal riga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        GridUnderOverH(riga, E_COL_UnderOverH.Mese).CellValue = "Totale annuale"

        Dim totUnder As Double
        Dim totOre_UnderH As Integer
        Dim totOver As Double
        Dim totOre_OverH As Integer

        For Each stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating In MotoreOrario.StatisticheUnderOverHeating
            totUnder += stat.UnderHeating
            totOre_UnderH += stat.hourUnderH
            totOver += stat.OverHeating
            totOre_OverH += stat.hourOverH
        Next

        If totOre_UnderH = 0 Then
            GridUnderOverH(riga, E_COL_UnderOverH.UnderH).Text = "0"
            GridUnderOverH(riga, E_COL_UnderOverH.OreUnder).Text = "-"
        Else
            GridUnderOverH(riga, E_COL_UnderOverH.UnderH).Text = totUnder
            GridUnderOverH(riga, E_COL_UnderOverH.OreUnder).Text = totOre_UnderH
        End If

        If totOre_OverH = 0 Then
            GridUnderOverH(riga, E_COL_UnderOverH.OverH).Text = "0"
            GridUnderOverH(riga, E_COL_UnderOverH.OreOver).Text = "-"
        Else
            GridUnderOverH(riga, E_COL_UnderOverH.OverH).Text = totOver
            GridUnderOverH(riga, E_COL_UnderOverH.OreOver).Text = totOre_OverH
        End If

        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverH, riga, E_COL_UnderOverH.OreOver)

        If backColor_Grigio Then
            For i2 As Short = 2 To nColonneTotali_UnderOverH
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridUnderOverH, riga, i2)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copy of Riga_UnderOverH that writes into GridUnderOverHOccupancy, with the same zero-hour
    ''' rule for each pair.
    ''' </summary>
    Private Sub Riga_UnderOverHOccupancy(ByVal stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating, ByVal riga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        GridUnderOverHOccupancy(riga, E_COL_UnderOverH.Mese).CellValue = MonthName(stat.Mese, False)

        If stat.hourUnderH = 0 Then
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.UnderH).Text = "0"
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreUnder).Text = "-"
        Else
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.UnderH).Text = stat.UnderHeating
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreUnder).Text = stat.hourUnderH
        End If

        If stat.hourOverH = 0 Then
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OverH).Text = "0"
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreOver).Text = "-"
        Else
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OverH).Text = stat.OverHeating
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreOver).Text = stat.hourOverH
        End If

        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.OreOver)


        If backColor_Grigio Then
            For i2 As Short = 2 To nColonneTotali_UnderOverH
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridUnderOverHOccupancy, riga, i2)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copy of Riga_UnderOverH_Totale that sums StatisticheUnderOverHeatingOccupancy into the
    ''' occupancy grid's total row.
    ''' </summary>
    Private Sub Riga_UnderOverHOccupancy_Totale(ByVal riga As Integer, ByVal backColor_Grigio As Boolean)
        On Error Resume Next

        GridUnderOverHOccupancy(riga, E_COL_UnderOverH.Mese).CellValue = "Totale annuale"

        Dim totUnder As Double
        Dim totOre_UnderH As Integer
        Dim totOver As Double
        Dim totOre_OverH As Integer

        For Each stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating In MotoreOrario.StatisticheUnderOverHeatingOccupancy
            totUnder += stat.UnderHeating
            totOre_UnderH += stat.hourUnderH
            totOver += stat.OverHeating
            totOre_OverH += stat.hourOverH
        Next

        If totOre_UnderH = 0 Then
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.UnderH).Text = "0"
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreUnder).Text = "-"
        Else
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.UnderH).Text = totUnder
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreUnder).Text = totOre_UnderH
        End If

        If totOre_OverH = 0 Then
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OverH).Text = "0"
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreOver).Text = "-"
        Else
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OverH).Text = totOver
            GridUnderOverHOccupancy(riga, E_COL_UnderOverH.OreOver).Text = totOre_OverH
        End If

        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.SPAZIO_INIZIO)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.Mese)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.OreUnder)
        Strumenti.Griglia.RigaDestraGrigioScuro(GridUnderOverHOccupancy, riga, E_COL_UnderOverH.OreOver)

        If backColor_Grigio Then
            For i2 As Short = 2 To nColonneTotali_UnderOverH
                Strumenti.Griglia.RiempimentoGrigioChiaro(GridUnderOverHOccupancy, riga, i2)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the temperature chart. The chart is emptied before the schedule check, so when
    ''' schedule is Nothing or has no elements it stays blank. Each series name maps to a colour
    ''' string that carries its own single quotes.
    ''' </summary>
    Public Sub GraficoTemperature()
        On Error Resume Next
        ChartJS_Temperature.SvuotaGrafico()
        If MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then
            Exit Sub
        End If

        Dim legenda As New Dictionary(Of String, String)
        Dim linea_Rad As String = "θint;rm "
        legenda.Add(linea_Rad, "'rgb(190, 153, 193)'")
        Dim linea_Aria As String = "θint;a"
        legenda.Add(linea_Aria, "'rgb(165, 1, 1)'")
        Dim linea_Operante As String = "θint;op"
        legenda.Add(linea_Operante, "'rgb(255, 102, 0)'")

        ' Abbreviated month names are added only if not yet present, so a month's three items
        ' yield one label and 36 items give 12 labels. Unlike mostraTemperature, items are routed
        ' by T.tipo, not by position. Each series gets one tuple per item of its type, ordered
        ' (Min, Max, Avg), and items of any other tipo are dropped.
        Dim orariMese As New List(Of String)
        Dim mese As String = String.Empty
        Dim dati As New Dictionary(Of String, List(Of Tuple(Of Double, Double, Double)))
        dati.Add(linea_Rad, New List(Of Tuple(Of Double, Double, Double)))
        dati.Add(linea_Aria, New List(Of Tuple(Of Double, Double, Double)))
        dati.Add(linea_Operante, New List(Of Tuple(Of Double, Double, Double)))
        For i As Integer = 0 To MotoreOrario.StatisticheTemperatura.Count - 1
            Dim T As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura = MotoreOrario.StatisticheTemperatura(i)
            mese = MonthName(T.Mese, True)
            If Not orariMese.Contains(mese) Then
                orariMese.Add(mese)
            End If

            Select Case T.tipo
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.radiante
                    dati(linea_Rad).Add(New Tuple(Of Double, Double, Double)(T.Min, T.Max, T.Avg))
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.aria
                    dati(linea_Aria).Add(New Tuple(Of Double, Double, Double)(T.Min, T.Max, T.Avg))
                Case Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatTemperatura.E_TIPO_TEMP.operante
                    dati(linea_Operante).Add(New Tuple(Of Double, Double, Double)(T.Min, T.Max, T.Avg))
            End Select
            T = Nothing
        Next
        ' ToArray hands the chart a copy of the month labels, so clearing orariMese afterwards
        ' does not change what was passed.
        ChartJS_Temperature.SetGrafico_OrarioTemperature(orariMese.ToArray, dati, legenda)
        ChartJS_Temperature.CaricaGrafico(False, "", 0)
        orariMese.Clear()
        orariMese = Nothing
        legenda.Clear()
        legenda = Nothing
        dati.Clear()
        dati = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds both under/overheating charts from the two statistics lists, with one shared
    ''' legend. Both charts are emptied before the schedule check, so a missing schedule leaves both
    ''' blank. Values go into Double lists and hours into Integer lists, one entry per item in list
    ''' order, while month labels are deduplicated by name.
    ''' </summary>
    Public Sub GraficoUnderOverH()
        On Error Resume Next
        ChartJS_UnderOverH.SvuotaGrafico()
        ChartJS_UnderOverHOccupancy.SvuotaGrafico()

        If MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then
            Exit Sub
        End If

        Dim legenda As New Dictionary(Of String, String)
        Dim nomeUnder As String = "TUH,thres"
        legenda.Add(nomeUnder, "'rgb(0, 0, 251)'")
        Dim nomeOver As String = "TOH,thres"
        legenda.Add(nomeOver, "'rgb(251, 0, 0)'")
        Dim nomeOreUnder As String = "ore UH"
        legenda.Add(nomeOreUnder, "'rgb(108, 222, 255)'")
        Dim nomeOreOver As String = "ore OH"
        legenda.Add(nomeOreOver, "'rgb(255, 222, 108)'")

        Dim orariMese As New List(Of String)
        Dim mese As String = String.Empty
        Dim datiUnderOver As New Dictionary(Of String, List(Of Double))
        datiUnderOver.Add(nomeUnder, New List(Of Double))
        datiUnderOver.Add(nomeOver, New List(Of Double))
        Dim datiOre As New Dictionary(Of String, List(Of Integer))
        datiOre.Add(nomeOreUnder, New List(Of Integer))
        datiOre.Add(nomeOreOver, New List(Of Integer))

        ' First chart: the plant-on statistics, one value and one hour entry per item for each of
        ' the four series.
        For id As Integer = 0 To MotoreOrario.StatisticheUnderOverHeating.Count - 1
            Dim stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating = MotoreOrario.StatisticheUnderOverHeating(id)
            mese = MonthName(stat.Mese, True)
            If Not orariMese.Contains(mese) Then
                orariMese.Add(mese)
            End If
            datiUnderOver(nomeUnder).Add(stat.UnderHeating)
            datiUnderOver(nomeOver).Add(stat.OverHeating)
            datiOre(nomeOreUnder).Add(stat.hourUnderH)
            datiOre(nomeOreOver).Add(stat.hourOverH)
            stat = Nothing
        Next

        ChartJS_UnderOverH.SetGrafico_OrarioUnderOverH(orariMese.ToArray, datiOre, datiUnderOver, legenda)
        ChartJS_UnderOverH.CaricaGrafico(False, "", 0)

        ' Between the two charts the dictionaries are cleared and refilled with new List
        ' instances, so the lists already handed to ChartJS_UnderOverH are not touched by the
        ' second loop. orariMese can be cleared because the first chart received an array copy.
        orariMese.Clear()
        mese = String.Empty
        datiUnderOver.Clear()
        datiUnderOver.Add(nomeUnder, New List(Of Double))
        datiUnderOver.Add(nomeOver, New List(Of Double))
        datiOre.Clear()
        datiOre.Add(nomeOreUnder, New List(Of Integer))
        datiOre.Add(nomeOreOver, New List(Of Integer))

        ' Second chart: the occupancy statistics, collected the same way into the fresh lists.
        For id As Integer = 0 To MotoreOrario.StatisticheUnderOverHeatingOccupancy.Count - 1
            Dim stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_StatUnderOverHeating = MotoreOrario.StatisticheUnderOverHeatingOccupancy(id)
            mese = MonthName(stat.Mese, True)
            If Not orariMese.Contains(mese) Then
                orariMese.Add(mese)
            End If
            datiUnderOver(nomeUnder).Add(stat.UnderHeating)
            datiUnderOver(nomeOver).Add(stat.OverHeating)
            datiOre(nomeOreUnder).Add(stat.hourUnderH)
            datiOre(nomeOreOver).Add(stat.hourOverH)
            stat = Nothing
        Next

        ' The legend built for the first chart is reused unchanged, so both charts use the same
        ' series names and colours.
        ChartJS_UnderOverHOccupancy.SetGrafico_OrarioUnderOverH(orariMese.ToArray, datiOre, datiUnderOver, legenda)
        ChartJS_UnderOverHOccupancy.CaricaGrafico(False, "", 0)
        orariMese.Clear()
        orariMese = Nothing
        legenda.Clear()
        legenda = Nothing
        datiUnderOver.Clear()
        datiUnderOver = Nothing
        datiOre.Clear()
        datiOre = Nothing
    End Sub

    ''' <summary>
    ''' Acts only on the six date columns. The Tag is read as a string; an empty Tag (no-data
    ''' months, or cells whose Tag is never set here, such as header rows) or a non-numeric one ends
    ''' the handler. Otherwise the Tag becomes the climate index stored by Riga_Temperature again,
    ''' and GotoGraph is raised with that entry's Data as sender.
    ''' </summary>
    Private Sub gridTemp_CellDoubleClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridTemp.CellDoubleClick
        On Error Resume Next
        Select Case e.ColIndex
            Case E_COL_TEMP.Rad_Gg_Max, E_COL_TEMP.Rad_Gg_Min, E_COL_TEMP.Aria_Gg_Max, E_COL_TEMP.Aria_Gg_Min,
                        E_COL_TEMP.Op_Gg_Max, E_COL_TEMP.Op_Gg_Min
                Dim idTag As String = gridTemp(e.RowIndex, e.ColIndex).Tag
                If String.IsNullOrEmpty(idTag) OrElse Not IsNumeric(idTag) Then
                    Exit Sub
                End If
                RaiseEvent GotoGraph(MotoreOrario.climate(CInt(idTag)).Data, New System.EventArgs)
        End Select
    End Sub

    ''' <summary>
    ''' Exports gridTemp together with the temperature chart to a fixed file name in
    ''' Strumenti.Programma.Folder_Progetti. The row argument is gridTemp.RowCount + 5, which is 18
    ''' with the 13 rows from InitTemperature. There is no On Error Resume Next here, so errors
    ''' reach the caller. The under/overheating grids are not part of this export.
    ''' </summary>
    Public Sub btnEsporta_Temp()
        Dim fileXLS As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti, "Statistica temperatura oraria.xls")
        Strumenti.Griglia.EsportaXLS_conGrafico(gridTemp, fileXLS, ChartJS_Temperature, gridTemp.RowCount + 5, 1, True)
    End Sub

    ''' <summary>
    ''' Prints only gridTemp; errors are not trapped here and reach the caller.
    ''' </summary>
    Public Sub btnStampa_Temp()
        Strumenti.Griglia.Stampa(gridTemp)
    End Sub

End Class
