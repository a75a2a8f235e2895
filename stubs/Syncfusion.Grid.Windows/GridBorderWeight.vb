' Stand-in for Syncfusion.Windows.Forms.Grid.GridBorderWeight: the thickness of a cell border.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridBorderWeight
        Thin = 1
        Medium = 2
        Thick = 3
        ExtraExtraThick = 4
    End Enum
End Namespace
