' Stand-in for Syncfusion.XlsIO.ITabSheet: a workbook tab (a worksheet) and its name.
Namespace Syncfusion.XlsIO
    Public Interface ITabSheet
        Property Name As String
    End Interface
End Namespace
