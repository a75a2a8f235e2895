' Stand-in for Syncfusion.XlsIO.IWorkbooks: makes new workbooks.
Namespace Syncfusion.XlsIO
    Public Class IWorkbooks
        Public Function Create(sheets As Integer) As IWorkbook
            Return New IWorkbook(sheets)
        End Function
    End Class
End Namespace
