' Stand-in for Syncfusion.XlsIO.IStyle: a cell format of the workbook (named style of the template).
Namespace Syncfusion.XlsIO
    Public Interface IStyle
        ReadOnly Property Name As String
    End Interface
End Namespace
