' Stand-in for the Syncfusion TabControlAdv theme style settings (TabControlAdv.ThemeStyle); kept, not drawn.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabControlAdvStyleInfo
        Public ReadOnly Property PrimitiveButtonStyle As New TabPrimitiveButtonStyleInfo()
    End Class
End Namespace
