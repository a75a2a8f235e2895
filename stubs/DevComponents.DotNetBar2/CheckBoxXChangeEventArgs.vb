' Stand-in for DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs: the check box's new state and what changed it.
Namespace DevComponents.DotNetBar.Controls
    Public Class CheckBoxXChangeEventArgs
        Inherits EventArgs

        Public ReadOnly Property OldChecked As CheckBoxItem
        Public ReadOnly Property NewCheckState As System.Windows.Forms.CheckState
        Public ReadOnly Property EventSource As eEventSource
        ''' <summary>Set by a CheckedChanging handler to keep the old state.</summary>
        Public Property Cancel As Boolean

        Public Sub New(oldChecked As CheckBoxItem, newCheckState As System.Windows.Forms.CheckState, eventSource As eEventSource)
            Me.OldChecked = oldChecked
            Me.NewCheckState = newCheckState
            Me.EventSource = eventSource
        End Sub
    End Class
End Namespace
