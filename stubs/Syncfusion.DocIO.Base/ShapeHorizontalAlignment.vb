' Stand-in for Syncfusion.DocIO.ShapeHorizontalAlignment: where a picture or shape sits across the page.
Namespace Syncfusion.DocIO
    Public Enum ShapeHorizontalAlignment
        None
        Left
        Center
        Right
        Inside
        Outside
    End Enum
End Namespace
