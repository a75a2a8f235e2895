' Stand-in for Syncfusion.Windows.Forms.PopupClosedEventArgs: a drop-down has closed, and how.
Namespace Syncfusion.Windows.Forms
    Public Class PopupClosedEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property PopupCloseType As PopupCloseType

        Public Sub New(closeType As PopupCloseType)
            PopupCloseType = closeType
        End Sub
    End Class
End Namespace
