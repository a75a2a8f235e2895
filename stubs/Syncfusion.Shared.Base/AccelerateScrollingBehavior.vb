' Stand-in for Syncfusion.Windows.Forms.AccelerateScrollingBehavior: which scroll bars speed up while held.
Namespace Syncfusion.Windows.Forms
    Public Enum AccelerateScrollingBehavior
        None
        Vertical
        Horizontal
        Both
        Low
    End Enum
End Namespace
