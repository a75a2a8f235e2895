' Stand-in for the XlsIO style collection behind Syncfusion.XlsIO.IStyles: finds a named style of the workbook (.xls: the
' cell format whose parent style has the name, else a cell format made from the style); a name not in the file gets a plain new format.
Namespace Syncfusion.XlsIO
    Public Class StyleList
        Implements IStyles

        Private ReadOnly book As NPOI.SS.UserModel.IWorkbook
        Private ReadOnly found As New Dictionary(Of String, IStyle)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(wb As NPOI.SS.UserModel.IWorkbook)
            book = wb
        End Sub

        Default Public ReadOnly Property Item(name As String) As IStyle Implements IStyles.Item
            Get
                Dim st As IStyle = Nothing
                If found.TryGetValue(name, st) Then Return st
                Dim fmt As NPOI.SS.UserModel.ICellStyle = Nothing
                Dim parent As NPOI.HSSF.UserModel.HSSFCellStyle = Nothing
                For i As Short = 0 To CShort(book.NumCellStyles - 1)
                    Dim hs = TryCast(book.GetCellStyleAt(i), NPOI.HSSF.UserModel.HSSFCellStyle)
                    If hs Is Nothing Then Continue For
                    If hs.ParentStyle IsNot Nothing AndAlso String.Equals(hs.ParentStyle.UserStyleName, name, StringComparison.OrdinalIgnoreCase) Then
                        fmt = hs
                        Exit For
                    End If
                    If parent Is Nothing AndAlso String.Equals(hs.UserStyleName, name, StringComparison.OrdinalIgnoreCase) Then parent = hs
                Next
                If fmt Is Nothing Then
                    fmt = book.CreateCellStyle()
                    If parent IsNot Nothing Then fmt.CloneStyleFrom(parent)
                End If
                st = New NamedStyle(name, fmt)
                found(name) = st
                Return st
            End Get
        End Property
    End Class
End Namespace
