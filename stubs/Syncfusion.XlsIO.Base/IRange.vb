' Stand-in for Syncfusion.XlsIO.IRange: one cell's text or number.
Namespace Syncfusion.XlsIO
    Public Interface IRange
        Property Text As String
        Property Number As Double
        Property Value As String
        ReadOnly Property Row As Integer
        ReadOnly Property Column As Integer
        Property CellStyle As IStyle
        Property NumberFormat As String
        Sub CopyTo(destination As IRange)
        Sub CopyTo(destination As IRange, options As ExcelCopyRangeOptions)
        Property HorizontalAlignment As ExcelHAlign
    End Interface
End Namespace
