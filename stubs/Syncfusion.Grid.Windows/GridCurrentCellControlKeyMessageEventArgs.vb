' Stand-in for Syncfusion.Windows.Forms.Grid.GridCurrentCellControlKeyMessageEventArgs: a key message of the cell's editing control; Handled with Result replaces its processing.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCurrentCellControlKeyMessageEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property Msg As System.Windows.Forms.Message
        Public Property Handled As Boolean
        Public Property Result As Boolean

        Public Sub New(msg As System.Windows.Forms.Message)
            Me.Msg = msg
        End Sub
    End Class
End Namespace
