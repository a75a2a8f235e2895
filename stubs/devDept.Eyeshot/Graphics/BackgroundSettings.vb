' Stand-in for devDept.Graphics.BackgroundSettings: the background of a viewport: kept, not drawn.
Imports System.Drawing

Namespace devDept.Graphics
    Public Class BackgroundSettings
        Public Property StyleMode As backgroundStyleType
        Public Property BottomColor As Color
        Public Property TopColor As Color
        Public Property IntermediateColor As Color

        Public Sub New()
        End Sub

        Public Sub New(styleMode As backgroundStyleType, bottomColor As Color, intermediateColor As Color, topColor As Color, intermediateColorPosition As Double, image As Image, colorTheme As colorThemeType, alpha As Double)
            Me.StyleMode = styleMode
            Me.BottomColor = bottomColor
            Me.IntermediateColor = intermediateColor
            Me.TopColor = topColor
        End Sub
    End Class
End Namespace
