' Stand-in for Syncfusion.DocIO.DLS.TabJustification: tab stop alignment.
Namespace Syncfusion.DocIO.DLS
    Public Enum TabJustification
        Left = 0
        Centered = 1
        Right = 2
        [Decimal] = 3
    End Enum
End Namespace
