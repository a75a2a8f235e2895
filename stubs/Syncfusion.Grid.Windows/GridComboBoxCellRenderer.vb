' Stand-in for Syncfusion.Windows.Forms.Grid.GridComboBoxCellRenderer: the editor of a combo cell, with its drop-down list.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridComboBoxCellRenderer
        Inherits GridTextBoxCellRenderer
        Public ReadOnly Property ListBoxPart As New GridComboBoxListBoxPart
        Public Sub New(grid As GridControl, cell As GridCurrentCell)
            MyBase.New(grid, cell)
            Dim scelte = StyleInfo.ChoiceList
            If scelte IsNot Nothing Then
                For Each v In scelte
                    ListBoxPart.Items.Add(v)
                Next
            End If
        End Sub
    End Class
End Namespace
