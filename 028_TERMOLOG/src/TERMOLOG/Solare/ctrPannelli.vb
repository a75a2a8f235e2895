' Edits a list of solar panel rows in a Syncfusion grid, one row per group with count,
' single-panel area, azimuth and inclination, plus an add/delete icon column. New_Load copies the
' Pannelli list into the grid and Registra copies the grid back into a new list, so callers must
' call Registra before reading Pannelli after edits. The host form can fill whole columns through
' setAzimut, setInclinazione, SetArea and SetNumero, and can lock columns through lockArea and
' lockAzimut. PanelChanged is raised after cell clicks, key presses, SetArea and SetNumero so the
' host can recompute.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Solare

Namespace TERMOLOG.Solare
Public Class ctrPannelli

    ''' <summary>
    ''' Left border for the data cells in column 1, reapplied to every row that is loaded or
    ''' inserted so new rows match existing ones.
    ''' </summary>
    Private bordoLeggero As GridBorder = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(187, 194, 203))
    ''' <summary>
    ''' Darker border used only on the header row, on the count and icon cells.
    ''' </summary>
    Private bordoPesante As GridBorder = New GridBorder(CType(6, GridBorderStyle), Color.FromArgb(152, 152, 152))
    Private hooverCol As Integer
    Private hooverRow As Integer

    Public Event PanelChanged(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Cleared by New_Load and Registra, so after either call the grid and Pannelli hold the same
    ''' rows.
    ''' </summary>
    Public Property Modificato As Boolean

    ''' <summary>
    ''' Row i of the grid maps to Pannelli(i - 1), because row 0 of the grid is the header.
    ''' </summary>
    Public Property Pannelli As New List(Of clSolare.SingoloPannello)

    ''' <summary>
    ''' Replaced by a new instance every time a tooltip is shown, so Hide and Dispose always act on
    ''' the tooltip currently on screen.
    ''' </summary>
    Private SuperToolTip1 As Syncfusion.Windows.Forms.Tools.SuperToolTip = New Syncfusion.Windows.Forms.Tools.SuperToolTip()

    Sub New()

        ' Chiamata richiesta da Progettazione Window (Designer)
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' Hides any open tooltip first, so that moving to a column other than 3 or 4 leaves no tooltip
    ''' showing.
    ''' </summary>
    Private Sub gridPannelli_CurrentCellChanged(sender As Object, e As GridCurrentCellMovedEventArgs) Handles gridPannelli.CurrentCellMoved
        On Error Resume Next
        SuperToolTip1.Hide()
        Dim r As Integer = gridPannelli.CurrentCell.RowIndex
        Dim c As Integer = gridPannelli.CurrentCell.ColIndex
        MostraTooltip(r, c)

    End Sub

    ''' <summary>
    ''' Places the tooltip just under the cell by converting the cell's bottom-left corner to screen
    ''' coordinates. Only azimuth (3) and inclination (4) have a tooltip, and header row 0 is
    ''' skipped.
    ''' </summary>
    Private Sub MostraTooltip(row As Integer, col As Integer)
        On Error Resume Next
        If row = 0 Then Exit Sub
        Dim recColonna As Rectangle = gridPannelli.GetCellRenderer(row, col).GetCellBoundsCore(row, col, False)
        Dim puntoMostra As Point = gridPannelli.PointToScreen(New Point(recColonna.Left, recColonna.Top + recColonna.Height))

        Select Case col
            Case 3
                ' Disposing before re-creating means only one tooltip instance is alive while the
                ' current cell moves.
                SuperToolTip1.Dispose()
                SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip()
                Dim tooltipinfo1 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
                tooltipinfo1.BackColor = Color.White
                tooltipinfo1.Header.Text = "Azimut"
                tooltipinfo1.Header.Font = New Font("Segoe UI", 12)
                tooltipinfo1.Body.Text = "Orientamento in gradi rispetto al sud: negativo verso Est"
                tooltipinfo1.Body.Font = New Font("Segoe UI", 10)
                tooltipinfo1.Body.Image = My.Resources.Resources._24_orienta
                SuperToolTip1.Show(tooltipinfo1, puntoMostra)
            Case 4
                SuperToolTip1.Dispose()
                SuperToolTip1 = New Syncfusion.Windows.Forms.Tools.SuperToolTip()
                Dim tooltipinfo1 As Syncfusion.Windows.Forms.Tools.ToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
                tooltipinfo1.BackColor = Color.White
                tooltipinfo1.Header.Text = My.Resources.Inclinazione
                tooltipinfo1.Header.Font = New Font("Segoe UI", 12)
                tooltipinfo1.Body.Font = New Font("Segoe UI", 10)
                tooltipinfo1.Body.Text = "Inclinazione rispetto al piano orizzontale: 90 se pannello verticale"
                tooltipinfo1.Body.Image = My.Resources.Resources._24_orienta
                SuperToolTip1.Show(tooltipinfo1, puntoMostra)
        End Select
    End Sub

    Private Sub gridPannelli_LostFocus(sender As Object, e As EventArgs) Handles gridPannelli.LostFocus

    End Sub

    Private Sub gridPannelli_CellCursor(sender As Object, e As GridCellCursorEventArgs) Handles gridPannelli.CellCursor
        ' Column 5 holds the add/delete icons, so it gets a hand cursor; Cancel stops the grid
        ' from applying its own cursor over it.
        If e.ColIndex = 5 Then
            e.Cursor = Cursors.Hand
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' In column 5, a click on the header icon adds a row and a click on a row icon deletes that
    ''' row. BeginUpdate and EndUpdate bracket the change, so every early exit must call EndUpdate
    ''' itself. PanelChanged is raised after any cell click, not only clicks in column 5.
    ''' </summary>
    Private Sub gridPannelli_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridPannelli.CellClick
        On Error Resume Next
        Me.gridPannelli.BeginUpdate()
        If e.ColIndex = 5 Then
            If e.RowIndex = 0 Then
                ' The new row goes in at position 1, so the former first row moves to row 2. Its
                ' area, azimuth and inclination are copied, so the new group starts with one panel
                ' and the same geometry.
                Me.gridPannelli.Rows.InsertRange(1, 1)
                Me.gridPannelli(1, 1).Borders.Left = bordoLeggero
                Me.gridPannelli(1, 1).CellValue = 1

                Me.gridPannelli(1, 2).CellValue = Me.gridPannelli(2, 2).CellValue

                Me.gridPannelli(1, 3).CellValue = Me.gridPannelli(2, 3).CellValue

                Me.gridPannelli(1, 4).CellValue = Me.gridPannelli(2, 4).CellValue

                Me.gridPannelli(1, 5).BackgroundImage = My.Resources.Resources.chiudi_ricerca_trasp
                Me.gridPannelli(1, 5).BackgroundImageMode = GridBackgroundImageMode.Stretch
                Me.gridPannelli.Selections.Clear()
                ' Makes the new row's count cell current and opens it for editing, so the user can
                ' type the count straight away.
                Me.gridPannelli.CurrentCell.SetCurrentCellNoActivate(1, 1)
                Me.gridPannelli.CurrentCell.BeginEdit(True)

            Else
                ' The last remaining row cannot be deleted, so the grid always keeps at least one
                ' panel group.
                If Me.gridPannelli.RowCount = 1 Then
                    Me.gridPannelli.EndUpdate()
                    Exit Sub
                End If
                If MsgBox("Elimino la fila corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                    Me.gridPannelli.EndUpdate()
                    Exit Sub
                Else
                    Me.gridPannelli.Rows.RemoveRange(e.RowIndex, e.RowIndex)
                End If
            End If
            ' The control's height follows the row count, so it must be recomputed after every
            ' insert or delete.
            calcolaaltezza()

        End If

        Me.gridPannelli.EndUpdate()
        RaiseEvent PanelChanged(Me, New EventArgs)
    End Sub

    Private Sub gridPannelli_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridPannelli.CurrentCellKeyPress
        Dim renderer As GridTextBoxCellRenderer

        ' Converting 1.1 to text gives the decimal separator of the current culture, and Mid takes
        ' its second character. When the user types a point or comma that is not that separator,
        ' the key is swallowed and the culture's separator is added at the end of the text.
        ' Example: under a culture using a comma, typing "." in "2" produces "2,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString) <> Asc(Trim(Mid(1.1, 2, 1))) Then
                e.Handled = True
                renderer = Me.gridPannelli.CurrentCell.Renderer
                renderer.ControlText = renderer.ControlText & (Trim(Mid(1.1, 2, 1)))
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If

        ' Raised on every key press in the current cell, including keys that change nothing.
        RaiseEvent PanelChanged(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Writes the same inclination into every data row, from 1 to RowCount. It raises no
    ''' PanelChanged event.
    ''' </summary>
    Public Sub setInclinazione(angolo As Double)
        On Error Resume Next
        Dim rowCount As Integer = Me.gridPannelli.RowCount
        For i As Integer = 1 To rowCount
            Me.gridPannelli(i, 4).CellValue = angolo
        Next

    End Sub

    ''' <summary>
    ''' Writes the same azimuth into every data row. Like setInclinazione, it raises no event.
    ''' </summary>
    Public Sub setAzimut(angolo As Double)
        On Error Resume Next
        Dim rowCount As Integer = Me.gridPannelli.RowCount
        For i As Integer = 1 To rowCount
            Me.gridPannelli(i, 3).CellValue = angolo
        Next

    End Sub

    ''' <summary>
    ''' Adds up count times single-panel area over the rows and skips any cell whose text is not
    ''' numeric. Example: rows of 10 × 1.6 and 5 × 2.0 give 26.00 m². The summary panel is shown
    ''' only when a positive geometric area is passed in.
    ''' </summary>
    Public Sub SetAreaDisponibile(areaGeometrica As Double)
        On Error Resume Next
        Dim area_pannelli_disponibili, area_pann, area_num As Double
        Dim rowCount As Integer = Me.gridPannelli.RowCount
        For i As Integer = 1 To rowCount
            area_pann = 0
            area_num = 0
            If IsNumeric(Me.gridPannelli(i, 2).Text) Then area_pann = Me.gridPannelli(i, 2).CellValue
            If IsNumeric(Me.gridPannelli(i, 1).Text) Then area_num = Me.gridPannelli(i, 1).CellValue
            area_pannelli_disponibili += area_pann * area_num
        Next
        Me.PanelAreaDisponibile.Visible = (areaGeometrica > 0)
        Me.LabelX1.Text = String.Format("Area disponibile: {0} m²", areaGeometrica.ToString("N2"))
        Me.LabelX2.Text = String.Format("Area pannelli: {0} m²", area_pannelli_disponibili.ToString("N2"))
    End Sub

    ''' <summary>
    ''' Overwrites the single-panel area in every row, then notifies the host.
    ''' </summary>
    Public Sub SetArea(valore As Double)
        For i As Integer = 1 To Me.gridPannelli.RowCount
            Me.gridPannelli(i, 2).CellValue = valore
        Next
        RaiseEvent PanelChanged(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Splits a total panel count evenly over the rows and gives any shortfall to the last row.
    ''' Example: 10 over 3 rows gives 3.333 per row, CInt turns that into 3 for each row, the sum is
    ''' 9, so the last row gets 1 more, giving 3, 3, 4. CInt rounds halves to even.
    ''' </summary>
    Public Sub SetNumero(valore As Double)
        On Error Resume Next
        valore = valore / Me.gridPannelli.RowCount

        Dim somma As Double
        For i As Integer = 1 To Me.gridPannelli.RowCount
            Me.gridPannelli(i, 1).CellValue = CInt(valore)
            somma += CInt(valore)
        Next
        If valore * Me.gridPannelli.RowCount > somma Then
            Me.gridPannelli(Me.gridPannelli.RowCount, 1).CellValue += CInt(valore * Me.gridPannelli.RowCount - somma)
        End If
        RaiseEvent PanelChanged(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' A Static cell type shows the value but stops editing; TextBox makes the column editable
    ''' again.
    ''' </summary>
    Public Sub lockArea(valore As Boolean)
        On Error Resume Next
        Me.gridPannelli.ColStyles(2).CellType = IIf(valore, "Static", "TextBox")

    End Sub

    ''' <summary>
    ''' Azimuth and inclination are locked or unlocked together.
    ''' </summary>
    Public Sub lockAzimut(valore As Boolean)
        On Error Resume Next
        Me.gridPannelli.ColStyles(3).CellType = IIf(valore, "Static", "TextBox")
        Me.gridPannelli.ColStyles(4).CellType = IIf(valore, "Static", "TextBox")

    End Sub

    Private Sub InitForm()
        On Error Resume Next
        initGridPannelli()

    End Sub

    ''' <summary>
    ''' With an empty or missing Pannelli list, the grid keeps the single default row created by
    ''' initGridPannelli. Otherwise RowCount is set to the list size, and each row is filled and
    ''' given its delete icon. The call ends by resetting Modificato, so loading does not count as a
    ''' change.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        If Pannelli IsNot Nothing AndAlso Pannelli.Count > 0 Then
            Me.gridPannelli.RowCount = Me.Pannelli.Count
            For i As Integer = 1 To Me.Pannelli.Count
                Me.gridPannelli(i, 1).CellValue = Me.Pannelli(i - 1).Numero.ToString
                ' The area is written as text with three decimals, matching the column's "0.000"
                ' format.
                Me.gridPannelli(i, 2).CellValue = Format(Me.Pannelli(i - 1).Area, "0.000")
                Me.gridPannelli(i, 3).CellValue = Me.Pannelli(i - 1).Azimut
                Me.gridPannelli(i, 4).CellValue = Me.Pannelli(i - 1).Inclinazione
                Me.gridPannelli(i, 5).BackgroundImage = My.Resources.Resources.chiudi_ricerca_trasp
                Me.gridPannelli(i, 5).BackgroundImageMode = GridBackgroundImageMode.Stretch
                Me.gridPannelli(i, 5).CellType = GridCellTypeName.Static
                Me.gridPannelli(i, 5).CellTipText = "Elimina questa fila di pannelli"
                Me.gridPannelli(i, 1).Borders.Left = bordoLeggero
            Next
        End If

        LarghezzaColonne()
        calcolaaltezza()
        Modificato = False
    End Sub

    ''' <summary>
    ''' Column 5 is fixed at 18 pixels and the remaining width is split into four equal parts.
    ''' Example: a 318-pixel grid gives (318 − 18) / 4 = 75, with column 1 one pixel narrower at 74.
    ''' </summary>
    Private Sub LarghezzaColonne()
        On Error Resume Next

        Me.gridPannelli.ColWidths(5) = 18
        Dim larg As Single = ((Me.gridPannelli.Width - Me.gridPannelli.ColWidths(5)) / 4)
        Me.gridPannelli.ColWidths(1) = larg - 1
        Me.gridPannelli.ColWidths(2) = larg
        Me.gridPannelli.ColWidths(3) = larg
        Me.gridPannelli.ColWidths(4) = larg
    End Sub

    ''' <summary>
    ''' Sizes the control to the total height of the rows from the header onward, so the height
    ''' grows and shrinks as rows are added or removed.
    ''' </summary>
    Private Sub calcolaaltezza()
        On Error Resume Next

        Dim valore As Single = Me.gridPannelli.RowHeights.GetTotal(0, Me.gridPannelli.RowCount)
        Me.gridPannelli.Height = valore

    End Sub

    ''' <summary>
    ''' Builds a new list instead of updating the old one, so rows deleted in the grid disappear
    ''' from Pannelli. Because of On Error Resume Next, a cell that fails to convert leaves that
    ''' property at its default, and the loop goes on to the next row.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        Pannelli = New List(Of clSolare.SingoloPannello)
        For riga As Integer = 1 To Me.gridPannelli.RowCount
            Dim pannello As New clSolare.SingoloPannello
            pannello.Numero = Me.gridPannelli(riga, 1).CellValue
            pannello.Area = Me.gridPannelli(riga, 2).CellValue
            pannello.Azimut = Me.gridPannelli(riga, 3).CellValue
            pannello.Inclinazione = Me.gridPannelli(riga, 4).CellValue
            Pannelli.Add(pannello)
        Next

        Modificato = False
    End Sub

    Private Sub initGridPannelli()

        On Error Resume Next

        ' Shared grid setup runs first. The column-specific styles set below then override its
        ' defaults.
        TERMOLOG.Strumenti.Griglia.initGriglia(Me.gridPannelli, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.gridPannelli)

        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.gridPannelli)

        Me.gridPannelli.Font = New Drawing.Font("Segoe UI", 10)
        Me.gridPannelli.BaseStylesMap("Header").StyleInfo.Font = New GridFontInfo(Me.gridPannelli.Font)
        Me.gridPannelli.Properties.MarkColHeader = False
        Me.gridPannelli.Properties.MarkRowHeader = False
        Me.gridPannelli.HScrollBehavior = GridScrollbarMode.Disabled

        Me.gridPannelli(0, 1).Text = "n°"
        Me.gridPannelli(0, 2).Text = My.Resources.Area
        Me.gridPannelli(0, 3).Text = My.Resources.Azimut
        Me.gridPannelli(0, 4).Text = My.Resources.Inclinazione
        Me.gridPannelli(0, 5).Text = ""

        Me.gridPannelli.DefaultRowHeight = 21

        Me.gridPannelli.ColStyles(1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
        Me.gridPannelli.ColStyles(2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
        Me.gridPannelli.ColStyles(3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
        Me.gridPannelli.ColStyles(4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de

        Me.gridPannelli(0, 1).CellTipText = My.Resources.Numero_di_pannelli_del_sistema
        Me.gridPannelli(0, 2).CellTipText = My.Resources.Area_del_singolo_pannello_sola
        Me.gridPannelli(0, 3).CellTipText = My.Resources.Angolo_formato_dalla_proiezion
        Me.gridPannelli(0, 4).CellTipText = My.Resources.Angolo_in_tra_la_superficie_de
        Me.gridPannelli(0, 5).CellTipText = "Aggiunge una fila di pannelli"
        Me.gridPannelli(0, 5).BackgroundImage = My.Resources.Resources.aggiungi_16
        Me.gridPannelli(0, 5).BackgroundImageMode = GridBackgroundImageMode.Stretch
        Me.gridPannelli(0, 5).CellType = GridCellTypeName.Static

        ' The grid starts with a single panel group of 1 panel with area 1, azimuth 0 and
        ' inclination 0. New_Load replaces this when Pannelli has items.
        Me.gridPannelli.RowCount = 1

        Me.gridPannelli(1, 1).CellValue = 1
        Me.gridPannelli(1, 2).CellValue = 1
        Me.gridPannelli(1, 3).CellValue = 0
        Me.gridPannelli(1, 4).CellValue = 0

        ' The header row is made 4 pixels taller than a data row.
        Me.gridPannelli.RowHeights(0) = Me.gridPannelli.RowHeights(1) + 4
        Me.gridPannelli.ColStyles(1).Format = "0"
        Me.gridPannelli.ColStyles(2).Format = "0.000"
        Me.gridPannelli.ColStyles(3).Format = "0.0"
        Me.gridPannelli.ColStyles(4).Format = "0.0"
        ' Columns 2 to 4 accept only Double values within their limits: area above zero (minimum
        ' 0.00001), azimuth from −180 to 180, and inclination from 0 (horizontal) to 90
        ' (vertical). Each column shows its own error message.
        For col As Integer = 2 To 4
            Me.gridPannelli.ColStyles(col).CellValueType = GetType(Double)
            Me.gridPannelli.ColStyles(col).StrictValueType = True
            If col = 2 Then
                Me.gridPannelli.ColStyles(col).ValidateValue.Minimum = 0.00001
                Me.gridPannelli.ColStyles(col).ValidateValue.Maximum = Double.PositiveInfinity
                Me.gridPannelli.ColStyles(col).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor2
            ElseIf col = 3 Then
                Me.gridPannelli.ColStyles(col).ValidateValue.Minimum = -180.0
                Me.gridPannelli.ColStyles(col).ValidateValue.Maximum = 180.0
                Me.gridPannelli.ColStyles(col).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor3
            ElseIf col = 4 Then
                Me.gridPannelli.ColStyles(col).ValidateValue.Minimum = 0.0
                Me.gridPannelli.ColStyles(col).ValidateValue.Maximum = 90.0
                Me.gridPannelli.ColStyles(col).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor4
            End If
            ' Uses the application's decimal separator for parsing, the same character that the
            ' key-press handler inserts.
            Me.gridPannelli.ColStyles(col).CurrencyEdit.CurrencyDecimalSeparator = Strumenti.Programma.Sep_Dec
        Next

        ' The count is stored as a Double but shown with format "0" and must be at least 1.
        Me.gridPannelli.ColStyles(1).CellValueType = GetType(Double)
        Me.gridPannelli.ColStyles(1).StrictValueType = True
        Me.gridPannelli.ColStyles(1).ValidateValue.Minimum = 1
        Me.gridPannelli.ColStyles(1).ValidateValue.Maximum = Double.PositiveInfinity
        Me.gridPannelli.ColStyles(1).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor0
        Me.gridPannelli.ColStyles(1).CurrencyEdit.CurrencyDecimalSeparator = Strumenti.Programma.Sep_Dec

        LarghezzaColonne()
        For col As Integer = 1 To Me.gridPannelli.ColCount
            Me.gridPannelli.Item(0, col).Font.Bold = True
            Me.gridPannelli.Item(0, col).TextColor = Color.Gray
        Next

        For riga As Integer = 1 To Me.gridPannelli.RowCount
            Me.gridPannelli(riga, 1).Borders.Left = bordoLeggero
        Next

        Me.gridPannelli(0, 1).Borders.Left = bordoPesante
        Me.gridPannelli(0, 5).Borders.Top = bordoPesante

    End Sub
End Class
End Namespace
