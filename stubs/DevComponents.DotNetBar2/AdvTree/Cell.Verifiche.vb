' Stand-in for DevComponents.AdvTree.Cell (continued): its check box (shown or not, set from code with the action that set it),
' whether it takes input, and the column it sits under.
Namespace DevComponents.AdvTree
    Partial Public Class Cell
        Public Property CheckBoxVisible As Boolean
        Public Property Enabled As Boolean = True
        Public Property CheckBoxAlignment As eCellPartAlignment

        Public Sub SetChecked(value As Boolean, actionSource As eTreeAction)
            Checked = value
        End Sub

        Public ReadOnly Property ColumnHeader As ColumnHeader
            Get
                If Parent Is Nothing OrElse Parent.TreeControl Is Nothing Then Return Nothing
                Dim i = Parent.Cells.IndexOf(Me)
                If i < 0 OrElse i >= Parent.TreeControl.Columns.Count Then Return Nothing
                Return Parent.TreeControl.Columns(i)
            End Get
        End Property
    End Class
End Namespace
