' Stand-in for Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs: the tab about to be selected; Cancel keeps the current one.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class SelectedIndexChangingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property NewSelectedIndex As Integer

        Public Sub New(newSelectedIndex As Integer)
            Me.NewSelectedIndex = newSelectedIndex
        End Sub
    End Class
End Namespace
