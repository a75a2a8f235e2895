' Stand-in for Syncfusion.XlsIO.IApplication: the spreadsheet application, holding its workbooks.
Namespace Syncfusion.XlsIO
    Public Class IApplication
        Public ReadOnly Property Workbooks As New IWorkbooks
    End Class
End Namespace
