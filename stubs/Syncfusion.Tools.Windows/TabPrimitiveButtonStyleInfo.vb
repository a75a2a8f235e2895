' Stand-in for the Syncfusion TabControlAdv scroll-button style settings (ThemeStyle.PrimitiveButtonStyle); kept, not drawn.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabPrimitiveButtonStyleInfo
        Public Property DisabledNextPageImage As System.Drawing.Image
    End Class
End Namespace
