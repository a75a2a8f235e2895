' Stand-in for DevComponents.DotNetBar.eButtonColor: the colour table of a button.
Namespace DevComponents.DotNetBar
    Public Enum eButtonColor
        BlueWithBackground
        Magenta
        Office2007WithBackground
        OrangeWithBackground
    End Enum
End Namespace
