' Stand-in for DevComponents.AdvTree.ColumnHeader (continued): sorting the tree's nodes by this column, by the text of
' its cell or by SortComparer (which compares two nodes), in SortDirection.
Namespace DevComponents.AdvTree
    Partial Public Class ColumnHeader
        Public Property SortDirection As eSortDirection = eSortDirection.None
        Public Property SortComparer As System.Collections.IComparer

        Public Sub Sort()
            If AdvTree Is Nothing Then Exit Sub
            Dim indice As Integer = AdvTree.Columns.IndexOf(Me)
            Dim confronto As System.Collections.IComparer = If(SortComparer, New TestoCella(indice))
            Dim verso As Integer = If(SortDirection = eSortDirection.Descending, -1, 1)
            AdvTree.Nodes.Sort(New Verso(confronto, verso))
        End Sub

        Private Class TestoCella
            Implements System.Collections.IComparer
            Private ReadOnly indice As Integer

            Public Sub New(indice As Integer)
                Me.indice = indice
            End Sub

            Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
                Return String.Compare(Testo(x), Testo(y), StringComparison.CurrentCultureIgnoreCase)
            End Function

            Private Function Testo(n As Object) As String
                Dim nodo = TryCast(n, Node)
                If nodo Is Nothing OrElse indice < 0 OrElse indice >= nodo.Cells.Count Then Return ""
                Return nodo.Cells(indice).Text
            End Function
        End Class

        Private Class Verso
            Implements System.Collections.IComparer
            Private ReadOnly confronto As System.Collections.IComparer
            Private ReadOnly segno As Integer

            Public Sub New(confronto As System.Collections.IComparer, segno As Integer)
                Me.confronto = confronto
                Me.segno = segno
            End Sub

            Public Function Compare(x As Object, y As Object) As Integer Implements System.Collections.IComparer.Compare
                Return segno * confronto.Compare(x, y)
            End Function
        End Class

        ' named by part 028 (solar): clicking the header sorts; the editor of the column's cells
        Public Property SortingEnabled As Boolean
        Public Property EditorType As eCellEditorType
    End Class
End Namespace
