' Stand-in for TXTextControl.TableCellCollection: the cells of a table by row and column (1-based).
Namespace TXTextControl
    Public Class TableCellCollection
        Private ReadOnly table As Table

        Friend Sub New(t As Table)
            table = t
        End Sub

        Public Function GetItem(row As Integer, column As Integer) As TableCell
            Dim s, l As Integer
            If Not table.CellRange(row, column, s, l) Then Return Nothing
            Return New TableCell(table, row, column)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return table.Grid().Sum(Function(r) r.Length)
            End Get
        End Property
    End Class
End Namespace
