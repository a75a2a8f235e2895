' Stand-in for Syncfusion.Windows.Forms.Grid.GridControl (continued): the cell frame drawn by the caller, pasting text from the clipboard
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl

        Public Event DrawCellFrameAppearance As EventHandler(Of GridDrawCellBackgroundEventArgs)
        Public Event ClipboardPaste As EventHandler(Of GridCutPasteEventArgs)
        Public Event PasteCellText As EventHandler(Of GridPasteCellTextEventArgs)

        ' The styles the designer gives to ranges, kept as set.
        Public ReadOnly Property RangeStyles As New List(Of GridRangeStyle)

        ' After a cell is painted: the handler may draw its own frame over it.
        Private Sub DisegnaCornice(g As System.Drawing.Graphics, bounds As System.Drawing.Rectangle, row As Integer, col As Integer)
            If row < 1 OrElse col < 1 Then Return
            Dim st As GridStyleInfo = Model(row, col)
            st.CellIdentity = New GridStyleInfoIdentity(row, col)
            RaiseEvent DrawCellFrameAppearance(Me, New GridDrawCellBackgroundEventArgs(g, bounds, st))
        End Sub

        ' Ctrl+V: ClipboardPaste first; unless a handler took it, the clipboard's tab/line separated text goes into the cells
        ' from the current cell on, each cell asking PasteCellText, which may cancel it.
        Private Function IncollaDaAppunti() As Boolean
            Dim a As New GridCutPasteEventArgs()
            RaiseEvent ClipboardPaste(Me, a)
            If a.Handled Then Return a.Result
            If Not System.Windows.Forms.Clipboard.ContainsText() OrElse MyBase.CurrentCell Is Nothing Then Return False
            Dim r0 As Integer = MyBase.CurrentCell.RowIndex + 1, c0 As Integer = MyBase.CurrentCell.ColumnIndex + 1
            Dim righe() As String = System.Windows.Forms.Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For i As Integer = 0 To righe.Length - 1
                Dim celle() As String = righe(i).Split(ChrW(9))
                For j As Integer = 0 To celle.Length - 1
                    If r0 + i > Model.RowCount OrElse c0 + j > Model.ColCount Then Continue For
                    Dim p As New GridPasteCellTextEventArgs(celle(j), r0 + i, c0 + j)
                    RaiseEvent PasteCellText(Me, p)
                    If Not p.Cancel Then Model(r0 + i, c0 + j).Text = p.Text
                Next
            Next
            Invalidate()
            Return True
        End Function

        ' The first column shown at the left (model numbering, from 1).
        Public Property LeftColIndex As Integer
            Get
                Return Math.Max(0, FirstDisplayedScrollingColumnIndex) + 1
            End Get
            Set(value As Integer)
                If value >= 1 AndAlso value <= MyBase.ColumnCount Then FirstDisplayedScrollingColumnIndex = value - 1
            End Set
        End Property

        ' A grid only to look at: its cells are not edited.
        Public Property BrowseOnly As Boolean
            Get
                Return [ReadOnly]
            End Get
            Set(value As Boolean)
                [ReadOnly] = value
            End Set
        End Property
    End Class
End Namespace
