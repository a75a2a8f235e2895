' Stand-in for DevComponents.DotNetBar.eWatermarkBehavior: when a text box hides its watermark.
Namespace DevComponents.DotNetBar
    Public Enum eWatermarkBehavior
        HideOnFocus
        HideNonEmpty
        HideNonFocus
        HideNonFocused
        HideNonMatchingText
        HideNonFocusedOrEnabled
        ' named by part 014 (SOSTENIBILITA)
        HideNonMatching = 6
        AlwaysVisible = 7
        ' named by part 028 (solar)
        HideNonSelected = 8
    End Enum
End Namespace
