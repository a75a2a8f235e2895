' Stand-in for TXTextControl.DisplayColors: the colours around the pages.
Namespace TXTextControl
    Public Class DisplayColors
        Public Property DarkShadowColor As System.Drawing.Color = System.Drawing.SystemColors.ControlDark
        Public Property LightShadowColor As System.Drawing.Color = System.Drawing.SystemColors.ControlLight
        Public Property DesktopColor As System.Drawing.Color = System.Drawing.SystemColors.AppWorkspace
    End Class
End Namespace
