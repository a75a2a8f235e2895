' Stand-in for Syncfusion.DocIO.DLS.VerticalAlignment: cell vertical alignment.
Namespace Syncfusion.DocIO.DLS
    Public Enum VerticalAlignment
        Top = 0
        Middle = 1
        Bottom = 2
    End Enum
End Namespace
