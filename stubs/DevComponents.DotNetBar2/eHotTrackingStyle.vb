' Stand-in for DevComponents.DotNetBar.eHotTrackingStyle: how an item shows the mouse over it.
Namespace DevComponents.DotNetBar
    Public Enum eHotTrackingStyle
        Image
        HighlightImage
        Color
        Glow
    End Enum
End Namespace
