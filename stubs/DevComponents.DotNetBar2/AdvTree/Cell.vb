' Stand-in for DevComponents.AdvTree.Cell: a column of a node: its text, its style, an item it hosts (a check box ...).
Namespace DevComponents.AdvTree
    Partial Public Class Cell
        Public Property Text As String
        Public Property StyleNormal As DotNetBar.ElementStyle
        Public Property HostedItem As DotNetBar.BaseItem
        ' The first cell's check is its node's check (the node's check box), as in AdvTree; the other cells keep their own.
        Private _checked As Boolean
        Public Property Checked As Boolean
            Get
                Return If(Parent IsNot Nothing AndAlso Parent.Cells.IndexOf(Me) = 0, Parent.Checked, _checked)
            End Get
            Set(value As Boolean)
                If Parent IsNot Nothing AndAlso Parent.Cells.IndexOf(Me) = 0 Then Parent.Checked = value Else _checked = value
            End Set
        End Property
        Public Property Tooltip As String
        Public Property ShowToolTips As Boolean = True
        Public Property Tag As Object
        Public Property ImageAlignment As eCellPartAlignment
        Public ReadOnly Property Images As New CellImages
        Public Property Parent As Node

        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Sub New(text As String, style As DotNetBar.ElementStyle)
            Me.Text = text
            StyleNormal = style
        End Sub

        ' The cell's area in the tree: its node's row, under its column.
        Public ReadOnly Property Bounds As System.Drawing.Rectangle
            Get
                If Parent Is Nothing Then Return System.Drawing.Rectangle.Empty
                Dim r = Parent.Bounds
                Dim t = Parent.TreeControl
                Dim i = Parent.Cells.IndexOf(Me)
                If t Is Nothing OrElse i >= t.Columns.Count Then Return r
                Dim h = t.Columns(i).Bounds
                Return New System.Drawing.Rectangle(h.Left, r.Top, h.Width, r.Height)
            End Get
        End Property
    End Class
End Namespace
