' Stand-in for TXTextControl.Table: a table kept in the text as rows (line breaks) of cells (tabs).
Namespace TXTextControl
    Public Class Table
        Implements ITracked

        Friend Owner As TextControl
        Private _start As Integer, _length As Integer
        Friend ReadOnly Formats As New Dictionary(Of Integer, TableCellFormat)

        Friend Sub New(tc As TextControl, start As Integer, length As Integer, id As Integer)
            Owner = tc
            _start = start
            _length = length
            Me.ID = id
        End Sub

        Public Property ID As Integer
        Public ReadOnly Property Cells As New TableCellCollection(Me)
        Public ReadOnly Property Rows As New TableRowCollection(Me)
        Public ReadOnly Property Columns As New TableColumnCollection(Me)

        ''' <summary>0-based position of the first cell.</summary>
        Public ReadOnly Property Start As Integer
            Get
                Return _start
            End Get
        End Property

        Public ReadOnly Property Length As Integer
            Get
                Return _length
            End Get
        End Property

        ''' <summary>The table's lines, each split into cells.</summary>
        Friend Function Grid() As List(Of String())
            Return Owner.TextRange(_start, _length).Split(ChrW(10)).Select(Function(l) l.Split(ChrW(9))).ToList()
        End Function

        ''' <summary>0-based start and length of cell (row, col), both 1-based; False when there is no such cell.</summary>
        Friend Function CellRange(row As Integer, col As Integer, ByRef start As Integer, ByRef length As Integer) As Boolean
            Dim g = Grid()
            If row < 1 OrElse row > g.Count OrElse col < 1 OrElse col > g(row - 1).Length Then Return False
            start = _start
            For r = 0 To row - 2
                start += String.Join(vbTab, g(r)).Length + 1
            Next
            For c = 0 To col - 2
                start += g(row - 1)(c).Length + 1
            Next
            length = g(row - 1)(col - 1).Length
            Return True
        End Function

        Friend Function FormatOf(row As Integer, col As Integer) As TableCellFormat
            Dim key = row * 10000 + col
            If Not Formats.ContainsKey(key) Then Formats(key) = New TableCellFormat()
            Return Formats(key)
        End Function

        Private Property RangeStart As Integer Implements ITracked.RangeStart
            Get
                Return _start
            End Get
            Set(value As Integer)
                _start = value
            End Set
        End Property

        Private Property RangeLength As Integer Implements ITracked.RangeLength
            Get
                Return _length
            End Get
            Set(value As Integer)
                _length = value
            End Set
        End Property

        ' Merging the selected cells: the stand-in's tables keep their cells as they are.
        Public Function MergeCells() As Boolean
            Return False
        End Function

        ''' <summary>Selects the cells from (startRow, startColumn) to (endRow, endColumn), all 1-based, in the owner's text; False when a corner is no cell.</summary>
        Public Function [Select](startRow As Integer, startColumn As Integer, endRow As Integer, endColumn As Integer) As Boolean
            Dim s1, l1, s2, l2 As Integer
            If Not CellRange(startRow, startColumn, s1, l1) OrElse Not CellRange(endRow, endColumn, s2, l2) Then Return False
            Owner.Select(s1, System.Math.Max(0, s2 + l2 - s1))
            Return True
        End Function
    End Class
End Namespace
