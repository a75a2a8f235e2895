' Stand-in for Syncfusion.Windows.Forms.Diagram.Position: where a port or label sits on a node's bounds.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum Position
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        Center
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
        Custom
    End Enum
End Namespace
