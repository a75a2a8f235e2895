' Stand-in for the XlsIO sheet behind Syncfusion.XlsIO.IWorksheet, on an NPOI sheet.
Namespace Syncfusion.XlsIO
    Public Class Worksheet
        Implements IWorksheet

        Friend ReadOnly Book As Workbook
        Friend ReadOnly Sheet As NPOI.SS.UserModel.ISheet

        Public Sub New(owner As Workbook, s As NPOI.SS.UserModel.ISheet)
            Book = owner
            Sheet = s
        End Sub

        Public ReadOnly Property Name As String Implements IWorksheet.Name
            Get
                Return Sheet.SheetName
            End Get
        End Property

        ''' <summary>Address like "C5": letters give the column, digits the row (both 1-based).</summary>
        Public ReadOnly Property Range(address As String) As IRange Implements IWorksheet.Range
            Get
                Dim ref As New NPOI.SS.Util.CellReference(address.Trim().ToUpperInvariant())
                Return New CellRange(Sheet, ref.Row, ref.Col)
            End Get
        End Property

        Public ReadOnly Property Pictures As IPictures Implements IWorksheet.Pictures
            Get
                Return New PictureList(Me)
            End Get
        End Property
    End Class
End Namespace
