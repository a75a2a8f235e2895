' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): the ranges selected in the grid that shows the model, and its selections.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Public ReadOnly Property SelectedRanges As GridRangeInfoList
            Get
                Dim l As New GridRangeInfoList
                If CurrentCell.Grid IsNot Nothing Then CurrentCell.Grid.Selections.GetSelectedRanges(l, False)
                Return l
            End Get
        End Property

        ' The selections of the grid that shows the model; Nothing while no grid shows it.
        Public ReadOnly Property Selections As GridSelections
            Get
                Return If(CurrentCell.Grid Is Nothing, Nothing, CurrentCell.Grid.Selections)
            End Get
        End Property
    End Class
End Namespace
