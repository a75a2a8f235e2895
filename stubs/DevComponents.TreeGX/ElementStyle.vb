' Stand-in for DevComponents.Tree.ElementStyle: the look of a node's box (colours, border, corners, padding, font, text alignment).
Namespace DevComponents.Tree
    Public Class ElementStyle
        Inherits System.ComponentModel.Component

        Public Property Name As String
        Public Property BackColor As System.Drawing.Color = System.Drawing.Color.White
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColor As System.Drawing.Color = System.Drawing.Color.Gray
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property BorderWidth As Integer = 1
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderLeftWidth As Integer
        Public Property BorderRight As eStyleBorderType
        Public Property BorderRightWidth As Integer
        Public Property BorderTop As eStyleBorderType
        Public Property BorderTopWidth As Integer
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property Font As System.Drawing.Font
        Public Property TextColor As System.Drawing.Color = System.Drawing.Color.Black
        Public Property TextAlignment As eStyleTextAlignment
        Public Property TextLineAlignment As eStyleTextAlignment
        Public Property WordWrap As Boolean
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
    End Class
End Namespace
