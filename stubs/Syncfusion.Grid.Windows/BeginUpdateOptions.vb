' Stand-in for Syncfusion.Windows.Forms.BeginUpdateOptions: what a control does with the changes made between BeginUpdate and EndUpdate.
Namespace Syncfusion.Windows.Forms
    Public Enum BeginUpdateOptions
        None
        Invalidate
        InvalidateAndScroll
        Synchronize
        Scroll
    End Enum
End Namespace
