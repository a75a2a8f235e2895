' Loads a spreadsheet into a source grid, lets the user say which columns hold the code, initial
' reading, final reading, status and multiplier, and builds a checked list of readings keyed by
' code. On Shown the user picks a file; Importa_XLS_CSV fills gridRipartitore and the five column
' combos. Changing any combo recolours the mapped columns. Moving to the second tab, by OK or by
' clicking the tab, runs PreImporta and Importa, which fill gridVerifica with per-code readings,
' consumption statistics and highlighting. A second OK runs ImportaNumeri, which copies
' gridVerifica into the Ripartitori property and closes with DialogResult.OK.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports System.IO
Imports TERMOLOG.Archivi.Contabilizzazione
Namespace TERMOLOG.Contabilizzazione
Public Class frmImportaRipartitoriContatori
    ''' <summary>
    ''' _ripartitori chooses the mode: True checks codes against GetCodiciRipartitori and titles the
    ''' code column "ripartitore"; False uses GetCodiciContatori and "contatore".
    ''' </summary>
    Public Sub New(_ripartitori As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pImportaRip = _ripartitori
    End Sub
    ''' <summary>
    ''' Full path from the open dialog; an empty string means no file was chosen, which stops the
    ''' import.
    ''' </summary>
    Private pNomeFile As String
    Private pImportaRip As Boolean
    ''' <summary>
    ''' Set at the end of Importa so the tab-changing handler does not import a second time.
    ''' </summary>
    Private pImportato As Boolean
    ''' <summary>
    ''' Result for the caller, filled only by ImportaNumeri; it stays Nothing if the dialog is
    ''' cancelled or closed before the second OK.
    ''' </summary>
    Property Ripartitori As Dictionary(Of String, LetturaContatoreCalore)
    ''' <summary>
    ''' OK works in two steps: on the first tab it imports and moves to the verification tab; on the
    ''' second it builds the result and closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Any runtime error skips to the next statement, so the dialog can still close with OK
        ' after an error in ImportaNumeri.
        On Error Resume Next
        If TabControlAdv1.SelectedIndex = 0 Then
            PreImporta()
            TabControlAdv1.SelectedIndex = 1
        Else
            Call ImportaNumeri()
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint, Panel2.Paint
        ' Width - 1 and Height - 1 keep the right and bottom edges of the border inside the
        ' panel's client area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, CType(sender, Panel).Width - 1, CType(sender, Panel).Height - 1)
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint, PictureBox1.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, CType(sender, PictureBox).Width - 1, CType(sender, PictureBox).Height - 1)
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Opens the menu of column presets just below the link.
        Me.ContextMenuStrip1.Show(Me.LinkLabel1, 0, Me.LinkLabel1.Height)
    End Sub

    ''' <summary>
    ''' Each preset sets the combos to the header texts one file layout uses; "-" leaves that field
    ''' unmapped, and GetCol then finds no column for it.
    ''' </summary>
    Private Sub toolstrip_Sontex_Click(sender As Object, e As System.EventArgs) Handles toolstrip_Sontex.Click
        On Error Resume Next
        Me.cmbErrore.Text = "Errore (codice)"
        Me.cmbLetturaL1.Text = "-"
        Me.cmbLetturaL2.Text = "Valore attuale"
        Me.cmbRip.Text = "Cod.identificazione"
        Me.cmbMolt.Text = "Fattore KC x KQ"
    End Sub

    Private Sub toolstrip_ulteria_Click(sender As Object, e As System.EventArgs) Handles toolstrip_ulteria.Click
        On Error Resume Next
        Me.cmbErrore.Text = "ERROR"
        Me.cmbLetturaL1.Text = "-"
        Me.cmbLetturaL2.Text = "VAL_CURR"
        Me.cmbRip.Text = "NUM"
        Me.cmbMolt.Text = "VAL_SCALE"
    End Sub

    Private Sub toolstrip_giacomini_Click(sender As Object, e As System.EventArgs) Handles toolstrip_giacomini.Click
        On Error Resume Next
        Me.cmbErrore.Text = "Stato"
        Me.cmbLetturaL1.Text = "-"
        Me.cmbLetturaL2.Text = "-"
        Me.cmbRip.Text = "Matricola ripartitore"
        Me.cmbMolt.Text = "-"
    End Sub

    Private Sub CaleffiToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CaleffiToolStripMenuItem.Click
        On Error Resume Next
        Me.cmbErrore.Text = "-"
        Me.cmbLetturaL1.Text = "Inizio"
        Me.cmbLetturaL2.Text = "Fine"
        Me.cmbRip.Text = "SNripartitore"
        Me.cmbMolt.Text = "-"
    End Sub

    ''' <summary>
    ''' One handler serves all five combos, so every change of mapping recolours the source grid.
    ''' </summary>
    Private Sub cmbErrore_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbErrore.SelectedIndexChanged, cmbLetturaL2.SelectedIndexChanged, cmbRip.SelectedIndexChanged, cmbLetturaL1.SelectedIndexChanged, cmbMolt.SelectedIndexChanged
        Call ColoraColonne()
    End Sub

    Private Sub TabControlAdv1_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdv1.SelectedIndexChanging
        ' Once an import has been done, switching tabs no longer re-imports; only the OK button on
        ' the first tab does.
        If pImportato = False Then
            If args.NewSelectedIndex = 1 Then
                ' Cancelling the change keeps the user on the first tab until the required columns
                ' are mapped.
                If PreImporta() = False Then args.Cancel = True
            End If
        End If
    End Sub

    Private Sub EmmetiToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles EmmetiToolStripMenuItem.Click
        On Error Resume Next
        Me.cmbErrore.Text = "ERROR"
        Me.cmbLetturaL1.Text = "-"
        Me.cmbLetturaL2.Text = "VAL_CURR"
        Me.cmbRip.Text = "NUM"
        Me.cmbMolt.Text = "VAL_SCALE"
    End Sub

    Private Function PreImporta() As Boolean
        On Error Resume Next
        ' Index 0 is the "-" entry, so the final reading and the code column must be mapped; the
        ' initial reading, status and multiplier may stay unset.
        If cmbLetturaL2.SelectedIndex <= 0 Or cmbRip.SelectedIndex <= 0 Then
            MsgBox("Seleziona le colonne necessarie all'importazione", MsgBoxStyle.Information, "Attenzione")
            Return False
        End If
        Importa()
        Return True
    End Function
    ''' <summary>
    ''' Rebuilds Ripartitori from the verification grid rather than from the source, so the values
    ''' are the two-decimal texts shown to the user.
    ''' </summary>
    Private Sub ImportaNumeri()
        On Error Resume Next
        Ripartitori = New Dictionary(Of String, LetturaContatoreCalore)
        For j As Integer = 1 To gridVerifica.RowCount
            ' CDbl parses the culture-formatted "N2" text written by Importa; rows whose initial
            ' value is not numeric are left out.
            If IsNumeric(gridVerifica(j, 2).Text) Then
                Dim lettura As New LetturaContatoreCalore
                lettura.L1 = CDbl(gridVerifica(j, 2).Text)
                lettura.L2 = CDbl(gridVerifica(j, 3).Text)
                ' Keys come from Importa's dictionary, so each code appears once and Add does not
                ' meet a duplicate.
                Ripartitori.Add(gridVerifica(j, 1).Text, lettura)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns a cell as a Double. If the text cannot be converted, the error is skipped and the
    ''' function returns its default of 0.
    ''' </summary>
    Private Function LeggiCellaGriglia(ByVal riga As Integer, ByVal colonna As Integer) As Double

        On Error Resume Next
        If gridRipartitore(riga, colonna).CellType = GridCellTypeName.Static Then
            LeggiCellaGriglia = gridRipartitore(riga, colonna).CellValue
        Else
            If gridRipartitore(riga, colonna).CellType = "FormulaCell" Then
                ' For formula cells the text of the computed result is used, which Importa has
                ' just recalculated.
                LeggiCellaGriglia = gridRipartitore(riga, colonna).FormulaTag.Text
            Else
                LeggiCellaGriglia = gridRipartitore(riga, colonna).CellValue
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads every data row of the source grid into one reading per code, then fills gridVerifica,
    ''' computes the average consumption (final minus initial) and its mean absolute deviation, and
    ''' colours outlying rows.
    ''' </summary>
    Private Sub Importa()
        On Error Resume Next

        Dim Ripartitori_ As New Dictionary(Of String, LetturaContatoreCalore)
        Dim Note As New Dictionary(Of String, String)
        Dim codice As String
        Dim letturaL1 As Double
        Dim L2 As Double
        Dim Molt As Double

        ' Each mapping becomes a 1-based column index, or 0 when the combo text matches no column.
        Dim colLetturaL1 As Integer = GetCol(cmbLetturaL1.Text)
        Dim colRipartitore As Integer = GetCol(cmbRip.Text)
        Dim colLetturaL2 As Integer = GetCol(cmbLetturaL2.Text)
        Dim colstato As Integer = GetCol(cmbErrore.Text)
        Dim colMolt As Integer = GetCol(cmbMolt.Text)
        Dim i As Integer
        Dim eng As GridFormulaEngine
        eng = New GridFormulaEngine(gridRipartitore.Model)
        ' Recalculates every cell so that formula cells read by LeggiCellaGriglia hold current
        ' results.
        eng.RecalculateRange(GridRangeInfo.Cells(1, 1, gridRipartitore.RowCount, gridRipartitore.ColCount), gridRipartitore.Model, True, True)


        ' Row 1 is where GetCol takes the headers; unless the box is checked, it is also read as a
        ' data row.
        i = IIf(chkSaltaPrimaRiga.Checked = True, 2, 1)
        For j As Integer = i To gridRipartitore.RowCount
            codice = gridRipartitore(j, colRipartitore).Text
            ' Rows with no code are skipped entirely.
            If codice = "" Then Continue For

            letturaL1 = 0
            If colLetturaL1 > 0 Then letturaL1 = LeggiCellaGriglia(j, colLetturaL1)

            L2 = 0
            If colLetturaL2 > 0 Then L2 = LeggiCellaGriglia(j, colLetturaL2)
            Molt = 1
            If colMolt > 0 Then Molt = LeggiCellaGriglia(j, colMolt)
            ' Zero, negative or unreadable multipliers become 1. Example: L1 100, L2 150,
            ' multiplier 0.5 gives 50 and 75.
            If Molt <= 0 Then Molt = 1
            ' For a repeated code the later row replaces the earlier reading and note, so the last
            ' occurrence wins.
            If Ripartitori_.ContainsKey(codice) Then
                Ripartitori_(codice) = New LetturaContatoreCalore
                Ripartitori_(codice).L1 = letturaL1 * Molt
                Ripartitori_(codice).L2 = L2 * Molt
                If colstato > 0 Then Note(codice) = gridRipartitore(j, colstato).Text
            Else
                Ripartitori_.Add(codice, New LetturaContatoreCalore)
                Ripartitori_(codice).L1 = letturaL1 * Molt
                Ripartitori_(codice).L2 = L2 * Molt
                If colstato > 0 Then Note.Add(codice, gridRipartitore(j, colstato).Text)
            End If
        Next
        gridVerifica.RowCount = 0
        Dim p As Integer = 1
        Dim ListaSuperiore As New List(Of Integer)
        Dim ListaInferiore As New List(Of Integer)
        Dim ListaNulle As New List(Of Integer)
        Dim listaZero As New List(Of Integer)
        Dim listaOld As New List(Of Integer)
        Dim valore As Double
        ' Start at the extremes so the first consumption sets both the maximum and the minimum.
        Dim massimo As Double = Double.MinValue
        Dim Minimo As Double = Double.MaxValue
        Dim Media As Double
        Dim Conteggio As Integer
        For Each kp As KeyValuePair(Of String, LetturaContatoreCalore) In Ripartitori_
            gridVerifica.RowCount = p
            gridVerifica(p, 1).Text = kp.Key
            ' "N2" rounds to two decimals with the current culture's separators; the statistics
            ' below parse this text back, so they work on rounded values.
            gridVerifica(p, 2).Text = kp.Value.L1.ToString("N2")
            gridVerifica(p, 3).Text = kp.Value.L2.ToString("N2")
            gridVerifica(p, 4).Text = (kp.Value.L2 - kp.Value.L1).ToString("N2")
            ' Note holds entries only when a status column is mapped, and then it holds one for
            ' every code, so the lookup finds each key.
            If Note.Count > 0 Then gridVerifica(p, 5).Text = Note(kp.Key)

            If IsNumeric(gridVerifica(p, 2).Text) And IsNumeric(gridVerifica(p, 3).Text) Then
                valore = CDbl(gridVerifica(p, 3).Text) - CDbl(gridVerifica(p, 2).Text)
                massimo = Math.Max(massimo, valore)
                Minimo = Math.Min(Minimo, valore)
                Media += valore
                Conteggio += 1
            End If

            p += 1
        Next

        ' Example: consumptions 10, 20 and 30 give Media 20.
        If Conteggio > 0 Then Media = Media / Conteggio
        Dim deviazione As Double

        ' Second pass: sums absolute distances from the mean and sorts rows into zero, negative
        ' and positive consumption.
        For p = 1 To gridVerifica.RowCount
            If IsNumeric(gridVerifica(p, 2).Text) And IsNumeric(gridVerifica(p, 3).Text) Then
                valore = 0
                valore = CDbl(gridVerifica(p, 3).Text) - CDbl(gridVerifica(p, 2).Text)
                ' Continuing the example: distances 10, 0 and 10 sum to 20, and dividing by 3
                ' gives a deviation of about 6.67.
                deviazione += Math.Abs(valore - Media)

                If valore = 0 Then
                    listaZero.Add(p)
                Else
                    If valore < 0 Then
                        listaOld.Add(p)
                    Else
                        ' The 0.001 tolerance absorbs rounding when comparing with the recorded
                        ' maximum and minimum.
                        If Math.Abs(valore - massimo) < 0.001 Then
                            ListaSuperiore.Add(p)
                        End If
                        If Math.Abs(valore - Minimo) < 0.001 Then
                            ListaInferiore.Add(p)
                        End If
                    End If
                End If
            Else
                ListaNulle.Add(p)
            End If

        Next
        If Conteggio > 0 Then deviazione = deviazione / Conteggio

        For j As Integer = 0 To listaZero.Count - 1
            ' Rows with zero or negative consumption are painted red first.
            gridVerifica.RowStyles(listaZero(j)).BackColor = Color.Red
        Next
        For j As Integer = 0 To listaOld.Count - 1
            gridVerifica.RowStyles(listaOld(j)).BackColor = Color.Red
        Next
        ' Consumption above Media + deviazione is painted yellow; in the example, 30 is above
        ' 26.67.
        For j As Integer = 1 To gridVerifica.RowCount
            valore = 0
            valore = CDbl(gridVerifica(j, 3).Text) - CDbl(gridVerifica(j, 2).Text)
            If valore > Media + deviazione Then
                gridVerifica.RowStyles(j).BackColor = Color.Yellow
            End If
        Next
        ' Consumption below Media - deviazione is painted yellow too; in the example, 10 is below
        ' 13.33. Because this runs after the red loops, a zero or negative row that is also below
        ' this bound ends up yellow.
        For j As Integer = 1 To gridVerifica.RowCount
            valore = 0
            valore = CDbl(gridVerifica(j, 3).Text) - CDbl(gridVerifica(j, 2).Text)
            If valore < Media - deviazione Then
                gridVerifica.RowStyles(j).BackColor = Color.Yellow
            End If
        Next


        Dim dictApparva As Dictionary(Of String, String)
        ' The set of codes known to the current Globale.ilCondo depends on the mode chosen in the
        ' constructor.
        If pImportaRip = True Then
            dictApparva = Globale.ilCondo.GetCodiciRipartitori
        Else
            dictApparva = Globale.ilCondo.GetCodiciContatori
        End If
        Dim testo As String = IIf(pImportaRip = True, "Ripartitore", "Contatore")
        For j As Integer = 1 To gridVerifica.RowCount
            If Not dictApparva.ContainsKey(gridVerifica(j, 1).Text) Then
                ' Overwrites any status note from the file for codes that are not known.
                gridVerifica(j, 5).Text = testo & " sconosciuto!"
            End If
        Next

        gridVerifica.ColWidths(1) = 100
        gridVerifica.ColWidths(2) = 100
        gridVerifica.ColWidths(3) = 100
        gridVerifica.ColWidths(4) = 100
        ' The note column takes the remaining width, including the row-header column 0, less 2
        ' pixels.
        gridVerifica.ColWidths(5) = gridVerifica.GridBounds.Width - (gridVerifica.ColWidths(0) + gridVerifica.ColWidths(1) + gridVerifica.ColWidths(2) + gridVerifica.ColWidths(3) + gridVerifica.ColWidths(4)) - 2

        gridVerifica.TopRowIndex = 1
        gridVerifica.LeftColIndex = 1
        lblMedio.Text = "Valore medio: " & Media.ToString("N2") & "  (dev.media ass.=" & deviazione.ToString("N2") & ")"
        lblMedio.Visible = True
        Label6.Visible = True
        Label7.Visible = True
        pImportato = True
    End Sub

    ''' <summary>
    ''' Maps a column label to its 1-based index, or 0 when there is none. Columns 1 to 201 are
    ''' named "Colonna A" to "Colonna Z", then "Colonna AA", "Colonna AB" and so on; a non-empty
    ''' header in row 1 replaces that name. Example: column 28 is "Colonna AB" unless row 1 has a
    ''' header there.
    ''' </summary>
    Private Function GetCol(ByVal testo As String) As Integer
        On Error Resume Next

        Dim ita As String
        Dim Count As Integer = 0
        Dim ltr As String = ""
        Dim cnt As Integer

        For j As Integer = 0 To 200
            ' This naming must stay the same as in Importa_XLS_CSV, or the combo entries will no
            ' longer match.
            ita = "Colonna " & ltr & Microsoft.VisualBasic.Chr(65 + Count)

            If gridRipartitore(1, j + 1).Text <> "" Then
                ita = gridRipartitore(1, j + 1).Text.Trim
            End If

            ' The first match wins, so for repeated headers the leftmost column is used.
            If testo = ita Then
                Return j + 1
            End If
            Count += 1
            ' After Z the letter cycle restarts and the prefix moves to the next letter.
            If Count = 26 Then
                ltr = Microsoft.VisualBasic.Chr(65 + cnt)
                cnt += 1
                Count = 0
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Fills gridRipartitore from the chosen file, then fills the five combos with one entry per
    ''' column and guesses the code and reading columns from their headers.
    ''' </summary>
    Private Sub Importa_XLS_CSV()
        On Error Resume Next
        If pNomeFile = "" Then
            Exit Sub
        Else

            If Not File.Exists(pNomeFile) Then Exit Sub
            PanelWait.Visible = True
            PanelWait.Dock = DockStyle.Fill
            PanelWait.BringToFront()
            Application.DoEvents()
            ' CSV files are split on semicolons and read with the system default encoding; the
            ' grid grows one row per record and its width follows the widest record.
            If pNomeFile.ToLower.EndsWith(".csv") Then
                Dim k As Integer = 1
                gridRipartitore.RowCount = 0
                gridRipartitore.ColCount = 0
                Dim delimiter As String = ";"
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(pNomeFile, System.Text.Encoding.Default)
                    MyReader.SetDelimiters(delimiter)
                    Dim currentRow As String()
                    While MyReader IsNot Nothing AndAlso Not MyReader.EndOfData
                        currentRow = Nothing
                        currentRow = MyReader.ReadFields
                        If currentRow Is Nothing Then Continue While
                        gridRipartitore.RowCount += 1
                        gridRipartitore.ColCount = Math.Max(gridRipartitore.ColCount, currentRow.Length)
                        For n As Integer = 1 To currentRow.Length
                            gridRipartitore(k, n).Text = currentRow(n - 1)
                        Next
                        k += 1
                    End While
                End Using
            Else
                Dim a As Syncfusion.GridExcelConverter.GridExcelConverterControl
                a = New Syncfusion.GridExcelConverter.GridExcelConverterControl
                ' Any other extension goes to the Syncfusion Excel converter, which loads the
                ' workbook into the grid model.
                a.ExcelToGrid(pNomeFile, gridRipartitore.Model)
            End If
        End If

        For j As Integer = 1 To gridRipartitore.ColCount
            ' Static cells show their values without entering edit mode.
            gridRipartitore.ColStyles(j).CellType = GridCellTypeName.Static
        Next
        gridRipartitore.CurrentCell.SetCurrentCellNoActivate(1, 1)
        gridRipartitore.TopRowIndex = 1
        gridRipartitore.LeftColIndex = 1

        gridRipartitore.Refresh()


        Dim lista As New List(Of String)
        Dim Count As Integer = 0
        Dim ltr As String = ""
        Dim ita As String
        Dim cnt As Integer


        ' "-" takes index 0 in every combo; PreImporta treats index 0 as "not mapped".
        cmbErrore.Items.Add("-")
        cmbLetturaL1.Items.Add("-")
        cmbLetturaL2.Items.Add("-")
        cmbMolt.Items.Add("-")
        cmbRip.Items.Add("-")

        For j As Integer = 0 To 200

            ita = "Colonna " & ltr & Microsoft.VisualBasic.Chr(65 + Count)

            If gridRipartitore(1, j + 1).Text <> "" Then
                ita = gridRipartitore(1, j + 1).Text.Trim
            End If
            Count += 1

            If Count = 26 Then
                ltr = Microsoft.VisualBasic.Chr(65 + cnt)
                cnt += 1
                Count = 0
            End If

            cmbErrore.Items.Add(ita)
            cmbLetturaL1.Items.Add(ita)
            cmbLetturaL2.Items.Add(ita)
            cmbMolt.Items.Add(ita)

            cmbRip.Items.Add(ita)
            ' Guesses from the header text; later columns override earlier ones. Example: a header
            ' "Lettura iniziale" contains "iniz" and is chosen as the initial reading.
            If ita.ToLower.Contains("ripartito") Then
                cmbRip.Text = ita
            End If
            If ita.ToLower.Contains("l1") Or ita.ToLower.Contains("iniz") Then
                cmbLetturaL1.Text = ita
            End If
            If ita.ToLower.Contains("l2") Or ita.ToLower.Contains("fina") Then
                cmbLetturaL2.Text = ita
            End If

        Next

        ' Combos with no guess fall back to "-".
        If cmbLetturaL1.SelectedIndex = -1 Then cmbLetturaL1.SelectedIndex = 0
        If cmbLetturaL2.SelectedIndex = -1 Then cmbLetturaL2.SelectedIndex = 0
        If cmbRip.SelectedIndex = -1 Then cmbRip.SelectedIndex = 0

        ' Multiplier and status are never guessed and always start unmapped.
        cmbMolt.SelectedIndex = 0
        cmbErrore.SelectedIndex = 0

        PanelWait.Visible = False

    End Sub

    Private Sub ChiediFile()
        On Error Resume Next
        Dim f As New OpenFileDialog
        f.Title = "Seleziona il file da importare"
        ' The dialog starts in the project folder; cancelling leaves pNomeFile empty, which stops
        ' the import in the Shown handler.
        f.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        f.Filter = "Foglio di calcolo (*.xls;*.csv)|*.xls;*.csv|Foglio di calcolo (*.xls)|*.xls|Foglio di calcolo (*.csv)|*.csv"
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            pNomeFile = f.FileName
        Else
            pNomeFile = ""
        End If
    End Sub
    ''' <summary>
    ''' Gives the source grid a placeholder size of 100 rows by 30 columns before a file is loaded,
    ''' and sets up the five verification columns that Importa and ImportaNumeri address by index.
    ''' </summary>
    Private Sub init_Form()
        On Error Resume Next
        gridRipartitore.RowCount = 100
        gridRipartitore.ColCount = 30
        TERMOLOG.Strumenti.Griglia.initGriglia(gridRipartitore, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        TERMOLOG.Strumenti.Griglia.initGriglia(gridVerifica, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        For j As Integer = 0 To gridRipartitore.RowCount
            gridRipartitore(j, 0).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        Next
        gridVerifica.ColCount = 5
        gridVerifica(0, 1).Text = "Codice " + IIf(pImportaRip, "ripartitore", "contatore")
        gridVerifica(0, 2).Text = "Valore iniziale"
        gridVerifica(0, 3).Text = "Valore finale"
        gridVerifica(0, 4).Text = "Consumo"
        gridVerifica(0, 5).Text = "Note"
        gridVerifica.ColStyles(1).CellType = GridCellTypeName.Static
        gridVerifica.ColStyles(2).CellType = GridCellTypeName.Static
        gridVerifica.ColStyles(3).CellType = GridCellTypeName.Static
        gridVerifica.ColStyles(4).CellType = GridCellTypeName.Static
        gridVerifica.ColStyles(5).CellType = GridCellTypeName.Static
        gridVerifica.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        gridVerifica.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        gridVerifica.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Right

    End Sub
    ''' <summary>
    ''' Resets every source column to white and paints the columns currently mapped by the five
    ''' combos silver.
    ''' </summary>
    Private Sub ColoraColonne()
        On Error Resume Next
        Dim Ripartitore As Integer
        Dim Gradi02 As Integer
        Dim Errore As Integer
        Dim Moltiplicatore As Integer
        Dim Gradi01 As Integer

        For k As Integer = 1 To gridRipartitore.ColCount
            gridRipartitore.ColStyles(k).BackColor = Color.White
        Next
        Ripartitore = GetCol(cmbRip.Text)
        Gradi02 = GetCol(cmbLetturaL2.Text)
        Gradi01 = GetCol(cmbLetturaL1.Text)
        Errore = GetCol(cmbErrore.Text)
        Moltiplicatore = GetCol(cmbMolt.Text)
        If Ripartitore > 0 Then gridRipartitore.ColStyles(Ripartitore).BackColor = Color.Silver
        If Gradi02 > 0 Then gridRipartitore.ColStyles(Gradi02).BackColor = Color.Silver
        If Gradi01 > 0 Then gridRipartitore.ColStyles(Gradi01).BackColor = Color.Silver
        If Errore > 0 Then gridRipartitore.ColStyles(Errore).BackColor = Color.Silver
        If Moltiplicatore > 0 Then gridRipartitore.ColStyles(Moltiplicatore).BackColor = Color.Silver

    End Sub

    Private Sub frmImportaRipartitori_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        init_Form()
    End Sub

    ''' <summary>
    ''' The file is requested only after the form is visible; if the user cancels, the form stays
    ''' open with the placeholder grid.
    ''' </summary>
    Private Sub frmImportaRipartitori_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        On Error Resume Next
        Call ChiediFile()
        If pNomeFile = "" Then Exit Sub
        Call Importa_XLS_CSV()
    End Sub

End Class
End Namespace
