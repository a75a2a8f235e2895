' Stand-in for Syncfusion.Windows.Forms.AccelerateScrollingBehavior: which scroll bars speed up while held.
Namespace Syncfusion.Windows.Forms
    Public Enum AccelerateScrollingBehavior
        None
        Vertical
        Horizontal
        Both
        Low
        ' named by part 024 (PDC)
        ClickAndScroll = 5
        ' named by part 028 (solar)
        VerticalAndHorizontal = 6
        Enabled = 7
        OnMouseMove = 8
        ' named by 021 (the buildings' summary grid)
        [Default] = 9
        ' named by 021's structure list
        Immediate = 10
        ' named by 021 (the diagnosis fuel grid)
        UseFixedLines = 11
        ' named by 021's window dialog (shading and scheduling grids)
        Fast = 12
        Medium = 13
        ' named by 021 (the zone panel's grids)
        Down = 14
        DragOrScroll = 14
        ' named by 021's tax-bonus results panel (its grids)
        ScrollListAccelerateWheelScroll = 15
        ' named by 021's Consip results panel (its grid)
        OnMouseOver = 16
        ' named by 021's generation results grid
        ScrollInOneDirectionWhenControlIsPressed = 17
    End Enum
End Namespace
