' Stand-in for Syncfusion's grid ThemeStyle: the colours of the grid's scroll bars (the DataGridView's system scroll bars keep theirs).
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridThemeStyle
        Public ReadOnly Property HorizontalScrollBarStyle As New GridScrollBarStyle
        Public ReadOnly Property VerticalScrollBarStyle As New GridScrollBarStyle
    End Class
End Namespace
