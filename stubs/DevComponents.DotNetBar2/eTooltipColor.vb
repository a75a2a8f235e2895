' Stand-in for DevComponents.DotNetBar.eTooltipColor: the colour scheme of a super tooltip.
Namespace DevComponents.DotNetBar
    Public Enum eTooltipColor
        [Default]
        System
        Yellow
        Gray
        Blue
        Office2003
        Lemon
    End Enum
End Namespace
