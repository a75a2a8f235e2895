' Stand-in for the Syncfusion grid's scroll bar colour settings (GridControl.ThemeStyle.Vertical/HorizontalScrollBarStyle);
' kept, not drawn (the grid shows the system scroll bars).
Imports System.Drawing

Namespace Syncfusion.Windows.Forms.Grid
    Public Class ScrollBarStyleInfo
        Public Property ArrowButtonBackColor As Color
        Public Property ArrowButtonBorderColor As Color
        Public Property ArrowButtonDisabledBackColor As Color
        Public Property ArrowButtonDisabledBorderColor As Color
        Public Property ArrowButtonHoverBackColor As Color
        Public Property ArrowButtonHoverBorderColor As Color
        Public Property ArrowButtonPressedBackColor As Color
        Public Property ArrowButtonPressedBorderColor As Color
        Public Property ScrollBarBackColor As Color
        Public Property ThumbBorderColor As Color
        Public Property ThumbColor As Color
        Public Property ThumbDisabledBorderColor As Color
        Public Property ThumbDisabledColor As Color
        Public Property ThumbHoverBorderColor As Color
        Public Property ThumbHoverColor As Color
        Public Property ThumbPressedBorderColor As Color
        Public Property ThumbPressedColor As Color
    End Class
End Namespace
