' Stand-in for DevComponents.DotNetBar.ItemPanel: a panel showing its items.
Namespace DevComponents.DotNetBar
    Public Class ItemPanel
        Inherits System.Windows.Forms.FlowLayoutPanel
    End Class
End Namespace
