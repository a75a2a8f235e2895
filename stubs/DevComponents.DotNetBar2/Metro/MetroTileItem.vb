' Stand-in for DevComponents.DotNetBar.Metro.MetroTileItem: a tile of a Metro tile panel, with its style and title.
Namespace DevComponents.DotNetBar.Metro
    Partial Public Class MetroTileItem
        Inherits DevComponents.DotNetBar.BaseItem

        Public ReadOnly Property TileStyle As New DevComponents.DotNetBar.ElementStyle
        Public Property TitleText As String
        Public Property TitleTextAlignment As System.Drawing.ContentAlignment
        Public Property TitleTextColor As System.Drawing.Color
        Public Property TitleTextFont As System.Drawing.Font
        Public Property Image As System.Drawing.Image
    End Class
End Namespace
