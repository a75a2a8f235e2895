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
        Lime = 7
        Office2007Black = 8
        Office2007Yellow = 9
    End Enum
End Namespace
