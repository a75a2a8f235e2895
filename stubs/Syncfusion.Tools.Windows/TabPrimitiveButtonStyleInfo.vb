' Stand-in for the Syncfusion TabControlAdv scroll-button style settings (ThemeStyle.PrimitiveButtonStyle); kept, not drawn.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabPrimitiveButtonStyleInfo
        Public Property DisabledNextPageImage As System.Drawing.Image
        ' named by 021 (ctrDetrazioni, ctrCAM): back colour of a pressed scroll button
        Public Property PressedBackColor As System.Drawing.Color
    End Class
End Namespace
