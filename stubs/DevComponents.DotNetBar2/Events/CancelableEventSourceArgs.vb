' Stand-in for DevComponents.DotNetBar.Events.CancelableEventSourceArgs: a cancellable event with what started it.
Namespace DevComponents.DotNetBar.Events
    Public Class CancelableEventSourceArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property Source As eEventSource

        Public Sub New(source As eEventSource)
            Me.Source = source
        End Sub
    End Class
End Namespace
