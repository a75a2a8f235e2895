' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): the comment tip of a cell
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public ReadOnly Property CommentTip As New GridCommentTipInfo
    End Class
End Namespace
