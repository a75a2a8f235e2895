' Stand-in for Syncfusion's ScrollerVisualStyle: the scroll bar colours of a themed control (the grid's ThemeStyle is one).
Namespace Syncfusion.Windows.Forms
    Public Class ScrollerVisualStyle
        Public ReadOnly Property HorizontalScrollBarStyle As New Syncfusion.Windows.Forms.Grid.GridScrollBarStyle
        Public ReadOnly Property VerticalScrollBarStyle As New Syncfusion.Windows.Forms.Grid.GridScrollBarStyle
    End Class
End Namespace
