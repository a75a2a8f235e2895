' Stand-in for DevComponents.DotNetBar.eHotTrackingStyle: how an item shows the mouse over it.
Namespace DevComponents.DotNetBar
    Public Enum eHotTrackingStyle
        Image
        HighlightImage
        Color
        Glow
        ' named by part 007 (Antincendio)
        Underline = 4
        ' named by part 028 (solar)
        Border = 5
    End Enum
End Namespace
