' Abstract shape base that adds print and export flags and the integer extents xmin, xmax, ymin,
' ymax, w and h from D2DIPrintOnPaper to D2DShapeBase. Subclasses must provide GetRealPoints and
' PrintOnPaper. Both are Friend, so only code in the same assembly can call or override them. The
' Protected constructor allows creation only through a subclass.
Imports Bralerex.XCAD2D.D2D.Printing
Namespace Entities

    Public MustInherit Class D2DPritableShape
        Inherits D2DShapeBase
        Implements D2DIPrintOnPaper

        Public Property DoNotPrint As Boolean Implements D2DIPrintOnPaper.DoNotPrint
        Public Property DoNotExport As Boolean
        Public Property CenterRectangle As Boolean Implements D2DIPrintOnPaper.CenterRectangle
        Public Property xmin As Integer Implements D2DIPrintOnPaper.xmin
        Public Property xmax As Integer Implements D2DIPrintOnPaper.xmax
        Public Property ymin As Integer Implements D2DIPrintOnPaper.ymin
        Public Property ymax As Integer Implements D2DIPrintOnPaper.ymax
        Public Property w As Integer Implements D2DIPrintOnPaper.w
        Public Property h As Integer Implements D2DIPrintOnPaper.h

        Friend MustOverride Function GetRealPoints(ScaleFactor As Single) As PointF() Implements D2DIPrintOnPaper.GetRealPoints
        Friend MustOverride Sub PrintOnPaper(ByVal SurroundingRectangle As RectangleF, ByVal SurroundingCenteredRectangle As RectangleF, ByVal ScaleFactor As Single, ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Protected Sub New()

        End Sub

    End Class

End Namespace
