' Stand-in for DevComponents.AdvTree.Node (continued): whether the node can be used (kept; greyed text while False) and
' SetChecked, which sets the check box saying what set it.
Namespace DevComponents.AdvTree
    Partial Public Class Node
        Private _enabled As Boolean = True

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                ForeColor = If(value, System.Drawing.Color.Empty, System.Drawing.SystemColors.GrayText)
            End Set
        End Property

        Public Sub SetChecked(value As Boolean, action As eTreeAction)
            Checked = value
        End Sub
    End Class
End Namespace
