' Stand-in for TXTextControl.TableRowCollection: the rows of a table.
Namespace TXTextControl
    Public Class TableRowCollection
        Private ReadOnly table As Table

        Friend Sub New(t As Table)
            table = t
        End Sub

        ' Adds count empty rows before or after the row holding the input position (the last row when it is outside the table).
        Public Function Add(position As TableAddPosition, count As Integer) As Boolean
            If count <= 0 Then Return True
            Dim g = table.Grid()
            Dim tc = table.Owner
            Dim row = table.Owner.TextRange(table.Start, tc.SelectionStart - table.Start).Count(Function(c) c = ChrW(10))
            If tc.SelectionStart < table.Start OrElse tc.SelectionStart > table.Start + table.Length Then row = g.Count - 1
            If position = TableAddPosition.After Then row += 1
            If position = TableAddPosition.Bottom Then row = g.Count
            Dim p = table.Start
            For r = 0 To row - 1
                p += String.Join(vbTab, g(r)).Length + 1
            Next
            Dim line = New String(ChrW(9), System.Math.Max(0, g(0).Length - 1))
            Dim rows = String.Concat(Enumerable.Repeat(line & vbLf, count))
            If row >= g.Count Then
                tc.ReplaceRange(p - 1, 0, vbLf & rows.Substring(0, rows.Length - 1), grow:=table)
            Else
                tc.ReplaceRange(p, 0, rows, grow:=table)
            End If
            Return True
        End Function

        ' The row (1-based); Nothing when the table has no such row.
        Public Function GetItem(row As Integer) As TableRow
            If row < 1 OrElse row > Count Then Return Nothing
            Return New TableRow(table, row)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return table.Grid().Count
            End Get
        End Property
    End Class
End Namespace
