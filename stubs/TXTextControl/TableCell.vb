' Stand-in for TXTextControl.TableCell: one cell of a table: its text, position and format.
Namespace TXTextControl
    Public Class TableCell
        Private ReadOnly table As Table

        Friend Sub New(t As Table, row As Integer, col As Integer)
            table = t
            Me.Row = row
            Me.Column = col
        End Sub

        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public ReadOnly Property CellFormat As TableCellFormat
            Get
                Return table.FormatOf(Row, Column)
            End Get
        End Property

        ''' <summary>0-based position of the cell's first character.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Dim s, l As Integer
                table.CellRange(Row, Column, s, l)
                Return s
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Dim s, l As Integer
                table.CellRange(Row, Column, s, l)
                Return l
            End Get
        End Property

        ''' <summary>The cell's text; tabs and line breaks written are turned into spaces so the table keeps its shape.</summary>
        Public Property Text As String
            Get
                Return table.Owner.TextRange(Start, Length)
            End Get
            Set(value As String)
                Dim s, l As Integer
                If Not table.CellRange(Row, Column, s, l) Then Return
                table.Owner.ReplaceRange(s, l, If(value, "").Replace(vbCrLf, " ").Replace(vbTab, " ").Replace(vbLf, " ").Replace(vbCr, " "), Nothing, table)
            End Set
        End Property

        Public Sub [Select]()
            table.Owner.Select(Start, Length)
        End Sub
    End Class
End Namespace
