' Stand-in for TXTextControl.TableColumnCollection: the columns of a table (as many as its widest row has cells).
Namespace TXTextControl
    Public Class TableColumnCollection
        Private ReadOnly table As Table

        Friend Sub New(t As Table)
            table = t
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return table.Grid().Max(Function(r) r.Length)
            End Get
        End Property
    End Class
End Namespace
