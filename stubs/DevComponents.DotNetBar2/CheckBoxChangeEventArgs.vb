' Stand-in for DevComponents.DotNetBar.CheckBoxChangeEventArgs: the check box item whose state changed, and what caused it.
Namespace DevComponents.DotNetBar
    Public Class CheckBoxChangeEventArgs
        Inherits System.EventArgs

        Public ReadOnly Property NewChecked As CheckBoxItem
        Public ReadOnly Property EventSource As eEventSource

        Public Sub New(item As CheckBoxItem, source As eEventSource)
            NewChecked = item
            EventSource = source
        End Sub
    End Class
End Namespace
