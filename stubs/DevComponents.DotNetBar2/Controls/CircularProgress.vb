' Stand-in for DevComponents.DotNetBar.Controls.CircularProgress: a control drawing a turning progress circle.
Namespace DevComponents.DotNetBar.Controls
    Public Class CircularProgress
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
