' Stand-in for DevComponents.DotNetBar.ElementStyle: the named look (colours, font, border, padding) of a control part.
Namespace DevComponents.DotNetBar
    Public Class ElementStyle
        Inherits System.ComponentModel.Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal textColor As System.Drawing.Color)
            Me.TextColor = textColor
        End Sub

        Public Sub New(ByVal textColor As System.Drawing.Color, ByVal backColor As System.Drawing.Color)
            Me.TextColor = textColor
            Me.BackColor = backColor
        End Sub

        ' named by 021 (structures tree): text colour and a background shading from backColor to backColor2
        Public Sub New(ByVal textColor As System.Drawing.Color, ByVal backColor As System.Drawing.Color, ByVal backColor2 As System.Drawing.Color)
            Me.New(textColor, backColor)
            Me.BackColor2 = backColor2
        End Sub

        Public Property Border As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderRightColor As System.Drawing.Color
        Public Property BorderRightWidth As Integer
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderLeftColor As System.Drawing.Color
        Public Property BorderLeftWidth As Integer

        Public Property Name As String
        Public Property [Class] As String
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property MaximumHeight As Integer
        Public Property BackColor As System.Drawing.Color
        Public Property BackColor2 As System.Drawing.Color
        Public Property TextColor As System.Drawing.Color
        Public Property TextAlignment As eStyleTextAlignment
        Public Property TextLineAlignment As eStyleTextAlignment
        Public Overridable Property Font As System.Drawing.Font
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderBottomColor As System.Drawing.Color
        Public Property BorderBottomWidth As Integer
        Public Property PaddingBottom As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property Description As String
        Public Property BorderTop As eStyleBorderType
        Public Property BorderTopColor As System.Drawing.Color
        Public Property BorderTopWidth As Integer
        Public Property BorderColor As System.Drawing.Color
        ' named by 021 (frmConfronta_Scenario): the border's shading colour and its light (3D) edge colours
        Public Property BorderColor2 As System.Drawing.Color
        Public Property BorderColorLight As System.Drawing.Color
        Public Property BorderColorLight2 As System.Drawing.Color
        Public Property BackColorGradientAngle As Integer
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property TextTrimming As eStyleTextTrimming
        Public Property BorderWidth As Integer
        Public Property BackgroundImage As System.Drawing.Image
        Public Property BackgroundImagePosition As eStyleBackgroundImage
        Public Property MarginTop As Integer
        Public Property MarginBottom As Integer
        ' named by part 007 (Antincendio)
        Public Property WordWrap As Boolean
        Public Property BorderColorSchemePart As eColorSchemePart
        ' The corners one by one (the stand-in draws no rounded corners; kept as set).
        Public Property CornerTypeTopLeft As eCornerType
        Public Property CornerTypeTopRight As eCornerType
        Public Property CornerTypeBottomLeft As eCornerType
        Public Property CornerTypeBottomRight As eCornerType
    End Class
End Namespace
