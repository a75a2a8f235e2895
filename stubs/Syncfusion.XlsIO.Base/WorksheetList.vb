' Stand-in for the XlsIO sheet collection behind Syncfusion.XlsIO.IWorksheets.
Namespace Syncfusion.XlsIO
    Public Class WorksheetList
        Implements IWorksheets

        Private ReadOnly owner As Workbook

        Public Sub New(book As Workbook)
            owner = book
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As IWorksheet Implements IWorksheets.Item
            Get
                Return New Worksheet(owner, owner.Book.GetSheetAt(index))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of IWorksheet) Implements IEnumerable(Of IWorksheet).GetEnumerator
            Return Enumerable.Range(0, Count).Select(Function(i) Item(i)).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public ReadOnly Property Count As Integer Implements IWorksheets.Count
            Get
                Return owner.Book.NumberOfSheets
            End Get
        End Property

        ' A copy of source placed right after the sheet after; returns the copy.
        Public Function AddCopyAfter(source As IWorksheet, after As IWorksheet) As IWorksheet Implements IWorksheets.AddCopyAfter
            Dim copy = owner.Book.CloneSheet(owner.Book.GetSheetIndex(DirectCast(source, Worksheet).Sheet))
            Dim pos As Integer = owner.Book.GetSheetIndex(DirectCast(after, Worksheet).Sheet) + 1
            owner.Book.SetSheetOrder(copy.SheetName, pos)
            Return New Worksheet(owner, copy)
        End Function

        ' A copy of the sheet at index (0-based), added as the last sheet; returns the copy.
        Public Function AddCopy(index As Integer) As IWorksheet Implements IWorksheets.AddCopy
            Return New Worksheet(owner, owner.Book.CloneSheet(index))
        End Function
    End Class
End Namespace
