' Stand-in for Syncfusion.Windows.Forms.Tools.TreeNodeAdv: a tree node with text, tag and child nodes.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeNodeAdv
        Inherits System.Windows.Forms.TreeNode
    End Class
End Namespace
