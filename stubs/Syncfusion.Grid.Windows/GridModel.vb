' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel: the cells of a grid. Row 0 and column 0 are the headers; data rows and columns count from 1.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModel
        Private ReadOnly _cells As New Dictionary(Of Long, GridStyleInfo)
        Private _rowCount As Integer
        Private _colCount As Integer

        Public Event Changed As EventHandler

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(value As Integer)
                _rowCount = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property ColCount As Integer
            Get
                Return _colCount
            End Get
            Set(value As Integer)
                _colCount = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ' The cell at (row, col); a cell never set reads as empty and is kept once read.
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As GridStyleInfo
            Get
                Dim key As Long = CLng(row) << 32 Or CUInt(col)
                Dim cell As GridStyleInfo = Nothing
                If Not _cells.TryGetValue(key, cell) Then
                    cell = New GridStyleInfo
                    _cells(key) = cell
                End If
                Return cell
            End Get
        End Property
    End Class
End Namespace
