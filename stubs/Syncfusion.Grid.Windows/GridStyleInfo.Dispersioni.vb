' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): a cell's image taken away (no image index).
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Sub ResetImageIndex()
            ImageIndex = -1
        End Sub
    End Class
End Namespace
