' Stand-in for the control box (menu and close buttons) of a DevComponents SuperTabControl strip.
Namespace DevComponents.DotNetBar
    Public Class SuperTabStripBox
        Inherits BaseItem

        Public ReadOnly Property MenuBox As New ButtonItem
        Public ReadOnly Property CloseBox As New ButtonItem
    End Class
End Namespace
