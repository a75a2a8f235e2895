' Stand-in for the XlsIO application object behind Syncfusion.XlsIO.IApplication.
Namespace Syncfusion.XlsIO
    Public Class ExcelApplication
        Implements IApplication

        Public ReadOnly Property Workbooks As IWorkbooks = New WorkbookList() Implements IApplication.Workbooks
    End Class
End Namespace
