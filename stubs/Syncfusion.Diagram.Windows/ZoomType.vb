' Stand-in for Syncfusion.Windows.Forms.Diagram.ZoomType: how the view zooms.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum ZoomType
        Center
        TopLeft
        ZoomToActual
    End Enum
End Namespace
