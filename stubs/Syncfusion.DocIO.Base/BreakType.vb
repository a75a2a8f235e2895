' Stand-in for Syncfusion.DocIO.DLS.BreakType: the kind of a break in a paragraph.
Namespace Syncfusion.DocIO.DLS
    Public Enum BreakType
        PageBreak = 0
        ColumnBreak = 1
        LineBreak = 2
    End Enum
End Namespace
