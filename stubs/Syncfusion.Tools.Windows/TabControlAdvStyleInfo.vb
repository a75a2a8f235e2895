' Stand-in for the Syncfusion TabControlAdv theme style settings (TabControlAdv.ThemeStyle); kept, not drawn.
Namespace Syncfusion.Windows.Forms.Tools
    Public Class TabControlAdvStyleInfo
        Public ReadOnly Property PrimitiveButtonStyle As New TabPrimitiveButtonStyleInfo()
        Public ReadOnly Property TabStyle As New TabStyleInfo()
        Public Property TabPanelBackColor As System.Drawing.Color
    End Class
End Namespace
