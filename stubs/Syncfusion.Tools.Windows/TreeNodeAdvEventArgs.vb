' Stand-in for Syncfusion.Windows.Forms.Tools.TreeNodeAdvEventArgs: the node an event of a TreeViewAdv is about.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TreeNodeAdvEventArgs
        Inherits EventArgs

        Public ReadOnly Property Node As TreeNodeAdv

        Public Sub New(node As TreeNodeAdv)
            Me.Node = node
        End Sub
    End Class
End Namespace
