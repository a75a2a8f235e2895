' Stand-in for TXTextControl.PageCollection: the pages of the document as they are now, numbered from 1.
Namespace TXTextControl
    Public Class PageCollection
        Implements IEnumerable

        Private ReadOnly pages As List(Of Page)

        Friend Sub New(list As List(Of Page))
            pages = list
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return pages.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(number As Integer) As Page
            Get
                If number < 1 OrElse number > pages.Count Then Return Nothing
                Return pages(number - 1)
            End Get
        End Property

        Public Function GetEnumerator() As PageEnumerator
            Return New PageEnumerator(pages)
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function

        Public Class PageEnumerator
            Implements IEnumerator

            Private ReadOnly list As List(Of Page)
            Private index As Integer = -1

            Friend Sub New(items As List(Of Page))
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
