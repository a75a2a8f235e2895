' Shows the hourly calculation engine's monthly power statistics for heating and cooling as a
' table (gridStat under a one-row title grid), a legend image and a chart that writes an HTML
' file. The constructor runs InitStat once to lay out both grids. mostraStat then fills the table
' and GraficoStat builds the chart series, both from MotoreOrario.Statistiche, so MotoreOrario
' must be assigned before either is called. Double-clicking a date cell raises GotoGraph with the
' date of the matching climate record. Export and print act on gridStat.
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.ClGlobal

Public Class ctrMotoreOrario_StatP
    ''' <summary>
    ''' Number of table columns; it equals the last E_COL_STAT value (P_100 = 11) and sets ColCount,
    ''' the header spans and the right-hand borders.
    ''' </summary>
    Const nColonneTotali_Statistiche = 11

    ''' <summary>
    ''' The sender is the DateTime of the chosen climate record, not this control, so handlers must
    ''' cast it to a date.
    ''' </summary>
    Public Event GotoGraph(ByVal sender As Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Read by mostraStat, GraficoStat and the double-click handler; those methods use On Error
    ''' Resume Next, so an unset engine gives incomplete output instead of an exception.
    ''' </summary>
    Public Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016


    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because InitStat and the chart setup use controls that
        ' the designer creates.
        initForm()
    End Sub

    Private Sub initForm()
        InitStat()
        ' folderTemp comes from the imported ClGlobal module; the chart writes its HTML to this
        ' fixed file name.
        Me.ChartJS_Statistiche.NomeFile = IO.Path.Combine(folderTemp, "RISULTATI_CHART_STATISTICHE_ORARIO.html")
        Me.ChartJS_Statistiche.Height = 500
    End Sub

    ''' <summary>
    ''' Only scrolls the panel so the title grid is in view; it does not rebuild the table or the
    ''' chart.
    ''' </summary>
    Public Sub MostraGrafico()
        Me.PanelStatistiche.ScrollControlIntoView(Me.GridStatTitolo)
    End Sub

    ''' <summary>
    ''' Column indices in gridStat. Column 0 is hidden in InitStat, so SPAZIO_INIZIO is the first
    ''' visible column, an 8-pixel spacer merged over all rows.
    ''' </summary>
    Private Enum E_COL_STAT
        SPAZIO_INIZIO = 1
        Mese = 2
        P_Max = 3
        P_Min = 4
        P_Avg = 5
        Gg_Max = 6
        Gg_Min = 7
        P_25 = 8
        P_50 = 9
        P_75 = 10
        P_100 = 11
    End Enum

    ''' <summary>
    ''' The variables named col... hold row indices. Heating uses header row 1 with months in rows
    ''' 2-13. Cooling uses header row 14 (1 + 13) with months in rows 15-26, which matches the 26
    ''' rows set in InitStat.
    ''' </summary>
    Public Sub mostraStat()
        On Error Resume Next

        With GridStatTitolo
            ' The title set in InitStat is written again here with the engine's calculation
            ' granularity appended.
            TERMOLOG.Strumenti.Griglia.Titolo_Verde(GridStatTitolo, Archivi.My.Resources.Statistica_della_potenza_orari & " -" & Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.dammiGranularitàCalcolo(MotoreOrario))
            .Refresh()
        End With

        Dim isRigaGrigia As Boolean = True
        Dim colRiscaldamento As Integer = 1
        gridStat(colRiscaldamento, 2).Text = My.Resources.Riscaldamento
        gridStat(colRiscaldamento, 2).Font.Bold = True
        ' The section label is merged across columns 2 to 11 so it reads as one band above its
        ' months.
        gridStat.CoveredRanges.Add(GridRangeInfo.Cells(colRiscaldamento, 2, colRiscaldamento, nColonneTotali_Statistiche))
        Strumenti.Griglia.RigaSottoGrigioScuro(gridStat, colRiscaldamento, 2)
        Dim isRigaGrigiaRaff As Boolean = True
        Dim colRaffrescamento As Integer = colRiscaldamento + 13
        gridStat(colRaffrescamento, 2).Text = My.Resources.Raffrescamento
        gridStat(colRaffrescamento, 2).Font.Bold = True
        gridStat.CoveredRanges.Add(GridRangeInfo.Cells(colRaffrescamento, 2, colRaffrescamento, nColonneTotali_Statistiche))
        Strumenti.Griglia.RigaSottoGrigioScuro(gridStat, colRaffrescamento, 2)

        ' Every stat that is not heating goes to the cooling block. Each block has its own grey
        ' flag, so the striping starts again with a grey first row in each block.
        For v As Integer = 0 To MotoreOrario.Statistiche.Count - 1

            If MotoreOrario.Statistiche(v).tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating Then
                colRiscaldamento += 1
                Riga_Statistiche(MotoreOrario.Statistiche(v), colRiscaldamento, isRigaGrigia)
                isRigaGrigia = Not isRigaGrigia

            Else
                colRaffrescamento += 1
                Riga_Statistiche(MotoreOrario.Statistiche(v), colRaffrescamento, isRigaGrigiaRaff)
                isRigaGrigiaRaff = Not isRigaGrigiaRaff

            End If
        Next

        ' After the loop each variable holds the last row written in its block, so this draws a
        ' dark line under each block. If a block has no stats, the line goes under its header row.
        For n As Short = 2 To nColonneTotali_Statistiche
            Strumenti.Griglia.RigaSottoGrigioScuro(gridStat, colRiscaldamento, n)
            Strumenti.Griglia.RigaSottoGrigioScuro(gridStat, colRaffrescamento, n)
        Next

        ' Or evaluates both comparisons. For yearly or monthly granularity the percentile columns
        ' 8-11, the legend and the chart are hidden. Otherwise SetRange with False shows them
        ' again, which undoes an earlier run.
        Dim IsGranularita_GG_MM_AA As Boolean = MotoreOrario.TipoDiCalcolo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.Anno Or MotoreOrario.TipoDiCalcolo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.mese
        gridStat.HideCols.SetRange(E_COL_STAT.P_25, E_COL_STAT.P_100, IsGranularita_GG_MM_AA)
        PicLegendaStat.Visible = Not IsGranularita_GG_MM_AA
        Me.ChartJS_Statistiche.Visible = Not IsGranularita_GG_MM_AA


    End Sub

    ''' <summary>
    ''' Writes one statistic into row riga: the full month name in the current culture, max/min/avg
    ''' power, the dates of the max and min, and the hours in each load band.
    ''' </summary>
    Private Sub Riga_Statistiche(stat As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat, riga As Integer, backColor_Grigio As Boolean)
        On Error Resume Next

        gridStat(riga, E_COL_STAT.Mese).CellValue = MonthName(stat.Mese)
        gridStat(riga, E_COL_STAT.P_Max).CellValue = stat.Max
        gridStat(riga, E_COL_STAT.P_Min).CellValue = stat.Min
        gridStat(riga, E_COL_STAT.P_Avg).CellValue = stat.Avg
        ' A zero average counts as having no data. The date cells show "-" with an empty Tag, so
        ' the double-click handler ignores them.
        If stat.Avg = 0 Then
            gridStat(riga, E_COL_STAT.Gg_Max).Text = "-"
            gridStat(riga, E_COL_STAT.Gg_Max).Tag = ""
            gridStat(riga, E_COL_STAT.Gg_Min).Text = "-"
            gridStat(riga, E_COL_STAT.Gg_Min).Tag = ""
        Else
            ' idMax is an index into MotoreOrario.climate. The record's date is shown as, for
            ' example, "15/01 08:00", and the index is kept in Tag for the double-click handler.
            gridStat(riga, E_COL_STAT.Gg_Max).Text = MotoreOrario.climate(stat.idMax).Data.ToString("dd/MM HH:mm")
            gridStat(riga, E_COL_STAT.Gg_Max).Tag = stat.idMax

            gridStat(riga, E_COL_STAT.Gg_Min).Text = MotoreOrario.climate(stat.idMin).Data.ToString("dd/MM HH:mm")
            gridStat(riga, E_COL_STAT.Gg_Min).Tag = stat.idMin
        End If
        gridStat(riga, E_COL_STAT.P_25).CellValue = stat.Hour_25
        gridStat(riga, E_COL_STAT.P_50).CellValue = stat.Hour_50
        gridStat(riga, E_COL_STAT.P_75).CellValue = stat.Hour_75
        gridStat(riga, E_COL_STAT.P_100).CellValue = stat.Hour_100

        ' Draws borders at column 2 on the left and column 11 on the right. A grey row is also
        ' filled across columns 2 to 11, which leaves the spacer column out.
        Strumenti.Griglia.RigaSinistraGrigioScuro(gridStat, riga, 2)
        Strumenti.Griglia.RigaDestraGrigioScuro(gridStat, riga, nColonneTotali_Statistiche)
        If backColor_Grigio Then
            For n As Short = 2 To nColonneTotali_Statistiche
                Strumenti.Griglia.RiempimentoGrigioChiaro(gridStat, riga, n)
            Next
        End If

    End Sub


    ''' <summary>
    ''' The chart is always cleared first. With no schedule it is left empty and the method returns
    ''' before reading any statistics.
    ''' </summary>
    Public Sub GraficoStat()
        On Error Resume Next

        Me.ChartJS_Statistiche.SvuotaGrafico()
        If MotoreOrario.schedule Is Nothing OrElse MotoreOrario.schedule.Length = 0 Then Exit Sub

        ' Maps each series label to its colour; every value already includes its own single
        ' quotes. The labels differ by H or C, so Dictionary.Add finds no duplicate key.
        Dim Stat_Colore As New Dictionary(Of String, String)


        'array serie griglia
        Dim chart_Riscaldamento_H_Griglia As String = "Φ H < 25%"
        Stat_Colore.Add(chart_Riscaldamento_H_Griglia, "'rgb(255, 222, 108)'")
        Dim chart_Riscaldamento_Hmin25max50 As String = "25% < Φ H < 50%"
        Stat_Colore.Add(chart_Riscaldamento_Hmin25max50, "'rgb(255, 166, 0)'")
        Dim chart_Riscaldamento_Hmin50max75 As String = "50% < Φ H < 75%"
        Stat_Colore.Add(chart_Riscaldamento_Hmin50max75, "'rgb(255, 102, 0)'")
        Dim chart_Riscaldamento_Hmin75 As String = "75% < Φ H"
        Stat_Colore.Add(chart_Riscaldamento_Hmin75, "'rgb(251, 0, 0)'")
        'raff
        Dim chart_Raffrescamento_H_Griglia As String = "Φ C < 25%"
        Stat_Colore.Add(chart_Raffrescamento_H_Griglia, "'rgb(108, 222, 255)'")
        Dim chart_Raffrescamento_Hmin25max50 As String = "25% < Φ C < 50%"
        Stat_Colore.Add(chart_Raffrescamento_Hmin25max50, "'rgb(0, 166, 255)'")
        Dim chart_Raffrescamento_Hmin50max75 As String = "50% < Φ C < 75%"
        Stat_Colore.Add(chart_Raffrescamento_Hmin50max75, "'rgb(0, 102, 255)'")
        Dim chart_Raffrescamento_Hmin75 As String = "75% < Φ C"
        Stat_Colore.Add(chart_Raffrescamento_Hmin75, "'rgb(0, 0, 251)'")
        Dim chart_Riscld_H_min As String = "Φ H min"
        Stat_Colore.Add(chart_Riscld_H_min, "'rgb(255, 222, 108)'")
        Dim chart_Riscld_H_med As String = "Φ H avg"
        Stat_Colore.Add(chart_Riscld_H_med, "'rgb(255, 166, 0)'")
        Dim chart_Riscld_H_max As String = "Φ H max"
        Stat_Colore.Add(chart_Riscld_H_max, "'rgb(251, 0, 0)'")
        Dim chart_Raffr_C_min As String = "Φ C min"
        Stat_Colore.Add(chart_Raffr_C_min, "'rgb(108, 222, 255)'")
        Dim chart_Raffr_C_med As String = "Φ C avg"
        Stat_Colore.Add(chart_Raffr_C_med, "'rgb(0, 166, 255)'")
        Dim chart_Raffr_C_max As String = "Φ C max"
        Stat_Colore.Add(chart_Raffr_C_max, "'rgb(0, 0, 251)'")

        ' Month labels are abbreviated and de-duplicated. A January heating stat and a January
        ' cooling stat give a single "Jan" label, while each series still gets one value per stat
        ' of its own type.
        Dim labelMesi As New List(Of String)
        Dim labelMese As String = String.Empty

        Dim valori As New Dictionary(Of String, List(Of Double))
        valori.Add(chart_Riscaldamento_H_Griglia, New List(Of Double))
        valori.Add(chart_Riscaldamento_Hmin25max50, New List(Of Double))
        valori.Add(chart_Riscaldamento_Hmin50max75, New List(Of Double))
        valori.Add(chart_Riscaldamento_Hmin75, New List(Of Double))

        valori.Add(chart_Raffrescamento_H_Griglia, New List(Of Double))
        valori.Add(chart_Raffrescamento_Hmin25max50, New List(Of Double))
        valori.Add(chart_Raffrescamento_Hmin50max75, New List(Of Double))
        valori.Add(chart_Raffrescamento_Hmin75, New List(Of Double))

        Dim valoriMaxMinAvg As New Dictionary(Of String, List(Of Double))
        valoriMaxMinAvg.Add(chart_Riscld_H_min, New List(Of Double))
        valoriMaxMinAvg.Add(chart_Riscld_H_med, New List(Of Double))
        valoriMaxMinAvg.Add(chart_Riscld_H_max, New List(Of Double))
        valoriMaxMinAvg.Add(chart_Raffr_C_min, New List(Of Double))
        valoriMaxMinAvg.Add(chart_Raffr_C_med, New List(Of Double))
        valoriMaxMinAvg.Add(chart_Raffr_C_max, New List(Of Double))

        ' Per-band totals over all months, one set for heating and one for cooling; each starts at
        ' 0 so += has a key to add to.
        Dim somma_riscaldamento_Hmin25 As New Dictionary(Of String, Double)
        somma_riscaldamento_Hmin25.Add(chart_Riscaldamento_H_Griglia, 0)
        somma_riscaldamento_Hmin25.Add(chart_Riscaldamento_Hmin25max50, 0)
        somma_riscaldamento_Hmin25.Add(chart_Riscaldamento_Hmin50max75, 0)
        somma_riscaldamento_Hmin25.Add(chart_Riscaldamento_Hmin75, 0)

        Dim somma_raffrescamento_Hmin25 As New Dictionary(Of String, Double)
        somma_raffrescamento_Hmin25.Add(chart_Raffrescamento_H_Griglia, 0)
        somma_raffrescamento_Hmin25.Add(chart_Raffrescamento_Hmin25max50, 0)
        somma_raffrescamento_Hmin25.Add(chart_Raffrescamento_Hmin50max75, 0)
        somma_raffrescamento_Hmin25.Add(chart_Raffrescamento_Hmin75, 0)

        ' Starts at Double.MinValue so the first stat sets it. Each stat adds up its four band
        ' hours, for example 100 + 200 + 50 + 10 = 360, and the largest sum is kept. With no
        ' stats, MinValue is passed on as is.
        Dim maxHR As Double = Double.MinValue
        For m As Integer = 0 To MotoreOrario.Statistiche.Count - 1
            labelMese = MonthName(MotoreOrario.Statistiche(m).Mese, True)
            If labelMesi.Contains(labelMese) = False Then labelMesi.Add(labelMese)

            If MotoreOrario.Statistiche(m).tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.heating Then
                'riscaldamento
                valori(chart_Riscaldamento_H_Griglia).Add(MotoreOrario.Statistiche(m).Hour_25)
                valori(chart_Riscaldamento_Hmin25max50).Add(MotoreOrario.Statistiche(m).Hour_50)
                valori(chart_Riscaldamento_Hmin50max75).Add(MotoreOrario.Statistiche(m).Hour_75)
                valori(chart_Riscaldamento_Hmin75).Add(MotoreOrario.Statistiche(m).Hour_100)
                valoriMaxMinAvg(chart_Riscld_H_min).Add(MotoreOrario.Statistiche(m).Min)
                valoriMaxMinAvg(chart_Riscld_H_med).Add(MotoreOrario.Statistiche(m).Avg)
                valoriMaxMinAvg(chart_Riscld_H_max).Add(MotoreOrario.Statistiche(m).Max)
                'somma
                somma_riscaldamento_Hmin25(chart_Riscaldamento_H_Griglia) += MotoreOrario.Statistiche(m).Hour_25
                somma_riscaldamento_Hmin25(chart_Riscaldamento_Hmin25max50) += MotoreOrario.Statistiche(m).Hour_50
                somma_riscaldamento_Hmin25(chart_Riscaldamento_Hmin50max75) += MotoreOrario.Statistiche(m).Hour_75
                somma_riscaldamento_Hmin25(chart_Riscaldamento_Hmin75) += MotoreOrario.Statistiche(m).Hour_100
            End If
            ' This is a separate If rather than an Else, so a stat of any other type adds only to
            ' the labels and to maxHR.
            If MotoreOrario.Statistiche(m).tipo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Stat.E_TIPO_STAT.cooling Then
                'raffrescamento
                valori(chart_Raffrescamento_H_Griglia).Add(MotoreOrario.Statistiche(m).Hour_25)
                valori(chart_Raffrescamento_Hmin25max50).Add(MotoreOrario.Statistiche(m).Hour_50)
                valori(chart_Raffrescamento_Hmin50max75).Add(MotoreOrario.Statistiche(m).Hour_75)
                valori(chart_Raffrescamento_Hmin75).Add(MotoreOrario.Statistiche(m).Hour_100)
                'label avg min max
                valoriMaxMinAvg(chart_Raffr_C_min).Add(MotoreOrario.Statistiche(m).Min)
                valoriMaxMinAvg(chart_Raffr_C_med).Add(MotoreOrario.Statistiche(m).Avg)
                valoriMaxMinAvg(chart_Raffr_C_max).Add(MotoreOrario.Statistiche(m).Max)

                'somma
                somma_raffrescamento_Hmin25(chart_Raffrescamento_H_Griglia) += MotoreOrario.Statistiche(m).Hour_25
                somma_raffrescamento_Hmin25(chart_Raffrescamento_Hmin25max50) += MotoreOrario.Statistiche(m).Hour_50
                somma_raffrescamento_Hmin25(chart_Raffrescamento_Hmin50max75) += MotoreOrario.Statistiche(m).Hour_75
                somma_raffrescamento_Hmin25(chart_Raffrescamento_Hmin75) += MotoreOrario.Statistiche(m).Hour_100
            End If

            maxHR = Math.Max(maxHR, MotoreOrario.Statistiche(m).Hour_100 + MotoreOrario.Statistiche(m).Hour_75 + MotoreOrario.Statistiche(m).Hour_50 + MotoreOrario.Statistiche(m).Hour_25)
        Next

        ' Labels, band values, the largest band total, the min/avg/max series, the colours and the
        ' two sets of totals are all passed in one call. CaricaGrafico then loads the result.
        ChartJS_Statistiche.SetGrafico_OrarioStatistiche(labelMesi.ToArray, valori, maxHR, valoriMaxMinAvg, Stat_Colore, somma_riscaldamento_Hmin25, somma_raffrescamento_Hmin25)
        Me.ChartJS_Statistiche.CaricaGrafico(False)

        ' The local collections are emptied once the chart has received them.
        labelMesi.Clear()
        labelMesi = Nothing
        Stat_Colore.Clear()
        Stat_Colore = Nothing

        valori.Clear()
        valori = Nothing

        valoriMaxMinAvg.Clear()
        valoriMaxMinAvg = Nothing

        somma_riscaldamento_Hmin25.Clear()
        somma_riscaldamento_Hmin25 = Nothing

        somma_raffrescamento_Hmin25.Clear()
        somma_raffrescamento_Hmin25 = Nothing

    End Sub

    ''' <summary>
    ''' Sets up both grids once. The title grid has two static columns, 8 and 922 pixels wide.
    ''' gridStat has 11 columns and 26 rows with headers, widths, alignment and number formats.
    ''' </summary>
    Private Sub InitStat()
        On Error Resume Next

        GridStatTitolo.BeginUpdate()
        TERMOLOG.Strumenti.Griglia.initGriglia(GridStatTitolo, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(GridStatTitolo)
        GridStatTitolo.Properties.DisplayHorzLines = False
        GridStatTitolo.Properties.DisplayVertLines = False
        Strumenti.Griglia.GrigliaDefaultAlignLeft(GridStatTitolo)
        GridStatTitolo.HideCols(0) = True
        GridStatTitolo.HideRows(0) = True
        GridStatTitolo.ColCount = 2
        GridStatTitolo.RowCount = 0

        GridStatTitolo.Model.ColStyles(1).CellType = GridCellTypeName.Static
        GridStatTitolo.Model.ColStyles(2).CellType = GridCellTypeName.Static

        GridStatTitolo.Model.ColWidths.SetSize(1, 8)
        GridStatTitolo.Model.ColWidths.SetSize(2, 922)

        Strumenti.Griglia.Titolo_Verde(GridStatTitolo, Archivi.My.Resources.Statistica_della_potenza_orari)
        ' The title grid's height is its single title row plus 5 pixels, so no scrollbar appears.
        GridStatTitolo.Height = GridStatTitolo.RowHeights(1) + 5
        GridStatTitolo.EndUpdate()

        'legenda
        If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
            PicLegendaStat.Image = Archivi.My.Resources.legenda_statistica_orario
        Else
            PicLegendaStat.Image = Archivi.My.Resources.legenda_motore_ENG
        End If

        PicLegendaStat.Padding = New Padding(8, 0, 0, 0)
        PicLegendaStat.SizeMode = PictureBoxSizeMode.AutoSize


        gridStat.BeginUpdate()
        TERMOLOG.Strumenti.Griglia.initGriglia(gridStat, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(226, Byte), Integer))))
        Strumenti.Griglia.PulisciGriglia(gridStat)
        Strumenti.Griglia.GrigliaDefaultAlignRight(gridStat)
        gridStat.HideCols(0) = True
        gridStat.ColCount = nColonneTotali_Statistiche
        ' 26 rows hold two header rows and 24 month rows (2 × 12). The height fits every row plus
        ' the column header and a 20-pixel margin.
        gridStat.RowCount = 26
        gridStat.Height = gridStat.RowCount * gridStat.RowHeights(1) + 20 + gridStat.RowHeights(0)

        ' Column 1 is merged from row 1 to the last row to form the blank left spacer.
        gridStat.CoveredRanges.Add(GridRangeInfo.Cells(1, 1, gridStat.RowCount, 1))

        gridStat(0, E_COL_STAT.SPAZIO_INIZIO).Text = " "
        gridStat(0, E_COL_STAT.Mese).Text = Archivi.My.Resources.mese0
        gridStat(0, E_COL_STAT.P_Max).Text = "max[W]"
        gridStat(0, E_COL_STAT.P_Min).Text = "min[W]"
        gridStat(0, E_COL_STAT.P_Avg).Text = "avg[W]"
        gridStat(0, E_COL_STAT.Gg_Max).Text = "g.max"
        gridStat(0, E_COL_STAT.Gg_Min).Text = "g.min"
        gridStat(0, E_COL_STAT.P_25).Text = "<25%"
        gridStat(0, E_COL_STAT.P_50).Text = "25-50%"
        gridStat(0, E_COL_STAT.P_75).Text = "50-75%"
        gridStat(0, E_COL_STAT.P_100).Text = ">75%"

        ' Every column is first made static and 80 pixels wide, then adjusted by its role.
        For c As Short = E_COL_STAT.SPAZIO_INIZIO To nColonneTotali_Statistiche
            gridStat.ColStyles(c).CellType = GridCellTypeName.Static
            gridStat.Model.ColWidths.SetSize(c, 80)
            Select Case c

                Case E_COL_STAT.SPAZIO_INIZIO
                    gridStat.Model.ColWidths.SetSize(c, 8)
                Case E_COL_STAT.Mese
                    gridStat.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Left
                Case E_COL_STAT.Gg_Max, E_COL_STAT.Gg_Min
                    gridStat.ColStyles(c).HorizontalAlignment = GridHorizontalAlignment.Center
                    gridStat.ColStyles(c).CellTipText = "Doppio click per visualizzare la data nel grafico"
                Case Else
                    ' Columns not listed above (power and band hours) hold doubles with one
                    ' decimal and thousands grouping. For example, 1234.56 is shown as 1,234.6
                    ' with the culture's separators.
                    gridStat.ColStyles(c).CellValueType = GetType(Double)
                    gridStat.ColStyles(c).Format = "#,##0.0"
            End Select
        Next

        ' Set after the loop so the month column keeps 202 pixels instead of the 80 set inside it.
        gridStat.Model.ColWidths.SetSize(E_COL_STAT.Mese, 202)

        gridStat.EndUpdate()

    End Sub

    ''' <summary>
    ''' Only the two date columns respond. Header cells and "-" cells have no numeric Tag and are
    ''' ignored. A valid Tag is a climate index whose date is sent through GotoGraph.
    ''' </summary>
    Private Sub gridStat_CellDoubleClick(sender As Object, e As GridCellClickEventArgs) Handles gridStat.CellDoubleClick
        On Error Resume Next

        Select Case e.ColIndex
            Case E_COL_STAT.Gg_Max, E_COL_STAT.Gg_Min
                Dim stringData As String = CStr(gridStat(e.RowIndex, e.ColIndex).Tag)
                If String.IsNullOrEmpty(stringData) OrElse Not IsNumeric(stringData) Then
                    Exit Sub
                End If

                RaiseEvent GotoGraph(MotoreOrario.climate(CInt(stringData)).Data, New System.EventArgs)

        End Select

    End Sub

    ''' <summary>
    ''' Writes the table and the chart to a fixed file name in the projects folder. There is no On
    ''' Error here, so export errors reach the caller.
    ''' </summary>
    Public Sub btnEsporta_Stat()

        Dim myFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "Statistica potenza oraria.xls")
        Strumenti.Griglia.EsportaXLS_conGrafico(Me.gridStat, myFile, Me.ChartJS_Statistiche, gridStat.RowCount + 5, 1)
    End Sub

    ''' <summary>
    ''' Prints gridStat only; the title grid, the legend and the chart are not included.
    ''' </summary>
    Public Sub btnStampa_Stat()
        Strumenti.Griglia.Stampa(gridStat)
    End Sub

End Class
