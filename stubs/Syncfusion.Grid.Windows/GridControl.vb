' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl: a DataGridView showing the cells of its GridModel (row 0 and column 0 as headers) and writing edits back to it.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridControl
        Inherits System.Windows.Forms.DataGridView

        Public ReadOnly Property Model As New GridModel

        Public Event CurrentCellValidated As EventHandler
        Public Shadows Event CellClick As EventHandler(Of GridCellClickEventArgs)
        Public Shadows Event CellDoubleClick As EventHandler(Of GridCellClickEventArgs)
        Public Event CurrentCellEditingComplete As EventHandler
        Public Event CurrentCellErrorMessage As EventHandler(Of GridCurrentCellErrorMessageEventArgs)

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
        Public ReadOnly Property BaseStylesMap As GridBaseStylesMap
            Get
                Return Model.BaseStylesMap
            End Get
        End Property
        Public ReadOnly Property CommandStack As GridCommandStack
            Get
                Return Model.CommandStack
            End Get
        End Property
        Public ReadOnly Property RowStyles(row As Integer) As GridStyleInfo
            Get
                Return Model.RowStyle(row)
            End Get
        End Property
        Public ReadOnly Property ColStyles(col As Integer) As GridStyleInfo
            Get
                Return Model.ColStyle(col)
            End Get
        End Property
        Public Shadows ReadOnly Property CurrentCell As GridCurrentCell
            Get
                Return Model.CurrentCell
            End Get
        End Property
        Public Shadows ReadOnly Property Rows As New GridRowsInfo(Model)
        Public ReadOnly Property Selections As New GridSelections(Me)
        Public ReadOnly Property TableStyle As New GridStyleInfo
        Public Property HScrollPixel As Boolean
        Public Property VScrollPixel As Boolean
        Public Property NumberedColHeaders As Boolean
        Public Property NumberedRowHeaders As Boolean
        Public Property VScrollBehavior As GridScrollbarMode
        Private updating As Integer

        Public Shadows ReadOnly Property VScroll As Boolean
            Get
                Return VerticalScrollBar.Visible
            End Get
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
        Public ReadOnly Property GridCells As IEnumerable(Of GridCellInfo)
            Get
                Return Model.GetCells()
            End Get
        End Property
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
                Return ColumnHeadersVisible
            End Get
            Set(value As Boolean)
                ColumnHeadersVisible = value
            End Set
        End Property

        Public Property ShowRowHeaders As Boolean
            Get
                Return RowHeadersVisible
            End Get
            Set(value As Boolean)
                RowHeadersVisible = value
            End Set
        End Property

        Public Sub ResetColWidthEntries()
            Model.ColWidths.ResetRange()
        End Sub

        Public Sub ResetRowHeightEntries()
            Model.RowHeights.ResetRange()
        End Sub

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            AddHandler Model.Changed, Sub() ShowModel()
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

        Default Public Shadows ReadOnly Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Return Model(row, col)
            End Get
        End Property

        ' Shows the model: columns (hidden ones not), rows with their heights, the controls cells hold over their rows.
        Private Sub ShowModel()
            If updating > 0 Then Return
            MyBase.RowCount = 0
            ColumnCount = Model.ColCount
            For c As Integer = 1 To Model.ColCount
                Columns(c - 1).HeaderText = Model(0, c).Text
                Columns(c - 1).Visible = Not Model.HideCols(c)
            Next
            MyBase.RowCount = Model.RowCount
            For r As Integer = 1 To Model.RowCount
                MyBase.Rows(r - 1).Height = Math.Max(2, Model.RowHeights(r))
            Next
            Dim hosted As New List(Of System.Windows.Forms.Control)
            For Each c As GridCellInfo In Model.GetCells()
                If c.StyleInfo.Control Is Nothing OrElse c.Row < 1 OrElse c.Row > Model.RowCount Then Continue For
                hosted.Add(c.StyleInfo.Control)
                If Not Controls.Contains(c.StyleInfo.Control) Then Controls.Add(c.StyleInfo.Control)
                Dim b As System.Drawing.Rectangle = GetRowDisplayRectangle(c.Row - 1, False)
                c.StyleInfo.Control.Bounds = New System.Drawing.Rectangle(b.Left, b.Top, DisplayRectangle.Width, MyBase.Rows(c.Row - 1).Height)
            Next
            For Each k As System.Windows.Forms.Control In Controls.OfType(Of System.Windows.Forms.Control).ToList()
                If k.GetType().Assembly IsNot GetType(System.Windows.Forms.Control).Assembly AndAlso Not hosted.Contains(k) Then Controls.Remove(k)
            Next
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            e.Value = Model(e.RowIndex + 1, e.ColumnIndex + 1).Text
            MyBase.OnCellValueNeeded(e)
        End Sub

        Protected Overrides Sub OnCellValuePushed(e As System.Windows.Forms.DataGridViewCellValueEventArgs)
            Model(e.RowIndex + 1, e.ColumnIndex + 1).Text = If(e.Value Is Nothing, "", e.Value.ToString())
            MyBase.OnCellValuePushed(e)
        End Sub

        Protected Overrides Sub OnCellClick(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            RaiseEvent CellClick(Me, New GridCellClickEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
        End Sub

        Protected Overrides Sub OnCellDoubleClick(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            RaiseEvent CellDoubleClick(Me, New GridCellClickEventArgs(e.RowIndex + 1, e.ColumnIndex + 1))
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent CurrentCellEditingComplete(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
            Dim a As New GridCurrentCellErrorMessageEventArgs(e.Exception.Message)
            RaiseEvent CurrentCellErrorMessage(Me, a)
            MyBase.OnDataError(displayErrorDialogIfNoHandler AndAlso Not a.Cancel, e)
        End Sub

        Protected Overrides Sub OnCellValidated(e As System.Windows.Forms.DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            RaiseEvent CurrentCellValidated(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
