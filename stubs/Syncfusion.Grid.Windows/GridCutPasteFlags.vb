' Stand-in for Syncfusion.Windows.Forms.Grid.GridCutPasteFlags: what copying and pasting carry (the stand-in carries texts).
Namespace Syncfusion.Windows.Forms.Grid
    <Flags>
    Public Enum GridCutPasteFlags
        None = 0
        CopyText = 1
        CopyCellData = 2
        PasteText = 4
        PasteCellData = 8
        InternalClipboard = 32
        CutCells = 64
        DeleteData = 128
    End Enum
End Namespace
