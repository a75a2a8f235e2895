' Stand-in for Syncfusion.WinForms.Controls.Styles.TitleBarStyleInfo: the colours, font and height an SfForm's title bar is given.
Namespace Syncfusion.WinForms.Controls
    Public Class TitleBarStyleInfo
        Public Property BackColor As System.Drawing.Color
        Public Property ForeColor As System.Drawing.Color
        Public Property Font As System.Drawing.Font
        Public Property Height As Integer
        Public Property TextHorizontalAlignment As System.Windows.Forms.HorizontalAlignment
        Public Property CloseButtonForeColor As System.Drawing.Color
        Public Property CloseButtonHoverBackColor As System.Drawing.Color
        Public Property CloseButtonHoverForeColor As System.Drawing.Color
        Public Property CloseButtonPressedBackColor As System.Drawing.Color
        Public Property CloseButtonPressedForeColor As System.Drawing.Color
        Public Property MaximizeButtonForeColor As System.Drawing.Color
        Public Property MaximizeButtonPressedBackColor As System.Drawing.Color
        Public Property MaximizeButtonPressedForeColor As System.Drawing.Color
        Public Property MinimizeButtonForeColor As System.Drawing.Color
        Public Property MinimizeButtonPressedBackColor As System.Drawing.Color
        Public Property MinimizeButtonPressedForeColor As System.Drawing.Color
    End Class
End Namespace
