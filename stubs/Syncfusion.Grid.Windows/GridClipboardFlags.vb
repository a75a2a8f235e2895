' Stand-in for Syncfusion.Windows.Forms.Grid.GridClipboardFlags: what the clipboard carries, as bits (16 = row headers).
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridClipboardFlags
        None = 0
        CopyText = 1
        CopyStyles = 2
        PasteText = 4
        CopyRowHeader = 16
        ' the stand-in keeps copied cells inside the program
        InternalClipboard = 32
    End Enum
End Namespace
