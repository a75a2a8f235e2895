' Stand-in for Syncfusion.Windows.Forms.Diagram.PortVisualType: how a port is drawn.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum PortVisualType
        CirclePort
        SquarePort
        XPort
        CustomPort
        FilledCircle
        FilledRectange
    End Enum
End Namespace
