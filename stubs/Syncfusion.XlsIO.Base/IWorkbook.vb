' Stand-in for Syncfusion.XlsIO.IWorkbook: a workbook kept in a ClosedXML workbook and saved as .xlsx.
Namespace Syncfusion.XlsIO
    Public Class IWorkbook
        Private ReadOnly _wb As New ClosedXML.Excel.XLWorkbook()

        Public ReadOnly Property Worksheets As New List(Of IWorksheet)

        Friend Sub New(sheets As Integer)
            For i As Integer = 1 To sheets
                Worksheets.Add(New IWorksheet(_wb.Worksheets.Add("Sheet" & i)))
            Next
        End Sub

        Public Sub SaveAs(fileName As String)
            _wb.SaveAs(fileName)
        End Sub
    End Class
End Namespace
