' Stand-in for Syncfusion.Windows.Forms.Grid.GridSelections: the selected cells of a grid (model rows and columns).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridSelections
        Private ReadOnly owner As GridControl

        Public Sub New(owner As GridControl)
            Me.owner = owner
        End Sub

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
    End Class
End Namespace
