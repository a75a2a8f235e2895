' Stand-in for Syncfusion's TreeViewAdv theme style: the default node style of the tree.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeViewAdvThemeStyle
        Public ReadOnly Property TreeNodeAdvStyle As New TreeNodeAdvStyleInfo
    End Class
End Namespace
