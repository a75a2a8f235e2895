' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): the selections of the grid that shows the model
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        ' Nothing while no grid shows the model.
        Public ReadOnly Property Selections As GridSelections
            Get
                If CurrentCell.Grid Is Nothing Then Return Nothing
                Return CurrentCell.Grid.Selections
            End Get
        End Property
    End Class
End Namespace
