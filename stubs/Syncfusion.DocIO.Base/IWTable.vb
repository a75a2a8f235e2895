' Stand-in for Syncfusion.DocIO.DLS.IWTable: a table.
Namespace Syncfusion.DocIO.DLS
    Public Interface IWTable
        Inherits IEntity
        ReadOnly Property Rows As List(Of WTableRow)
        Function AddRow(isCopyFormat As Boolean, autoPopulateCells As Boolean) As WTableRow
        ReadOnly Property TableFormat As RowFormat
        Function AddRow(isCopyFormat As Boolean) As WTableRow
        Function AddRow() As WTableRow
        Property IndentFromLeft As Single
        Function GetStyle() As WTableStyle
    End Interface
End Namespace
