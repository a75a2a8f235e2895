' Stand-in for Syncfusion.XlsIO.ExcelEngine: the entry point that gives the spreadsheet application.
Namespace Syncfusion.XlsIO
    Public Class ExcelEngine
        Implements IDisposable

        Public ReadOnly Property Excel As New IApplication

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
