' Stand-in for the item padding (left, right, top, bottom) of a DevComponents SuperTabControl.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemPadding
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class
End Namespace
