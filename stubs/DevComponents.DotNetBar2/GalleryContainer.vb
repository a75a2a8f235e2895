' Stand-in for DevComponents.DotNetBar.GalleryContainer: an item container that lists its sub-items.
Namespace DevComponents.DotNetBar
    Public Class GalleryContainer
        Inherits ItemContainer

        Public Property EnableGalleryPopup As Boolean
        Public Property MinimumSize As System.Drawing.Size
        Public Property MultiLine As Boolean
        Public Property PopupUsesStandardScrollbars As Boolean
    End Class
End Namespace
