' Stand-in for Syncfusion.Windows.Forms.Diagram.EditStyle: what the user may do to a node.
Namespace Syncfusion.Windows.Forms.Diagram
    Public Class EditStyle
        Public Property Enabled As Boolean = True
        Public Property AllowDelete As Boolean = True
        Public Property AllowChangeHeight As Boolean = True
        Public Property AllowChangeWidth As Boolean = True
        Public Property AllowMoveX As Boolean = True
        Public Property AllowMoveY As Boolean = True
        Public Property AllowRotate As Boolean = True
    End Class
End Namespace
