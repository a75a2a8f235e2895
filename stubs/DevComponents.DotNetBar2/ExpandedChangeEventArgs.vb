' Stand-in for DevComponents.DotNetBar.ExpandedChangeEventArgs: tells what changed a panel's expanded state.
Namespace DevComponents.DotNetBar
    Public Class ExpandedChangeEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property EventSource As eEventSource
        Public ReadOnly Property NewExpandedValue As Boolean

        Public Sub New(source As eEventSource, newExpandedValue As Boolean)
            EventSource = source
            Me.NewExpandedValue = newExpandedValue
        End Sub
    End Class
End Namespace
