' Stand-in for DevComponents.DotNetBar.eCollapseDirection: the way an expandable panel folds.
Namespace DevComponents.DotNetBar
    Public Enum eCollapseDirection
        LeftToRight
        RightToLeft
        TopToBottom
        BottomToTop
    End Enum
End Namespace
