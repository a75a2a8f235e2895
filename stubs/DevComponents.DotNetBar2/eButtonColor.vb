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
        ' named by part 007 (Antincendio)
        Office2010WithBackground = 12
        ' named by parts 014 (SOSTENIBILITA) and 024 (PDC)
        White = 13
    End Enum
End Namespace
