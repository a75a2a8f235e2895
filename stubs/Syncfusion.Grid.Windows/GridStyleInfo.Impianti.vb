' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): text trimming and the comment tip of a cell
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property Trimming As System.Drawing.StringTrimming
        Public ReadOnly Property CommentTip As New GridCommentTipInfo
    End Class
End Namespace
