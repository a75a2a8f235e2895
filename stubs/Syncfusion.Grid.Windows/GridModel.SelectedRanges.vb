' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): the ranges selected in the grid that shows the model.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Public ReadOnly Property SelectedRanges As GridRangeInfoList
            Get
                Dim l As New GridRangeInfoList
                If CurrentCell.Grid IsNot Nothing Then CurrentCell.Grid.Selections.GetSelectedRanges(l, False)
                Return l
            End Get
        End Property
    End Class
End Namespace
