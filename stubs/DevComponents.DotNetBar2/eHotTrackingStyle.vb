' Stand-in for DevComponents.DotNetBar.eHotTrackingStyle: how an item shows the mouse over it.
Namespace DevComponents.DotNetBar
    Public Enum eHotTrackingStyle
        Image
        HighlightImage
        Color
    End Enum
End Namespace
