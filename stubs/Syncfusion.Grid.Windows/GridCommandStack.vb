' Stand-in for Syncfusion.Windows.Forms.Grid.GridCommandStack: the undo stack of a grid.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCommandStack
        Public Property Enabled As Boolean = True

        ' Edits typed into cells, newest on top: Undo puts the old text back, Redo the new one.
        Public ReadOnly Property UndoStack As New Stack(Of GridCellTextCommand)
        Public ReadOnly Property RedoStack As New Stack(Of GridCellTextCommand)

        Friend Sub Registra(cella As GridStyleInfo, riga As Integer, colonna As Integer, nuovo As String)
            If Not Enabled OrElse cella.Text = nuovo Then Exit Sub
            UndoStack.Push(New GridCellTextCommand(cella, riga, colonna, cella.Text, nuovo))
            RedoStack.Clear()
        End Sub

        Public Sub Undo()
            If UndoStack.Count = 0 Then Exit Sub
            Dim c = UndoStack.Pop()
            c.Cella.Text = c.Vecchio
            RedoStack.Push(c)
        End Sub

        Public Sub Redo()
            If RedoStack.Count = 0 Then Exit Sub
            Dim c = RedoStack.Pop()
            c.Cella.Text = c.Nuovo
            UndoStack.Push(c)
        End Sub
    End Class
End Namespace
