' Stand-in for Syncfusion.Windows.Forms.Grid.GridCommentTipInfo: the comment of a cell, shown as its tool tip.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridCommentTipInfo
        Public Property CommentText As String
        Public Property CommentFont As System.Drawing.Font
    End Class
End Namespace
