' Stand-in for Syncfusion.Windows.Forms.Grid.GridData: the cells of a grid that hold data; a cell never set reads as Nothing.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridData
        Private ReadOnly cells As New Dictionary(Of Long, GridStyleInfo)

        Friend Sub New(model As GridModel)
            RowCount = model.RowCount
            ColCount = model.ColCount
            For Each c In model.GetCells()
                cells(GridModel.Chiave(c.Row, c.Col)) = c.StyleInfo
            Next
        End Sub

        Public ReadOnly Property RowCount As Integer
        Public ReadOnly Property ColCount As Integer

        Default Public ReadOnly Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Dim cell As GridStyleInfo = Nothing
                cells.TryGetValue(GridModel.Chiave(row, col), cell)
                Return cell
            End Get
        End Property
    End Class
End Namespace
