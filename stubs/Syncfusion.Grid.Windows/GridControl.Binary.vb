' Stand-in for Syncfusion's GridControl (continued): SaveBinary, the grid's model written to a file that GridModel.LoadBinary reads back.
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridControl
        Public Sub SaveBinary(file As String)
            Model.ScriviBinario(file)
        End Sub
    End Class
End Namespace
