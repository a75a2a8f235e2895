' Stand-in for TXTextControl.TableCollection: the tables of the document.
Namespace TXTextControl
    Public Class TableCollection
        Implements IEnumerable

        Private ReadOnly owner As TextControl

        Friend Sub New(tc As TextControl)
            owner = tc
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.TableList.Count
            End Get
        End Property

        ''' <summary>The table with that id, or Nothing.</summary>
        Public Function GetItem(id As Integer) As Table
            Return owner.TableList.FirstOrDefault(Function(t) t.ID = id)
        End Function

        ''' <summary>The table holding the caret, or Nothing.</summary>
        Public Function GetItem() As Table
            Dim p = owner.SelectionStart
            Return owner.TableList.FirstOrDefault(Function(t) p >= t.Start AndAlso p <= t.Start + t.Length)
        End Function

        ''' <summary>Inserts an empty table of rows x columns at the caret, on lines of its own.</summary>
        Public Function Add(rows As Integer, columns As Integer, id As Integer) As Boolean
            Dim body = String.Join(vbLf, Enumerable.Repeat(New String(ChrW(9), System.Math.Max(0, columns - 1)), System.Math.Max(1, rows)))
            owner.InsertTable(owner.SelectionStart, body, id)
            Return True
        End Function

        Public Function Add(rows As Integer, columns As Integer) As Boolean
            Return Add(rows, columns, 0)
        End Function

        Public Function Remove(id As Integer) As Boolean
            Dim t = GetItem(id)
            If t Is Nothing Then Return False
            owner.TableList.Remove(t)
            owner.Untrack(t)
            Return True
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return owner.TableList.GetEnumerator()
        End Function
        Public Property GridLines As Boolean = True
    End Class
End Namespace
