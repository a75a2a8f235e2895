' Stand-in for Syncfusion.Windows.Forms.Grid.GridStyleInfo (continued): whether a cell's button is drawn with the system theme
Namespace Syncfusion.Windows.Forms.Grid
    Partial Public Class GridStyleInfo
        Public Property Themed As Boolean
    End Class
End Namespace
