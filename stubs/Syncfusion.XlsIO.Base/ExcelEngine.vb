' Stand-in for Syncfusion.XlsIO.ExcelEngine: the entry point that hands out the spreadsheet application.
Namespace Syncfusion.XlsIO
    Public Class ExcelEngine
        Implements IDisposable

        Public ReadOnly Property Excel As IApplication = New ExcelApplication()

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
