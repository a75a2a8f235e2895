' Stand-in for the groups of DevComponents.DotNetBar.Controls.ListViewEx: the list view's own group collection, except that
' a group deserialized from a designer's resources (which Mono's ListViewGroup leaves without an item list when it had no
' items, so that ListViewGroupCollection.Add throws) is added as a new group with the same name, header, alignment and tag.
Namespace DevComponents.DotNetBar.Controls
    Public Class ListViewExGroupCollection
        Implements IEnumerable

        Private ReadOnly _gruppi As System.Windows.Forms.ListViewGroupCollection

        Friend Sub New(gruppi As System.Windows.Forms.ListViewGroupCollection)
            _gruppi = gruppi
        End Sub

        Private Shared Function Utilizzabile(g As System.Windows.Forms.ListViewGroup) As System.Windows.Forms.ListViewGroup
            If g Is Nothing OrElse g.Items IsNot Nothing Then Return g
            Return New System.Windows.Forms.ListViewGroup(g.Name, g.Header) With {.HeaderAlignment = g.HeaderAlignment, .Tag = g.Tag}
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return _gruppi.Count
            End Get
        End Property

        Default Public Property Item(index As Integer) As System.Windows.Forms.ListViewGroup
            Get
                Return _gruppi(index)
            End Get
            Set(value As System.Windows.Forms.ListViewGroup)
                _gruppi(index) = Utilizzabile(value)
            End Set
        End Property

        Default Public ReadOnly Property Item(key As String) As System.Windows.Forms.ListViewGroup
            Get
                Return _gruppi(key)
            End Get
        End Property

        Public Function Add(group As System.Windows.Forms.ListViewGroup) As Integer
            Return _gruppi.Add(Utilizzabile(group))
        End Function

        Public Function Add(key As String, headerText As String) As System.Windows.Forms.ListViewGroup
            Return _gruppi.Add(key, headerText)
        End Function

        Public Sub AddRange(groups As System.Windows.Forms.ListViewGroup())
            For Each g In groups
                _gruppi.Add(Utilizzabile(g))
            Next
        End Sub

        Public Sub Insert(index As Integer, group As System.Windows.Forms.ListViewGroup)
            _gruppi.Insert(index, Utilizzabile(group))
        End Sub

        Public Sub Clear()
            _gruppi.Clear()
        End Sub

        Public Function Contains(value As System.Windows.Forms.ListViewGroup) As Boolean
            Return _gruppi.Contains(value)
        End Function

        Public Function IndexOf(value As System.Windows.Forms.ListViewGroup) As Integer
            Return _gruppi.IndexOf(value)
        End Function

        Public Sub Remove(group As System.Windows.Forms.ListViewGroup)
            _gruppi.Remove(group)
        End Sub

        Public Sub RemoveAt(index As Integer)
            _gruppi.RemoveAt(index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _gruppi.GetEnumerator()
        End Function
    End Class
End Namespace
