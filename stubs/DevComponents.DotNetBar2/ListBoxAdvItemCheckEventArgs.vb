' Stand-in for DevComponents.DotNetBar.ListBoxAdvItemCheckEventArgs: the item whose check changed.
Namespace DevComponents.DotNetBar
    Public Class ListBoxAdvItemCheckEventArgs
        Inherits EventArgs

        Public ReadOnly Property Item As ListBoxItem
        Public ReadOnly Property EventSource As eEventSource

        Public Sub New(item As ListBoxItem, eventSource As eEventSource)
            Me.Item = item
            Me.EventSource = eventSource
        End Sub
    End Class
End Namespace
