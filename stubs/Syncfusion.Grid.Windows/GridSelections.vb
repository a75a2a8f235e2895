' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelections: the selected cells of a grid (model rows and columns).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridSelections
        Private ReadOnly owner As GridControl

        Public Sub New(owner As GridControl)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.SelectedCells.Count
            End Get
        End Property

        Public Sub Clear()
            owner.ClearSelection()
        End Sub

        Public Sub Add(range As GridRangeInfo)
            Dim v As System.Windows.Forms.DataGridView = owner
            For r As Integer = Math.Max(1, range.Top) To Math.Min(range.Bottom, v.RowCount)
                For c As Integer = Math.Max(1, range.Left) To Math.Min(range.Right, v.ColumnCount)
                    v.Rows(r - 1).Cells(c - 1).Selected = True
                Next
            Next
        End Sub

        ' The range becomes (select) or stops being selected.
        Public Sub SelectRange(range As GridRangeInfo, [select] As Boolean)
            If [select] Then Add(range) : Return
            Dim v As System.Windows.Forms.DataGridView = owner
            For r As Integer = Math.Max(1, range.Top) To Math.Min(range.Bottom, v.RowCount)
                For c As Integer = Math.Max(1, range.Left) To Math.Min(range.Right, v.ColumnCount)
                    v.Rows(r - 1).Cells(c - 1).Selected = False
                Next
            Next
        End Sub

        ' Fills list with the selected cells, or with the current cell when none is selected and considerCurrentCell.
        Public Function GetSelectedRanges(ByRef list As GridRangeInfoList, considerCurrentCell As Boolean) As Boolean
            list = New GridRangeInfoList
            For Each c As System.Windows.Forms.DataGridViewCell In owner.SelectedCells
                list.Add(GridRangeInfo.Cell(c.RowIndex + 1, c.ColumnIndex + 1))
            Next
            If list.Count = 0 AndAlso considerCurrentCell AndAlso owner.CurrentCell.RowIndex > 0 Then list.Add(owner.CurrentCell.RangeInfo)
            Return list.Count > 0
        End Function

        Public ReadOnly Property Ranges As GridRangeInfoList
            Get
                Dim l As New GridRangeInfoList
                For Each c As System.Windows.Forms.DataGridViewCell In owner.SelectedCells
                    l.Add(GridRangeInfo.Cell(c.RowIndex + 1, c.ColumnIndex + 1))
                Next
                If l.Count = 0 Then l.Add(owner.CurrentCell.RangeInfo)
                Return l
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As GridRangeInfo
            Get
                Return If(index < Ranges.Count, Ranges(index), Nothing)
            End Get
        End Property
    End Class
End Namespace
