' Displays and edits a weekly schedule as a grid with seven weekday rows, starting Monday, and 24
' hour columns; each cell is empty, a blue square or a red square. New_Load fills the grid from
' Uso, and Registra reads it back into Uso, a digit string and the average hours per day. Cells
' are edited through a context menu whose items write state 0, 1 or 2 over the selected range.
' Every load or edit reruns Calcola so that the totals match the cells.
Imports TERMOLOG.Strumenti

Public Class ctrProgrammazione
    Public Property NoSetBack As Boolean
    Public Property Uso As List(Of Byte())
    Public Property UsoInOre As Single

    Sub New()
        ' Chiamata richiesta da Progettazione
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

#Region "Routine_Form"
    ''' <summary>
    ''' Counts, for each hour from 0 to 23, how many of the seven days have a non-empty cell, so
    ''' each returned value ranges from 0 to 7.
    ''' </summary>
    Function Grafico() As List(Of Double)
        Dim valore As Double
        Dim lista As New List(Of Double)

        For i As Integer = 1 To 24
            valore = 0
            For j As Integer = 1 To 7
                If foglio(j, i + 1).Text <> "" Then valore += 1
            Next
            lista.Add(valore)
        Next

        Return lista
    End Function

    Private Sub initForm()
        On Error Resume Next

        Dim g0 As Syncfusion.Windows.Forms.Grid.GridControl = foglio
        initGriglia(g0, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
        foglio = g0

        foglio.BeginUpdate()

        ' Rows 1-7 are the days and row 8 holds the grand total; column 1 holds day letters,
        ' columns 2-25 are hours and column 26 holds the daily totals.
        foglio.RowCount = 8
        foglio.ColCount = 26
        foglio.DefaultRowHeight = 18
        foglio.Font = clFont.FontStandard(9, False)

        foglio(0, 1).Text = " "
        foglio.SetColWidth(1, 1, 25)
        foglio.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        foglio.ColStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        foglio.Cursor = Cursors.Hand

        For i As Integer = 2 To 25
            ' Column c is headed with hour c-2, so column 2 is hour 0 and column 25 is hour 23.
            foglio(0, i).Text = (i - 2).ToString()
            foglio.SetColWidth(i, i, 25)
            foglio.ColStyles(i).Font.Size = 7
            foglio.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            foglio.ColStyles(i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            foglio.ColStyles(i).Format = "0.0"
        Next

        foglio.ColStyles(26).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
        foglio.SetColWidth(26, 26, 35)
        foglio.ColStyles(26).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

        foglio(0, foglio.ColCount).Text = "T"

        foglio(0, 1).Borders.Left = bordoGriglia208
        For i As Integer = 1 To 7
            ' With Monday as the first day, i = 1 gives Monday's initial and i = 7 gives Sunday's.
            foglio(i, 1).Text = WeekdayName(i, True, FirstDayOfWeek.Monday).ToUpper.Substring(0, 1)
            foglio(i, 1).Borders.Left = bordoGrigio220
        Next
        foglio(8, 1).Borders.Left = bordoGrigio220

        foglio.ListBoxSelectionMode = SelectionMode.None
        ' Merges all of row 8 into one cell, so the grand total written at (8,1) spans the whole
        ' row.
        foglio.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(foglio.RowCount, 1, foglio.RowCount, foglio.ColCount))

        Calcola()

        foglio.EndUpdate()

    End Sub

    Public Sub cambiaPerPresenza()
        ' Relabels the state-2 and state-0 items without changing which state each one writes.
        ImpostaSetPointToolStripMenuItem.Text = "Imposta presente"
        ImpostaSpentoToolStripMenuItem.Text = "Imposta assente"
    End Sub

    Public Sub cambiaPerACS()
        ImpostaSetPointToolStripMenuItem.Text = "Imposta acceso"
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from Uso; assign Uso before calling it. Only hour cells are cleared, so
    ''' labels stay and Calcola rewrites the totals.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        foglio.BeginUpdate()
        foglio.Model.ClearCells(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(1, 2, 7, 25), False)
        foglio.Selections.Clear()
        For i As Integer = 1 To 7
            foglio(i, 1).Borders.Left = bordoGrigio220
        Next

        ' Each of the seven arrays in Uso is read at indexes 0-23. A byte other than 0, 1 or 2
        ' leaves its cell as cleared.
        If Uso IsNot Nothing AndAlso Uso.Count > 0 Then
            For j = 1 To 7
                For i = 1 To 24
                    Select Case Uso(j - 1)(i - 1)
                        Case 0
                            foglio(j, i + 1).CellValue = ""
                            foglio(j, i + 1).TextColor = Color.Red
                        Case 1
                            foglio(j, i + 1).CellValue = "■"
                            foglio(j, i + 1).TextColor = Color.Blue
                        Case 2
                            foglio(j, i + 1).CellValue = "■"
                            foglio(j, i + 1).TextColor = Color.Red
                    End Select
                Next
            Next
        End If

        Calcola()

        foglio.EndUpdate()
        foglio.Refresh()

    End Sub

    ''' <summary>
    ''' Encodes each cell as 0 for empty, 1 for blue or 2 for red, stores the arrays in Uso and
    ''' returns one 24-digit group per day, joined by "|".
    ''' </summary>
    Public Function Registra() As String
        On Error Resume Next

        UsoInOre = 0
        Dim ris As String = ""
        Dim res As New List(Of Byte())
        For j = 1 To 7
            Dim fg(23) As Byte
            For i = 1 To 24
                If foglio(j, i + 1).Text <> "" Then
                    ' A filled cell counts as 2 only when its text is red; any other color counts
                    ' as 1.
                    If foglio(j, i + 1).TextColor = Color.Red Then
                        ris += "2"
                        fg(i - 1) = 2
                    Else
                        ris += "1"
                        fg(i - 1) = 1
                    End If
                Else
                    fg(i - 1) = 0
                    ris += "0"
                End If
                If fg(i - 1) <> 0 Then
                    UsoInOre += 1
                End If
            Next
            If j <> 7 Then ris += "|"
            res.Add(fg)
        Next

        Uso = res
        ' UsoInOre counts both 1 and 2 cells. For example, 21 filled cells across the week give 21
        ' / 7 = 3 hours per day.
        UsoInOre /= 7 'giorni
        Return ris

    End Function

    ''' <summary>
    ''' Counts the non-empty hour cells of each day into column 26 and puts their sum in (8,1). For
    ''' example, rows of 3, 0 and 5 give a total of 8.
    ''' </summary>
    Private Sub Calcola()
        Dim valore, totale As Integer

        For i As Integer = 1 To 7
            valore = 0
            For j As Integer = 1 To 24
                If foglio(i, j + 1).Text <> "" Then valore += 1
            Next
            foglio(i, 26).Text = valore.ToString()
            totale += valore
        Next
        foglio(8, 1).Text = totale.ToString()
        foglio(8, 1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' State 0 clears only the text and leaves the previous color, which is harmless because an
    ''' empty cell is read as 0 whatever its color.
    ''' </summary>
    Private Sub Imposta(ByVal riga As Integer, ByVal col As Integer, ByVal valore As Integer)
        On Error Resume Next

        Select Case valore
            Case 0
                foglio(riga, col).Text = ""
            Case 1
                foglio(riga, col).TextColor = Color.Blue
                foglio(riga, col).Text = "■"
            Case 2
                foglio(riga, col).TextColor = Color.Red
                foglio(riga, col).Text = "■"
        End Select
    End Sub

#End Region


#Region "routine_Click"
    Private Sub foglio_CellMouseUp(sender As Object, e As MouseEventArgs) Handles foglio.MouseUp
        ' Opens the menu at the pointer after every mouse release, so a drag selection is finished
        ' before a state is chosen.
        ContextMenuStrip1.Show(foglio, e.Location)
    End Sub

    ''' <summary>
    ''' With no selection range, the edit applies only to the current cell.
    ''' </summary>
    Private Sub ImpostaSpentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImpostaSetBackToolStripMenuItem.Click, ImpostaSetPointToolStripMenuItem.Click, ImpostaSpentoToolStripMenuItem.Click
        On Error Resume Next

        Dim rowT, rowb, colL, colR As Integer
        Dim velImpo As Integer
        If foglio.Selections.Ranges.Count = 0 Then
            rowT = foglio.CurrentCell.RowIndex
            rowb = rowT
            colL = foglio.CurrentCell.ColIndex
            colR = colL
        Else
            rowT = foglio.Selections.Ranges(0).Top
            rowb = foglio.Selections.Ranges(0).Bottom
            colL = foglio.Selections.Ranges(0).Left
            colR = foglio.Selections.Ranges(0).Right
        End If
        ' A whole-column selection is widened to every day row, so clicking an hour header sets
        ' that hour for the whole week.
        If foglio.Selections.Ranges.Count > 0 AndAlso foglio.Selections.Ranges(0).IsCols Then
            rowT = 1
            rowb = 8
        End If

        Select Case True
            Case sender Is ImpostaSpentoToolStripMenuItem
                velImpo = 0
            Case sender Is ImpostaSetBackToolStripMenuItem
                velImpo = 1
            Case sender Is ImpostaSetPointToolStripMenuItem
                velImpo = 2
        End Select

        For i As Integer = rowT To rowb
            ' Skips cells outside rows 1-7 and columns 2-25, so labels, header cells and totals
            ' are never overwritten.
            If i <= 0 OrElse i > 7 Then Continue For
            For j As Integer = colL To colR
                If j <= 1 OrElse j > 25 Then Continue For
                Imposta(i, j, velImpo)
            Next
        Next
        Calcola()
        ' Modificato is raised after the totals are updated. Uso changes only when Registra is
        ' called.
        RaiseEvent Modificato(Me, e)
    End Sub

    Public Event Modificato(ByVal sender As Object, ByVal e As EventArgs)

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Runs each time the menu opens, so a change to NoSetBack takes effect on the next
        ' right-click.
        ImpostaSetBackToolStripMenuItem.Visible = Not NoSetBack
    End Sub

#End Region

End Class
