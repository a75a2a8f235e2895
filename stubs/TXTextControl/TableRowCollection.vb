' Stand-in for TXTextControl.TableRowCollection: the rows of a table.
Namespace TXTextControl
    Public Class TableRowCollection
        Private ReadOnly table As Table

        Friend Sub New(t As Table)
            table = t
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return table.Grid().Count
            End Get
        End Property
    End Class
End Namespace
