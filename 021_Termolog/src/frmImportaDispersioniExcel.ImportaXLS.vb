' Loads a spreadsheet chosen by the user into a display-only grid and prepares combo boxes that
' map grid columns to named fields. ChiediFile sets pNomeFile through a file dialog, and
' Importa_XLS reads that file into memory and copies each worksheet's rows into gridDispersioni.
' It then fills every combo with the row-1 headers and preselects the column whose header matches
' a field name. RiempiCombo must run before PresettaCombo, because PresettaCombo picks item c for
' column c and relies on the "-" entry sitting at index 0. The import also sets the
' construction-year range and the climate-zone index from the current project.
Imports System.IO
Imports TERMOLOG.Archivi

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    Private Sub Importa_XLS()
        'nel file xls sono presenti due tabelle
        'la prima relativa alla definizione delle strutture opache senza radiante
        'la seconda relativa ai ponti termici, fra cui il contorno strutture opache con e senza radiante e della chiusura trasparente
        Dim fs As FileStream
        Dim bytTemp() As Byte ' Variabile temporanea per accogliere il contenuto
        On Error Resume Next

        If pNomeFile <> "" AndAlso File.Exists(pNomeFile) Then
            'ripristina lo zoom originale e il nome file
            zoom.zoomGrid("100")
            txtZoom.Text = "100"
            ' The file is copied into bytTemp and closed before parsing, so the workbook is read
            ' from memory. FileShare.ReadWrite lets the file be opened even while another program
            ' holds it open for writing.
            fs = New FileStream(pNomeFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            If IsNothing(fs) Then
                MsgBox(My.Resources.impD_il_file_non_e_accessibile_)
                pNomeFile = ""
                Exit Sub
            End If
            ' The upper bound Length - 1 gives an array of exactly Length bytes, so a 0-byte file
            ' gives an empty array.
            ReDim bytTemp(fs.Length - 1)

            ' Legge tutto il contenuto del file in bytTemp
            fs.Read(bytTemp, 0, fs.Length)
            fs.Close()
            Panel_1.Visible = True
            PanelWait.Visible = True
            PanelWait.Dock = DockStyle.Fill
            PanelWait.BringToFront()
            ' Pumps pending messages so the wait panel is painted before the import blocks the UI
            ' thread.
            System.Windows.Forms.Application.DoEvents()

            gridDispersioni.BrowseOnly = False
            Dim m As Syncfusion.XlsIO.ExcelEngine = New Syncfusion.XlsIO.ExcelEngine()
            Dim application As Syncfusion.XlsIO.IApplication = m.Excel

            Dim workbook As Syncfusion.XlsIO.IWorkbook = application.Workbooks.Open(New MemoryStream(bytTemp), Syncfusion.XlsIO.ExcelOpenType.Automatic)
            Dim sheet As Syncfusion.XlsIO.IWorksheet
            Dim data As Syncfusion.Windows.Forms.Grid.GridModel
            Dim converter As Syncfusion.GridExcelConverter.GridExcelConverterControl = New Syncfusion.GridExcelConverter.GridExcelConverterControl()
            Dim UtilizzaUI As Boolean = False

            'svuota la griglia importata
            gridDispersioni.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table(), True)
            gridDispersioni.ColCount = 0
            gridDispersioni.RowCount = 0

            'esegue l'import del file EXCEL, le stringhe sono letteralmente convertite senza interpretazioni
            For Each sheet In workbook.Worksheets
                data = New Syncfusion.Windows.Forms.Grid.GridModel()
                'This method converts Excel data to grid data.
                converter.ExcelToGrid(sheet, data)
                ' The grid widens to the widest sheet seen so far and is never narrowed, so
                ' shorter rows leave trailing columns empty.
                If data.ColCount > gridDispersioni.ColCount Then gridDispersioni.Cols.InsertRange(gridDispersioni.ColCount + 1, data.ColCount - gridDispersioni.ColCount)

                Dim r, c As Integer
                For r = 1 To data.RowCount
                    ' A first cell starting with "legenda" ends the copy for this sheet, and every
                    ' row below it is ignored.
                    If data(r, 1).Text.ToLower.StartsWith("legenda") Then Exit For
                    ' Only the first row starting with "ui" across all sheets is copied, so a
                    ' header repeated on a later sheet is not added a second time.
                    If data(r, 1).Text.ToLower.StartsWith("ui") Then
                        If UtilizzaUI Then Continue For
                        UtilizzaUI = True
                    End If
                    ' Each kept row is appended at the bottom, and its cells are copied by
                    ' matching column index.
                    gridDispersioni.Rows.InsertRange(gridDispersioni.RowCount + 1, 1)
                    For c = 1 To data.ColCount
                        gridDispersioni.Item(gridDispersioni.RowCount, c) = data(r, c)
                    Next
                Next
                'aggiunge una riga di spaziatura
                gridDispersioni.Rows.InsertRange(gridDispersioni.RowCount + 1, 1)
            Next

            workbook.Close()
            m.Dispose()

            'Riporta tutte le colonne a view only
            For x As Integer = 1 To gridDispersioni.ColCount
                ' The Static cell type makes every imported column display-only.
                gridDispersioni.ColStyles(x).CellType = "Static"
            Next
            gridDispersioni.CurrentCell.SetCurrentCellNoActivate(1, 1)
            gridDispersioni.TopRowIndex = 1
            gridDispersioni.LeftColIndex = 1
            gridDispersioni.Refresh()

            ' Each combo gets "-" followed by 201 column entries, whatever the grid's real column
            ' count.
            RiempiCombo(cmbUI)
            RiempiCombo(cmbZona)
            RiempiCombo(cmbLocale)
            RiempiCombo(cmbSuperficie)
            RiempiCombo(cmbH)
            RiempiCombo(cmbStruttura)
            RiempiCombo(cmbU)
            RiempiCombo(cmbOrentamento)
            RiempiCombo(cmbVerso)
            RiempiCombo(cmbArea)
            RiempiCombo(cmbBase)
            RiempiCombo(cmbAltezza)
            RiempiCombo(cmbNumero)
            RiempiCombo(cmbColore)

            PresettaCombo(cmbUI, "UI")
            PresettaCombo(cmbZona, "Zona")
            PresettaCombo(cmbLocale, "Locale")
            PresettaCombo(cmbSuperficie, "Superficie")
            PresettaCombo(cmbH, "h")
            PresettaCombo(cmbStruttura, "Struttura")
            PresettaCombo(cmbU, "U")
            PresettaCombo(cmbOrentamento, "Orientamento")
            PresettaCombo(cmbVerso, "Verso")
            PresettaCombo(cmbArea, "Area")
            PresettaCombo(cmbBase, "Base")
            PresettaCombo(cmbAltezza, "Altezza")
            PresettaCombo(cmbNumero, "Numero")
            PresettaCombo(cmbColore, "Colore")

            cmbAnno.Items.Add("1976-1985")
            cmbAnno.Items.Add("1986-1991")
            ' A year above 1985 selects "1986-1991". For example, 1990 gives index 1, while 1985
            ' gives index 0.
            If ClGlobal.prog.AnnoCostruzione > 1985 Then
                cmbAnno.SelectedIndex = 1
            Else
                cmbAnno.SelectedIndex = 0
            End If

            'indice zona climatica
            Select Case ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE
                ' Zones E and F map to index 1, and every other zone maps to 0.
                Case ClEnum.ENZonaClimatica.ZonaE, ClEnum.ENZonaClimatica.ZonaF
                    indiceZonaClimatica = 1
                Case Else
                    indiceZonaClimatica = 0
            End Select

            ' BrowseOnly was false only while the grid was being filled.
            gridDispersioni.BrowseOnly = True

            PanelWait.Visible = False
        End If
    End Sub

    Private Sub PresettaCombo(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, nome As String)
        On Error Resume Next
        ' Case is ignored: an exact header match across all columns wins first, and only then the
        ' first header that starts with the name. If nothing matches, the combo keeps its existing
        ' selection.
        nome = nome.ToLower
        For c As Integer = 1 To gridDispersioni.ColCount
            If gridDispersioni.Item(1, c).Text.ToLower = nome Then
                ' Index c is used directly because item 0 is "-", so item c is column c.
                cmb.SelectedIndex = c
                Exit Sub
            End If
        Next
        For c As Integer = 1 To gridDispersioni.ColCount
            If gridDispersioni.Item(1, c).Text.ToLower.StartsWith(nome) Then
                cmb.SelectedIndex = c
                Exit For
            End If
        Next
    End Sub

    Private Sub RiempiCombo(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim i2 As Integer = 0, abc_pre As String = ""
        Dim nomeColonna As String

        cmb.Items.Add("-")

        Dim iPre As Integer
        Dim cont As Integer = 0
        Do
            ' The fallback label follows spreadsheet lettering. cont 0 gives "A" and cont 25 gives
            ' "Z". After that i2 wraps and abc_pre becomes "A", so cont 26 gives "AA" and cont 52
            ' gives "BA".
            nomeColonna = My.Resources.impD_colonna & " " & abc_pre & Chr(i2 + 65)
            ' Non-empty header text in row 1 replaces the letter label.
            If gridDispersioni.Item(1, cont + 1).Text <> "" Then nomeColonna = gridDispersioni.Item(1, cont + 1).Text
            i2 += 1
            If i2 = 26 Then
                abc_pre = Chr(iPre + 65)
                iPre += 1
                i2 = 0
            End If
            cmb.Items.Add(nomeColonna)
            cont += 1
        Loop While cont <= 200

        ' Selecting "-" leaves the field unmapped until PresettaCombo finds a header.
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    Private Sub ChiediFile()
        On Error Resume Next
        ' Clears the grid before choosing, so the old data disappears even if the dialog is
        ' cancelled.
        gridDispersioni.RowCount = 0

        Dim d As New OpenFileDialog
        d.Title = My.Resources.impD_selezionare_il_file_da_importare
        d.InitialDirectory = Strumenti.Programma.Folder_Progetti
        d.Filter = My.Resources.impD_foglio_di_calcolo + " (*.xls;*.xlsx)|*.xls;*.xlsx"
        If d.ShowDialog = Windows.Forms.DialogResult.OK Then
            pNomeFile = d.FileName

            'visua il nome del fie caricato
            lblnomefile.Text = pNomeFile
        Else
            ' An empty name makes Importa_XLS skip the whole import.
            pNomeFile = ""
        End If
    End Sub
End Class
