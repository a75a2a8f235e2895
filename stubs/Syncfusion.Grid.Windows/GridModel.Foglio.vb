' Stand-in for Syncfusion.Windows.Forms.Grid.GridModel (continued): the grids showing the model draw it again.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridModel
        Public Sub Refresh()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
