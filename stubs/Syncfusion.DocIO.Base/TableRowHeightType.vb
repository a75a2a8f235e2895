' Stand-in for Syncfusion.DocIO.DLS.TableRowHeightType: whether a row height is a minimum or exact.
Namespace Syncfusion.DocIO.DLS
    Public Enum TableRowHeightType
        AtLeast = 0
        Exactly = 1
    End Enum
End Namespace
