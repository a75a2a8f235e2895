' Stand-in for Syncfusion.Windows.Forms.ColorStyles: the colour set of a control.
Namespace Syncfusion.Windows.Forms
    Public Enum ColorStyles
        Standard
        Office2007Blue
        Office2007Black
        Office2007Silver
    End Enum
End Namespace
