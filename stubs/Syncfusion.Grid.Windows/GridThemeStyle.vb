' Stand-in for Syncfusion's grid ThemeStyle: the colours of the grid's scroll bars (the DataGridView's system scroll bars keep theirs).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridThemeStyle
        Inherits Syncfusion.Windows.Forms.ScrollerVisualStyle
    End Class
End Namespace
