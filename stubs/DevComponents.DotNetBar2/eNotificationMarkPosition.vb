' Stand-in for DevComponents.DotNetBar.eNotificationMarkPosition: the corner of a button's notification mark.
Namespace DevComponents.DotNetBar
    Public Enum eNotificationMarkPosition
        TopRight
        BottomLeft
    End Enum
End Namespace
