' Stand-in for Syncfusion.Windows.Forms.Grid.GridShowCurrentCellBorder: how the current cell's border shows.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridShowCurrentCellBorder
        None
        HideAlways
        ShowAlways
        WhenGridActive
        GrayWhenLostFocus
        ' named by part 024 (PDC)
        AlwaysVisible = 5
        GrayAlways = 6
        ' named by part 028 (solar)
        [On] = 7
        Office2007GradientColor = 8
        ' named by 021 (the diagnosis fuel grid)
        Office2003 = 9
        ' named by 021 (the zone panel's grids)
        HideWhenLostFocus = 10
        ' named by 021's heat-loss table
        ImmediateLost = 11
        ' named by 021's results panels (generation, envelope and law-check grids)
        ClassicUseInactiveColor = 12
        HideSelection = 13
        HideKeyboard = 14
    End Enum
End Namespace
