' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellErrorMessageEventArgs: a value the current cell refused; Cancel keeps the grid's own message from showing.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellErrorMessageEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public ReadOnly Property Text As String

        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class
End Namespace
