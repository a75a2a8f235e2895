' Stand-in for Syncfusion.XlsIO.IRange: one cell's text or number.
Namespace Syncfusion.XlsIO
    Public Interface IRange
        Property Text As String
        Property Number As Double
        Property Value As String
    End Interface
End Namespace
