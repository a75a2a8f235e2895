' Imports a bill spreadsheet or a semicolon-separated meter-reading file through a wizard and
' turns it into a list of bill objects in the public bollette field. The browse button calls
' ChiediFile to set pNomeFile. Importa then hands off to Importa_XLS, which copies every worksheet
' into gridBollette, sets the CSV flags and picks the wizard pages. For spreadsheets it also fills
' the column-mapping combos. The Next button sets iin, the first data row. Finish runs Registra,
' which either maps the chosen columns row by row or, for CSV readings, interpolates daily values
' and emits one bill per calendar month. EsportaEsempio builds a sample spreadsheet whose headers
' are the names PresettaCombo looks for.
Imports System.ComponentModel
Imports System.Text
Imports System.IO

Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Drawing
Imports System.Globalization
Imports Syncfusion.GridHelperClasses

Public Class frmImportaBolletta

    ''' <summary>
    ''' True when the loaded file ends in ".csv". Set in Importa_XLS and used by Registra to choose
    ''' between the reading path and the column-mapping path.
    ''' </summary>
    Private pIsCSV As Boolean
    ''' <summary>
    ''' True only for a CSV whose cell (1,1) reads "PDR". Registra then looks for the gas column
    ''' names and fills the service percentages from cmbServizio.
    ''' </summary>
    Private pIsCSV_Gas As Boolean
    ''' <summary>
    ''' True only for a CSV whose cell (1,1) reads "POD". Registra only tests the gas flag, so any
    ''' CSV that is not gas goes through the electricity column names.
    ''' </summary>
    Private pIsCSV_Elettricita As Boolean
    ''' <summary>
    ''' An empty string means no file is chosen. Every entry point tests for this before importing.
    ''' </summary>
    Private pNomeFile As String

    ''' <summary>
    ''' First grid row that Registra reads. It starts at 2, which skips the header row, and the Next
    ''' button sets it again from the checkbox.
    ''' </summary>
    Private iin As Integer = 2

    ''' <summary>
    ''' Created in initForm. Importa and gridZoom both depend on it, so the constructor order
    ''' matters.
    ''' </summary>
    Private zoom As Syncfusion.GridHelperClasses.ZoomGrid

    ''' <summary>
    ''' Replaced by a new list each time Registra runs. The caller reads it once the dialog returns
    ''' OK.
    ''' </summary>
    Public bollette As List(Of Archivi.DIAGNOSI.clBolletta)

#Region "Importa XLS e CSV"

    ''' <summary>
    ''' Exits quietly when there is no file or the file is gone. The zoom is reset to 100 before the
    ''' grid is refilled.
    ''' </summary>
    Private Sub Importa()
        On Error Resume Next

        If pNomeFile = "" OrElse IO.File.Exists(pNomeFile) = False Then Exit Sub

        zoom.zoomGrid("100")
        txtZoom.Text = "100"

        ' Both branches end in Importa_XLS. The extension decides the format again inside that
        ' method.
        Select Case pNomeFile.ToLower.EndsWith(".csv")
            Case True
                Importa_CSV()
            Case False
                Importa_XLS()
        End Select

    End Sub

    ''' <summary>
    ''' Delegates entirely, because Importa_XLS opens files ending in ".csv" with a semicolon
    ''' separator.
    ''' </summary>
    Private Sub Importa_CSV()
        Importa_XLS()
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory, then opens it from a MemoryStream, so the file handle is
    ''' closed before any conversion starts. FileShare.ReadWrite lets the file be read while another
    ''' program still has it open for writing. Under On Error Resume Next, a failing constructor
    ''' skips the assignment and leaves stream as Nothing, which the next test catches.
    ''' </summary>
    Private Sub Importa_XLS()
        On Error Resume Next

        Dim stream As FileStream
        stream = New FileStream(pNomeFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
        If IsNothing(stream) Then
            MsgBox(My.Resources.impD_il_file_non_e_accessibile_, MsgBoxStyle.Information, My.Resources.Attenzione)
            pNomeFile = ""
            Exit Sub
        End If
        pIsCSV = pNomeFile.ToLower.EndsWith(".csv")
        ' The upper bound is Length - 1, so the array holds exactly Length bytes, and a single
        ' Read fills it.
        Dim xx(stream.Length - 1) As Byte
        stream.Read(xx, 0, stream.Length)
        stream.Close()

        Panel_1.Visible = True

        ' The wait panel covers the form. DoEvents lets it paint before the slow conversion blocks
        ' the UI thread.
        PanelWait.Visible = True
        PanelWait.Dock = DockStyle.Fill
        PanelWait.BringToFront()
        Application.DoEvents()
        gridBollette.BrowseOnly = False

        Dim excelEngine As New Syncfusion.XlsIO.ExcelEngine()
        Dim iApplication As Syncfusion.XlsIO.IApplication = excelEngine.Excel
        Dim iWorkbook As Syncfusion.XlsIO.IWorkbook
        If pIsCSV Then
            ' A CSV is parsed with ";" as the field separator.
            iWorkbook = iApplication.Workbooks.Open(New MemoryStream(xx), ";")
        Else
            iWorkbook = iApplication.Workbooks.Open(New MemoryStream(xx), Syncfusion.XlsIO.ExcelOpenType.Automatic)
        End If
        ' On failure, the grid goes back to browse-only, the wait panel is hidden and the file
        ' name is cleared, so Next refuses to continue.
        If iWorkbook Is Nothing Then
            excelEngine.Dispose()
            gridBollette.BrowseOnly = True
            PanelWait.Visible = False
            MsgBox(My.Resources.impD_il_file_non_e_accessibile_, MsgBoxStyle.Information, My.Resources.Attenzione)
            pNomeFile = ""
            Exit Sub
        End If
        Dim GridXlsConverter As New GridExcelConverterControl()

        Dim pNascondiDati As Boolean = False

        ' The grid is emptied because each worksheet's rows are appended below the rows already
        ' present.
        gridBollette.ClearCells(GridRangeInfo.Table, True)
        gridBollette.ColCount = 0
        gridBollette.RowCount = 0

        ' Each worksheet is converted into a temporary GridModel and its rows are copied under the
        ' earlier ones. Columns are only ever added, so the grid ends as wide as the widest sheet.
        For Each worksheet As Syncfusion.XlsIO.IWorksheet In iWorkbook.Worksheets
            Dim gridModel As New GridModel()
            GridXlsConverter.ExcelToGrid(worksheet, gridModel)
            If gridModel.ColCount > gridBollette.ColCount Then
                gridBollette.Cols.InsertRange(gridBollette.ColCount + 1, gridModel.ColCount - gridBollette.ColCount)
            End If

            For r2 As Integer = 1 To gridModel.RowCount
                ' The copy of a sheet stops at the first row whose column 1 starts with "legenda".
                ' The rows after it are not imported.
                If gridModel(r2, 1).Text.ToLower.StartsWith("legenda") Then Exit For
                ' pNascondiDati is shared across all sheets, so only the first row starting with
                ' "ui" is kept. For example, with two sheets that both begin with a "UI…" header
                ' row, the second header is dropped and its data rows follow straight after the
                ' first sheet's.
                If gridModel(r2, 1).Text.ToLower.StartsWith("ui") Then
                    If pNascondiDati Then Continue For
                    pNascondiDati = True
                End If
                ' One empty row is appended, and each of its cells takes the matching cell of the
                ' source model.
                gridBollette.Rows.InsertRange(gridBollette.RowCount + 1, 1)
                For c2 As Integer = 1 To gridModel.ColCount
                    gridBollette(gridBollette.RowCount, c2) = gridModel(r2, c2)
                Next
            Next
            ' A blank row separates sheets. Registra skips it because its key cell is empty.
            gridBollette.Rows.InsertRange(gridBollette.RowCount + 1, 1)
        Next
        iWorkbook.Close()
        excelEngine.Dispose()

        ' Auto-fitting is skipped for 40 or more columns.
        If gridBollette.ColCount < 40 Then gridBollette.ColWidths.ResizeToFit(GridRangeInfo.Cols(1, gridBollette.ColCount), GridResizeToFitOptions.IncludeHeaders)
        For j As Integer = 1 To gridBollette.ColCount
            ' A static cell type shows the data without letting it be edited in the grid.
            gridBollette.ColStyles(j).CellType = "Static"
        Next
        gridBollette.CurrentCell.SetCurrentCellNoActivate(1, 1)
        gridBollette.TopRowIndex = 1
        gridBollette.LeftColIndex = 1

        gridBollette.Refresh()

        pIsCSV_Gas = False
        pIsCSV_Elettricita = False

        ' The first header cell tells gas from electricity. Any other text leaves both flags
        ' False.
        If pIsCSV Then
            pIsCSV_Gas = gridBollette(1, 1).Text.ToUpper = "PDR"
            pIsCSV_Elettricita = gridBollette(1, 1).Text.ToUpper = "POD"
        End If

        ' Only spreadsheets get the mapping page with the combos. A CSV gets WizardPage2 instead,
        ' because its columns are found by name in Registra.
        If Not pIsCSV Then
            RiempiCombo(cmbDal)
            RiempiCombo(cmbAl)
            RiempiCombo(cmbCosto)
            RiempiCombo(cmbConsumo)
            RiempiCombo(cmbCosto2)
            RiempiCombo(cmbConsumo2)
            RiempiCombo(cmbPercRisc)
            RiempiCombo(cmbPercACS)
            RiempiCombo(cmbPercRaff)
            RiempiCombo(cmbPercVent)
            RiempiCombo(cmbPercIll)
            RiempiCombo(cmbPercTras)
            RiempiCombo(cmbPercAltro)
            RiempiCombo(cmbNote)

            ' Preselects combos from the template header names written by EsportaEsempio.
            ' cmbCosto2 and cmbConsumo2 are filled but not preset, so they stay on "-".
            PresettaCombo(cmbDal, "Dal")
            PresettaCombo(cmbAl, "Al")
            PresettaCombo(cmbCosto, "Costo")
            PresettaCombo(cmbConsumo, "Consumo")
            PresettaCombo(cmbPercRisc, "% H")
            PresettaCombo(cmbPercACS, "% W")
            PresettaCombo(cmbPercRaff, "% C")
            PresettaCombo(cmbPercVent, "% V")
            PresettaCombo(cmbPercIll, "% L")
            PresettaCombo(cmbPercTras, "% T")
            PresettaCombo(cmbPercAltro, "% Altro")

            PresettaCombo(cmbNote, "Note")

            Wizard1.WizardPages.Clear()
            Wizard1.WizardPages.Add(WizardPage1)
            Wizard1.WizardPages.Add(WizardPage3)
        Else
            Wizard1.WizardPages.Clear()
            Wizard1.WizardPages.Add(WizardPage1)
            Wizard1.WizardPages.Add(WizardPage2)
        End If


        Wizard1.Refresh()

        ' The grid goes back to read-only once loading is done.
        gridBollette.BrowseOnly = True
        PanelWait.Visible = False

    End Sub

#End Region

#Region "utilita"

    ''' <summary>
    ''' Works because RiempiCombo puts "-" at index 0 and grid column j at index j. An exact match
    ''' on the row 1 header wins first, then a prefix match; for example, a header "Dal
    ''' (gg/mm/aaaa)" is found by its prefix "dal". With no match, the selection stays at 0, "-", as
    ''' set by RiempiCombo.
    ''' </summary>
    Private Sub PresettaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal nome As String)
        On Error Resume Next

        nome = nome.ToLower
        'cerca per pareggio
        For j As Integer = 1 To gridBollette.ColCount
            If gridBollette(1, j).Text.ToLower = nome Then
                cmb.SelectedIndex = j
                Exit Sub
            End If
        Next

        'cerca per starts
        For j As Integer = 1 To gridBollette.ColCount
            If gridBollette(1, j).Text.ToLower.StartsWith(nome) Then
                cmb.SelectedIndex = j
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Always adds "-" plus 201 entries, one per column from 1 to 201, whatever the grid's real
    ''' column count. An entry shows the header text in row 1, or a label made of the resource text
    ''' and a spreadsheet-style letter code when that cell is empty.
    ''' </summary>
    Private Sub RiempiCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next

        Dim t As String
        Dim j As Integer = 0
        Dim h As Integer
        Dim k As Integer

        Dim kk As String = ""

        cmb.Items.Clear()
        cmb.Items.Add("-")

        Do
            ' Labels run A to Z. At the 26th step kk takes the next letter and j restarts, so
            ' column 27 (k = 26) gets "AA" and column 53 gets "BA".
            t = My.Resources.impD_colonna & " " & kk & Chr(65 + j)
            If gridBollette(1, k + 1).Text <> "" Then
                t = gridBollette(1, k + 1).Text
            End If

            j = j + 1
            If j = 26 Then
                kk = Chr(65 + h)
                h = h + 1
                j = 0
            End If

            cmb.Items.Add(t)
            k = k + 1
        Loop Until k > 200

        If cmb.Items.Count > 0 Then
            cmb.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Clears the grid rows before asking. A cancelled dialog empties pNomeFile, so the browse
    ''' handler skips the import.
    ''' </summary>
    Private Sub ChiediFile()
        On Error Resume Next

        gridBollette.RowCount = 0


        Dim frm As New OpenFileDialog
        frm.Title = My.Resources.impD_selezionare_il_file_da_importare
        frm.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        frm.Filter = My.Resources.impD_foglio_di_calcolo & " (*.xls;*.xlsx)|*.xls;*.xlsx|Letture Portale Consumi (*.csv)|*.csv"
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            pNomeFile = frm.FileName
            lblnomefile.Text = pNomeFile
        Else
            pNomeFile = ""
        End If

    End Sub

    ''' <summary>
    ''' Builds a fresh bollette list. The status window is set to its maximum at once and closed at
    ''' the end, so it only shows that work is in progress.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        Dim s As frmStatus = New frmStatus
        s.Stato = My.Resources.impD_importazione_in_corso
        s.AnnullaAbilitato = False
        s.Maximum = 1
        s.Value = 0
        s.Avanza(1)
        s.Show(Me)

        bollette = New List(Of Archivi.DIAGNOSI.clBolletta)

        Dim bolletta As Archivi.DIAGNOSI.clBolletta

        ' Date formats accepted on the spreadsheet path, parsed with the invariant culture.
        Dim tdate() As String = {"dd/MM/yyyy", "d/M/yyyy", "dd-MM-yyyy"}


        ' Keyed by day number from ToOADate. SortedList keeps the days ascending, which the binary
        ' search below relies on. When a day repeats, the first reading for that day is kept.
        Dim dic As Generic.SortedList(Of Integer, Tuple(Of Integer, Double)) = New Generic.SortedList(Of Integer, Tuple(Of Integer, Double))
        Dim a, b As String
        Dim n As Double
        Dim dmax As Integer
        Dim dmin As Integer

        Dim mypod As String = String.Empty
        Dim mypdr As String = String.Empty

        ' Sentinels, so the first accepted reading sets both the minimum and the maximum.
        dmin = Integer.MaxValue
        dmax = Integer.MinValue

        Dim colData, colLettura, colPdr, colPod, colF1, colF2, colF3, colF4, colF5, colF6 As Integer
        Dim pcum, vPrec As Double

        ' Columns are found by the exact lowercase header in row 1. A header that is not found
        ' leaves its column index at 0.
        If pIsCSV Then
            For c As Integer = 1 To gridBollette.ColCount
                If pIsCSV_Gas Then
                    If gridBollette(1, c).Text.ToLower = "data lettura" Then colData = c
                    If gridBollette(1, c).Text.ToLower = "lettura" Then colLettura = c
                    If gridBollette(1, c).Text.ToLower = "pdr" Then colPdr = c
                Else
                    If gridBollette(1, c).Text.ToLower = "data_lettura" Then colData = c
                    If gridBollette(1, c).Text.ToLower = "pod" Then colPod = c
                    ' F1 is always read. F2 to F6 are added only when their header exists.
                    If gridBollette(1, c).Text.ToLower = "lettura_f1" Then colF1 = c
                    If gridBollette(1, c).Text.ToLower = "lettura_f2" Then colF2 = c
                    If gridBollette(1, c).Text.ToLower = "lettura_f3" Then colF3 = c
                    If gridBollette(1, c).Text.ToLower = "lettura_f4" Then colF4 = c
                    If gridBollette(1, c).Text.ToLower = "lettura_f5" Then colF5 = c
                    If gridBollette(1, c).Text.ToLower = "lettura_f6" Then colF6 = c
                End If
            Next

            ' Blank rows, including the sheet separators, are skipped. Reading stops at a
            ' "legenda" row.
            For j As Integer = iin To gridBollette.RowCount
                If gridBollette(j, 1).Text.Replace(" ", "") = "" Then Continue For
                If gridBollette(j, 1).Text.ToLower.StartsWith("legenda") Then Exit For
                a = gridBollette(j, colData).Text
                If pIsCSV_Gas Then
                    b = gridBollette(j, colLettura).Text
                    ' Overwritten on every row, so the code from the last row read is stamped on
                    ' every bill.
                    mypdr = gridBollette(j, colPdr).Text
                Else
                    ' Electricity readings are the sum of all the band columns found. For example,
                    ' F1 = 100, F2 = 50 and F3 = 25 give n = 175, which becomes b = "175". Str
                    ' writes a decimal point, which Val reads back.
                    n = Val(gridBollette(j, colF1).Text)
                    If colF2 > 0 Then n += Val(gridBollette(j, colF2).Text)
                    If colF3 > 0 Then n += Val(gridBollette(j, colF3).Text)
                    If colF4 > 0 Then n += Val(gridBollette(j, colF4).Text)
                    If colF5 > 0 Then n += Val(gridBollette(j, colF5).Text)
                    If colF6 > 0 Then n += Val(gridBollette(j, colF6).Text)
                    b = Str(n).Trim
                    mypod = gridBollette(j, colPod).Text
                End If

                ' Rows whose date text does not convert under the current culture are skipped.
                If Not IsDate(a) Then Continue For
                Dim dt As Date = CDate(a)

                ' The Double from ToOADate is rounded into an Integer, so a time of day after noon
                ' lands on the next day number.
                Dim di As Integer = dt.ToOADate
                If dic.ContainsKey(di) = False Then
                    dic.Add(di, Tuple.Create(di, Val(b)))
                End If
                dmax = Math.Max(dic(di).Item1, dmax)
                dmin = Math.Min(dic(di).Item1, dmin)

            Next


            'Letture
            Dim dv As List(Of Tuple(Of Integer, Double)) = New List(Of Tuple(Of Integer, Double))
            ' Copied into a list so the search below can reach readings by index.
            For Each de As KeyValuePair(Of Integer, Tuple(Of Integer, Double)) In dic
                dv.Add(Tuple.Create(de.Value.Item1, de.Value.Item2))
            Next

            Dim i As Date = Date.FromOADate(dmin)
            Dim dataFine As Date = Date.FromOADate(dmax)

            ' Both ends are moved to the first of their month. Adding one month to the end, less
            ' one day, makes the last month complete.
            i = New Date(i.Year, i.Month, 1)
            dataFine = New Date(dataFine.Year, dataFine.Month, 1)
            dataFine = dataFine.AddMonths(1)

            ' For example, readings on 15/01 and 10/03 give a walk from 01/01 through 31/03, one
            ' bill per month.
            dmin = i.ToOADate
            dmax = dataFine.ToOADate - 1

            ' -1 matches no month, so the first day always opens a bill.
            Dim mese As Integer = -1
            Dim anno As Integer = -1


            bolletta = Nothing


            ' Walks every day from the first of the month of the earliest reading to the last day
            ' of the month of the latest one. A new bill starts whenever the month or year
            ' changes.
            For j As Integer = dmin To dmax
                Dim a1 As Date = Date.FromOADate(j)

                If mese <> a1.Month OrElse anno <> a1.Year Then

                    pcum = If(bolletta Is Nothing, 0, vPrec)

                    bolletta = New TERMOLOG.Archivi.DIAGNOSI.clBolletta
                    ' The POD field holds the PDR code for gas files.
                    bolletta.POD = If(pIsCSV_Gas, mypdr, mypod)
                    bolletta.Dal = a1
                    If pIsCSV_Gas Then
                        ' Index 0 gives heating only, 1 gives a heating and hot-water split, and 2
                        ' gives hot water only. Months strictly between MeseINIZIALE_RISC and
                        ' MeseFINALE_RISC count as outside heating; with 4 and 10, months 5 to 9
                        ' get PercRISC = 0 and the rest get 100, or 70/30 under index 1.
                        Select Case cmbServizio.SelectedIndex
                            Case 0

                                If a1.Month < Archivi.ClGlobal.prog.istanzaComune.MeseFINALE_RISC And a1.Month > Archivi.ClGlobal.prog.istanzaComune.MeseINIZIALE_RISC Then
                                    bolletta.PercRISC = 0
                                Else
                                    bolletta.PercRISC = 100
                                End If
                            Case 1

                                If a1.Month < Archivi.ClGlobal.prog.istanzaComune.MeseFINALE_RISC And a1.Month > Archivi.ClGlobal.prog.istanzaComune.MeseINIZIALE_RISC Then
                                    bolletta.PercRISC = 0
                                    bolletta.PercACS = 100
                                Else
                                    bolletta.PercRISC = 70
                                    bolletta.PercACS = 30
                                End If
                            Case 2
                                bolletta.PercACS = 100

                        End Select
                    Else
                        ' Electricity bills put the whole consumption on PercRISC.
                        bolletta.PercRISC = 100
                    End If
                    ' The bill is added as soon as it opens. The days that follow in the same
                    ' month update its Al and Consumo1 in place.
                    bollette.Add(bolletta)
                End If

                ' Picks the two readings around day j. Before the first reading, the first two are
                ' used; after the last, the last two, so values are extrapolated. Otherwise a
                ' binary search keeps dv(id) before j and dv(ia) on or after j until the two
                ' indices are adjacent.
                Dim id, ia As Integer
                If j <= dv(0).Item1 Then
                    id = 0
                    ia = 1

                ElseIf j >= dv(dv.Count - 1).Item1 Then
                    id = dv.Count - 1
                    ia = id - 1
                Else
                    id = 0
                    ia = dv.Count - 1
                    While ia - id > 1
                        Dim im As Integer = (id + ia) \ 2
                        If dv(im).Item1 < j Then
                            id = im
                        Else
                            ia = im
                        End If
                    End While
                End If

                Dim vd As Double = dv(id).Item2
                Dim va As Double = dv(ia).Item2

                Dim di As Double = dv(id).Item1
                Dim da As Double = dv(ia).Item1

                Dim v As Double

                If da - di <> 0 Then
                    ' Linear interpolation. For example, readings of 1000 on day 100 and 1100 on
                    ' day 110 give v = 1000 + 100 × 4 / 10 = 1040 on day 104.
                    v = vd + (va - vd) * (j - di) / (da - di)
                End If

                ' pcum starts each month at the previous month's last interpolated value. In the
                ' first month it takes the first day's interpolated value. Consumo1 is therefore
                ' the reading on the latest day seen minus that starting reading.
                If pcum = 0 Then pcum = v
                bolletta.Al = a1
                ' Rewritten every day, so when the month ends it holds the last day's value minus
                ' the month's starting value.
                bolletta.Consumo1 = v - pcum
                vPrec = v

                ' Remembered so that the next day can tell whether a new month has begun.
                mese = a1.Month
                anno = a1.Year

            Next


        Else
            ' Combo index equals grid column, because of how RiempiCombo fills the list. 0, "-",
            ' means the field is not mapped.
            Dim colDal As Integer = cmbDal.SelectedIndex
            Dim colAl As Integer = cmbAl.SelectedIndex


            Dim colCosto As Integer = cmbCosto.SelectedIndex
            Dim colConsumo As Integer = cmbConsumo.SelectedIndex

            Dim colCosto2 As Integer = cmbCosto2.SelectedIndex
            Dim colConsumo2 As Integer = cmbConsumo2.SelectedIndex


            Dim colRisc As Integer = cmbPercRisc.SelectedIndex
            Dim colACS As Integer = cmbPercACS.SelectedIndex
            Dim colRaff As Integer = cmbPercRaff.SelectedIndex
            Dim colVent As Integer = cmbPercVent.SelectedIndex
            Dim colIll As Integer = cmbPercIll.SelectedIndex
            Dim colTras As Integer = cmbPercTras.SelectedIndex
            Dim colAltro As Integer = cmbPercAltro.SelectedIndex

            Dim colNote As Integer = cmbNote.SelectedIndex

            For j As Integer = iin To gridBollette.RowCount
                ' Rows with an empty end-date cell are skipped, which also drops the blank
                ' separator rows.
                If gridBollette(j, colAl).Text.Replace(" ", "") = "" Then Continue For
                If gridBollette(j, 1).Text.ToLower.StartsWith("legenda") Then Exit For
                bolletta = New Archivi.DIAGNOSI.clBolletta

                ' The property is passed ByRef, so it takes the parsed date, or Date.MinValue when
                ' no format matches. For example, "5/3/2016" matches d/M/yyyy and gives 5 March
                ' 2016.
                If colDal <> 0 Then Date.TryParseExact(gridBollette(j, colDal).Text, tdate, DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, bolletta.Dal)
                If colAl <> 0 Then Date.TryParseExact(gridBollette(j, colAl).Text, tdate, DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, bolletta.Al)


                ' Val only reads a decimal point, so commas are turned into points first. For
                ' example, "112,5" gives 112.5.
                If colCosto <> 0 Then bolletta.Costo1 = Val(gridBollette(j, colCosto).Text.Replace(",", "."))
                If colConsumo <> 0 Then bolletta.Consumo1 = Val(gridBollette(j, colConsumo).Text.Replace(",", "."))

                If colCosto2 <> 0 Then bolletta.Costo2 = Val(gridBollette(j, colCosto2).Text.Replace(",", "."))
                If colConsumo2 <> 0 Then bolletta.Consumo2 = Val(gridBollette(j, colConsumo2).Text.Replace(",", "."))
                ' For the percentages, both -1 (no selection) and 0 leave the bill's default
                ' value.
                If colRisc > 0 Then bolletta.PercRISC = Val(gridBollette(j, colRisc).Text.Replace(",", "."))
                If colACS > 0 Then bolletta.PercACS = Val(gridBollette(j, colACS).Text.Replace(",", "."))
                If colRaff > 0 Then bolletta.PercRAFF = Val(gridBollette(j, colRaff).Text.Replace(",", "."))
                If colVent > 0 Then bolletta.PercVENT = Val(gridBollette(j, colVent).Text.Replace(",", "."))
                If colIll > 0 Then bolletta.PercILL = Val(gridBollette(j, colIll).Text.Replace(",", "."))
                If colTras > 0 Then bolletta.PercTRA = Val(gridBollette(j, colTras).Text.Replace(",", "."))
                If colAltro > 0 Then bolletta.PercALTRO = Val(gridBollette(j, colAltro).Text.Replace(",", "."))

                If colNote > 0 Then bolletta.Note = gridBollette(j, colNote).Text

                bollette.Add(bolletta)

            Next

        End If

        ' The status window closes before the summary message. DialogResult OK tells the caller
        ' that bollette is ready.
        s.Dispose()

        Dim stb As New System.Text.StringBuilder
        stb.AppendLine(My.Resources.impD_risultato)

        stb.AppendLine("Importazione bolletta completata con successo")
        MsgBox(stb.ToString, MsgBoxStyle.Information, My.Resources.impD_importazione_terminata)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub


#End Region

#Region "Init e cose varie"

    ''' <summary>
    ''' Called from the constructor after InitializeComponent. The data panel stays hidden until a
    ''' file has been loaded.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        lblnomefile.Text = ""
        Wizard1.HeaderImage = My.Resources.Resources.xls_24

        TERMOLOG.Strumenti.Griglia.initGriglia(gridBollette, MyBase.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))

        Panel_1.Visible = False

        ' Must exist before Importa or gridZoom run, because both call it without checking.
        zoom = New ZoomGrid(gridBollette)
        zoom.zoomGrid("100")
        txtZoom.Text = "100"

    End Sub

    ''' <summary>
    ''' Fills GridControl1 with the template from EsportaEsempio and writes it as an .xls file in
    ''' the projects folder.
    ''' </summary>
    Private Sub CreaEsempio()
        On Error Resume Next

        MsgBox(My.Resources.impD_adesso_creo_un_file_excel_, MsgBoxStyle.Information, My.Resources.Aiuto)
        Me.Cursor = Cursors.WaitCursor

        ' Gives the hidden grid the same base styling as the import grid before the template is
        ' written into it.
        TERMOLOG.Strumenti.Griglia.initGriglia(GridControl1, Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.WhiteSmoke))

        EsportaEsempio(GridControl1)

        Dim SpaceDirec As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Progetti, "esempio_formato_termolog.xls")
        TERMOLOG.Strumenti.Griglia.EsportaXLS(GridControl1, SpaceDirec, TERMOLOG.Archivi.Globale.folderTemp, True, False)
        ' EsportaXLS skips its own errors, so a missing file is what tells of a failed export.
        If Not IO.File.Exists(SpaceDirec) Then
            MsgBox(My.Resources.impD_il_file_non_e_accessibile_, MsgBoxStyle.Critical, My.Resources.Aiuto)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes one header row and 36 monthly sample rows in the column order that PresettaCombo
    ''' recognises, then a legend below them.
    ''' </summary>
    Public Sub EsportaEsempio(ByVal griglia As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        griglia.RowCount = 1
        griglia.ColCount = 14
        Dim i As Integer = 1
        ' Row 1 is styled as the header: text type, bold, centred, with a bottom border.
        For j As Integer = 1 To griglia.ColCount
            griglia(i, j).CellValueType = GetType(String)
            griglia(i, j).BackColor = Color.WhiteSmoke
            griglia(i, j).Font.Bold = True
            griglia(i, j).HorizontalAlignment = GridHorizontalAlignment.Center
            griglia(i, j).Borders.Bottom = New GridBorder(GridBorderStyle.Flat, Color.Gray, GridBorderWeight.Thin)
        Next
        ' Set to 0 because aggiungiRigaBolletta increments before writing. The header lands on row
        ' 1 and the samples on rows 2 to 37.
        i = 0

        Dim esempio As New List(Of String)
        esempio.Add("01/01/2015;31/01/2015;1020;1275;75;25")
        esempio.Add("01/02/2015;28/02/2015;980;1225;75;25")
        esempio.Add("01/03/2015;31/03/2015;640;800;75;25")
        esempio.Add("01/04/2015;30/04/2015;140;175;40;60")
        esempio.Add("01/05/2015;31/05/2015;160;200;0;100")
        esempio.Add("01/06/2015;30/06/2015;100;125;0;100")
        esempio.Add("01/07/2015;31/07/2015;120;150;0;100")
        esempio.Add("01/08/2015;31/08/2015;90;112.5;0;100")
        esempio.Add("01/09/2015;30/09/2015;120;150;0;100")
        esempio.Add("01/10/2015;31/10/2015;156.8;196;40;60")
        esempio.Add("01/11/2015;30/11/2015;400.4;500.5;75;25")
        esempio.Add("01/12/2015;31/12/2015;520;650;75;25")

        esempio.Add("01/01/2016;31/01/2016;1020;1275;75;25")
        esempio.Add("01/02/2016;29/02/2016;963.4;1204.25;75;25")
        esempio.Add("01/03/2016;31/03/2016;782.2;977.75;75;25")
        esempio.Add("01/04/2016;30/04/2016;128.2;160.25;40;60")
        esempio.Add("01/05/2016;31/05/2016;170;212.5;0;100")
        esempio.Add("01/06/2016;30/06/2016;128;160;0;100")
        esempio.Add("01/07/2016;31/07/2016;122.8;153.5;0;100")
        esempio.Add("01/08/2016;31/08/2016;135;168.75;0;100")
        esempio.Add("01/09/2016;30/09/2016;135.2;169;0;100")
        esempio.Add("01/10/2016;31/10/2016;126.8;158.5;40;60")
        esempio.Add("01/11/2016;30/11/2016;490;612.5;75;25")
        esempio.Add("01/12/2016;31/12/2016;633.2;791.5;75;25")

        esempio.Add("01/01/2017;31/01/2017;940;1175;75;25")
        esempio.Add("01/02/2017;28/02/2017;903.4;1129.25;75;25")
        esempio.Add("01/03/2017;31/03/2017;671;838.75;75;25")
        esempio.Add("01/04/2017;30/04/2017;125;156.25;40;60")
        esempio.Add("01/05/2017;31/05/2017;150;187.5;0;100")
        esempio.Add("01/06/2017;30/06/2017;138.8;173.5;0;100")
        esempio.Add("01/07/2017;31/07/2017;144;180;0;100")
        esempio.Add("01/08/2017;31/08/2017;151.8;189.75;0;100")
        esempio.Add("01/09/2017;30/09/2017;92.4;115.5;0;100")
        esempio.Add("01/10/2017;31/10/2017;92;115;40;60")
        esempio.Add("01/11/2017;30/11/2017;563.6;704.5;75;25")
        esempio.Add("01/12/2017;31/12/2017;820;1025;75;25")

        aggiungiRigaBolletta(griglia, i, "Dal", "Al", "Costo", "Consumo", "% H", "% W", "% C", "% V", "% L", "% T", "% Altro", "Note")
        For Each riga As String In esempio
            Dim r() As String = riga.Split(";"c)
            ' Columns 3 to 6 take cost, consumption and the two percentages. The other percentages
            ' are "0" and the note is empty. Val(...).ToString writes each number in the current
            ' culture's format.
            aggiungiRigaBolletta(griglia, i, r(0), r(1), Val(r(2)).ToString, Val(r(3)).ToString, Val(r(4)).ToString, Val(r(5)).ToString, "0", "0", "0", "0", "0", "")
        Next
        ' Adds room below the data for the legend.
        griglia.RowCount += 25

        ' The legend title goes three rows below the last sample, at row 40, merged across all 14
        ' columns.
        i += 3
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(i, 1, i, 14))
        griglia(i, 1).Text = My.Resources.Legenda_delle_colonne

        i += 1
        aggiungiRigaLegenda(griglia, i, "", "")
        aggiungiRigaLegenda(griglia, i, "Dal", "GG/MM/AAAA Specificare la data di inizio del periodo di riferimento della bolletta energetica")
        aggiungiRigaLegenda(griglia, i, "Al ", "GG/MM/AAAA Specificare la data di fine del periodo di riferimento della bolletta energetica")
        aggiungiRigaLegenda(griglia, i, "Costo", "Indicare il costo complessivo della bolletta [€]")
        aggiungiRigaLegenda(griglia, i, "Consumo ", "Indicare il Consumo complessivo riferito al combustibile. L'unità di misura è propria del combustibile che si sta trattando ")
        aggiungiRigaLegenda(griglia, i, "%H", "Quota di combustibile attribuita al servizio di riscaldamento")
        aggiungiRigaLegenda(griglia, i, "%W", "Quota di combustibile attribuita al servizio di Acqua calda sanitaria")
        aggiungiRigaLegenda(griglia, i, "%C", "Quota di combustibile attribuita al servizio di raffrescamento")
        aggiungiRigaLegenda(griglia, i, "%V", "Quota di combustibile attribuita al servizio di ventilazione")
        aggiungiRigaLegenda(griglia, i, "%L", "Quota di combustibile attribuita al servizio di illuminazione")
        aggiungiRigaLegenda(griglia, i, "%T", "Quota di combustibile attribuita al servizio di trasporto")
        aggiungiRigaLegenda(griglia, i, "%Altro", "Quota di combustibile attribuita ad altri usi")
        aggiungiRigaLegenda(griglia, i, "Note", "Campo libero descrittivo")

        griglia.Properties.RowHeaders = False
        griglia.Properties.ColHeaders = False
        ' Widths are set for columns 1 to 13 only.
        griglia.ColWidths.SetRange(1, 13, 100)

    End Sub

    ''' <summary>
    ''' Writes a label in column 1 and a description merged across columns 2 to 14. The row counter
    ''' then advances, so calls can follow one another.
    ''' </summary>
    Private Sub aggiungiRigaLegenda(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByRef riga As Integer, ByVal testo As String, ByVal testo2 As String)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 2, riga, 14))
        griglia(riga, 1).Text = testo
        griglia(riga, 2).Text = testo2
        riga += 1
    End Sub

    ''' <summary>
    ''' Moves to the next row and grows RowCount by one before writing. The 12 values fill columns 1
    ''' to 12 in template order.
    ''' </summary>
    Private Sub aggiungiRigaBolletta(ByRef griglia As Syncfusion.Windows.Forms.Grid.GridControl, ByRef riga As Integer, ByVal Dal As String, ByVal Al As String, ByVal Costo As String, ByVal Consumo As String, ByVal PercRisc As String, ByVal PercACS As String, ByVal PercRaff As String, ByVal PercVent As String, ByVal PercIll As String, ByVal PercTras As String, ByVal PercAltro As String, ByVal Note As String)
        riga += 1
        griglia.RowCount += 1
        griglia(riga, 1).Text = Dal
        griglia(riga, 2).Text = Al
        griglia(riga, 3).Text = Costo
        griglia(riga, 4).Text = Consumo
        griglia(riga, 5).Text = PercRisc
        griglia(riga, 6).Text = PercACS
        griglia(riga, 7).Text = PercRaff
        griglia(riga, 8).Text = PercVent
        griglia(riga, 9).Text = PercIll
        griglia(riga, 10).Text = PercTras
        griglia(riga, 11).Text = PercAltro
        griglia(riga, 12).Text = Note

    End Sub


    ''' <summary>
    ''' Adds the step to the current zoom and clamps the result to 0..200. For example, 190 + 10
    ''' gives 200, and another +10 stays at 200.
    ''' </summary>
    Private Sub gridZoom(ByVal valore As Integer)
        Dim v As Integer = zoom.GetCurrentZoomSize(gridBollette)
        v = v + valore
        If v < 0 Then v = 0
        If v > 200 Then v = 200
        txtZoom.Text = v.ToString
        zoom.zoomGrid(v.ToString)
    End Sub

#End Region

#Region "Wizard"
    ''' <summary>
    ''' Registra builds bollette before the dialog closes with OK.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Me.Cursor = Cursors.WaitCursor
        Registra()
        Me.Cursor = Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WizardPage3_HelpButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardPage1.HelpButtonClick, WizardPage3.HelpButtonClick
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' On the first page a file is required. Cancelling the event keeps the wizard on that page.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        On Error Resume Next
        If WizardPage1.IsSelected Then
            If pNomeFile = "" Then
                MsgBox(My.Resources.impD_seleziona_un_file_xls_da_importare, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            End If


        End If

        ' 2 skips the header row in row 1. Registra reads this value as its first row.
        iin = IIf(chkSaltaPrimaRiga.Checked, 2, 1)


    End Sub

#End Region

#Region "Grafica"
    ''' <summary>
    ''' Subtracting 1 keeps the right and bottom edges of the border inside the panel.
    ''' </summary>
    Private Sub PanelGrid_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelGrid.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelGrid.Width - 1, PanelGrid.Height - 1)
    End Sub

#End Region

#Region "Dataset"
    ''' <summary>
    ''' The edit link and zoom controls appear only after a file is chosen.
    ''' </summary>
    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        On Error Resume Next

        ChiediFile()
        If pNomeFile <> "" Then
            Importa()

            llModificaFile.Visible = True
            btnZoomPiu.Visible = True
            btnZoomMeno.Visible = True
            txtZoom.Visible = True


        End If

    End Sub

    Private Sub llModificaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llModificaFile.LinkClicked
        If pNomeFile <> "" Then
            ' When a new process is started, this blocks the dialog until it exits. The file is
            ' then re-read so that edits show up.
            Dim p1 As Process = Process.Start(pNomeFile)
            If p1 IsNot Nothing Then p1.WaitForExit()
            ' Calls Importa_XLS directly, so the zoom is not reset and the file's existence is not
            ' checked first.
            Importa_XLS()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Like the edit link, but it reloads through Importa, which also checks the file and resets
    ''' the zoom.
    ''' </summary>
    Private Sub gridBollette_DoubleClick(sender As Object, e As EventArgs) Handles gridBollette.DoubleClick
        If pNomeFile <> "" Then
            Dim p1 As Process = Process.Start(pNomeFile)
            If p1 IsNot Nothing Then p1.WaitForExit()
            Importa()
        End If
    End Sub


    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CreaEsempio()
    End Sub

    ''' <summary>
    ''' Each zoom button moves the zoom by 10 points.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click
        gridZoom(-10)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        gridZoom(10)
    End Sub

    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        initForm()
        ' The first service option is the default for gas CSV files.
        cmbServizio.SelectedIndex = 0
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click

    End Sub
End Class
