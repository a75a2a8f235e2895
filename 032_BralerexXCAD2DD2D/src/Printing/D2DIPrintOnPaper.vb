Namespace Printing
    ''' <summary>
    ''' What PrintOnPaper needs from a printable shape: its print flags, its bounds and size on
    ''' paper, and its points at a given scale.
    ''' </summary>
    Public Interface D2DIPrintOnPaper
        Property DoNotPrint As Boolean
        Property CenterRectangle As Boolean
        Property xmin As Integer
        Property xmax As Integer
        Property ymin As Integer
        Property ymax As Integer
        Property w As Integer
        Property h As Integer
        Function GetRealPoints(ScaleFactor As Single) As PointF()
    End Interface
End Namespace
