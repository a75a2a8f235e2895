' Wizard form that loads a spreadsheet of energy bills into a preview grid, lets the user map its
' columns to bill fields, and builds a list of clBolletta objects from the rows. Browsing for a
' file, or reopening it after editing, runs Importa_XLS. That routine copies every worksheet into
' gridBollette and fills each mapping combo so that its SelectedIndex equals a grid column number,
' then presets the combos from the header text in grid row 1. The Next button requires a file on
' the first page and fixes the first data row (iin) on the third page; Finish runs Registra, which
' reads the rows from iin using the chosen columns and stores the result in the public bollette
' field. A separate path builds a sample sheet with a legend in GridControl1 and exports it as an
' xls file, and most routines run under On Error Resume Next, so a failing statement is skipped
' rather than stopping the import.
Imports TERMOLOG.Archivi.DIAGNOSI
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports Syncfusion.GridHelperClasses
Imports System.Text

Namespace TERMOLOG.Solare
Public Class frmImportaBolletta
    ''' <summary>
    ''' Full path of the chosen spreadsheet; an empty string means no usable file, and Importa_XLS
    ''' clears it when the file cannot be opened or read.
    ''' </summary>
    Dim pNomeFile As String
    ''' <summary>
    ''' Set by the Next button on the third wizard page: 2 skips grid row 1 (the header row that
    ''' PresettaCombo reads), 1 imports it as data.
    ''' </summary>
    Dim iin As Integer = 2 'Dove c'è la prima riga da importare

    ''' <summary>
    ''' Zoom helper bound to gridBollette in initForm; it must exist before Importa_XLS or gridZoom
    ''' run.
    ''' </summary>
    Dim zoom As ZoomGrid

    ''' <summary>
    ''' Result of Registra, replaced with a new list at each Finish; it stays Nothing until then.
    ''' </summary>
    Public bollette As List(Of clBolletta)

    ''' <summary>
    ''' Loads pNomeFile into gridBollette: all worksheets are stacked one after another, each
    ''' followed by a blank row, and each sheet stops at its first row whose first cell starts with
    ''' "legenda". Afterwards every mapping combo is refilled and preset, so this must run before
    ''' the user reaches the mapping page.
    ''' </summary>
    Private Sub Importa_XLS()
        ' Any failing statement is skipped; the checks on Str1 and Wor below are what turn an
        ' unreadable file into a message instead of a partial load.
        On Error Resume Next
        Dim j As Integer, i As Integer

        If pNomeFile = "" Then Exit Sub
        If Not IO.File.Exists(pNomeFile) Then Exit Sub

        zoom.zoomGrid("100")
        txtZoom.Text = "100"

        ' If the open throws, Resume Next leaves Str1 as Nothing, so the branch below reports the
        ' file as inaccessible and clears pNomeFile.
        Dim Str1 As New System.IO.FileStream(pNomeFile, IO.FileMode.Open)
        If IsNothing(Str1) Then
            MsgBox("Il file non è accessibile", MsgBoxStyle.Information, "Attenzione")
            pNomeFile = ""
        Else
            ' The whole file is read into memory and the stream closed before parsing, so the file
            ' handle is released before the workbook is opened from a MemoryStream.
            Dim Arr1(Str1.Length) As Byte

            Str1.Read(Arr1, 0, Str1.Length)
            Str1.Close()

            ' Show the wait panel over the form and pump messages so it paints before the slow
            ' conversion starts.
            Panel_1.Visible = True
            PanelWait.Visible = True
            PanelWait.Dock = DockStyle.Fill
            PanelWait.BringToFront()
            Application.DoEvents()

            ' Editing is enabled only while cells are written; it is switched back to browse-only
            ' at the end and on the unreadable-file exit.
            gridBollette.BrowseOnly = False

            Dim Exc As New Syncfusion.XlsIO.ExcelEngine
            Dim App As Syncfusion.XlsIO.IApplication
            Dim Wor As Syncfusion.XlsIO.IWorkbook
            App = Exc.Excel

            ' ExcelOpenType.Automatic lets the library detect the xls or xlsx format from the
            ' content.
            Wor = App.Workbooks.Open(New IO.MemoryStream(Arr1), Syncfusion.XlsIO.ExcelOpenType.Automatic)
            If Wor Is Nothing Then
                Exc.Dispose()
                gridBollette.BrowseOnly = True
                PanelWait.Visible = False
                MsgBox("Il file non è leggibile", MsgBoxStyle.Information, "Attenzione")
                pNomeFile = ""
                Exit Sub
            End If

            Dim excelConverterControl As Syncfusion.GridExcelConverter.GridExcelConverterControl = New Syncfusion.GridExcelConverter.GridExcelConverterControl
            ' UI is shared across all sheets, so a row starting with "ui" is kept only the first
            ' time it appears in the whole workbook; later ones are skipped.
            Dim UI As Boolean = False

            ' Start from an empty grid so a reload after editing does not append to the old
            ' content.
            gridBollette.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Table, True)
            gridBollette.ColCount = 0
            gridBollette.RowCount = 0
            For Each sheet As Syncfusion.XlsIO.IWorksheet In Wor.Worksheets
                Dim gridMdl As New GridModel()
                excelConverterControl.ExcelToGrid(sheet, gridMdl)

                ' The grid only widens: it takes the column count of the widest sheet seen so far,
                ' e.g. sheets of 6 and 13 columns give 13.
                If gridMdl.ColCount > gridBollette.ColCount Then
                    gridBollette.Cols.InsertRange(gridBollette.ColCount + 1, gridMdl.ColCount - gridBollette.ColCount)
                End If

                For i = 1 To gridMdl.RowCount
                    ' The legend ends this sheet only; the outer loop still adds the separator row
                    ' and goes on with the next sheet.
                    If gridMdl(i, 1).Text.ToLower.StartsWith("legenda") Then Exit For
                    If gridMdl(i, 1).Text.ToLower.StartsWith("ui") Then
                        If UI Then
                            Continue For
                        Else
                            UI = True
                        End If
                    End If

                    ' Append one row and copy the sheet row into it cell by cell, so a grid row
                    ' number is the running total over all sheets, not the sheet row number.
                    gridBollette.Rows.InsertRange(gridBollette.RowCount + 1, 1)
                    For j = 1 To gridMdl.ColCount
                        gridBollette(gridBollette.RowCount, j) = gridMdl(i, j)
                    Next
                Next

                ' Blank separator row after each sheet; Registra skips it because its Al cell is
                ' empty.
                gridBollette.Rows.InsertRange(gridBollette.RowCount + 1, 1)
            Next

            Wor.Close()
            Exc.Dispose()

            For j = 1 To gridBollette.ColCount
                gridBollette.ColStyles(j).CellType = "Static"
            Next

            ' Move the current cell and scroll back to the top-left corner of the data.
            gridBollette.CurrentCell.SetCurrentCellNoActivate(1, 1)
            gridBollette.TopRowIndex = 1
            gridBollette.LeftColIndex = 1
            gridBollette.Refresh()

            ' The combos are filled only after the grid is complete, because RiempiCombo and
            ' PresettaCombo read header text from grid row 1.
            RiempiCombo(cmbDal)
            RiempiCombo(cmbAl)

            RiempiCombo(cmbCosto)
            RiempiCombo(cmbConsumo)

            ' cmbCosto2 and cmbConsumo2 are filled but not preset, so they stay on "-" (index 0)
            ' and Registra ignores them until the user picks a column.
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
            RiempiCombo(cmbPOD)

            ' Presetting must follow filling, since it sets SelectedIndex into the item list that
            ' RiempiCombo has just built.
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
            PresettaCombo(cmbPOD, "POD")

            gridBollette.BrowseOnly = True
            PanelWait.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Picks the first grid column whose row-1 text equals nome ignoring case, and only if none
    ''' equals it, the first whose text starts with nome. With "Costo 2" in column 3 and "Costo" in
    ''' column 5, "Costo" selects 5 because the exact pass runs first. If nothing matches, the "-"
    ''' selection left by RiempiCombo stays.
    ''' </summary>
    Private Sub PresettaCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal nome As String)
        'preseleziona in base al testo nella prima riga
        On Error Resume Next
        Dim j As Integer

        nome = nome.ToLower

        For j = 1 To gridBollette.ColCount
            If gridBollette(1, j).Text.ToLower = nome Then
                ' Column j maps straight to item j because RiempiCombo puts "-" at index 0 and
                ' column j at index j.
                cmb.SelectedIndex = j
                Exit Sub
            End If
        Next

        For j = 1 To gridBollette.ColCount
            If gridBollette(1, j).Text.ToLower.StartsWith(nome) Then
                cmb.SelectedIndex = j
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the combo with "-" at index 0 followed by entries for grid columns 1 to 201, so
    ''' item index j always stands for column j, which Registra relies on. Each entry shows the
    ''' row-1 text of its column, or a generated name when that cell is empty.
    ''' </summary>
    Private Sub RiempiCombo(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim Sm As String
        Dim Ch As Integer
        Dim Ag As String
        Dim at As Integer

        Ch = 0
        Ag = ""

        cmb.Items.Clear()
        cmb.Items.Add("-")

        at = 0
        ' Fixed count of 201 entries, independent of gridBollette.ColCount.
        For i As Integer = 0 To 200
            ' Generated names follow spreadsheet letters: i = 0 gives "ColonnaA", i = 25
            ' "ColonnaZ", i = 26 "ColonnaAA", i = 52 "ColonnaBA".
            Sm = "Colonna" & Ag & Chr(65 + Ch)

            If gridBollette(1, i + 1).Text <> "" Then
                Sm = gridBollette(1, i + 1).Text
            End If

            ' After Z the letter wraps to A and the prefix Ag advances one letter (A, then B, and
            ' so on) every 26 columns.
            Ch = Ch + 1
            If Ch = 26 Then
                Ag = Chr(65 + at)
                at = at + 1
                Ch = 0
            End If
            cmb.Items.Add(Sm)
        Next

        ' Start with "-" selected, meaning no column chosen.
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Asks for an .xls or .xlsx file starting in the projects folder and stores the choice in
    ''' pNomeFile; cancelling clears pNomeFile. The preview grid is emptied first, whatever the
    ''' outcome.
    ''' </summary>
    Private Sub ChiediFile()
        On Error Resume Next
        gridBollette.RowCount = 0

        Dim dlg As New OpenFileDialog

        dlg.Title = "Seleziona il file da importare"
        dlg.InitialDirectory = Strumenti.Programma.Folder_Progetti
        dlg.Filter = "Foglio di calcolo (*.xls;*.xlsx)|*.xls;*.xlsx"

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            pNomeFile = dlg.FileName
            lblnomefile.Text = pNomeFile
        Else
            pNomeFile = ""
        End If
    End Sub

    ''' <summary>
    ''' Turns the preview grid into clBolletta objects, one per row from iin to the last row, using
    ''' each combo's SelectedIndex as the column to read. Rows whose Al cell is blank after removing
    ''' spaces are skipped, and the first row starting with "legenda" ends the import.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next
        Dim str As StringBuilder

        ' The status form is shown only during the loop and is disposed when the Using block ends.
        Using frm As New Strumenti.frmStatus
            frm.Stato = "Importazione in corso"
            frm.AnnullaAbilitato = False

            frm.Maximum = 1
            frm.Value = 0
            frm.Avanza("")
            frm.Show(Me)

            ' These are column numbers in gridBollette, not rows: index j of each combo is grid
            ' column j, and 0 is the "-" entry.
            Dim rigaDal = cmbDal.SelectedIndex
            Dim rigaAl = cmbAl.SelectedIndex
            Dim rigaCosto = cmbCosto.SelectedIndex
            Dim rigaConsumo = cmbConsumo.SelectedIndex

            Dim rigaCosto2 = cmbCosto2.SelectedIndex
            Dim rigaConsumo2 = cmbConsumo2.SelectedIndex

            Dim rigaPercRISC = cmbPercRisc.SelectedIndex
            Dim rigaPercACS = cmbPercACS.SelectedIndex
            Dim rigaPercRAFF = cmbPercRaff.SelectedIndex
            Dim rigaPercVENT = cmbPercVent.SelectedIndex
            Dim rigaPercILL = cmbPercIll.SelectedIndex
            Dim rigaPercTRA = cmbPercTras.SelectedIndex
            Dim rigaPercAltro = cmbPercAltro.SelectedIndex
            Dim rigaNote = cmbNote.SelectedIndex
            Dim rigaCodicePOD = cmbPOD.SelectedIndex

            Dim Bolletta As clBolletta

            bollette = New List(Of clBolletta)

            ' Dates are accepted as day/month/year with slashes, leading zeros optional, or with
            ' dashes and two-digit day and month; e.g. "1/2/2015" parses as the first of February.
            Dim formatiData() As String = {"dd/MM/yyyy", "d/M/yyyy", "dd-MM-yyyy"}

            For i As Integer = iin To gridBollette.RowCount
                ' Rows with no end date, such as the blank separator rows after each sheet,
                ' produce no bill.
                If gridBollette(i, rigaAl).Text.Replace(" ", "") = "" Then Continue For
                If gridBollette(i, 1).Text.ToLower.StartsWith("legenda") Then Exit For

                Bolletta = New clBolletta

                ' On failure TryParseExact sets the value to Date.MinValue, and the row is still
                ' added.
                Date.TryParseExact(gridBollette(i, rigaDal).Text, formatiData, System.Globalization.DateTimeFormatInfo.InvariantInfo, Globalization.DateTimeStyles.None, Bolletta.Dal)
                Date.TryParseExact(gridBollette(i, rigaAl).Text, formatiData, System.Globalization.DateTimeFormatInfo.InvariantInfo, Globalization.DateTimeStyles.None, Bolletta.Al)

                ' Commas become points because Val reads only the point as decimal separator and
                ' stops at the first character it cannot use: "112,5" gives 112.5, an empty or
                ' text cell gives 0.
                Bolletta.Costo1 = Val(gridBollette(i, rigaCosto).Text.Replace(",", "."))
                Bolletta.Consumo1 = Val(gridBollette(i, rigaConsumo).Text.Replace(",", "."))

                ' The second cost and consumption are read only when a column was chosen;
                ' otherwise they keep the value clBolletta starts with.
                If rigaCosto2 <> 0 Then Bolletta.Costo2 = Val(gridBollette(i, rigaCosto2).Text.Replace(",", "."))
                If rigaConsumo2 <> 0 Then Bolletta.Consumo2 = Val(gridBollette(i, rigaConsumo2).Text.Replace(",", "."))

                Bolletta.PercRISC = Val(gridBollette(i, rigaPercRISC).Text.Replace(",", "."))
                Bolletta.PercACS = Val(gridBollette(i, rigaPercACS).Text.Replace(",", "."))
                Bolletta.PercRAFF = Val(gridBollette(i, rigaPercRAFF).Text.Replace(",", "."))
                Bolletta.PercVENT = Val(gridBollette(i, rigaPercVENT).Text.Replace(",", "."))
                Bolletta.PercILL = Val(gridBollette(i, rigaPercILL).Text.Replace(",", "."))
                Bolletta.PercTRA = Val(gridBollette(i, rigaPercTRA).Text.Replace(",", "."))
                Bolletta.PercALTRO = Val(gridBollette(i, rigaPercAltro).Text.Replace(",", "."))
                Bolletta.Note = gridBollette(i, rigaNote).Text
                Bolletta.POD = gridBollette(i, rigaCodicePOD).Text

                bollette.Add(Bolletta)
            Next

        End Using

        ' The message is built after the Using block, so the status form is already closed when it
        ' appears.
        str = New StringBuilder
        str.AppendLine("Risultato:")
        str.AppendLine("Importazione bolletta completata con successo")

        MsgBox(str.ToString, vbInformation, "Importazione termminata")

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Called from the constructor after InitializeComponent: it styles the preview grid, hides the
    ''' result panel until a file is loaded and creates the zoom helper at 100.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        lblnomefile.Text = ""

        Wizard1.HeaderImage = Archivi.My.Resources.Resources.xls_24

        Strumenti.Griglia.initGriglia(gridBollette, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        Panel_1.Visible = False

        zoom = New ZoomGrid(gridBollette)
        zoom.zoomGrid("100")
        txtZoom.Text = "100"
    End Sub

    ''' <summary>
    ''' Shows the help text, builds the sample sheet in GridControl1 and exports it as
    ''' esempio_formato_bralerex.xls in the projects folder; the wait cursor covers only the build
    ''' and export.
    ''' </summary>
    Private Sub CreaEsempio()
        On Error Resume Next
        Dim temp As String

        MsgBox(My.Resources.String1, vbInformation, "Aiuto")

        Me.Cursor = Cursors.WaitCursor
        Strumenti.Griglia.initGriglia(GridControl1, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        EsportaEsempio(GridControl1)


        temp = IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "esempio_formato_bralerex.xls")
        Strumenti.Griglia.EsportaXLS(GridControl1, temp, Archivi.Globale.folderTemp, True, True)
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills griglia with a sample bill sheet: a header row, 36 monthly bills from January 2015 to
    ''' December 2017, then a legend block. Each added row goes one past nRiga, which
    ''' aggiungiRigaBolletta and aggiungiRigaLegenda advance through ByRef.
    ''' </summary>
    Public Sub EsportaEsempio(ByVal griglia As GridControl)
        On Error Resume Next
        'pulisce la griglia
        griglia.RowCount = 0
        griglia.ColCount = 15

        Dim nRiga As Integer

        Dim j As Integer

        ' nRiga - 1 is an expression, so ByRef receives a copy: this call writes the header into
        ' row 0, the column-header row hidden at the end, and nRiga stays 0.
        aggiungiRigaBolletta(griglia, nRiga - 1, "Dal", "Al", "Costo", "Consumo", "% H", "% W", "% C", "% V", "% L", "% T", "% Altro", "Note", "Codice POD")

        ' Styles row 0, as nRiga is still 0 here.
        For j = 1 To griglia.ColCount
            griglia(nRiga, j).CellValueType = GetType(String)
            griglia(nRiga, j).BackColor = Color.WhiteSmoke
            griglia(nRiga, j).Font.Bold = True
            griglia(nRiga, j).HorizontalAlignment = GridHorizontalAlignment.Center
            griglia(nRiga, j).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Drawing.Color.Gray, GridBorderWeight.Medium)
        Next

        ' The first entry is the header text; the others hold Dal, Al, Costo, Consumo, % H and % W
        ' separated by tabs.
        Dim bollette As List(Of String)

        bollette = New List(Of String)
        bollette.Add("Dal" & vbTab & "Al" & vbTab & "Costo" & vbTab & "Consumo" & vbTab & "% H" & vbTab & "% W")
        bollette.Add("01/01/2015" & vbTab & "31/01/2015" & vbTab & "1020" & vbTab & "1275" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/02/2015" & vbTab & "28/02/2015" & vbTab & "980" & vbTab & "1225" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/03/2015" & vbTab & "31/03/2015" & vbTab & "640" & vbTab & "800" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/04/2015" & vbTab & "30/04/2015" & vbTab & "140" & vbTab & "175" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/05/2015" & vbTab & "31/05/2015" & vbTab & "160" & vbTab & "200" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/06/2015" & vbTab & "30/06/2015" & vbTab & "100" & vbTab & "125" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/07/2015" & vbTab & "31/07/2015" & vbTab & "120" & vbTab & "150" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/08/2015" & vbTab & "31/08/2015" & vbTab & "90" & vbTab & "112.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/09/2015" & vbTab & "30/09/2015" & vbTab & "120" & vbTab & "150" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/10/2015" & vbTab & "31/10/2015" & vbTab & "156.8" & vbTab & "196" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/11/2015" & vbTab & "30/11/2015" & vbTab & "400.4" & vbTab & "500.5" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/12/2015" & vbTab & "31/12/2015" & vbTab & "520" & vbTab & "650" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/01/2016" & vbTab & "31/01/2016" & vbTab & "1020" & vbTab & "1275" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/02/2016" & vbTab & "29/02/2016" & vbTab & "963.4" & vbTab & "1204.25" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/03/2016" & vbTab & "31/03/2016" & vbTab & "782.2" & vbTab & "977.75" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/04/2016" & vbTab & "30/04/2016" & vbTab & "128.2" & vbTab & "160.25" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/05/2016" & vbTab & "31/05/2016" & vbTab & "170" & vbTab & "212.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/06/2016" & vbTab & "30/06/2016" & vbTab & "128" & vbTab & "160" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/07/2016" & vbTab & "31/07/2016" & vbTab & "122.8" & vbTab & "153.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/08/2016" & vbTab & "31/08/2016" & vbTab & "135" & vbTab & "168.75" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/09/2016" & vbTab & "30/09/2016" & vbTab & "135.2" & vbTab & "169" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/10/2016" & vbTab & "31/10/2016" & vbTab & "126.8" & vbTab & "158.5" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/11/2016" & vbTab & "30/11/2016" & vbTab & "490" & vbTab & "612.5" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/12/2016" & vbTab & "31/12/2016" & vbTab & "633.2" & vbTab & "791.5" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/01/2017" & vbTab & "31/01/2017" & vbTab & "940" & vbTab & "1175" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/02/2017" & vbTab & "28/02/2017" & vbTab & "903.4" & vbTab & "1129.25" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/03/2017" & vbTab & "31/03/2017" & vbTab & "671" & vbTab & "838.75" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/04/2017" & vbTab & "30/04/2017" & vbTab & "125" & vbTab & "156.25" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/05/2017" & vbTab & "31/05/2017" & vbTab & "150" & vbTab & "187.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/06/2017" & vbTab & "30/06/2017" & vbTab & "138.8" & vbTab & "173.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/07/2017" & vbTab & "31/07/2017" & vbTab & "144" & vbTab & "180" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/08/2017" & vbTab & "31/08/2017" & vbTab & "151.8" & vbTab & "189.75" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/09/2017" & vbTab & "30/09/2017" & vbTab & "92.4" & vbTab & "115.5" & vbTab & "0" & vbTab & "100")
        bollette.Add("01/10/2017" & vbTab & "31/10/2017" & vbTab & "92" & vbTab & "115" & vbTab & "40" & vbTab & "60")
        bollette.Add("01/11/2017" & vbTab & "30/11/2017" & vbTab & "563.6" & vbTab & "704.5" & vbTab & "75" & vbTab & "25")
        bollette.Add("01/12/2017" & vbTab & "31/12/2017" & vbTab & "820" & vbTab & "1025" & vbTab & "75" & vbTab & "25")

        Dim linea As String()

        For Each riga As String In bollette
            linea = riga.Split(vbTab)

            ' The header entry has text in the Costo position, so it is written as is; numeric
            ' entries go through Val and Double.ToString, which uses the current culture's decimal
            ' separator, and get POD 123456789. The remaining percentage columns get 0 in both
            ' cases.
            If Not IsNumeric(linea(2)) Then
                Call aggiungiRigaBolletta(griglia, nRiga, linea(0), linea(1), linea(2), linea(3), linea(4), linea(5), 0, 0, 0, 0, 0, "", "")
            Else
                Call aggiungiRigaBolletta(griglia, nRiga, linea(0), linea(1), Val(linea(2)).ToString, Val(linea(3)).ToString, Val(linea(4)).ToString, Val(linea(5)).ToString, 0, 0, 0, 0, 0, "", "123456789")
            End If
        Next

        ' After the loop nRiga is 37 (header entry plus 36 bills) and RowCount is 38; 25 more rows
        ' give 63, enough for the legend, which ends at row 54.
        griglia.RowCount += 25

        ' The legend title goes to row 40, leaving rows 38 and 39 empty, and spans columns 1 to
        ' 14.
        nRiga += 3

        griglia.CoveredRanges.Add(GridRangeInfo.Cells(nRiga, 1, nRiga, 14))
        ' This text starts with "Legenda", the marker at which Importa_XLS and Registra stop
        ' reading, so the legend is never imported.
        griglia(nRiga, 1).Text = "Legenda delle colonne"

        nRiga += 1

        aggiungiRigaLegenda(griglia, nRiga, "", "")
        aggiungiRigaLegenda(griglia, nRiga, "Dal", "GG/MM/AAAA Specificare la data di inizio del periodo di riferimento della bolletta energetica")
        aggiungiRigaLegenda(griglia, nRiga, "Al ", "GG/MM/AAAA Specificare la data di fine del periodo di riferimento della bolletta energetica")
        aggiungiRigaLegenda(griglia, nRiga, "Costo", "Indicare il costo complessivo della bolletta [€]")
        aggiungiRigaLegenda(griglia, nRiga, "Consumo ", "Indicare il Consumo complessivo riferito al combustibile. L'unità di misura è propria del combustibile che si sta trattando ")
        aggiungiRigaLegenda(griglia, nRiga, "%H", "Quota di combustibile attribuita al servizio di riscaldamento")
        aggiungiRigaLegenda(griglia, nRiga, "%W", "Quota di combustibile attribuita al servizio di Acqua calda sanitaria")
        aggiungiRigaLegenda(griglia, nRiga, "%C", "Quota di combustibile attribuita al servizio di raffrescamento")
        aggiungiRigaLegenda(griglia, nRiga, "%V", "Quota di combustibile attribuita al servizio di ventilazione")
        aggiungiRigaLegenda(griglia, nRiga, "%L", "Quota di combustibile attribuita al servizio di illuminazione")
        aggiungiRigaLegenda(griglia, nRiga, "%T", "Quota di combustibile attribuita al servizio di trasporto")
        aggiungiRigaLegenda(griglia, nRiga, "%Altro", "Quota di combustibile attribuita ad altri usi")
        aggiungiRigaLegenda(griglia, nRiga, "Note", "Campo libero descrittivo")
        aggiungiRigaLegenda(griglia, nRiga, "POD", "Codice del POD")

        ' Hiding the headers also hides row 0, where the first header call wrote.
        griglia.Properties.RowHeaders = False
        griglia.Properties.ColHeaders = False

        For j = 1 To griglia.ColCount
            griglia.ColStyles(j).AutoSize = True
        Next

    End Sub

    ''' <summary>
    ''' Writes the label in column 1 and the description in column 2, merged over columns 2 to 14,
    ''' then advances the caller's row. Unlike aggiungiRigaBolletta it does not grow RowCount, so
    ''' the caller must have added rows first.
    ''' </summary>
    Private Sub aggiungiRigaLegenda(ByRef griglia As GridControl, ByRef riga As Integer, ByVal testo As String, ByVal testo2 As String)
        griglia.CoveredRanges.Add(GridRangeInfo.Cells(riga, 2, riga, 14))

        griglia(riga, 1).Text = testo
        griglia(riga, 2).Text = testo2
        riga += 1
    End Sub

    ''' <summary>
    ''' Advances riga and adds one row before writing, then fills columns 1 to 13 in the order Dal,
    ''' Al, Costo, Consumo, the seven percentages, Note and Codice POD, matching the header names
    ''' PresettaCombo looks for.
    ''' </summary>
    Private Sub aggiungiRigaBolletta(ByRef griglia As GridControl, ByRef riga As Integer, ByVal Dal As String, ByVal Al As String, ByVal Costo As String, _
                                                   ByVal Consumo As String, ByVal PercRisc As String, ByVal PercACS As String, ByVal _
                                                   PercRaff As String, ByVal PercVent As String, ByVal PercIll As String, ByVal PercTras As String, ByVal PercAltro As String, ByVal Note As String, ByVal CodicePOD As String)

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
        griglia(riga, 13).Text = CodicePOD

    End Sub

    ''' <summary>
    ''' Changes the zoom by valore percent from the grid's current size and clamps it to 0..200,
    ''' e.g. 195 plus 10 gives 200.
    ''' </summary>
    Private Sub gridZoom(ByVal valore As Integer)
        Dim x As Integer
        x = zoom.GetCurrentZoomSize(gridBollette)
        x = x + valore
        If x < 0 Then x = 0
        If x > 200 Then x = 200
        txtZoom.Text = x.ToString
        zoom.zoomGrid(x.ToString)
    End Sub


    ''' <summary>
    ''' Registra runs before the form closes, so bollette is filled when the dialog returns OK.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Me.Cursor = Cursors.WaitCursor
        Registra()
        Me.Cursor = Cursors.Default

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub WizardPage3_HelpButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardPage1.HelpButtonClick, WizardPage3.HelpButtonClick
        On Error Resume Next
    End Sub


    ''' <summary>
    ''' On the first page, moving on is blocked until a file is chosen; pressing Next on the third
    ''' page fixes iin from chkSaltaPrimaRiga, so the checkbox state at that moment is what Registra
    ''' uses.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        On Error Resume Next

        'quale wizardpage è selezionata?
        If WizardPage1.IsSelected Then
            If pNomeFile = "" Then
                MsgBox("Seleziona un file xls da importare", vbInformation, "ATTENZIONE")
                e.Cancel = True
                Exit Sub
            End If
        End If

        If WizardPage3.IsSelected Then
            iin = IIf(chkSaltaPrimaRiga.Checked, 2, 1)
        End If
    End Sub


    ''' <summary>
    ''' One-pixel silver frame; subtracting 1 keeps the right and bottom edges inside the panel.
    ''' </summary>
    Private Sub PanelGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelGrid.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelGrid.Width - 1, PanelGrid.Height - 1)
    End Sub

    ''' <summary>
    ''' Importa_XLS clears pNomeFile when the file cannot be opened or read, so the second test
    ''' shows the edit link and zoom controls only after a successful load.
    ''' </summary>
    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        On Error Resume Next

        ChiediFile()

        If pNomeFile <> "" Then
            Importa_XLS()

            If pNomeFile <> "" Then
                llModificaFile.Visible = True
                btnZoomPiu.Visible = True
                btnZoomMeno.Visible = True
                txtZoom.Visible = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the file in its associated application and waits for it to close before reloading, so
    ''' the user's edits appear in the grid; if Start returns no process, the reload runs at once.
    ''' </summary>
    Private Sub llModificaFile_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llModificaFile.LinkClicked
        If pNomeFile <> "" Then
            'Apro il file
            Dim myProcess As Process
            myProcess = Process.Start(pNomeFile)
            If myProcess IsNot Nothing Then myProcess.WaitForExit()
            Importa_XLS()
        End If
    End Sub

    ''' <summary>
    ''' Same reopen-and-reload behaviour as the edit link.
    ''' </summary>
    Private Sub gridBollette_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridBollette.DoubleClick
        If pNomeFile <> "" Then
            'Apro il file
            Dim myProcess As Process

            myProcess = Process.Start(pNomeFile)
            If myProcess IsNot Nothing Then myProcess.WaitForExit()
            Importa_XLS()
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CreaEsempio()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomMeno.Click
        gridZoom(-10)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomPiu.Click
        gridZoom(10)
    End Sub


    ''' <summary>
    ''' initForm must run after InitializeComponent because it uses the designer-created controls.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        initForm()
    End Sub
End Class
End Namespace
