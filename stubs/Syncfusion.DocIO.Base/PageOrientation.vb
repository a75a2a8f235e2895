' Stand-in for Syncfusion.DocIO.DLS.PageOrientation: whether a section's pages stand upright or lie on their side.
Namespace Syncfusion.DocIO.DLS
    Public Enum PageOrientation
        Portrait
        Landscape
    End Enum
End Namespace
