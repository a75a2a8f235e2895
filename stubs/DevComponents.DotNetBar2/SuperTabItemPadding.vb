' Stand-in for the item padding (left, right, top, bottom) of a DevComponents SuperTabControl; a Windows Forms Padding converts to it.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemPadding
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer

        Public Shared Widening Operator CType(p As System.Windows.Forms.Padding) As SuperTabItemPadding
            Return New SuperTabItemPadding With {.Left = p.Left, .Right = p.Right, .Top = p.Top, .Bottom = p.Bottom}
        End Operator
    End Class
End Namespace
