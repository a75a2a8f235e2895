' Stand-in for Syncfusion.Windows.Forms.Diagram.LabelOrientation: how a line's label is turned.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum LabelOrientation
        Horizontal
        Vertical
        Auto
    End Enum
End Namespace
