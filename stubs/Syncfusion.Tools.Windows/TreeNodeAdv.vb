' Stand-in for Syncfusion.Windows.Forms.Tools.TreeNodeAdv: a tree node with text, tag, child nodes and a check state.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeNodeAdv
        Inherits System.Windows.Forms.TreeNode

        Public Property ChildStyle As New TreeNodeAdvStyleInfo
        Public Property EnsureDefaultOptionedChild As Boolean
        Public Property MultiLine As Boolean
        Public Property Optioned As Boolean
        Public Property ShowLine As Boolean = True
        Public Property ShowPlusMinus As Boolean = True

        Public Property CheckState As System.Windows.Forms.CheckState
            Get
                Return If(Checked, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
            End Get
            Set(value As System.Windows.Forms.CheckState)
                Checked = value <> System.Windows.Forms.CheckState.Unchecked
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property
    End Class
End Namespace
