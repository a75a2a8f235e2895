' Writes the hourly climate, schedule and output series held by a clEN_ISO_DIS_52016 engine into a
' three-sheet Excel workbook, and can stack document templates into a TX Text Control.
' EsportazioneXLS uses one Syncfusion GridControl as a staging table for all three sheets. For
' each sheet, an init routine clears the grid and sets its columns and headers, then the rows are
' filled from a Double array through PopulateValues, and GridToExcel copies the grid into the
' worksheet. Each init routine must run before its PopulateValues, because it resets RowCount and
' the column layout. AggiungiFile relies on the primoFile flag, which is kept across calls.
Imports Syncfusion.Windows.Forms.Grid
Imports System.IO
Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports TERMOLOG.Strumenti

Imports EN_ISO_DIS_52016.EN_ISO_DIS_52016
Public Class EN_ISO_DIS_52016_Stampa
    ''' <summary>
    ''' False until the first AggiungiFile call; after that, every call appends with a page break
    ''' instead of loading.
    ''' </summary>
    Dim primoFile As Boolean
    Private nomeTemplate As String = Path.Combine(Programma.Folder_Templates, "Scheda_52016.doc")
    ''' <summary>
    ''' Staging grid shared by the three export steps. When the caller passes a grid, that grid is
    ''' reconfigured here and is left holding the output table.
    ''' </summary>
    Private WithEvents Grid As GridControl
    Public Property NomeFileFinale As String


    ''' <summary>
    ''' The first call replaces the control's content with the template, and later calls add a page
    ''' break and append. Three calls therefore give three templates on separate pages. Loader
    ''' errors are skipped, and the flag is still set.
    ''' </summary>
    Private Sub AggiungiFile(ByVal txText As TXTextControl.TextControl, ByVal nomeTemplate As String)
        On Error Resume Next

        If Not primoFile Then
            GestoreTxtControl.CaricaFile(txText, nomeTemplate, False)
        Else
            GestoreTxtControl.InterruzionePagina(txText)
            GestoreTxtControl.AccodaFile(txText, nomeTemplate, True)
        End If

        primoFile = True
    End Sub

    ''' <summary>
    ''' Resets the grid to 13 Double columns for the climate rows. Row 0 holds the headers, split
    ''' onto two lines where a unit follows.
    ''' </summary>
    Private Sub initClima(gridclima As GridControl)
        On Error Resume Next
        gridclima.RowCount = 0
        Griglia.initGriglia(gridclima, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))

        gridclima.ColCount = 13

        For index = 1 To 13
            gridclima.ColStyles(index).HorizontalAlignment = GridHorizontalAlignment.Center
            gridclima.ColStyles(index).CellType = "Static"
            gridclima.ColStyles(index).CellValueType = GetType(Double)
            ' Columns 1–5 show integers, 6–8 show one decimal and 9–13 show three decimals, so
            ' 3.14159 in column 9 appears as 3.142.
            If index >= 9 And index <= 13 Then
                gridclima.ColStyles(index).Format = "#,##0.000"
            ElseIf index >= 1 And index <= 5 Then
                gridclima.ColStyles(index).Format = "#,##0"
            ElseIf index = 6 Or index = 7 Or index = 8 Then
                gridclima.ColStyles(index).Format = "#,##0.0"
            End If

        Next


        gridclima(0, 1).Text = "Step"
        gridclima(0, 2).Text = "month"
        gridclima(0, 3).Text = "week"
        gridclima(0, 4).Text = "day Of week"
        gridclima(0, 5).Text = "hour Of day"


        gridclima(0, 6).Text = "θe,air" & vbCrLf & "[°]"
        gridclima(0, 7).Text = "vw" & vbCrLf & "[m/s]"
        gridclima(0, 8).Text = "H" & vbCrLf & "[g/kg]"

        gridclima(0, 9).Text = "Isol N" & vbCrLf & "[W/m²]"
        gridclima(0, 10).Text = "Isol E" & vbCrLf & "[W/m²]"
        gridclima(0, 11).Text = "Isol S" & vbCrLf & "[W/m²]"
        gridclima(0, 12).Text = "Isol W" & vbCrLf & "[W/m²]"
        gridclima(0, 13).Text = "Isol H" & vbCrLf & "[W/m²]"


    End Sub
    ''' <summary>
    ''' Nine-column layout for the schedule rows. Unlike initClima, it sets no per-column formats
    ''' and aligns cells right by default.
    ''' </summary>
    Private Sub initSchedule(gridSchedule As GridControl)

        gridSchedule.RowCount = 0
        Griglia.initGriglia(gridSchedule, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.GrigliaDefaultAlignRight(gridSchedule)

        gridSchedule.ColCount = 9

        gridSchedule(0, 1).Text = "step"
        gridSchedule(0, 2).Text = "month"
        gridSchedule(0, 3).Text = "week"
        gridSchedule(0, 4).Text = "day of week"
        gridSchedule(0, 5).Text = "hour of day"
        gridSchedule(0, 6).Text = "Ventilation" & vbCrLf & "[m³/(h m²)]"
        gridSchedule(0, 7).Text = "Internal gains" & vbCrLf & "[W/m²]"
        gridSchedule(0, 8).Text = "θsetpoint H" & vbCrLf & "[°]"
        gridSchedule(0, 9).Text = "θsetpoint C" & vbCrLf & "[°]"

    End Sub
    ''' <summary>
    ''' Fourteen-column layout for the output rows. Column 2 is typed String because it later
    ''' receives dd/MM text instead of a number.
    ''' </summary>
    Private Sub initOutput(gridCalcolo As GridControl)
        gridCalcolo.RowCount = 0
        Griglia.initGriglia(gridCalcolo, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.GrigliaDefaultAlignRight(gridCalcolo)

        gridCalcolo.ColCount = 14

        gridCalcolo.ColStyles(2).CellValueType = GetType(String)
        gridCalcolo.ColStyles(6).Format = ""

        gridCalcolo(0, 1).Text = "step"
        gridCalcolo(0, 2).Text = "day"
        gridCalcolo(0, 3).Text = "week"
        gridCalcolo(0, 4).Text = "day of week"
        gridCalcolo(0, 5).Text = "hour of day"
        gridCalcolo(0, 6).Text = "θe,air"
        gridCalcolo(0, 7).Text = "θ,int,a"
        gridCalcolo(0, 8).Text = "θ,int,op"
        gridCalcolo(0, 9).Text = "θ,int,rm"
        gridCalcolo(0, 10).Text = "Φ,HC,nd"
        gridCalcolo(0, 11).Text = "xe,air"
        gridCalcolo(0, 12).Text = "xint,local"
        gridCalcolo(0, 13).Text = "Φ,hum,nd"
        gridCalcolo(0, 14).Text = "Φ,dehum,nd"

    End Sub
    ''' <summary>
    ''' Builds the workbook and saves it to fileName. Every row count comes from
    ''' motore.climate.Length, so motore has to be supplied. When status is given, it advances once
    ''' per finished sheet, three times in all. Under On Error Resume Next, a failing statement is
    ''' skipped and the export carries on.
    ''' </summary>
    Sub EsportazioneXLS(fileName As String, status As frmStatus, Optional ByVal griglia As GridControl = Nothing,
       Optional ByVal motore As clEN_ISO_DIS_52016 = Nothing)
        On Error Resume Next

        'inizializza excel
        Dim excel As New Syncfusion.XlsIO.ExcelEngine
        Dim app As IApplication
        Dim workbook As IWorkbook
        Dim wSheet As IWorksheet = Nothing

        app = excel.Excel
        app.DefaultVersion = ExcelVersion.Excel2013
        ' Three sheets are created: index 2 becomes climate, 1 becomes schedule and 0 becomes
        ' output, so output is the first tab.
        workbook = app.Workbooks.Create(3)

        If IsNothing(griglia) Then
            Me.Grid = New GridControl
        Else
            Me.Grid = griglia
        End If

        '######################## CLIMATE

        initClima(Grid)
        Grid.RowCount = motore.climate.Length
        Dim idxCount As Integer = 1

        ' One row per climate step and one column per grid column, 13 here. The same array is
        ' refilled for the schedule sheet.
        Dim str(Grid.RowCount - 1, Grid.ColCount - 1) As Double
        For i As Integer = 0 To motore.climate.Length - 1

            ' idxCount always equals i + 1, so array row i holds climate step i, with the 1-based
            ' step number in column 0.
            str(idxCount - 1, 0) = i + 1
            str(idxCount - 1, 1) = motore.climate(i).month
            str(idxCount - 1, 2) = motore.climate(i).week
            str(idxCount - 1, 3) = motore.climate(i).day
            str(idxCount - 1, 4) = motore.climate(i).hour

            str(idxCount - 1, 5) = motore.climate(i).tetae_air
            str(idxCount - 1, 6) = motore.climate(i).vw
            str(idxCount - 1, 7) = motore.climate(i).H
            str(idxCount - 1, 8) = motore.climate(i).I_sol_N
            str(idxCount - 1, 9) = motore.climate(i).I_sol_E
            str(idxCount - 1, 10) = motore.climate(i).I_sol_S
            str(idxCount - 1, 11) = motore.climate(i).I_sol_W
            str(idxCount - 1, 12) = motore.climate(i).I_sol_H


            idxCount += 1

        Next

        ' Fills grid rows 1..RowCount and columns 1..13; row 0 keeps the headers set by initClima.
        Grid.PopulateValues(GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), str)
        wSheet = workbook.Worksheets(2)
        wSheet.Name = "climate"
        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, wSheet)
        If Not status Is Nothing Then status.Avanza("")
        '##############   SCHEDULE        ############################

        initSchedule(Grid)

        ' The schedule sheet takes its row count from climate, not schedule, so both sheets have
        ' the same number of rows.
        Grid.RowCount = motore.climate.Length
        idxCount = 1
        For i As Integer = 0 To motore.schedule.Length - 1

            str(idxCount - 1, 0) = i + 1
            str(idxCount - 1, 1) = motore.schedule(i).month
            str(idxCount - 1, 2) = motore.schedule(i).week
            str(idxCount - 1, 3) = motore.schedule(i).day
            str(idxCount - 1, 4) = motore.schedule(i).hour
            str(idxCount - 1, 5) = motore.schedule(i).vent
            str(idxCount - 1, 6) = motore.schedule(i).internalGain
            str(idxCount - 1, 7) = motore.schedule(i).setPointH
            str(idxCount - 1, 8) = motore.schedule(i).setPointC

            idxCount += 1

        Next
        Grid.PopulateValues(GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), str)
        wSheet = workbook.Worksheets(1)
        wSheet.Name = "schedule"
        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, wSheet)

        If Not status Is Nothing Then status.Avanza("")

        '##############   output        ############################
        initOutput(Grid)


        Grid.RowCount = motore.climate.Length
        idxCount = 1
        ' New arrays sized for 14 columns. data carries the date text destined for column 2.
        Dim strC(Grid.RowCount - 1, Grid.ColCount - 1) As Double
        Dim data(Grid.RowCount - 1) As String
        ' Step numbering starts at -335 and rises by one per row, so row 1 is -335 and row 336 is
        ' 0.
        Dim step_0 As Integer = -335
        For i As Integer = 0 To motore.output_t.Length - 1

            strC(idxCount - 1, 0) = step_0
            ' The date column holds the day and month, such as "15/03", whatever the culture.
            ' Output rows read climate(i), so output_t must not be longer than climate.
            data(idxCount - 1) = motore.climate(i).Data.ToString("dd/MM", System.Globalization.CultureInfo.InvariantCulture)
            strC(idxCount - 1, 2) = motore.output_t(i).week

            strC(idxCount - 1, 3) = motore.climate(i).day
            strC(idxCount - 1, 4) = motore.output_t(i).hours_week
            strC(idxCount - 1, 5) = motore.climate(i).tetae_air
            strC(idxCount - 1, 6) = motore.output_t(i).tetaint_a
            strC(idxCount - 1, 7) = motore.output_t(i).tetaint_op
            strC(idxCount - 1, 8) = motore.output_t(i).tetaint_rm

            strC(idxCount - 1, 9) = motore.output_t(i).FiHC_nd

            ' Both of these values are multiplied by 1000 before export, so 0.0085 is written as
            ' 8.5.
            strC(idxCount - 1, 10) = motore.output_t(i).xe_air * 1000
            strC(idxCount - 1, 11) = motore.output_t(i).xint_local * 1000

            strC(idxCount - 1, 12) = motore.output_t(i).FiHUM_nd
            strC(idxCount - 1, 13) = motore.output_t(i).FiDHU_nd

            idxCount += 1
            step_0 += 1
        Next
        Grid.PopulateValues(GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), strC)

        ' Array column 1 is never filled, so grid column 2 holds zeros after the numeric fill.
        ' Re-typing it as String lets the next call overwrite those zeros with the dd/MM strings.
        Grid.ColStyles(2).CellValueType = GetType(String)

        Grid.PopulateValues(GridRangeInfo.Cells(1, 2, Grid.RowCount, 2), data)
        wSheet = workbook.Worksheets(0)
        wSheet.Name = "output"

        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, wSheet)

        If Not status Is Nothing Then status.Avanza("")

        wSheet = Nothing

        ' Saved before closing; Close and Dispose then release the workbook and the engine.
        workbook.SaveAs(fileName)

        workbook.ActiveSheetIndex = 2
        workbook.Close()
        workbook = Nothing
        excel.Dispose()
        app = Nothing

    End Sub
End Class
