' Builds and edits the Syncfusion grids of the heat-pump control. initGrid lays out each grid
' according to which field it is. The other methods keep four efficiency tables (gridCopGue,
' gridPutile, gridPTU, gridAUX) in step when a temperature is added or removed. In those tables
' row 1 holds the TCalda values as column headers, and column 0 holds the TFredda values from row
' 2 down. Every insert or delete goes to all four grids at the same index, so they must share one
' row and column layout, and each change ends by rebuilding the header merges, flagging the
' control modified and redrawing the chart.
Imports TERMOLOG.Strumenti
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports Syncfusion.Drawing


Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Picks the layout by comparing dove against the form's grids by reference, so one routine
    ''' serves every table here. BeginUpdate and EndUpdate make the grid repaint once, and On Error
    ''' Resume Next lets EndUpdate still run if a step fails.
    ''' </summary>
    Private Sub initGrid(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)

        On Error Resume Next

        dove.BeginUpdate()
        Griglia.PulisciGriglia(dove)
        Griglia.initGriglia(dove, Me.BackColor, New BrushInfo(Color.WhiteSmoke))
        dove.EnterKeyBehavior = GridDirectionType.Down
        ' W keeps the width from before any branch resizes the grid, and the CCEndo and EER
        ' branches split this width among their columns.
        Dim W As Single = dove.Width
        dove.NumberedColHeaders = False
        dove.NumberedRowHeaders = False

        If dove Is gridCd OrElse dove Is gridCc Then

            ' The cell model is registered only if the grid lacks it, so initialising the same
            ' grid again doesn't register it twice.
            If dove.CellModels.ContainsKey(Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint.ToString) = False Then Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(dove, Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint)

            dove.ColCount = 10
            dove(0, 0).Text = "FC"
            dove(1, 0).Text = IIf(dove Is gridCd, "fgue", "fcop")

            dove.ColWidths.Item(0) = 50


            Dim w1 As Integer = 50

            ' The loop variable r is a column index here, and each header is built by repeated
            ' addition of 0.1. The "0.0" format hides floating-point drift: the third sum,
            ' 0.30000000000000004, shows as 0.3.
            Dim COP As Double = 0.1
            For r = 1 To 10
                dove(0, r).CellValue = COP.ToString("0.0")
                COP = COP + 0.1
                dove.ColWidths.Item(r) = w1
            Next

            ' Only row 1 takes typed values, using the constrained double cell type registered
            ' above with a two-decimal format.
            dove.RowStyles.Item(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            dove.RowStyles.Item(1).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint.ToString
            dove.RowStyles.Item(1).Format = "#,##0.00"

            ' Sizes the control to its columns exactly: 10 × 50 + 50 = 550 pixels wide, and tall
            ' enough for rows 0 and 1.
            dove.Width = (w1 * dove.ColCount) + dove.ColWidths.Item(0)
            dove.Height = dove.RowHeights(0) + dove.RowHeights(1)

        ElseIf dove Is gridCCEndo Then

            If dove.CellModels.ContainsKey(Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint.ToString) = False Then Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(dove, Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint)

            dove.ColCount = 2
            dove.RowCount = 3

            dove(0, 0).Text = My.Resources.T_di_riferimento_C
            dove(1, 0).Text = My.Resources.Carico_70
            dove(2, 0).Text = My.Resources.Carico_50
            dove(3, 0).Text = My.Resources.Carico_minimo

            dove(0, 1).Text = "Cd"
            dove(0, 2).Text = "Cp"

            dove.ColStyles.Item(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            dove.ColStyles.Item(1).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint.ToString
            dove.ColStyles.Item(1).Format = "#,##0.00"

            dove.ColStyles.Item(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            dove.ColStyles.Item(2).CellType = Syncfusion.GridHelperClasses.CustomCellTypes.RightAlignedDoubleWithConstraint.ToString
            dove.ColStyles.Item(2).Format = "#,##0.00"

            dove.ColWidths.Item(0) = 150
            ' Splits the remaining width evenly between Cd and Cp, so W = 350 gives (350 − 150) /
            ' 2 = 100 each. Assigning the Double to an Integer rounds it, and 50.5 becomes 50.
            Dim wCoeff As Integer = (W - 150) / 2
            dove.ColWidths.Item(1) = wCoeff
            dove.ColWidths.Item(2) = wCoeff

            dove.Height = dove.RowHeights(0) + dove.RowHeights(1) + dove.RowHeights(2) + dove.RowHeights(3)

        ElseIf dove Is gridEER Then 'EER --------------------------------------

            dove.ColCount = 4
            dove.RowCount = 4
            dove.Properties.RowHeaders = False
            'Colonne
            dove(0, 1).Text = "FC %"
            dove(0, 2).Text = "EER"
            dove(0, 3).Text = "T1 [°C]"
            dove(0, 4).Text = "T2 [°C]"

            dove.ColStyles.Item(1).Format = "#,##0"
            dove.ColStyles.Item(2).Format = "#,##0.000"
            dove.ColStyles.Item(3).Format = "#,##0.0"
            dove.ColStyles.Item(4).Format = "#,##0.0"

            ' Validation ranges are FC % 1–100, EER 0–100, and T1/T2 −30 to 50. Column 1 is made
            ' Static below, so its FC values are shown but not edited.
            dove.ColStyles.Item(1).ValidateValue.Minimum = 1
            dove.ColStyles.Item(1).ValidateValue.Maximum = 100
            dove.ColStyles.Item(1).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor

            dove.ColStyles.Item(2).ValidateValue.Minimum = 0
            dove.ColStyles.Item(2).ValidateValue.Maximum = 100
            dove.ColStyles.Item(2).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0

            dove.ColStyles.Item(3).ValidateValue.Minimum = -30
            dove.ColStyles.Item(3).ValidateValue.Maximum = 50
            dove.ColStyles.Item(3).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor1

            dove.ColStyles.Item(4).ValidateValue.Minimum = -30
            dove.ColStyles.Item(4).ValidateValue.Maximum = 50
            dove.ColStyles.Item(4).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor1

            dove.ColStyles.Item(1).CellType = GridCellTypeName.Static
            ' c serves as a column index for the styles and headers, and as a row index for the
            ' left border, so rows 1–4 of column 1 get the dotted separator.
            For c = 1 To 4
                dove.ColStyles.Item(c).HorizontalAlignment = GridHorizontalAlignment.Right
                dove.ColStyles.Item(c).CellValueType = GetType(Double)
                dove.ColStyles.Item(c).StrictValueType = True
                ' The decimal separator comes from Programma.Sep_Dec, so typed values follow the
                ' program's setting.
                dove.ColStyles.Item(c).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec
                dove(0, c).Font.Bold = True
                dove(0, c).TextColor = Color.Gray
                dove(c, 1).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver, GridBorderWeight.Medium)
            Next
            dove(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver, GridBorderWeight.Medium)
            ' Only FC % and EER are visible, each half of the original width, while T1 and T2 keep
            ' their setup but stay hidden.
            dove.ColWidths.Item(1) = W / 2
            dove.ColWidths.Item(2) = W / 2

            dove.HideCols(3) = True
            dove.HideCols(4) = True

        ElseIf dove Is grid14825 Then  'UNI EN 14825 --------------------------------------

            ' Columns A–D carry fixed reference temperatures −7, 2, 7 and 12. Row 1 holds them as
            ' a static header, and rows 2–7 are editable text.
            dove.ColCount = 4
            dove.RowCount = 7
            dove.DefaultColWidth = 80

            dove(0, 0).Text = "Condizioni di parzializzazione"
            dove(1, 0).Text = "Temperatura di riferimento [°C]"
            dove(2, 0).Text = "Fattore di carico climatico PLR [%]"
            dove(3, 0).Text = "Potenza DC a pieno carico [kW]"
            dove(4, 0).Text = "COP a carico parziale"
            dove(5, 0).Text = "COP a pieno carico"
            dove(6, 0).Text = "Fattore di carico CR [-]"
            dove(7, 0).Text = "Fattore correttivo fCOP"

            dove.ColWidths.Item(0) = 220

            dove(0, 1).Text = "A"
            dove(0, 2).Text = "B"
            dove(0, 3).Text = "C"
            dove(0, 4).Text = "D"
            dove(1, 1).Text = "-7"
            dove(1, 2).Text = "2"
            dove(1, 3).Text = "7"
            dove(1, 4).Text = "12"

            dove.RowStyles.Item(1).BackColor = Color.Silver
            dove.RowStyles.Item(1).HorizontalAlignment = GridHorizontalAlignment.Center
            dove.RowStyles.Item(1).Font.Bold = True
            dove.RowStyles.Item(1).BaseStyle = "Header"
            dove.RowStyles.Item(1).CellType = GridCellTypeName.Static

            For r = 2 To dove.RowCount
                dove.RowStyles.Item(r).HorizontalAlignment = GridHorizontalAlignment.Right
                dove.RowStyles.Item(r).CellType = GridCellTypeName.TextBox
            Next

            ' Height is the header plus seven default rows, and width is 220 + 4 × 80 = 540, so
            ' the whole table shows and horizontal scrolling is turned off.
            dove.Height = dove.RowHeights(0) + (dove.DefaultRowHeight * dove.RowCount)
            dove.Width = dove.ColWidths.Item(0) + (dove.DefaultColWidth * dove.ColCount)
            dove.HScrollBehavior = GridScrollbarMode.Disabled

        Else

            ' There is one column per TCalda value, padded to at least 4, and one row per TFredda
            ' value plus row 1. With 2 TCalda and 3 TFredda values you get 4 columns and 4 rows,
            ' and columns 3–4 stay blank.
            dove.ColCount = istanzaGeneratore.TCalda.Count
            If dove.ColCount < 4 Then dove.ColCount = 4
            dove.RowCount = istanzaGeneratore.TFredda.Count + 1
            dove.DefaultColWidth = 80


            ' These labels become merged headers in SistemaHeaderTabelleEfficienza: Tpf spans rows
            ' 0–1 of column 0, and Tpc spans row 0 over all value columns.
            dove(0, 0).Text = "Tpf [°C]"
            dove(0, 1).Text = "Tpc [°C]"
            dove(0, 1).TextColor = dove(0, 0).TextColor
            dove.RowHeights(0) = dove.DefaultRowHeight * 1.2
            dove.ColWidths.Item(0) = 55

            dove.RowStyles.Item(1).BackColor = Color.Silver
            dove.RowStyles.Item(1).HorizontalAlignment = GridHorizontalAlignment.Right
            dove.RowStyles.Item(1).Font.Bold = True

            ' SistemaColonneTabelleEfficienza runs after ColCount is final, because it walks every
            ' column, including the padding ones.
            SistemaColonneTabelleEfficienza(dove, istanzaGeneratore.TCalda.ToArray)

            dove.RowStyles.Item(1).BaseStyle = "Header" 'Non Readonly la prima riga
            SistemaRigheTabelleEfficienza(dove, istanzaGeneratore.TFredda.ToArray)
            ' The header rebuild acts on all four efficiency tables, not only on dove.
            SistemaHeaderTabelleEfficienza()

            ' Freezes the row range 1 to 1, so the TCalda row stays in view while scrolling.
            dove.Rows.FreezeRange(1, 1)
        End If


        ' Finishing step shared by every branch. Column 0 and row 0 turn silver, and only
        ' non-numeric labels go bold, so "FC" is bold while the headers "0.1"…"1.0" are not.
        For r = 0 To dove.RowCount
            dove(r, 0).BackColor = System.Drawing.Color.Silver


            If Not IsNumeric(dove(r, 0).Text) Then dove(r, 0).Font.Bold = True

        Next
        For c = 0 To dove.ColCount
            dove(0, c).BackColor = System.Drawing.Color.Silver

            If Not IsNumeric(dove(0, c).Text) Then dove(0, c).Font.Bold = True

        Next

        'Se dobbielklicchi su label non funziona il controllo se cella readonly
        dove.ControllerOptions = GridControllerOptions.ClickCells
        ' Turns off list-box style selection, so clicks act on single cells.
        dove.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        dove.EndUpdate()

    End Sub

    ''' <summary>
    ''' Writes the TCalda values into row 1 from column 1 and makes those columns editable text.
    ''' Padding columns past the array become Static with empty text. NuovaCalda reuses that blank
    ''' text as a free slot, and EliminaCalda refuses to delete it. For example, 2 values over 4
    ''' columns fill columns 1–2 and blank columns 3–4.
    ''' </summary>
    Private Sub SistemaColonneTabelleEfficienza(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal TCalda As Double())

        On Error Resume Next

        For c = 1 To dove.ColCount

            If Not c > TCalda.Length Then

                dove.ColStyles(c).CellType = GridCellTypeName.TextBox
                dove(1, c).Text = TCalda(c - 1).ToString("0.0")

            Else
                dove.ColStyles(c).CellType = GridCellTypeName.Static
                dove(1, c).Text = String.Empty
            End If

        Next c

    End Sub

    ''' <summary>
    ''' Writes TFredda into column 0 one row down, because row 1 holds the TCalda values, so
    ''' TFredda(0) lands in row 2. RowCount must already be TFredda.Length + 1, as initGrid sets it.
    ''' </summary>
    Private Sub SistemaRigheTabelleEfficienza(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal TFredda As Double())
        On Error Resume Next
        For r = 1 To TFredda.Length

            dove(r + 1, 0).BackColor = System.Drawing.Color.Silver
            dove(r + 1, 0).Text = TFredda(r - 1).ToString("0.0")
            dove(r + 1, 0).HorizontalAlignment = GridHorizontalAlignment.Right
            dove(r + 1, 0).Font.Bold = True
        Next

    End Sub


    ''' <summary>
    ''' Rebuilds the merges of all four tables. Row 0 from column 1 to ColCount becomes one "Tpc
    ''' [°C]" cell, and rows 0–1 of column 0 become one cell. Old ranges are cleared first because
    ''' ColCount changes on insert and delete, and an old range would cover the former span.
    ''' </summary>
    Private Sub SistemaHeaderTabelleEfficienza()

        On Error Resume Next
        'Devo riallocare le header (Copro mider lo zero e lo 1
        gridCopGue.CoveredRanges.Clear()
        gridCopGue.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, gridCopGue.ColCount))
        gridCopGue.CoveredRanges.Add(GridRangeInfo.Cells(0, 0, 1, 0))

        gridPutile.CoveredRanges.Clear()
        gridPutile.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, gridPutile.ColCount))
        gridPutile.CoveredRanges.Add(GridRangeInfo.Cells(0, 0, 1, 0))

        gridPTU.CoveredRanges.Clear()
        gridPTU.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, gridPTU.ColCount))
        gridPTU.CoveredRanges.Add(GridRangeInfo.Cells(0, 0, 1, 0))


        gridAUX.CoveredRanges.Clear()
        gridAUX.CoveredRanges.Add(GridRangeInfo.Cells(0, 1, 0, gridAUX.ColCount))
        gridAUX.CoveredRanges.Add(GridRangeInfo.Cells(0, 0, 1, 0))

        gridCopGue(0, 1).Text = "Tpc [°C]"
        gridCopGue(0, 1).BackColor = System.Drawing.Color.Silver
        gridPutile(0, 1).Text = "Tpc [°C]"
        gridPutile(0, 1).BackColor = System.Drawing.Color.Silver
        gridAUX(0, 1).Text = "Tpc [°C]"
        gridAUX(0, 1).BackColor = System.Drawing.Color.Silver
        gridPTU(0, 1).Text = "Tpc [°C]"
        gridPTU(0, 1).BackColor = System.Drawing.Color.Silver

    End Sub

    ''' <summary>
    ''' Asks for a temperature and adds it as a row in all four tables. dove is read only to find
    ''' the position, so its rows must match gridCopGue's.
    ''' </summary>
    Private Sub NuovaFredda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        Using iFT As New Archivi.frmPompaDiCalore_NuovaT
            If iFT.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim tFRiferimento As Double = iFT.Temp

                Dim tFCella As Double = iFT.Temp
                Dim rGab As Integer = 0
                Dim NuovaCella As Boolean
                ' Scans the data rows from row 2. A value within 0.001 of an existing one is
                ' rejected, otherwise the row goes before the first larger value. With 5, 10 and
                ' 15 in rows 2–4, a new 12 is inserted at row 4, and a new 20 is appended.
                For r = 2 To dove.RowCount
                    tFCella = dove(r, 0).Text
                    If Abs(tFCella - tFRiferimento) < 0.001 Then
                        MsgBox(My.Resources.La_temperatura_che_vuoi_aggiun, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Exit Sub
                    ElseIf tFRiferimento < tFCella Then
                        gridCopGue.Rows.InsertRange(r, 1)
                        gridPutile.Rows.InsertRange(r, 1)
                        gridPTU.Rows.InsertRange(r, 1)
                        gridAUX.Rows.InsertRange(r, 1)
                        rGab = r
                        NuovaCella = True
                        Exit For
                    End If
                Next
                ' When appending, each grid grows by one row and the new row index equals the new
                ' RowCount, for example 4 → 5 gives rGab = 5.
                If NuovaCella = False Then
                    gridCopGue.RowCount += 1
                    gridPutile.RowCount += 1
                    gridPTU.RowCount += 1
                    gridAUX.RowCount += 1
                    rGab = gridCopGue.RowCount
                End If
                ' The new label cell gets the same look as those from
                ' SistemaRigheTabelleEfficienza, and the row style right-aligns the new data
                ' cells.
                gridCopGue(rGab, 0).Text = tFRiferimento.ToString("0.0")
                gridCopGue(rGab, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                gridCopGue.RowStyles(rGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridCopGue(rGab, 0).BackColor = System.Drawing.Color.Silver
                gridCopGue(rGab, 0).Font.Bold = True

                gridPutile(rGab, 0).Text = tFRiferimento.ToString("0.0")
                gridPutile(rGab, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPutile.RowStyles(rGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPutile(rGab, 0).BackColor = System.Drawing.Color.Silver
                gridPutile(rGab, 0).Font.Bold = True

                gridPTU(rGab, 0).Text = tFRiferimento.ToString("0.0")
                gridPTU(rGab, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPTU.RowStyles(rGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPTU(rGab, 0).BackColor = System.Drawing.Color.Silver
                gridPTU(rGab, 0).Font.Bold = True

                gridAUX(rGab, 0).Text = tFRiferimento.ToString("0.0")
                gridAUX(rGab, 0).HorizontalAlignment = GridHorizontalAlignment.Right
                gridAUX.RowStyles(rGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridAUX(rGab, 0).BackColor = System.Drawing.Color.Silver
                gridAUX(rGab, 0).Font.Bold = True

                ' Flags unsaved changes, resizes the panel for the extra row and redraws the
                ' chart.
                FlipModificato(True)
                sistemaAltezzaPanelTabelle()

                Grafico()

            End If
        End Using


    End Sub

    ''' <summary>
    ''' Deletes one TFredda row from all four tables after confirmation. It uses the current row, or
    ''' the first selected row when the cursor sits on a header row.
    ''' </summary>
    Private Sub EliminaFredda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next
        ' Rows 0 and 1 are headers, so with no selection there is nothing to delete. RowCount = 2
        ' means only row 2 holds a temperature, and that one must remain.
        If dove.CurrentCell.RowIndex <= 1 AndAlso dove.Selections.Count = 0 Then

            MsgBox(My.Resources.Seleziona_una_riga_da_eliminar, MsgBoxStyle.Information, My.Resources.Attenzione)

        ElseIf dove.RowCount = 2 Then

            MsgBox(My.Resources.Non_posso_eliminare_l_unica_te, MsgBoxStyle.Information, My.Resources.Attenzione)

        Else

            Dim riga As Integer = dove.CurrentCell.RowIndex

            ' A row selected through its header can leave the current cell on row 1 or above. In
            ' that case GetFirstCell returns the selection's first row into riga, and any other
            ' selection type falls back to row 2.
            If riga <= 1 Then
                Select Case dove.Selections.Ranges(0).RangeType
                    Case GridRangeInfoType.Rows
                        dove.Selections.Ranges(0).GetFirstCell(riga, 0)
                    Case Else
                        riga = 2
                End Select
            End If

            If MsgBox(My.Resources.Elimino_la_temperatura & gridCopGue(riga, 0).Text & " °C] ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

            ' RemoveRange(riga, riga) deletes the single row riga in each grid. The confirmation
            ' text comes from gridCopGue, so every grid must share row indexes.
            gridCopGue.Rows.RemoveRange(riga, riga)
            gridPutile.Rows.RemoveRange(riga, riga)
            gridPTU.Rows.RemoveRange(riga, riga)
            gridAUX.Rows.RemoveRange(riga, riga)

            FlipModificato(True)
            sistemaAltezzaPanelTabelle()
            Grafico()

        End If
    End Sub

    ''' <summary>
    ''' Adds a temperature as a column in all four tables. It fills a blank padding column, inserts
    ''' before the first larger value, or appends.
    ''' </summary>
    Private Sub NuovaCalda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        Using iFT As New Archivi.frmPompaDiCalore_NuovaT
            If iFT.ShowDialog = Windows.Forms.DialogResult.OK Then

                Dim tFRiferimento As Double = iFT.Temp

                Dim tFCella As Double = iFT.Temp
                Dim cGab As Integer = 0
                Dim NuovaCella As Boolean
                ' The first non-numeric row-1 cell is a padding slot and is reused in place.
                ' Otherwise a duplicate within 0.001 is rejected, and a smaller value inserts a
                ' column before the larger one. With 40, 45, blank, blank, a new 50 fills column 3
                ' and a new 42 inserts at column 2.
                For c As Integer = 1 To dove.ColCount
                    If Not IsNumeric(dove(1, c).Text) Then

                        cGab = c
                        NuovaCella = True
                        Exit For

                    Else


                        tFCella = dove(1, c).Text

                        If Abs(tFCella - tFRiferimento) < 0.001 Then
                            MsgBox(My.Resources.La_temperatura_che_vuoi_aggiun, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Exit Sub
                        ElseIf tFRiferimento < tFCella Then
                            gridCopGue.Cols.InsertRange(c, 1)
                            gridPutile.Cols.InsertRange(c, 1)
                            gridPTU.Cols.InsertRange(c, 1)
                            gridAUX.Cols.InsertRange(c, 1)
                            cGab = c
                            NuovaCella = True
                            Exit For

                        End If
                    End If

                Next
                ' An insert pushes a padding column past the end, so with more than four columns
                ' and a blank last one, one column is dropped. 40, 45, blank, blank plus 42
                ' becomes five columns, then four: 40, 42, 45, blank.
                If NuovaCella Then
                    If dove.ColCount > 4 AndAlso String.IsNullOrEmpty(dove(1, dove.ColCount).Text) Then
                        gridCopGue.ColCount -= 1
                        gridPutile.ColCount -= 1
                        gridAUX.ColCount -= 1
                        gridPTU.ColCount -= 1
                    End If
                Else
                    gridCopGue.ColCount += 1
                    gridPutile.ColCount += 1
                    gridAUX.ColCount += 1
                    gridPTU.ColCount += 1
                    cGab = gridCopGue.ColCount
                End If


                ' The new column takes the editable text type, replacing the Static type a padding
                ' column had.
                gridCopGue(1, cGab).Text = tFRiferimento.ToString("0.0")
                gridCopGue.ColStyles(cGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridCopGue.ColStyles(cGab).CellType = GridCellTypeName.TextBox

                gridPutile(1, cGab).Text = tFRiferimento.ToString("0.0")
                gridPutile.ColStyles(cGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPutile.ColStyles(cGab).CellType = GridCellTypeName.TextBox

                gridPTU(1, cGab).Text = tFRiferimento.ToString("0.0")
                gridPTU.ColStyles(cGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridPTU.ColStyles(cGab).CellType = GridCellTypeName.TextBox

                gridAUX(1, cGab).Text = tFRiferimento.ToString("0.0")
                gridAUX.ColStyles(cGab).HorizontalAlignment = GridHorizontalAlignment.Right
                gridAUX.ColStyles(cGab).CellType = GridCellTypeName.TextBox

                ' Merges are rebuilt because ColCount may have changed.
                SistemaHeaderTabelleEfficienza()


                Grafico()

                FlipModificato(True)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Deletes one TCalda column from all four tables after confirmation, then pads back to four
    ''' columns if needed.
    ''' </summary>
    Private Sub EliminaCalda(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl)
        On Error Resume Next

        ' Column 0 holds the TFredda labels, so column 0 with no selection has no target. A blank
        ' column 2 means only column 1 holds a temperature, and that one must remain.
        If dove.CurrentCell.ColIndex <= 0 AndAlso dove.Selections.Count = 0 Then

            MsgBox(My.Resources.Seleziona_una_colonna_da_elimi, MsgBoxStyle.Information, My.Resources.Attenzione)


        ElseIf dove.ColCount = 1 OrElse String.IsNullOrEmpty(dove(1, 2).Text) Then

            MsgBox(My.Resources.Non_posso_eliminare_l_unica_te0, MsgBoxStyle.Information, My.Resources.Attenzione)

        Else

            Dim colonna As Integer = dove.CurrentCell.ColIndex
            ' A column selected through its header can leave the current cell on column 0. In that
            ' case GetFirstCell returns the first selected column into colonna, and otherwise
            ' column 1 is used.
            If colonna <= 0 Then
                Select Case dove.Selections.Ranges(0).RangeType
                    Case GridRangeInfoType.Cols
                        dove.Selections.Ranges(0).GetFirstCell(0, colonna)
                    Case Else
                        colonna = 1
                End Select
            End If

            ' A blank padding column holds no temperature, so it is left unchanged.
            If String.IsNullOrEmpty(gridCopGue(1, colonna).Text) Then Exit Sub

            If MsgBox(My.Resources.Elimino_la_temperatura & gridCopGue(1, colonna).Text & " °C] ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

            gridCopGue.Cols.RemoveRange(colonna, colonna)
            gridPutile.Cols.RemoveRange(colonna, colonna)
            gridPTU.Cols.RemoveRange(colonna, colonna)
            gridAUX.Cols.RemoveRange(colonna, colonna)
            ' Restores the four-column minimum with a blank Static column 4. 40, 45, 50, blank
            ' minus 45 leaves three columns, which become 40, 50, blank, blank.
            If gridCopGue.ColCount < 4 Then
                gridCopGue.ColCount += 1
                gridPutile.ColCount += 1
                gridAUX.ColCount += 1
                gridPTU.ColCount += 1
                gridCopGue.ColStyles(4).CellType = GridCellTypeName.Static
                gridCopGue(1, 4).Text = String.Empty
                gridPutile.ColStyles(4).CellType = GridCellTypeName.Static
                gridPutile(1, 4).Text = String.Empty
                gridAUX.ColStyles(4).CellType = GridCellTypeName.Static
                gridAUX(1, 4).Text = String.Empty
                gridPTU.ColStyles(4).CellType = GridCellTypeName.Static
                gridPTU(1, 4).Text = String.Empty

            End If

            SistemaHeaderTabelleEfficienza()

            Grafico()

            FlipModificato(True)
        End If

    End Sub

End Class
