' Stand-in for DevComponents.DotNetBar.ListBoxItem: an item of a ListBoxAdv, with its check state.
Namespace DevComponents.DotNetBar
    Public Class ListBoxItem
        Inherits BaseItem

        Public Property CheckState As System.Windows.Forms.CheckState
    End Class
End Namespace
