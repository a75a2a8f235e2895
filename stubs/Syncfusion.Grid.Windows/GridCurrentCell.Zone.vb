' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCell (continued): validating the value being edited.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridCurrentCell
        ''' <summary>Commits the value being edited into the cell; False when the grid refuses it.</summary>
        Public Function Validate() As Boolean
            Return ConfirmChanges(False)
        End Function
    End Class
End Namespace
