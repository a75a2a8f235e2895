' Stand-in for DevComponents.DotNetBar.SuperTabControlBox: the strip's menu and close boxes.
Namespace DevComponents.DotNetBar
    Public Class SuperTabControlBox
        Inherits BaseItem

        Public ReadOnly Property CloseBox As New BaseItem()
        Public ReadOnly Property MenuBox As New BaseItem()
    End Class
End Namespace
