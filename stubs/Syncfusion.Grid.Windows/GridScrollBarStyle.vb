' Stand-in for the scroll bar colours of Syncfusion's grid theme.
Namespace Syncfusion.Windows.Forms.Grid
    Public Class GridScrollBarStyle
        Public Property ScrollBarBackColor As System.Drawing.Color
        Public Property ArrowButtonBackColor As System.Drawing.Color
        Public Property ArrowButtonBorderColor As System.Drawing.Color
        Public Property ArrowButtonHoverBackColor As System.Drawing.Color
        Public Property ArrowButtonHoverBorderColor As System.Drawing.Color
        Public Property ArrowButtonPressedBackColor As System.Drawing.Color
        Public Property ArrowButtonPressedBorderColor As System.Drawing.Color
        Public Property ArrowButtonDisabledBackColor As System.Drawing.Color
        Public Property ArrowButtonDisabledBorderColor As System.Drawing.Color
        Public Property ThumbColor As System.Drawing.Color
        Public Property ThumbBorderColor As System.Drawing.Color
        Public Property ThumbHoverColor As System.Drawing.Color
        Public Property ThumbHoverBorderColor As System.Drawing.Color
        Public Property ThumbPressedColor As System.Drawing.Color
        Public Property ThumbPressedBorderColor As System.Drawing.Color
        Public Property ThumbDisabledColor As System.Drawing.Color
        Public Property ThumbDisabledBorderColor As System.Drawing.Color
    End Class
End Namespace
