' Stand-in for Syncfusion.DocIO.DLS.HorizontalAlignment: paragraph alignment.
Namespace Syncfusion.DocIO.DLS
    Public Enum HorizontalAlignment
        Left = 0
        Center = 1
        Right = 2
        Justify = 3
    End Enum
End Namespace
