' A user control for editing a weekly usage schedule in a grid, with seven day rows (Monday first)
' by 24 hour columns, where a cell holding "●" means in use. Uso is loaded into the grid by
' New_Load, and the user toggles cells by clicking, by dragging a selection, or with the two link
' labels that fill or clear every cell. Each edit raises Modificato and reruns Calcola, which
' refreshes the per-day and weekly totals. Registra and Registra2 read the grid back, both setting
' UsoInOre, while Grafico gives a per-hour count across the week.
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare

Public Class ctrConsumoSettimanale

    ''' <summary>
    ''' Raised after any user edit (cell click, selection toggle, fill or clear) so the host can
    ''' react to unsaved changes.
    ''' </summary>
    Public Event Modificato(ByVal sender As Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Read only by New_Load, which expects seven Boolean arrays (Monday first), each with at least
    ''' 24 entries indexed by hour minus one.
    ''' </summary>
    Public Property Uso As List(Of Boolean())
    ''' <summary>
    ''' Average marked hours per day, recomputed by Registra and Registra2.
    ''' </summary>
    Public Property UsoInOre As Single

    ''' <summary>
    ''' Returns 24 values, one per hour column, each counting how many of the seven days are marked
    ''' at that hour; an hour marked every day yields 7.
    ''' </summary>
    Public Function Grafico() As List(Of Double)
        Dim datiDouble As New List(Of Double)
        For riga As Integer = 1 To 24
            Dim a As Double = 0
            For col = 1 To 7
                If gridConsumi(col, riga + 1).Text <> "" Then
                    a += 1
                End If
            Next
            datiDouble.Add(a)
        Next
        Return datiDouble
    End Function

    Private Sub initForm()
        On Error Resume Next


        Griglia.initGriglia(gridConsumi, Color.White, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        gridConsumi.BeginUpdate()
        gridConsumi.RowCount = 8
        gridConsumi.ColCount = 26
        gridConsumi.DefaultRowHeight = 22
        'giorno
        gridConsumi(0, 1).Text = "giorno"
        ' Column 1 holds the day names and column 26 the per-day totals; columns 2 to 25 are hours
        ' 1 to 24.
        gridConsumi.SetColWidth(1, 1, 70)
        gridConsumi.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        gridConsumi.ColStyles(1).CellType = "Static"
        gridConsumi.Cursor = Cursors.Hand
        'ore
        For col As Integer = 2 To 25
            gridConsumi(0, col).Text = (col - 1).ToString
            gridConsumi.SetColWidth(col, col, 25)
            gridConsumi.ColStyles(col).Font.Size = 7

            gridConsumi.ColStyles(col).HorizontalAlignment = GridHorizontalAlignment.Center
            gridConsumi.ColStyles(col).CellType = "Static"
            gridConsumi.ColStyles(col).Format = "0.0"
        Next
        gridConsumi.ColStyles(26).HorizontalAlignment = GridHorizontalAlignment.Right
        gridConsumi.SetColWidth(26, 26, 40)
        gridConsumi.ColStyles(26).CellType = "Static"

        ' ColCount is 26 here, so this labels the totals column.
        gridConsumi(0, gridConsumi.ColCount).Text = "Tot"

        gridConsumi(0, 1).Borders.Left = Griglia.bordoGrigio
        For x = 1 To 7
            ' With Monday as the first day, index 1 gives Monday and index 7 gives Sunday,
            ' matching Uso(0) to Uso(6).
            gridConsumi(x, 1).Text = WeekdayName(x, False, FirstDayOfWeek.Monday)
            gridConsumi(x, 1).Borders.Left = Griglia.bordoGrigioChiaro
        Next
        ' Row 8 has no day name and is used only for the weekly total written by Calcola.
        gridConsumi(8, 1).Borders.Left = Griglia.bordoGrigioChiaro


        gridConsumi.ListBoxSelectionMode = SelectionMode.None
        Calcola()


        gridConsumi.EndUpdate()

    End Sub


    ''' <summary>
    ''' Shows nome as the title, clears only the hour cells and then repaints them from Uso; the
    ''' grid stays empty if Uso is Nothing.
    ''' </summary>
    Public Sub New_Load(ByVal nome As String)

        On Error Resume Next


        lblTitolo.Text = nome
        gridConsumi.BeginUpdate()
        ' The range covers rows 1 to 7 and columns 2 to 25, so day names and totals survive, and
        ' Calcola rewrites the totals afterwards.
        gridConsumi.Model.ClearCells(GridRangeInfo.Cells(1, 2, 7, 25), False)
        gridConsumi.Selections.Clear()

        For x = 1 To 7
            gridConsumi(x, 1).Borders.Left = Griglia.bordoGrigioChiaro
        Next

        If Uso IsNot Nothing Then
            For riga As Integer = 1 To 7
                For col As Integer = 1 To 24
                    gridConsumi(riga, col + 1).CellValue = IIf(Uso(riga - 1)(col - 1), "●", "")
                Next
            Next
        End If
        Calcola()

        gridConsumi.EndUpdate()
        gridConsumi.Refresh()
    End Sub

    ''' <summary>
    ''' Serialises the grid as seven groups of 24 "0"/"1" characters separated by "|", 174
    ''' characters in all. The day arrays built in tUsoSett are not returned.
    ''' </summary>
    Public Function Registra() As String

        On Error Resume Next

        UsoInOre = 0
        Dim tUsoSett As New List(Of Boolean())
        Dim tUsoSetInt As String = ""
        For riga As Integer = 1 To 7
            Dim tUsoGio(23) As Boolean
            For col As Integer = 1 To 24
                ' Any non-empty cell text counts as in use, not only "●".
                If Convert.ToBoolean(gridConsumi(riga, col + 1).Text <> "") Then
                    tUsoSetInt &= "1"
                Else
                    tUsoSetInt &= "0"
                End If
                tUsoGio(col - 1) = Convert.ToBoolean(gridConsumi(riga, col + 1).Text <> "")
                If tUsoGio(col - 1) Then UsoInOre += 1
            Next
            If riga <> 7 Then tUsoSetInt &= "|"
            tUsoSett.Add(tUsoGio)
        Next
        ' Example: 8 marked hours on each of 7 days gives 56 / 7 = 8.
        UsoInOre = UsoInOre / 7
        Return tUsoSetInt

    End Function
    ''' <summary>
    ''' Same reading as Registra, but it returns a fresh list of seven 24-element arrays through the
    ''' ByRef argument instead of a string.
    ''' </summary>
    Public Sub Registra2(ByRef usoloale As List(Of Boolean()))

        On Error Resume Next

        UsoInOre = 0
        usoloale = New List(Of Boolean())
        For riga As Integer = 1 To 7
            Dim tUsoGio(23) As Boolean
            For col As Integer = 1 To 24
                tUsoGio(col - 1) = Convert.ToBoolean(gridConsumi(riga, col + 1).Text <> "")
                If tUsoGio(col - 1) Then UsoInOre += 1
            Next
            usoloale.Add(tUsoGio)
        Next
        UsoInOre = UsoInOre / 7


    End Sub

    ''' <summary>
    ''' Writes each day's marked-hour count into column 26 and the sum of all days into row 8,
    ''' column 26; TotCont starts at the Integer default of 0.
    ''' </summary>
    Private Sub Calcola()
        Dim HCont, TotCont As Integer
        For riga As Integer = 1 To 7
            HCont = 0
            For col As Integer = 1 To 24
                If gridConsumi(riga, col + 1).Text <> "" Then HCont += 1
            Next
            gridConsumi(riga, 26).Text = HCont.ToString
            TotCont += HCont
        Next
        gridConsumi(8, 26).Text = TotCont.ToString
    End Sub

    ''' <summary>
    ''' Sets every hour cell to "●" when acceso is True, or clears them all otherwise; callers raise
    ''' Modificato themselves.
    ''' </summary>
    Private Sub Apparecchio_AccendiSpegni(ByVal acceso As Boolean)
        Dim pippo As String = ""
        If (acceso) Then pippo = "●"
        gridConsumi.BeginUpdate()
        For riga As Integer = 1 To 7
            For col As Integer = 2 To 25
                gridConsumi(riga, col).CellValue = pippo

            Next
        Next
        gridConsumi.EndUpdate()
        gridConsumi.Refresh()
        Calcola()
    End Sub


    Private Sub gridConsumi_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gridConsumi.MouseUp


        On Error Resume Next
        ' Only the first selection range is used; any others are ignored.
        If gridConsumi.Selections.Ranges.Count = 0 Then Exit Sub

        Dim t, b, l, r As Integer

        t = gridConsumi.Selections.Ranges(0).Top
        b = gridConsumi.Selections.Ranges(0).Bottom
        l = gridConsumi.Selections.Ranges(0).Left
        r = gridConsumi.Selections.Ranges(0).Right

        ' A selection lying entirely in column 1 (the day names) toggles nothing.
        If Not (l = r And l = 1) Then

            For x = t To b
                ' Rows and columns outside the 7×24 hour block are skipped, so header, name and
                ' total cells are never toggled.
                If x <= 0 OrElse x > 7 Then Continue For
                For y = l To r
                    If y <= 1 OrElse y > 25 Then Continue For

                    If gridConsumi(x, y).Text = "" Then
                        gridConsumi(x, y).Text = "●"
                    Else
                        gridConsumi(x, y).Text = ""
                    End If
                Next
            Next
            RaiseEvent Modificato(Me, e)

        End If
        Calcola()
    End Sub


    ''' <summary>
    ''' Toggles a single hour cell; clicks on headers, day names or totals return early without
    ''' raising Modificato.
    ''' </summary>
    Private Sub gridConsumi_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridConsumi.CellClick
        On Error Resume Next
        'controllo che non sia una cella dell'header
        If e.RowIndex < 1 OrElse e.RowIndex > 7 Then Exit Sub
        If e.ColIndex < 2 OrElse e.ColIndex > 25 Then Exit Sub

        If gridConsumi(e.RowIndex, e.ColIndex).Text = "" Then
            gridConsumi(e.RowIndex, e.ColIndex).Text = "●"
        Else
            gridConsumi(e.RowIndex, e.ColIndex).Text = ""
        End If

        RaiseEvent Modificato(Me, e)
        Calcola()


    End Sub

    ''' <summary>
    ''' Clears the whole week.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked

        Apparecchio_AccendiSpegni(False)
        RaiseEvent Modificato(Me, e)
        Calcola()
    End Sub

    ''' <summary>
    ''' Marks every hour of every day.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Apparecchio_AccendiSpegni(True)
        RaiseEvent Modificato(Me, e)
        Calcola()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so that gridConsumi exists before initForm lays it out.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

End Class
End Namespace
