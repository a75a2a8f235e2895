' Stand-in for DevComponents.DotNetBar.SuperTabStripSelectedTabChangingEventArgs: the tab left and the tab chosen; Cancel keeps the old one.
Namespace DevComponents.DotNetBar
    Public Class SuperTabStripSelectedTabChangingEventArgs
        Inherits System.ComponentModel.CancelEventArgs

        Public ReadOnly Property OldValue As BaseItem
        Public ReadOnly Property NewValue As BaseItem

        Public Sub New(oldValue As BaseItem, newValue As BaseItem)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
    End Class
End Namespace
