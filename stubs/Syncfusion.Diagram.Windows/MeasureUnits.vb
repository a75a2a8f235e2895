' Stand-in for Syncfusion.Windows.Forms.Diagram.MeasureUnits: the unit node coordinates are given in.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Enum MeasureUnits
        Pixel
        Point
        Inch
        Millimeter
    End Enum
End Namespace
