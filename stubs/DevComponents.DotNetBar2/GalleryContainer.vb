' Stand-in for DevComponents.DotNetBar.GalleryContainer: an item container shown as a gallery of its sub-items.
Namespace DevComponents.DotNetBar
    Public Class GalleryContainer
        Inherits ItemContainer

        Public Property EnableGalleryPopup As Boolean
        Public Property PopupUsesStandardScrollbars As Boolean
    End Class
End Namespace
