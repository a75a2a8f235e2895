' Loads an Excel workbook into the form as one tab per worksheet, each tab holding a grid, and
' lets the user print-preview or export the grid on the active tab. The open button calls
' ApriFile, which replaces every previous grid and fills the shared list griglie in the same order
' as the tab pages. The print and export handlers look up that list by the active tab index, so
' the list and the tabs must stay in step. The restriction flag given to the constructor makes
' newly loaded grids read-only and disables print and export.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.GridHelperClasses

Public Class frmFoglioElettronico
    ''' <summary>
    ''' Progress window created, shown and disposed within each ApriFile call.
    ''' </summary>
    Dim frm As frmStatus
    Dim RestrizioniAttive As Boolean = False
    ''' <summary>
    ''' Index i here matches TabBarPages(i) because both are added in the same loop iteration; the
    ''' event handlers rely on this.
    ''' </summary>
    Dim griglie As New List(Of GridControl)
    Sub ApriFile(nomeTemplate As String)
        ' Failures are skipped silently, so the explicit Err check right after Open is what stops
        ' a bad file before the current grids are discarded.
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim gridToExcelConverter As New Syncfusion.GridExcelConverter.GridExcelConverterControl
        Dim excelEngine As New Syncfusion.XlsIO.ExcelEngine
        Dim excelApplication As Syncfusion.XlsIO.IApplication = excelEngine.Excel
        Dim excelWorkbook As Syncfusion.XlsIO.IWorkbook = excelApplication.Workbooks.Open(nomeTemplate)
        If Err.Number <> 0 OrElse excelWorkbook Is Nothing Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, "TERMOLOG")
            excelEngine.Dispose()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Old grids are removed only after the new workbook has opened, so a failed open keeps the
        ' previous content on screen.
        For Each vecchia As GridControl In griglie
            vecchia.Dispose()
        Next
        griglie.Clear()
        tabBarSplitterControl.TabBarPages.Clear()
        frm = New frmStatus
        frm.Text = My.Resources.Caricamento_documento
        frm.StatoVisibile = False
        ' One step per sheet: with 3 sheets the bar goes 0, 1, 2, 3.
        frm.Maximum = excelWorkbook.Worksheets.Count
        frm.Value = 0
        frm.Show()
        ' Lets the status window paint before the blocking load loop starts.
        Application.DoEvents()
        Dim sheet As Syncfusion.XlsIO.IWorksheet
        For i As Integer = 0 To excelWorkbook.Worksheets.Count - 1
            sheet = excelWorkbook.Worksheets(i)
            Dim pagina As New Syncfusion.Windows.Forms.TabBarPage
            Dim GridControl1 As New GridControl
            GridControl1.CreateControl()
            griglie.Add(GridControl1)
            PreparaGriglia(GridControl1)
            tabBarSplitterControl.TabBarPages.Add(pagina)
            pagina.Controls.Add(GridControl1)
            pagina.Text = sheet.Name
            ' The grid is prepared and placed on its page before the converter fills its model
            ' from the sheet.
            gridToExcelConverter.ExcelToGrid(sheet, GridControl1.Model)
            If RestrizioniAttive = True Then
                GridControl1.ReadOnly = True
            End If
            GridControl1.FloatCellsMode = Syncfusion.Windows.Forms.Grid.GridFloatCellsMode.BeforeDisplayCalculation
            ' Stops edits from being recorded on the grid's undo stack.
            GridControl1.CommandStack.Enabled = False
            GridControl1.Model.Refresh()
            GridControl1.Refresh()
            frm.Avanza(1)
        Next
        excelWorkbook.Close()
        excelEngine.Dispose()
        ' Row heights are fitted once all sheets are loaded, over rows and columns 1..Count; the
        ' hidden header row and column 0 are excluded.
        For Each Grid As GridControl In griglie
            Grid.RowHeights.ResizeToFit(GridRangeInfo.Cells(1, 1, Grid.RowCount, Grid.ColCount))
        Next
        tabBarSplitterControl.ActivePageIndex = 0
        tabBarSplitterControl.Refresh()
        frm.Close()
        frm.Dispose()
        Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes every column of every loaded grid static; grids created by a later ApriFile call start
    ''' editable again.
    ''' </summary>
    Public Sub bloccaModifica()
        On Error Resume Next
        For Each Grid As GridControl In griglie
            For c As Integer = 1 To Grid.ColCount
                Grid.ColStyles(c).CellType = GridCellTypeName.Static
            Next
        Next
    End Sub

    Private Sub PreparaGriglia(grid As GridControl)
        On Error Resume Next
        Strumenti.Griglia.initGriglia(grid, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(grid)
        ' Hides header row and column 0 so only the sheet's own cells show.
        grid.HideCols.SetRange(0, 0, True)
        grid.HideRows.SetRange(0, 0, True)
        grid.Refresh()
    End Sub

    ''' <summary>
    ''' The stored flag is read again in ApriFile for every grid that gets loaded later.
    ''' </summary>
    Public Sub New(Optional ByVal _RestrizioniAttive As Boolean = False)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent()
        ButtonX1.Text = ""
        ButtonX2.Text = ""
        ButtonX3.Text = ""
        ButtonX1.Tooltip = "Carica un foglio di calcolo"
        ButtonX2.Tooltip = "Anteprima di stampa"
        ButtonX3.Tooltip = "Esporta il foglio di calcolo"
        ButtonX1.Image = Archivi.My.Resources.apri_16
        ButtonX2.Image = Archivi.My.Resources.stampa_
        ButtonX3.Image = Archivi.My.Resources.esporta_24
        RestrizioniAttive = _RestrizioniAttive
        If RestrizioniAttive = True Then
            ButtonX3.Enabled = False
            ButtonX2.Enabled = False
        End If
    End Sub

    Private Sub butAnteprimaDiStampa_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl
        ' Does nothing when no tab is active or the index has no matching grid, for example before
        ' any file has been opened.
        If tabBarSplitterControl.ActivePageIndex < 0 OrElse tabBarSplitterControl.ActivePageIndex >= griglie.Count Then Exit Sub
        grid = griglie(tabBarSplitterControl.ActivePageIndex)
        grid.Model.Properties.PrintFrame = False
        Dim printDoc As New GridPrintDocumentAdv(grid)
        printDoc.DefaultPageSettings.Margins = New Printing.Margins(10, 10, 10, 10)
        printDoc.HeaderHeight = 0
        printDoc.FooterHeight = 0
        printDoc.ScaleColumnsToFitPage = True
        ' Preview opens in landscape with narrow margins; the page settings above scale the
        ' columns to fit the page width and drop the header, footer and frame.
        Using printPreDlg As New Strumenti.PrintPreviewDialogSelectPrinter
            printPreDlg.Document = printDoc
            printPreDlg.OrientamentoDocumento = Strumenti.PrintPreviewDialogSelectPrinter.Orientamento.Orizzontale
            printPreDlg.MarginiDocumento = Strumenti.PrintPreviewDialogSelectPrinter.Margini.Stretto
            printPreDlg.ShowDialog()
        End Using
    End Sub

    Private Sub butApri_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        Dim nomeTemplate As String = ""
        Dim opens As OpenFileDialog = New OpenFileDialog
        opens.Filter = My.Resources.File_di_Excel_xls_xls
        opens.DefaultExt = ".xls"
        If opens.ShowDialog = Windows.Forms.DialogResult.OK Then
            nomeTemplate = opens.FileName

            ApriFile(nomeTemplate)
        End If
        opens = Nothing
    End Sub

    Private Sub butSalva_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        On Error Resume Next
        Dim grid As GridControl
        If tabBarSplitterControl.ActivePageIndex < 0 OrElse tabBarSplitterControl.ActivePageIndex >= griglie.Count Then Exit Sub
        grid = griglie(tabBarSplitterControl.ActivePageIndex)
        Dim gridToExcelConverter As New Syncfusion.GridExcelConverter.GridExcelConverterControl
        Dim opens As New SaveFileDialog
        opens.Filter = My.Resources.File_di_Excel_xls_xls
        opens.DefaultExt = ".xls"
        If opens.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Clears any error left by earlier skipped lines, so the check below reports only the
            ' result of the export.
            Err.Clear()
            gridToExcelConverter.GridToExcel(grid.Model, opens.FileName)
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Critical, "TERMOLOG")
            Else
                MsgBox(My.Resources.Salvataggio_effettuato0, MsgBoxStyle.Information, "TERMOLOG")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a one-pixel silver line along the bottom edge of the panel.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height - 1, Panel1.Width, Panel1.Height - 1)
    End Sub

End Class
