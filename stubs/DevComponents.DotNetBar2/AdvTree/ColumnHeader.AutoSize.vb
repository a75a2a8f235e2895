' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): AutoSize, which makes the column as wide as its
' header and the widest cell text in it (not below MinimumWidth), and Image, the picture the header shows (kept).
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property Image As System.Drawing.Image

        Public Sub AutoSize()
            If AdvTree Is Nothing Then Return
            Dim i As Integer = AdvTree.Columns.IndexOf(Me)
            Dim w As Integer = System.Windows.Forms.TextRenderer.MeasureText(If(Text, ""), AdvTree.Font).Width
            Dim pending As New Stack(Of Node)
            For Each n As Node In AdvTree.Nodes
                pending.Push(n)
            Next
            While pending.Count > 0
                Dim n As Node = pending.Pop()
                If i >= 0 AndAlso i < n.Cells.Count Then
                    w = Math.Max(w, System.Windows.Forms.TextRenderer.MeasureText(If(n.Cells(i).Text, ""), AdvTree.Font).Width)
                End If
                For Each c As Node In n.Nodes
                    pending.Push(c)
                Next
            End While
            Width.Absolute = Math.Max(w + 8, MinimumWidth)
        End Sub
    End Class
End Namespace
