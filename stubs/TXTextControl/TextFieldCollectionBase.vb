' Stand-in for TXTextControl.TextFieldCollectionBase: the fields of one kind in a document, in text order.
Namespace TXTextControl
    Public MustInherit Class TextFieldCollectionBase
        Implements IEnumerable

        Friend ReadOnly Owner As TextControl

        Friend Sub New(tc As TextControl)
            Owner = tc
        End Sub

        Friend MustOverride Function Items() As List(Of TextField)

        Public ReadOnly Property Count As Integer
            Get
                Return Items().Count
            End Get
        End Property

        Public Function GetEnumerator() As TextFieldEnumerator
            Return New TextFieldEnumerator(Items())
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        ''' <summary>Walks a snapshot of the fields, so fields can be changed while walking.</summary>
        Public Class TextFieldEnumerator
            Implements IEnumerator

            Private ReadOnly list As List(Of TextField)
            Private index As Integer = -1

            Friend Sub New(items As List(Of TextField))
                list = items
            End Sub

            Public ReadOnly Property Current As Object Implements IEnumerator.Current
                Get
                    Return list(index)
                End Get
            End Property

            Public Function MoveNext() As Boolean Implements IEnumerator.MoveNext
                index += 1
                Return index < list.Count
            End Function

            Public Sub Reset() Implements IEnumerator.Reset
                index = -1
            End Sub
        End Class
    End Class
End Namespace
