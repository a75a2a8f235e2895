' Stand-in for Syncfusion.XlsIO.IWorkbook: a workbook with its sheets, saved back to its file or to another.
Namespace Syncfusion.XlsIO
    Public Interface IWorkbook
        ReadOnly Property Worksheets As IWorksheets
        Property ActiveSheetIndex As Integer
        Sub Save()
        Sub SaveAs(fileName As String)
        Sub Close()
        ReadOnly Property Styles As IStyles
    End Interface
End Namespace
