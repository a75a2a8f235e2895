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
    End Enum
End Namespace
