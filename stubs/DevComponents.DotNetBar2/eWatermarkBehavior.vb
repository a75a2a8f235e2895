' Stand-in for DevComponents.DotNetBar.eWatermarkBehavior: when a text box hides its watermark.
Namespace DevComponents.DotNetBar
    Public Enum eWatermarkBehavior
        HideOnFocus
        HideNonEmpty
        HideNonFocus
        HideNonFocused
        HideNonMatchingText
        HideNonFocusedOrEnabled
        HideNonMatching = 6
    End Enum
End Namespace
