' Stand-in for Syncfusion.Windows.Forms.Grid.GridModelProperties (continued): whether grid lines are shown
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModelProperties
        Public Property DisplayVertLines As Boolean = True
        Public Property DisplayHorzLines As Boolean = True
    End Class
End Namespace
