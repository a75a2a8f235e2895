' Stand-in for DevComponents.DotNetBar.SuperTabControlBox: the box of close/menu buttons of a tab strip.
Namespace DevComponents.DotNetBar
    Public Class SuperTabControlBox
        Inherits BaseItem

        Public ReadOnly Property CloseBox As New ButtonItem
        Public ReadOnly Property MenuBox As New ButtonItem
    End Class
End Namespace
