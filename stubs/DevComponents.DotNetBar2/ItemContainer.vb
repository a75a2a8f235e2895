' Stand-in for DevComponents.DotNetBar.ItemContainer: an item that groups sub-items in a bar.
Namespace DevComponents.DotNetBar
    Partial Public Class ItemContainer
        Inherits BaseItem

        Public Property LayoutOrientation As eOrientation

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property TitleStyle As New ElementStyle
        Public Property TitleVisible As Boolean = True
        Public Property ResizeItemsToFit As Boolean = True
    End Class
End Namespace
