' Stand-in for DevComponents.DotNetBar.Rendering.Office2007StateColorTable: the colours of an item in one state.
Namespace DevComponents.DotNetBar.Rendering
    Public Class Office2007StateColorTable
        Public Property Background As LinearGradientColorTable
        Public Property BottomBackground As LinearGradientColorTable
        Public Property BottomBackgroundHighlight As LinearGradientColorTable
        Public Property InnerBorder As LinearGradientColorTable
        Public Property OuterBorder As LinearGradientColorTable
        Public Property TrackSignBackground As LinearGradientColorTable
        Public Property CheckInnerBackground As LinearGradientColorTable
        Public Property TopBackground As LinearGradientColorTable
        Public Property Foreground As LinearGradientColorTable
        Public Property CaptionTopBackground As LinearGradientColorTable
        Public Property CaptionBottomBackground As LinearGradientColorTable
        Public Property Text As System.Drawing.Color
        Public Property CheckBorder As System.Drawing.Color
        Public Property CheckInnerBorder As System.Drawing.Color
        Public Property ExpandText As System.Drawing.Color
        Public Property CaptionText As System.Drawing.Color
        Public Property BorderColors As System.Drawing.Color() = New System.Drawing.Color(3) {}
    End Class
End Namespace
