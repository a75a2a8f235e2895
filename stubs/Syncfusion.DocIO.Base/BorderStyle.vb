' Stand-in for Syncfusion.DocIO.DLS.BorderStyle: border line kinds.
Namespace Syncfusion.DocIO.DLS
    Public Enum BorderStyle
        None = 0
        [Single] = 1
        Thick = 2
        [Double] = 3
        Dot = 6
        DashSmallGap = 7
    End Enum
End Namespace
