' Stand-in for Syncfusion's GridModel (continued): LoadBinary and the copy a grid takes of a model given to it.
' The binary file (written by GridControl.SaveBinary) keeps the counts and each cell's text and cell type.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Public Shared Function LoadBinary(file As String) As GridModel
            Dim m As New GridModel
            Using r As New IO.BinaryReader(IO.File.OpenRead(file))
                m._rowCount = r.ReadInt32()
                m._colCount = r.ReadInt32()
                Dim n As Integer = r.ReadInt32()
                For i As Integer = 1 To n
                    Dim row As Integer = r.ReadInt32()
                    Dim col As Integer = r.ReadInt32()
                    m.SetCell(row, col, New GridStyleInfo With {.Text = r.ReadString(), .CellType = r.ReadString()})
                Next
            End Using
            Return m
        End Function

        Friend Sub ScriviBinario(file As String)
            Using w As New IO.BinaryWriter(IO.File.Create(file))
                w.Write(_rowCount)
                w.Write(_colCount)
                w.Write(_cells.Count)
                For Each kv In _cells
                    w.Write(CInt(kv.Key >> 32))
                    w.Write(Colonna(kv.Key))
                    w.Write(If(kv.Value.Text, ""))
                    w.Write(If(kv.Value.CellType, ""))
                Next
            End Using
        End Sub

        Friend Sub CopiaDa(altro As GridModel)
            _cells.Clear()
            For Each kv In altro._cells
                _cells(kv.Key) = kv.Value
            Next
            _colCount = altro._colCount
            RowCount = altro._rowCount
        End Sub
    End Class
End Namespace
