' Stand-in for the XlsIO application object behind Syncfusion.XlsIO.IApplication.
Namespace Syncfusion.XlsIO
    Public Class ExcelApplication
        Implements IApplication

        Public ReadOnly Property Workbooks As IWorkbooks = New WorkbookList() Implements IApplication.Workbooks
        Public Property DefaultVersion As ExcelVersion = ExcelVersion.Excel2013 Implements IApplication.DefaultVersion
    End Class
End Namespace
