' Stand-in for DevComponents.DotNetBar.Metro.MetroTileItem (continued): the tiles colour, size, symbol and image placing
Namespace DevComponents.DotNetBar.Metro
    Partial Public Class MetroTileItem
        Public Property TileColor As eMetroTileColor
        Public Property TileSize As System.Drawing.Size
        Public Property SymbolColor As System.Drawing.Color
        Public Property ImageIndent As System.Drawing.Point
        Public Property ImageTextAlignment As System.Drawing.ContentAlignment
        Public Property Cursor As System.Windows.Forms.Cursor
    End Class
End Namespace
