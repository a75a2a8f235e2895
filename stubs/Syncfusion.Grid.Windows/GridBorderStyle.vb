' Stand-in for Syncfusion.Windows.Forms.Grid.GridBorderStyle: how a cell border is drawn.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridBorderStyle
        Standard
        None
        Solid
        Dotted
        Dashed
        DashDotDot
        Medium
        MediumRunDashes
        Dot
        Custom
        FlatTrack
        Flat
        Office2007Custom
        Thin
        Header
        DashDot
        Thick
        ThinPredefinedDotted4
        FrameBarsVariable
        ' named by part 024 (PDC)
        Office2016DarkGray = 19
        ' named by part 028 (solar)
        [Double] = 20
        ' named by part 026 (FEM results grid)
        Flat3D = 21
        ' named by 021 (the structure panel's layer grid)
        Etched = 22
        ' named by 021's window dialog
        Blocks3D = 22
        ' named by 021's generation results grid
        FlatTrackFocus = 23
    End Enum
End Namespace
