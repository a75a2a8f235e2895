' Produces two outputs for the EN ISO 52016 calculation: a Word-format report and a three-sheet
' Excel workbook. Stampa loads the template into an off-screen TextControl, blanks every
' application field, adds a footer and saves to NomeFileFinale or a temporary default.
' EsportazioneXLS reuses one grid for all three sheets: it sets the grid's columns, sizes it to
' the climate series, fills it from a two-dimensional array taken from motoreh, and copies it into
' a worksheet. Climate goes to the third sheet, schedule to the second and output to the first.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports TXTextControl

Namespace EN_ISO_DIS_52016
Public Class EN_ISO_DIS_52016_Stampa
    ''' <summary>
    ''' False until the first template is added, so AggiungiFile loads the first file and appends
    ''' any later one. It is never reset, so a second Stampa on the same instance appends after a
    ''' page break instead of loading fresh.
    ''' </summary>
    Private primoFile As Boolean
    ''' <summary>
    ''' Path is built once, when the instance is created.
    ''' </summary>
    Private nomeTemplate As String = Path.Combine(Programma.Folder_Templates, "Scheda_52016.doc")
    ''' <summary>
    ''' Holds the caller's grid when one is passed to EsportazioneXLS, otherwise a new GridControl.
    ''' </summary>
    Private WithEvents Grid As GridControl
    ''' <summary>
    ''' Stampa reads and writes the backing field _NomeFileFinale. A Nothing or empty value gets the
    ''' temporary default there.
    ''' </summary>
    Public Property NomeFileFinale As String
    ''' <summary>
    ''' On Error Resume Next lets a failing load or append go on silently, and primoFile still
    ''' becomes True.
    ''' </summary>
    Private Sub AggiungiFile(ByVal txText As TextControl, ByVal nomeTemplate As String)
        On Error Resume Next

        If primoFile = False Then
            GestoreTxtControl.CaricaFile(txText, nomeTemplate, False)
        Else
            GestoreTxtControl.InterruzionePagina(txText)
            ' The page break comes first, so each appended template starts on a new page.
            GestoreTxtControl.AccodaFile(txText, nomeTemplate, True)
        End If

        primoFile = True
    End Sub
    Public Sub Stampa()
        ' On Error GoTo 0 lets any failing call raise to the caller.
        On Error GoTo 0

        Dim txText As New TextControl
        ' Creates the control's handle without placing it on a form, so it can load and save
        ' documents.
        txText.CreateControl()

        Dim impostazioni As New TXTextControl.LoadSettings()
        impostazioni.ApplicationFieldFormat = 7

        AggiungiFile(txText, nomeTemplate)

        txText.Selection.Start = 0

        ' The parameter is compared in upper case, so its case does not matter. Every field is
        ' emptied before the Select, and the one named case also sets empty text, so all fields
        ' end blank.
        For Each tf As TXTextControl.ApplicationField In txText.ApplicationFields

            tf.Text = ""

            Select Case tf.Parameters(0).ToUpper

                Case "NOMESTRUTTURAP"

                    tf.Text = ""

            End Select
        Next

        ' The footer is added after the fields are cleared and before saving, so it is part of the
        ' saved file.
        StampaGenerica.AggiungiPieDiPagina(txText, False, False, prog)

        ' With no name set, the file goes to the temp folder as "52016" plus the document
        ' extension.
        If _NomeFileFinale = "" Then _NomeFileFinale = Path.Combine(folderTemp, "52016" & GestoreTxtControl.puntoESTENSIONE_DOC)

        GestoreTxtControl.SalvaFile(txText, _NomeFileFinale)

        txText.Dispose()
    End Sub
    ''' <summary>
    ''' Errors here are ignored. Columns 1–5 use whole numbers, 6–8 one decimal and 9–13 three
    ''' decimals, so 12.3456 shows as 12 in column 1, 12.3 in column 6 and 12.346 in column 9.
    ''' </summary>
    Private Sub initClima(ByVal gridclima As GridControl)
        On Error Resume Next

        gridclima.RowCount = 0

        Griglia.initGriglia(gridclima, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        gridclima.ColCount = 13

        For i As Integer = 1 To 13
            gridclima.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

            gridclima.ColStyles(i).CellType = "Static"
            gridclima.ColStyles(i).CellValueType = GetType(Double)

            If i >= 9 And i <= 13 Then
                gridclima.ColStyles(i).Format = "#,##0.000"
            ElseIf i >= 1 And i <= 5 Then
                gridclima.ColStyles(i).Format = "#,##0"
            ElseIf i = 6 Or i = 7 Or i = 8 Then
                gridclima.ColStyles(i).Format = "#,##0.0"
            End If

        Next

        gridclima(0, 1).Text = "Step"
        gridclima(0, 2).Text = "month"
        gridclima(0, 3).Text = "week"
        gridclima(0, 4).Text = "day Of week"
        gridclima(0, 5).Text = "hour Of day"

        gridclima(0, 6).Text = "θe,air" & vbNewLine & "[°]"
        gridclima(0, 7).Text = "vw" & vbNewLine & "[m/s]"
        gridclima(0, 8).Text = "H" & vbNewLine & "[g/kg]"


        gridclima(0, 9).Text = "Isol N" & vbNewLine & "[W/m²]"
        gridclima(0, 10).Text = "Isol E" & vbNewLine & "[W/m²]"
        gridclima(0, 11).Text = "Isol S" & vbNewLine & "[W/m²]"
        gridclima(0, 12).Text = "Isol W" & vbNewLine & "[W/m²]"
        gridclima(0, 13).Text = "Isol H" & vbNewLine & "[W/m²]"

    End Sub
    ''' <summary>
    ''' Nine right-aligned columns with no per-column format. Row 0 holds the headers.
    ''' </summary>
    Private Sub initSchedule(ByVal gridSchedule As GridControl)
        gridSchedule.RowCount = 0

        Griglia.initGriglia(gridSchedule, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.GrigliaDefaultAlignRight(gridSchedule)
        gridSchedule.ColCount = 9

        gridSchedule(0, 1).Text = "step"
        gridSchedule(0, 2).Text = "month"
        gridSchedule(0, 3).Text = "week"
        gridSchedule(0, 4).Text = "day of week"
        gridSchedule(0, 5).Text = "hour of day"
        gridSchedule(0, 6).Text = "Ventilation" & vbNewLine & "[m³/(h m²)]"
        gridSchedule(0, 7).Text = "Internal gains" & vbNewLine & "[W/m²]"
        gridSchedule(0, 8).Text = "θsetpoint H" & vbNewLine & "[°]"
        gridSchedule(0, 9).Text = "θsetpoint C" & vbNewLine & "[°]"


    End Sub
    ''' <summary>
    ''' Fourteen columns. Column 2 is typed as String because it receives the "dd/MM" text filled in
    ''' last.
    ''' </summary>
    Private Sub initOutput(ByVal gridCalcolo As GridControl)
        gridCalcolo.RowCount = 0

        Griglia.initGriglia(gridCalcolo, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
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
    ''' Each sheet advances status once, three steps in all, and status may be Nothing.
    ''' </summary>
    Public Sub EsportazioneXLS(ByVal fileName As String, ByVal status As frmStatus, Optional ByVal griglia As GridControl = Nothing)
        On Error GoTo 0

        Dim excelEngine As New Syncfusion.XlsIO.ExcelEngine()

        Dim excelApp As Syncfusion.XlsIO.IApplication = excelEngine.Excel
        excelApp.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2013

        Dim workbook As Syncfusion.XlsIO.IWorkbook = excelApp.Workbooks.Create(3)

        Dim worksheet As Syncfusion.XlsIO.IWorksheet = Nothing

        If IsNothing(griglia) Then
            Grid = New GridControl
        Else
            Grid = griglia
        End If

        initClima(Grid)

        ' All three sections size the grid by the climate series. With 8760 climate entries, data
        ' is 8760 by 13, and array column c feeds grid column c+1.
        Grid.RowCount = (motoreh.climate.Length)
        Dim contRow As Integer = 1
        Dim data(Grid.RowCount - 1, Grid.ColCount - 1) As Double

        For k As Integer = 0 To motoreh.climate.Length - 1

            ' Steps are numbered from 1, so entry 0 shows as step 1.
            data(contRow - 1, 0) = k + 1
            data(contRow - 1, 1) = motoreh.climate(k).month
            data(contRow - 1, 2) = motoreh.climate(k).week
            data(contRow - 1, 3) = motoreh.climate(k).day
            data(contRow - 1, 4) = motoreh.climate(k).hour

            data(contRow - 1, 5) = motoreh.climate(k).tetae_air
            data(contRow - 1, 6) = motoreh.climate(k).vw
            data(contRow - 1, 7) = motoreh.climate(k).H

            'radiazione
            data(contRow - 1, 8) = motoreh.climate(k).I_sol_N
            data(contRow - 1, 9) = motoreh.climate(k).I_sol_E
            data(contRow - 1, 10) = motoreh.climate(k).I_sol_S
            data(contRow - 1, 11) = motoreh.climate(k).I_sol_W
            data(contRow - 1, 12) = motoreh.climate(k).I_sol_H

            contRow += 1
        Next

        ' The fill starts at row 1, column 1, which leaves row 0 and column 0 for headers.
        Grid.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), data)

        worksheet = workbook.Worksheets(2)
        worksheet.Name = "climate"

        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, worksheet)
        If Not status Is Nothing Then status.Avanza("")


        initSchedule(Grid)

        Grid.RowCount = (motoreh.climate.Length)
        contRow = 1

        ' The data array is reused from the climate sheet and written row by row, so schedule must
        ' have no more entries than climate or the index goes out of range.
        For k As Integer = 0 To motoreh.schedule.Length - 1

            data(contRow - 1, 0) = k + 1
            data(contRow - 1, 1) = motoreh.schedule(k).month
            data(contRow - 1, 2) = motoreh.schedule(k).week
            data(contRow - 1, 3) = motoreh.schedule(k).day
            data(contRow - 1, 4) = motoreh.schedule(k).hour

            data(contRow - 1, 5) = motoreh.schedule(k).vent
            data(contRow - 1, 6) = motoreh.schedule(k).internalGain
            data(contRow - 1, 7) = motoreh.schedule(k).setPointH
            data(contRow - 1, 8) = motoreh.schedule(k).setPointC

            contRow += 1
        Next

        Grid.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), data)

        worksheet = workbook.Worksheets(1)
        worksheet.Name = "schedule"

        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, worksheet)
        If Not status Is Nothing Then status.Avanza("")


        initOutput(Grid)

        Grid.RowCount = (motoreh.climate.Length)
        contRow = 1

        ' data2 takes the 14 numeric columns. data2b holds one day string per row for grid column
        ' 2.
        Dim data2(Grid.RowCount - 1, Grid.ColCount - 1) As Double
        Dim data2b(Grid.RowCount - 1) As String
        ' The step counter starts at -335 and rises by one per row: row 1 shows -335, row 2 shows
        ' -334 and row 336 shows 0.
        Dim data2c As Integer = -335
        For k As Integer = 0 To motoreh.output_t.Length - 1

            ' Array column 1 stays 0 here and is replaced by the day strings after the numeric
            ' fill.
            data2(contRow - 1, 0) = data2c

            ' The day column holds text, the day and month of the date. 15/03/2021 becomes "15/03"
            ' whatever the machine's date format.
            data2b(contRow - 1) = motoreh.climate(k).Data.ToString("dd/MM", System.Globalization.CultureInfo.InvariantCulture)
            ' output_t is read together with climate(k), so it must not be longer than climate.
            data2(contRow - 1, 2) = motoreh.output_t(k).week
            data2(contRow - 1, 3) = motoreh.climate(k).day
            data2(contRow - 1, 4) = motoreh.output_t(k).hours_week

            data2(contRow - 1, 5) = motoreh.climate(k).tetae_air
            data2(contRow - 1, 6) = motoreh.output_t(k).tetaint_a
            data2(contRow - 1, 7) = motoreh.output_t(k).tetaint_op
            data2(contRow - 1, 8) = motoreh.output_t(k).tetaint_rm
            data2(contRow - 1, 9) = motoreh.output_t(k).FiHC_nd
            ' Both humidity ratios are multiplied by 1000, so 0.0085 is written as 8.5.
            data2(contRow - 1, 10) = motoreh.output_t(k).xe_air * 1000
            data2(contRow - 1, 11) = motoreh.output_t(k).xint_local * 1000
            data2(contRow - 1, 12) = motoreh.output_t(k).FiHUM_nd
            data2(contRow - 1, 13) = motoreh.output_t(k).FiDHU_nd
            contRow += 1
            data2c += 1
        Next

        ' The numeric fill must come first. The string fill that follows overwrites only column 2
        ' and replaces its zeros with the dates.
        Grid.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount), data2)

        Grid.ColStyles(2).CellValueType = GetType(String)
        Grid.PopulateValues(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 2, Grid.RowCount, 2), data2b)

        ' Index 0 is the first worksheet, so "output" is the first tab even though it is filled
        ' last.
        worksheet = workbook.Worksheets(0)
        worksheet.Name = "output"

        TERMOLOG.Strumenti.Griglia.GridToExcel(Grid, worksheet)
        If Not status Is Nothing Then status.Avanza("")

        worksheet = Nothing

        workbook.SaveAs(fileName)
        ' Set after SaveAs, so the saved file does not get this active sheet.
        workbook.ActiveSheetIndex = 2
        workbook.Close()

        workbook = Nothing
        ' Disposing the engine releases the XlsIO resources once the workbook is saved and closed.
        excelEngine.Dispose()
        excelApp = Nothing

    End Sub
End Class
End Namespace
