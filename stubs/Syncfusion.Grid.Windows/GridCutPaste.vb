' Stand-in for Syncfusion.Windows.Forms.Grid.GridCutPaste: copying cells of a model and pasting them at the current cell.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCutPaste
        Private Shared copied As List(Of Tuple(Of Integer, Integer, String))
        Private ReadOnly model As GridModel

        Public Sub New(model As GridModel)
            Me.model = model
        End Sub

        ' Keeps the texts of the ranges, relative to their top-left cell; the stand-in keeps them in the program, not on the clipboard.
        Public Function CopyCellsToClipboard(ranges As GridRangeInfoList, byValue As Boolean) As Boolean
            copied = New List(Of Tuple(Of Integer, Integer, String))
            For Each r In ranges
                For i As Integer = r.Top To Math.Min(r.Bottom, model.RowCount)
                    For j As Integer = r.Left To Math.Min(r.Right, model.ColCount)
                        copied.Add(Tuple.Create(i - r.Top, j - r.Left, model(i, j).Text))
                    Next
                Next
            Next
            Return True
        End Function

        Public Function Paste() As Boolean
            If copied Is Nothing Then Return False
            For Each c In copied
                model(model.CurrentCell.RowIndex + c.Item1, model.CurrentCell.ColIndex + c.Item2).Text = c.Item3
            Next
            Return True
        End Function

        ' What copy and paste carry (texts, styles ...); the stand-in always carries the texts.
        Public Property ClipboardFlags As GridDragDropFlags = GridDragDropFlags.Text Or GridDragDropFlags.Styles
    End Class
End Namespace
