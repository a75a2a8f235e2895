' Stand-in for DevComponents.DotNetBar.eNotificationMarkPosition: where an item shows its notification mark
Namespace DevComponents.DotNetBar
    Public Enum eNotificationMarkPosition
        TopRight
        BottomRight
        TopLeft
        BottomLeft
        TopRightOutside = 4
    End Enum
End Namespace
