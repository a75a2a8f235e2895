' Stand-in for Syncfusion.XlsIO.IWorksheet: a sheet, its cells by "A1" address and its pictures.
Namespace Syncfusion.XlsIO
    Public Interface IWorksheet
        ReadOnly Property Range(address As String) As IRange
        ReadOnly Property Pictures As IPictures
        ReadOnly Property Name As String
    End Interface
End Namespace
