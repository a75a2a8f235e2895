' Stand-in for DevComponents.DotNetBar.GalleryContainer: an item container shown as a gallery of its sub-items.
Namespace DevComponents.DotNetBar
    Public Class GalleryContainer
        Inherits ItemContainer
    End Class
End Namespace
