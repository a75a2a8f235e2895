' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelRowColOperations: the rows or the columns of a grid model, with which are hidden.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridModelRowColOperations
        Public ReadOnly Property Hidden As GridRowColHiddenCollection

        Public Sub New(hidden As GridRowColHiddenCollection)
            Me.Hidden = hidden
        End Sub
    End Class
End Namespace
