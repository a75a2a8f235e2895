' Stand-in for TXTextControl.TableRow: one row of a table (1-based), which can be selected as a whole.
Namespace TXTextControl
    Public Class TableRow
        Private ReadOnly table As Table

        Friend Sub New(t As Table, row As Integer)
            table = t
            Me.Row = row
        End Sub

        Public ReadOnly Property Row As Integer

        ''' <summary>Selects the row from its first to its last cell in the owner's text; False when the row is gone.</summary>
        Public Function [Select]() As Boolean
            Dim g = table.Grid()
            If Row < 1 OrElse Row > g.Count Then Return False
            Return table.Select(Row, 1, Row, g(Row - 1).Length)
        End Function
    End Class
End Namespace
