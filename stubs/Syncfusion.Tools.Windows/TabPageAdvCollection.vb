' Stand-in for Syncfusion.Windows.Forms.Tools.TabPageAdvCollection: the pages of a TabControlAdv (its child controls), indexed as TabPageAdv.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabPageAdvCollection
        Implements IEnumerable

        Private ReadOnly _owner As TabControlAdv

        Public Sub New(owner As TabControlAdv)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As TabPageAdv
            Get
                Return DirectCast(_owner.Controls(index), TabPageAdv)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _owner.Controls.Count
            End Get
        End Property

        Public Sub Add(page As System.Windows.Forms.Control)
            _owner.Controls.Add(page)
        End Sub

        Public Sub AddRange(pages As System.Windows.Forms.Control())
            _owner.Controls.AddRange(pages)
        End Sub

        ' The page goes in at the index (after it the others keep their order).
        Public Sub Insert(index As Integer, page As System.Windows.Forms.Control)
            _owner.Controls.Add(page)
            _owner.Controls.SetChildIndex(page, index)
        End Sub

        Public Sub Remove(page As System.Windows.Forms.Control)
            _owner.Controls.Remove(page)
        End Sub

        Public Sub RemoveAt(index As Integer)
            _owner.Controls.RemoveAt(index)
        End Sub

        Public Sub Clear()
            _owner.Svuota()
        End Sub

        Public Function Contains(page As System.Windows.Forms.Control) As Boolean
            Return _owner.Controls.Contains(page)
        End Function

        Public Function IndexOf(page As System.Windows.Forms.Control) As Integer
            Return _owner.Controls.IndexOf(page)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _owner.Controls.GetEnumerator()
        End Function
    End Class
End Namespace
