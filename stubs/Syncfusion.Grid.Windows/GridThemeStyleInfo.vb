' Stand-in for the Syncfusion grid's theme settings (GridControl.ThemeStyle): its scroll bars' colours; kept, not drawn.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridThemeStyleInfo
        Public ReadOnly Property VerticalScrollBarStyle As New ScrollBarStyleInfo
        Public ReadOnly Property HorizontalScrollBarStyle As New ScrollBarStyleInfo
    End Class
End Namespace
