' Stand-in for Syncfusion.Windows.Forms.Grid.GridScrollbarMode: when a grid shows its scroll bars.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridScrollbarMode
        Automatic
        Disabled
        Enabled
        ShowAlways
        Always = 4
        Normal = 5
        Standard = 6
        ' named by part 028 (solar)
        ThumbTrack = 7
    End Enum
End Namespace
