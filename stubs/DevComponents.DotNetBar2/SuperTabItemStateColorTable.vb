' Stand-in for the colours of one side of a DevComponents SuperTabItem, normal and selected.
Namespace DevComponents.DotNetBar
    Public Class SuperTabItemStateColorTable
        Public ReadOnly Property Normal As New SuperTabItemTextColor()
        Public ReadOnly Property Selected As New SuperTabItemTextColor()
        Public ReadOnly Property MouseOver As New SuperTabItemTextColor()
        Public ReadOnly Property SelectedMouseOver As New SuperTabItemTextColor()
    End Class
End Namespace
