' Stand-in for DevComponents.DotNetBar.eButtonColor: the colour table a ButtonX is drawn with.
Namespace DevComponents.DotNetBar
    Public Enum eButtonColor
        Flat
        BlueWithBackground
        Orange
        OrangeWithBackground
        Blue
        BlueOrb
        Magenta
        MagentaWithBackground
        Office2007WithBackground
        Lime
        Brown
        ' named by part 016 (IG)
        Silver = 11
        Office2010BlackWithOrange = 12
        Office2010BlackWithOrangeMouseOver = 13
        Office2010WithBackground = 14
        White = 15
    End Enum
End Namespace
