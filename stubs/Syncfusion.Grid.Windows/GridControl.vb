' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl: a DataGridView showing the cells of its GridModel (row 0 and column 0 as headers) and writing edits back to it.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Inherits GridControlBaseImp

        Private ReadOnly _model As New GridModel
        ' Setting a model (as one read by GridModel.LoadBinary) puts its cells, sizes and counts in this grid's own model.
        Public Property Model As GridModel
            Get
                Return _model
            End Get
            Set(value As GridModel)
                _model.CopiaDa(value)
            End Set
        End Property

        Public Event CurrentCellValidated As EventHandler
        Public Event CurrentCellDeleting As System.ComponentModel.CancelEventHandler
        Public Event CurrentCellValidating As System.ComponentModel.CancelEventHandler
        Public Event CurrentCellKeyPress As System.Windows.Forms.KeyPressEventHandler
        Public Event CurrentCellEditingComplete As EventHandler
        Public Event CurrentCellActivating As EventHandler(Of GridCurrentCellActivatingEventArgs)
        Public Event CurrentCellMoving As EventHandler(Of GridCurrentCellMovingEventArgs)
        Public Event CurrentCellMoved As EventHandler(Of GridCurrentCellMovedEventArgs)
        Public Event QueryNextCurrentCellPosition As EventHandler(Of GridQueryNextCurrentCellPositionEventArgs)
        Public Event CurrentCellControlKeyMessage As EventHandler(Of GridCurrentCellControlKeyMessageEventArgs)
        Public Event CurrentCellCloseDropDown As EventHandler(Of Syncfusion.Windows.Forms.PopupClosedEventArgs)
        Public Event CheckBoxClick As EventHandler(Of GridCellClickEventArgs)
        Public Event CellButtonClicked As EventHandler(Of GridCellButtonClickedEventArgs)
        Public Event CellDrawn As EventHandler(Of GridDrawCellEventArgs)
        Public Event SelectionChanging As EventHandler(Of GridSelectionChangingEventArgs)
        Public Shadows Event SelectionChanged As EventHandler(Of GridSelectionChangedEventArgs)
        Public Shadows Event CellClick As EventHandler(Of GridCellClickEventArgs)
        Public Shadows Event CellDoubleClick As EventHandler(Of GridCellClickEventArgs)
        Public Event CurrentCellErrorMessage As EventHandler(Of GridCurrentCellErrorMessageEventArgs)
        Public Event CurrentCellKeyDown As System.Windows.Forms.KeyEventHandler
        Public Event CellMouseHoverEnter As EventHandler(Of GridCellMouseEventArgs)
        Public Event CellMouseHoverLeave As EventHandler(Of GridCellMouseEventArgs)
        Public Event DrawCurrentCellBorder As EventHandler(Of GridDrawCurrentCellBorderEventArgs)

        Public ReadOnly Property Properties As GridModelProperties
            Get
                Return Model.Properties
            End Get
        End Property
        Public ReadOnly Property RowHeights As GridRowColSizeCollection
            Get
                Return Model.RowHeights
            End Get
        End Property
        Public ReadOnly Property ColWidths As GridRowColSizeCollection
            Get
                Return Model.ColWidths
            End Get
        End Property
        Public ReadOnly Property HideRows As GridRowColHiddenCollection
            Get
                Return Model.HideRows
            End Get
        End Property
        Public ReadOnly Property HideCols As GridRowColHiddenCollection
            Get
                Return Model.HideCols
            End Get
        End Property
        Public ReadOnly Property CoveredRanges As GridModelCoveredRanges
            Get
                Return Model.CoveredRanges
            End Get
        End Property
        Public Property BaseStylesMap As GridBaseStylesMap
            Get
                Return Model.BaseStylesMap
            End Get
            Set(value As GridBaseStylesMap)
                Model.BaseStylesMap = value
            End Set
        End Property
        Public ReadOnly Property CommandStack As GridCommandStack
            Get
                Return Model.CommandStack
            End Get
        End Property
        Public ReadOnly Property RowStyles As New GridRowStyles(Model)
        Public ReadOnly Property ColStyles As GridColStyles
            Get
                Return New GridColStyles(Model)
            End Get
        End Property
        Public Shadows ReadOnly Property CurrentCell As GridCurrentCell
            Get
                Return Model.CurrentCell
            End Get
        End Property
        Public Shadows ReadOnly Property Rows As New GridRowsInfo(Model) With {.Grid = Me}
        Public ReadOnly Property Selections As New GridSelections(Me)
        Public ReadOnly Property TableStyle As New GridStyleInfo
        Public Property HScrollPixel As Boolean
        Public Property VScrollPixel As Boolean
        Public Property NumberedColHeaders As Boolean
        Public Property NumberedRowHeaders As Boolean
        Public ReadOnly Property Cols As New GridColsInfo(Model) With {.Grid = Me}
        Public ReadOnly Property ColWidthEntries As New GridColWidthCollection(Model.ColWidths)
        Public ReadOnly Property RowHeightEntries As New GridRowHeightCollection(Model.RowHeights)
        Public ReadOnly Property CellModels As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Public Property SerializeCellsBehavior As GridSerializeCellsBehavior
        Public Property ShowCurrentCellBorderBehavior As GridShowCurrentCellBorder
        Public Property ResizeRowsBehavior As GridResizeCellsBehavior
        Public Property AccelerateScrolling As Syncfusion.Windows.Forms.AccelerateScrollingBehavior
        Public Property ShouldSynchronizeCurrentCell As Boolean
        Public Property ColorStyles As Syncfusion.Windows.Forms.ColorStyles
        Public Property GridOfficeScrollBars As Syncfusion.Windows.Forms.OfficeScrollBars
        Public Property Office2016ScrollBarsColorScheme As Syncfusion.Windows.Forms.ScrollBarOffice2016ColorScheme
        Public Property Office2016ScrollBars As Boolean
        Public Property SmartSizeBox As Boolean
        Public Property UseRightToLeftCompatibleTextBox As Boolean
        Public Property OptimizeInsertRemoveCells As Boolean
        Public Property SmoothMouseWheelScrolling As Boolean
        Public Property ThemeName As String = ""
        Public Property MetroScrollBars As Boolean
        Public Property HScrollIncrement As Integer
        Private _vScroll As GridScrollbarMode
        Private _hScroll As GridScrollbarMode
        Private _allowSelection As GridSelectionFlags = GridSelectionFlags.Any

        ' A bar Disabled is not shown; the others are.
        Public Property VScrollBehavior As GridScrollbarMode
            Get
                Return _vScroll
            End Get
            Set(value As GridScrollbarMode)
                _vScroll = value
                ShowScrollBars()
            End Set
        End Property

        Public Property HScrollBehavior As GridScrollbarMode
            Get
                Return _hScroll
            End Get
            Set(value As GridScrollbarMode)
                _hScroll = value
                ShowScrollBars()
            End Set
        End Property

        Private Sub ShowScrollBars()
            Dim v = _vScroll <> GridScrollbarMode.Disabled, h = _hScroll <> GridScrollbarMode.Disabled
            ScrollBars = If(v AndAlso h, System.Windows.Forms.ScrollBars.Both, If(v, System.Windows.Forms.ScrollBars.Vertical, If(h, System.Windows.Forms.ScrollBars.Horizontal, System.Windows.Forms.ScrollBars.None)))
        End Sub

        ' With None the user selects nothing; without Multiple (or Any) one cell at a time.
        Public Property AllowSelection As GridSelectionFlags
            Get
                Return _allowSelection
            End Get
            Set(value As GridSelectionFlags)
                _allowSelection = value
                MultiSelect = value = GridSelectionFlags.Any OrElse (value And GridSelectionFlags.Multiple) <> 0
                If value = GridSelectionFlags.None Then ClearSelection()
            End Set
        End Property

        Public Property DefaultRowHeight As Integer
            Get
                Return Model.RowHeights.DefaultSize
            End Get
            Set(value As Integer)
                Model.RowHeights.DefaultSize = value
                ShowModel()
            End Set
        End Property

        Public Property DefaultColWidth As Integer
            Get
                Return Model.ColWidths.DefaultSize
            End Get
            Set(value As Integer)
                Model.ColWidths.DefaultSize = value
                ShowModel()
            End Set
        End Property

        Public Property GridLineColor As System.Drawing.Color
            Get
                Return Model.Properties.GridLineColor
            End Get
            Set(value As System.Drawing.Color)
                Model.Properties.GridLineColor = value
                GridColor = value
            End Set
        End Property

        Public ReadOnly Property GridBounds As System.Drawing.Rectangle
            Get
                Return DisplayRectangle
            End Get
        End Property

        Public ReadOnly Property HScrollBar As Syncfusion.Windows.Forms.ScrollBarWrapper
            Get
                Return New Syncfusion.Windows.Forms.ScrollBarWrapper(HorizontalScrollBar)
            End Get
        End Property

        Public Function GetRowHidden(row As Integer) As Boolean
            Return Model.HideRows(row)
        End Function

        Public Sub UpdateScrollBars()
            PerformLayout()
        End Sub

        ' The cell under a point of the control; False (and -1, -1) off the cells.
        Public Function PointToRowCol(pt As System.Drawing.Point, ByRef rowIndex As Integer, ByRef colIndex As Integer) As Boolean
            Dim h = HitTest(pt.X, pt.Y)
            rowIndex = h.RowIndex + 1 : colIndex = h.ColumnIndex + 1
            If h.RowIndex < 0 OrElse h.ColumnIndex < 0 Then rowIndex = -1 : colIndex = -1 : Return False
            Return True
        End Function

        ' Writes the values of a table (rows by columns, a DataTable or a 2-D array) into the cells of the range.
        Public Sub PopulateValues(range As GridRangeInfo, data As Object)
            Dim t = TryCast(data, DataTable)
            Dim a = TryCast(data, Array)
            For r As Integer = range.Top To Math.Min(range.Bottom, Model.RowCount)
                For c As Integer = range.Left To Math.Min(range.Right, Model.ColCount)
                    Dim i = r - range.Top, j = c - range.Left
                    If t IsNot Nothing AndAlso i < t.Rows.Count AndAlso j < t.Columns.Count Then
                        Model(r, c).CellValue = t.Rows(i)(j)
                    ElseIf a IsNot Nothing AndAlso a.Rank = 2 AndAlso i <= a.GetUpperBound(0) AndAlso j <= a.GetUpperBound(1) Then
                        Model(r, c).CellValue = a.GetValue(i, j)
                    End If
                Next
            Next
            ShowModel()
        End Sub
        Private updating As Integer

        Public Shadows Property VScroll As Boolean
            Get
                Return VerticalScrollBar.Visible
            End Get
            Set(value As Boolean)
                VScrollBehavior = If(value, GridScrollbarMode.Automatic, GridScrollbarMode.Disabled)
            End Set
        End Property

        Public Sub SetRowHeight(first As Integer, last As Integer, height As Integer)
            For i As Integer = first To last
                Model.RowHeights(i) = height
            Next
            ShowModel()
        End Sub

        Public Function GetRowHeight(row As Integer) As Integer
            Return Model.RowHeights(row)
        End Function

        Public Sub SetRowHidden(first As Integer, last As Integer, hide As Boolean)
            Model.HideRows.SetRange(first, last, hide)
            ShowModel()
        End Sub

        Public Sub SetColWidth(first As Integer, last As Integer, width As Integer)
            Model.ColWidths.SetRange(first, last, width)
            ShowModel()
        End Sub

        ' The first row shown at the top (model numbering, from 1).
        Public Property TopRowIndex As Integer
            Get
                Return Math.Max(0, FirstDisplayedScrollingRowIndex) + 1
            End Get
            Set(value As Integer)
                If value >= 1 AndAlso value <= MyBase.RowCount Then FirstDisplayedScrollingRowIndex = value - 1
            End Set
        End Property

        ' The area the cells of a range take: as wide as its shown columns, as high as its shown rows.
        Public Function RangeInfoToRectangle(range As GridRangeInfo) As System.Drawing.Rectangle
            Dim w = 0, h = 0
            For c As Integer = Math.Max(1, range.Left) To Math.Min(range.Right, Model.ColCount)
                If Not Model.HideCols(c) Then w += Model.ColWidths(c)
            Next
            For r As Integer = Math.Max(1, range.Top) To Math.Min(range.Bottom, Model.RowCount)
                If Not Model.HideRows(r) Then h += Model.RowHeights(r)
            Next
            Return New System.Drawing.Rectangle(0, 0, w, h)
        End Function

        Public Sub SetColHidden(first As Integer, last As Integer, hide As Boolean)
            Model.HideCols.SetRange(first, last, hide)
            ShowModel()
        End Sub

        ' Changes between BeginUpdate and EndUpdate are shown once, at the end.
        Public Sub BeginUpdate()
            updating += 1
        End Sub

        Public Sub EndUpdate()
            updating -= 1
            If updating = 0 Then ShowModel()
        End Sub
        Public ReadOnly Property GridCells As New GridCellInfoCollection(Model)
        Public Property ActiveGridView As GridControl
        Public Property ActivateCurrentCellBehavior As GridCellActivateAction
        Public Property AllowDragSelectedCols As Boolean
        Public Property AllowDragSelectedRows As Boolean
        Public Property AlphaBlendSelectionColor As System.Drawing.Color
        Public Property ControllerOptions As GridControllerOptions
        Public Property DefaultGridBorderStyle As GridBorderStyle
        Public Property EnterKeyBehavior As GridDirectionType
        Public Property FloatCellsMode As GridFloatCellsMode
        Public Property GridVisualStyles As GridVisualStyles
        Public Property HorizontalThumbTrack As Boolean
        Public Property VerticalThumbTrack As Boolean
        Public Property ListBoxSelectionMode As System.Windows.Forms.SelectionMode
        Public Property OptimizeDrawBackground As Boolean
        Public Property ShowDisabledGridAsGray As Boolean
        Public Property ThemesEnabled As Boolean

        Public Property ShowColumnHeaders As Boolean
            Get
                Return Model.Properties.ColHeaders
            End Get
            Set(value As Boolean)
                Model.Properties.ColHeaders = value
                ShowModel()
            End Set
        End Property

        Public Property ShowRowHeaders As Boolean
            Get
                Return Model.Properties.RowHeaders
            End Get
            Set(value As Boolean)
                Model.Properties.RowHeaders = value
                ShowModel()
            End Set
        End Property

        Public Sub ResetColWidthEntries()
            Model.ColWidths.ResetRange()
        End Sub

        Public Sub ResetRowHeightEntries()
            Model.RowHeights.ResetRange()
        End Sub

        Public Sub New()
            Model.CurrentCell.Grid = Me
            VirtualMode = True
            AllowUserToAddRows = False
            ' a binding context of its own: the form's, made when a combo cell's list is first read, would rebind the grid and end the edit begun
            BindingContext = New System.Windows.Forms.BindingContext
            AddHandler Model.Changed, Sub() ShowModel()
            AddHandler Model.TestoCambiato, Sub() If updating = 0 Then Invalidate()
        End Sub

        Public Shadows Property RowCount As Integer
            Get
                Return Model.RowCount
            End Get
            Set(value As Integer)
                Model.RowCount = value
            End Set
        End Property

        Public Property ColCount As Integer
            Get
                Return Model.ColCount
            End Get
            Set(value As Integer)
                Model.ColCount = value
            End Set
        End Property

        Default Public Shadows Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Return Model(row, col)
            End Get
            ' A cell set from another style takes a copy of it.
            Set(value As GridStyleInfo)
                Model.SetCell(row, col, New GridStyleInfo(value))
                Invalidate()
            End Set
        End Property

        ' Shows the model: row and column headers (unless turned off or hidden), columns (hidden ones not) with their widths, rows with their heights, the controls cells hold over their rows.
        Private Sub ShowModel()
            If updating > 0 Then Return
            ' the rows shown stay, with the current cell and the edit in it, as the real grid keeps them, unless the columns change
            If ColumnCount <> Model.ColCount Then MyBase.RowCount = 0
            ColumnCount = Model.ColCount
            RowHeadersVisible = Model.Properties.RowHeaders AndAlso Not Model.HideCols(0)
            ColumnHeadersVisible = Model.Properties.ColHeaders AndAlso Not Model.HideRows(0)
            For c As Integer = 1 To Model.ColCount
                MostraCombo(c)
                Columns(c - 1).HeaderText = Model(0, c).Text
                Columns(c - 1).Visible = Not Model.HideCols(c)
                Columns(c - 1).Width = Math.Max(Columns(c - 1).MinimumWidth, Model.ColWidths(c))
            Next
            ' a grid without columns holds no rows yet (the rows come once the columns are set)
            MyBase.RowCount = If(ColumnCount > 0, Model.RowCount, 0)
            For r As Integer = 1 To MyBase.RowCount
                MyBase.Rows(r - 1).Height = Math.Max(2, Model.RowHeights(r))
                MyBase.Rows(r - 1).Visible = Not Model.HideRows(r)
            Next
            Dim hosted As New List(Of System.Windows.Forms.Control)
            For Each c As GridCellInfo In Model.GetCells()
                If c.StyleInfo.Control Is Nothing OrElse c.Row < 1 OrElse c.Row > MyBase.RowCount Then Continue For
                hosted.Add(c.StyleInfo.Control)
                If Not Controls.Contains(c.StyleInfo.Control) Then Controls.Add(c.StyleInfo.Control)
                Dim b As System.Drawing.Rectangle = GetRowDisplayRectangle(c.Row - 1, False)
                c.StyleInfo.Control.Bounds = New System.Drawing.Rectangle(b.Left, b.Top, DisplayRectangle.Width, MyBase.Rows(c.Row - 1).Height)
            Next
            For Each k As System.Windows.Forms.Control In Controls.OfType(Of System.Windows.Forms.Control).ToList()
                If k.GetType().Assembly IsNot GetType(System.Windows.Forms.Control).Assembly AndAlso Not hosted.Contains(k) Then Controls.Remove(k)
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            e.Value = TestoCombo(e.ColumnIndex + 1, Model(e.RowIndex + 1, e.ColumnIndex + 1).Text)
            MyBase.OnCellValueNeeded(e)
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            Dim testo = ValoreCombo(e.ColumnIndex + 1, If(e.Value Is Nothing, "", e.Value.ToString()))
            Model.CommandStack.Registra(Model(e.RowIndex + 1, e.ColumnIndex + 1), e.RowIndex + 1, e.ColumnIndex + 1, testo)
            Model(e.RowIndex + 1, e.ColumnIndex + 1).Text = testo
            MyBase.OnCellValuePushed(e)
        End Sub

        ' Grid events: rows and columns are counted from the headers (0), so a cell of the view is one more each way.
        Protected Overrides Function SetCurrentCellAddressCore(columnIndex As Integer, rowIndex As Integer, setAnchorCellAddress As Boolean, validateCurrentCell As Boolean, throughMouseClick As Boolean) As Boolean
            If columnIndex >= 0 AndAlso rowIndex >= 0 Then
                Dim q As New GridQueryNextCurrentCellPositionEventArgs(rowIndex + 1, columnIndex + 1)
                RaiseEvent QueryNextCurrentCellPosition(Me, q)
                If q.Handled Then
                    If Not q.Result Then Return False
                    rowIndex = q.RowIndex - 1 : columnIndex = q.ColIndex - 1
                End If
                Dim m As New GridCurrentCellMovingEventArgs(rowIndex + 1, columnIndex + 1)
                RaiseEvent CurrentCellMoving(Me, m)
                If m.Cancel Then Return False
                CellaCombo(rowIndex + 1, columnIndex + 1)
            End If
            If Not MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick) Then Return False
            If columnIndex >= 0 AndAlso rowIndex >= 0 Then
                Model.CurrentCell.MoveTo(rowIndex + 1, columnIndex + 1)
                ' the cell made active is the one moved to
                RaiseEvent CurrentCellActivated(Me, EventArgs.Empty)
                RaiseEvent CurrentCellMoved(Me, New GridCurrentCellMovedEventArgs(rowIndex + 1, columnIndex + 1))
            ElseIf RowCount = 0 Then
                ' no row left to hold it (the rows all gone): no current cell, as on a new grid
                Model.CurrentCell.SetPositionNoActivate(0, 0)
            End If
            Return True
        End Function

        Protected Overrides Sub SetSelectedCellCore(columnIndex As Integer, rowIndex As Integer, selected As Boolean)
            If selected AndAlso columnIndex >= 0 AndAlso rowIndex >= 0 Then
                Dim a As New GridSelectionChangingEventArgs(GridRangeInfo.Cell(rowIndex + 1, columnIndex + 1), GridSelectionReason.SelectRange)
                RaiseEvent SelectionChanging(Me, a)
                If a.Cancel Then Return
            End If
            MyBase.SetSelectedCellCore(columnIndex, rowIndex, selected)
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            MyBase.OnSelectionChanged(e)
            Dim c = MyBase.CurrentCell
            Dim r = If(c Is Nothing, GridRangeInfo.Table(), GridRangeInfo.Cell(c.RowIndex + 1, c.ColumnIndex + 1))
            RaiseEvent SelectionChanged(Me, New GridSelectionChangedEventArgs(r, GridSelectionReason.SelectRange))
        End Sub

        Protected Overrides Sub OnCellBeginEdit(e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
            Dim a As New GridCurrentCellActivatingEventArgs(e.RowIndex + 1, e.ColumnIndex + 1)
            RaiseEvent CurrentCellActivating(Me, a)
            ' a Static or read-only cell takes no typing
            Dim cella = Model(e.RowIndex + 1, e.ColumnIndex + 1)
            e.Cancel = e.Cancel OrElse a.Cancel OrElse CasellaDiSpunta(e.RowIndex + 1, e.ColumnIndex + 1) OrElse String.Equals(cella.CellType, GridCellTypeName.Static, StringComparison.OrdinalIgnoreCase) OrElse cella.[ReadOnly]
            If Not e.Cancel Then e.Cancel = AvviaModifica()
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent CurrentCellEditingComplete(Me, EventArgs.Empty)
        End Sub

        ' Keys typed in the cell's editor reach CurrentCellKeyPress; a combo editor opens its list, and closing it raises CurrentCellCloseDropDown.
        Protected Overrides Sub OnEditingControlShowing(e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
            Dim combo = TryCast(e.Control, System.Windows.Forms.ComboBox)
            If combo IsNot Nothing Then RiempiCombo(combo, CurrentCellAddress.Y + 1, CurrentCellAddress.X + 1)
            MyBase.OnEditingControlShowing(e)
            RemoveHandler e.Control.KeyPress, AddressOf EditorKeyPress
            AddHandler e.Control.KeyPress, AddressOf EditorKeyPress
            If combo IsNot Nothing Then
                RemoveHandler combo.DropDownClosed, AddressOf EditorDropDownClosed
                AddHandler combo.DropDownClosed, AddressOf EditorDropDownClosed
                ApriElenco(combo)
            End If
        End Sub

        Private Sub EditorKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
            RaiseEvent CurrentCellKeyPress(Me, e)
        End Sub

        Private Sub EditorDropDownClosed(sender As Object, e As EventArgs)
            RaiseEvent CurrentCellCloseDropDown(Me, New Syncfusion.Windows.Forms.PopupClosedEventArgs(Syncfusion.Windows.Forms.PopupCloseType.Done))
        End Sub

        ' Delete clears the current cell unless a CurrentCellDeleting handler cancels it.
        Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
            If e.KeyCode = System.Windows.Forms.Keys.Delete AndAlso CurrentCell IsNot Nothing AndAlso Not IsCurrentCellInEditMode Then
                Dim c As New System.ComponentModel.CancelEventArgs()
                RaiseEvent CurrentCellDeleting(Me, c)
                If c.Cancel Then
                    e.Handled = True
                    Return
                End If
            End If
            If e.Control AndAlso e.KeyCode = System.Windows.Forms.Keys.V AndAlso Not IsCurrentCellInEditMode AndAlso IncollaDaAppunti() Then
                e.Handled = True
                Return
            End If
            If e.Control AndAlso (e.KeyCode = System.Windows.Forms.Keys.C OrElse e.KeyCode = System.Windows.Forms.Keys.X) AndAlso Not IsCurrentCellInEditMode AndAlso CopiaTaglia(e.KeyCode = System.Windows.Forms.Keys.X) Then
                e.Handled = True
                Return
            End If
            If MyBase.CurrentCell IsNot Nothing Then RaiseEvent CurrentCellKeyDown(Me, e)
            If Not e.Handled Then MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
            RaiseEvent CurrentCellKeyPress(Me, e)
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Function ProcessKeyPreview(ByRef m As System.Windows.Forms.Message) As Boolean
            If EditingControl IsNot Nothing Then
                Dim a As New GridCurrentCellControlKeyMessageEventArgs(m)
                RaiseEvent CurrentCellControlKeyMessage(Me, a)
                If a.Handled Then Return a.Result
            End If
            Return MyBase.ProcessKeyPreview(m)
        End Function

        Protected Overrides Sub OnCellClick(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, New GridCellClickEventArgs(e.RowIndex + 1, e.ColumnIndex + 1, Nothing))
            If CasellaDiSpunta(e.RowIndex + 1, e.ColumnIndex + 1) Then CliccaSpunta(e.RowIndex + 1, e.ColumnIndex + 1)
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            RaiseEvent CellDoubleClick(Me, New GridCellClickEventArgs(e.RowIndex + 1, e.ColumnIndex + 1, Nothing))
        End Sub

        Protected Overrides Sub OnCellContentClick(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellContentClick(e)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso String.Equals(Model(e.RowIndex + 1, e.ColumnIndex + 1).CellType, "PushButton", StringComparison.OrdinalIgnoreCase) Then
                RaiseEvent CellButtonClicked(Me, New GridCellButtonClickedEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
            End If
        End Sub

        Protected Overrides Sub OnCellPainting(e As System.Windows.Forms.DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled Then Return
            Dim parts = System.Windows.Forms.DataGridViewPaintParts.All
            If MyBase.CurrentCell IsNot Nothing AndAlso MyBase.CurrentCell.RowIndex = e.RowIndex AndAlso MyBase.CurrentCell.ColumnIndex = e.ColumnIndex Then
                Dim b As New GridDrawCurrentCellBorderEventArgs()
                RaiseEvent DrawCurrentCellBorder(Me, b)
                If b.Cancel Then parts = parts And Not System.Windows.Forms.DataGridViewPaintParts.Focus
            End If
            parts = ChiediDisegno(e.Graphics, e.CellBounds, e.RowIndex + 1, e.ColumnIndex + 1, parts)
            Dim spunta = CasellaDiSpunta(e.RowIndex + 1, e.ColumnIndex + 1)
            If spunta Then parts = parts And Not System.Windows.Forms.DataGridViewPaintParts.ContentForeground
            Dim primo As System.Drawing.Point
            Dim area = AreaCoperta(e.RowIndex + 1, e.ColumnIndex + 1, e.CellBounds, primo)
            Dim intestazione = If(e.ColumnIndex < 0 AndAlso e.RowIndex >= 0, Model(e.RowIndex + 1, 0).Text, "")
            If area.HasValue Then parts = parts And Not (System.Windows.Forms.DataGridViewPaintParts.ContentForeground Or System.Windows.Forms.DataGridViewPaintParts.Border)
            If intestazione <> "" Then parts = parts And Not System.Windows.Forms.DataGridViewPaintParts.ContentForeground
            ' the cell's content is drawn within the cell (a combo cell's long text would run on past it)
            Dim stato = e.Graphics.Save()
            e.Graphics.IntersectClip(e.CellBounds)
            e.Paint(e.ClipBounds, parts)
            If area.HasValue Then DisegnaCoperta(e, area.Value, primo)
            If intestazione <> "" Then DisegnaIntestazioneRiga(e, intestazione)
            e.Graphics.Restore(stato)
            If spunta Then DisegnaSpunta(e.Graphics, e.CellBounds, e.RowIndex + 1, e.ColumnIndex + 1)
            e.Handled = True
            RaiseEvent CellDrawn(Me, New GridDrawCellEventArgs(e.Graphics, e.CellBounds, e.RowIndex + 1, e.ColumnIndex + 1))
            DisegnaCornice(e.Graphics, e.CellBounds, e.RowIndex + 1, e.ColumnIndex + 1)
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
            Dim a As New GridCurrentCellErrorMessageEventArgs(e.Exception.Message)
            RaiseEvent CurrentCellErrorMessage(Me, a)
            MyBase.OnDataError(displayErrorDialogIfNoHandler AndAlso Not a.Cancel, e)
        End Sub

        Protected Overrides Sub OnCellValidating(e As System.Windows.Forms.DataGridViewCellValidatingEventArgs)
            Dim a As New System.ComponentModel.CancelEventArgs()
            RaiseEvent CurrentCellValidating(Me, a)
            e.Cancel = a.Cancel
            ' A typed text the column's value type or range refuses stays in the cell; CurrentCellErrorMessage gets the
            ' column's message, which the grid shows unless a handler cancels it.
            If Not e.Cancel AndAlso IsCurrentCellInEditMode AndAlso ValoreRifiutato(e.ColumnIndex + 1, If(e.FormattedValue, "").ToString()) Then
                e.Cancel = True
                Dim m As New GridCurrentCellErrorMessageEventArgs(Model.ColStyle(e.ColumnIndex + 1).ValidateValue.ErrorMessage)
                RaiseEvent CurrentCellErrorMessage(Me, m)
                If Not m.Cancel Then System.Windows.Forms.MessageBox.Show(m.Text)
            End If
            MyBase.OnCellValidating(e)
        End Sub

        ' True when the column keeps numbers and the text is none (with StrictValueType) or lies outside ValidateValue's range.
        Private Function ValoreRifiutato(col As Integer, testo As String) As Boolean
            Dim s = Model.ColStyle(col)
            If testo = "" OrElse s.CellValueType Is Nothing OrElse s.CellValueType Is GetType(String) Then Return False
            Dim v As Double
            If Not Double.TryParse(testo, v) Then Return s.StrictValueType
            Return s.ValidateValue.IsOutside(testo)
        End Function

        Protected Overrides Sub OnCellMouseEnter(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellMouseEnter(e)
            RaiseEvent CellMouseHoverEnter(Me, New GridCellMouseEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
        End Sub

        Protected Overrides Sub OnCellMouseLeave(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellMouseLeave(e)
            RaiseEvent CellMouseHoverLeave(Me, New GridCellMouseEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
        End Sub

        Protected Overrides Sub OnCellValidated(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            RaiseEvent CurrentCellValidated(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
