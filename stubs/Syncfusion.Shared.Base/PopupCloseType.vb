' Stand-in for Syncfusion.Windows.Forms.PopupCloseType: how a drop-down closed.
Namespace Syncfusion.Windows.Forms
    Public Enum PopupCloseType
        Done
        Canceled
        Deactivated
    End Enum
End Namespace
