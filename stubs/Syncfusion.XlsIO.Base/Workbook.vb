' Stand-in for the XlsIO workbook behind Syncfusion.XlsIO.IWorkbook: an NPOI workbook (.xls or .xlsx) and the path it came from.
Namespace Syncfusion.XlsIO
    Public Class Workbook
        Implements IWorkbook

        Friend ReadOnly Book As NPOI.SS.UserModel.IWorkbook
        Private path As String

        Public Sub New(fileName As String)
            path = fileName
            Using ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(fileName))
                Book = NPOI.SS.UserModel.WorkbookFactory.Create(ms)
            End Using
            Worksheets = New WorksheetList(Me)
        End Sub

        ' A workbook read from a stream (no path: SaveAs names one).
        Public Sub New(stream As System.IO.Stream)
            Book = NPOI.SS.UserModel.WorkbookFactory.Create(stream)
            Worksheets = New WorksheetList(Me)
        End Sub

        ' A new .xlsx workbook with the given number of sheets ("Sheet1" ...), saved with SaveAs.
        Public Sub New(sheets As Integer)
            Book = New NPOI.XSSF.UserModel.XSSFWorkbook()
            For i As Integer = 1 To sheets
                Book.CreateSheet("Sheet" & i)
            Next
            Worksheets = New WorksheetList(Me)
        End Sub

        Public ReadOnly Property Worksheets As IWorksheets Implements IWorkbook.Worksheets

        ' The sheet (0-based) shown when the file is opened.
        Public Property ActiveSheetIndex As Integer Implements IWorkbook.ActiveSheetIndex
            Get
                Return Book.ActiveSheetIndex
            End Get
            Set(value As Integer)
                Book.SetActiveSheet(value)
                Book.SetSelectedTab(value)
            End Set
        End Property

        Public Sub Save() Implements IWorkbook.Save
            Using fs = System.IO.File.Create(path)
                Book.Write(fs)
            End Using
        End Sub

        Public Sub SaveAs(fileName As String) Implements IWorkbook.SaveAs
            path = fileName
            Save()
        End Sub

        Public Sub Close() Implements IWorkbook.Close
        End Sub

        Private styleList As StyleList

        ' The workbook's named styles.
        Public ReadOnly Property Styles As IStyles Implements IWorkbook.Styles
            Get
                If styleList Is Nothing Then styleList = New StyleList(Book)
                Return styleList
            End Get
        End Property
    End Class
End Namespace
