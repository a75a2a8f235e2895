' Stand-in for DevComponents.AdvTree.Cell: a node's cell; here the node's own (first) cell: its text and check box.
Namespace DevComponents.AdvTree
    Public Class Cell
        Public ReadOnly Property Parent As Node

        Public Sub New(parent As Node)
            Me.Parent = parent
        End Sub

        Public Property Text As String
            Get
                Return Parent.Text
            End Get
            Set(value As String)
                Parent.Text = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Parent.Checked
            End Get
            Set(value As Boolean)
                Parent.Checked = value
            End Set
        End Property
    End Class
End Namespace
