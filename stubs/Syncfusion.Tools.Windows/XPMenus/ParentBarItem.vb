' Stand-in for Syncfusion.Windows.Forms.Tools.XPMenus.ParentBarItem: a bar item that opens sub-items.
Namespace Syncfusion.Windows.Forms.Tools.XPMenus
    Public Class ParentBarItem
        Inherits BarItem

        Public ReadOnly Property Items As New List(Of BarItem)
    End Class
End Namespace
