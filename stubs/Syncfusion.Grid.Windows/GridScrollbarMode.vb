' Stand-in for Syncfusion.Windows.Forms.Grid.GridScrollbarMode: when a grid shows its scroll bars.
Namespace Syncfusion.Windows.Forms.Grid
    Public Enum GridScrollbarMode
        Automatic
        Disabled
        Enabled
        ShowAlways
    End Enum
End Namespace
