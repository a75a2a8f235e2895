' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): the error text a cell shows
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property [Error] As String
    End Class
End Namespace
